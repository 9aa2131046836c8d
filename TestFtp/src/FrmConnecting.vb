''' <summary>
''' A small window telling the user that the connection to the server is being made.
''' </summary>
Public Class FrmConnecting

End Class
