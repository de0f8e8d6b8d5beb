/// <summary>
/// Two-valued selector: WebConfig is 0 and AppConfig is 1.
/// </summary>
public enum ConfigFileType
{
	WebConfig = 0,
	AppConfig = 1,
}
