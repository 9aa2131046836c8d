Public Class frmDemoDisplay
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Me.Close()

    End Sub


    Private Sub btnBuy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBuy.Click
        ' Hands the purchase page to the system's default handler, normally the web browser, and
        ' leaves this notice open.
        System.Diagnostics.Process.Start("http://shop.example/purchase.aspx")
    End Sub

    Private Sub Grouper1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Grouper1.Load

    End Sub

    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click

    End Sub

    ''' <summary>
    ''' Shows the registration form modally, so this notice stays behind it until that form closes.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim fr As New Registration
        fr.ShowDialog()
    End Sub
End Class
