''' <summary>
''' Holds a name paired with its content as two public strings.
''' </summary>
Public Class TableStruct
    Public name As String
    Public content As String
End Class
