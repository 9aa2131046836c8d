''' <summary>
''' A modal notice showing the text it is given, closed with OK.
''' </summary>
Public Class myMessagebox

    Public Sub New(ByVal message As String)
        InitializeComponent()
        lblMessage.Text = message
    End Sub
End Class
