''' <summary>
''' The About window: the program's title and version, closed with OK.
''' </summary>
Public Class AboutUs

    Private Sub AboutUs_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblAbout.Text = My.Application.Info.Title & " " & My.Application.Info.Version.ToString
    End Sub
End Class
