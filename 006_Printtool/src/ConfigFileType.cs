/// <summary>
/// Lists two configuration file kinds as named constants.
/// </summary>
public enum ConfigFileType
{
    WebConfig,
    AppConfig,
}
