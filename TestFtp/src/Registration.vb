''' <summary>
''' Sends the user's details to the licence server through ProductRegistration.RegisterFull and
''' shows its answer in lblStatus. A result of 1 grants a full licence for the returned number of
''' days; anything else is a refusal. A granted licence is stored, through Crypt, where
''' SplashScreen.ValidateDemo reads it.
''' </summary>
Public Class Registration
    Private Const AppVersion As String = "1.0"

    Private Sub btnRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegister.Click
        Dim clientNo As Long = 0
        Dim days As Long = 0
        Dim result As Integer
        Try
            result = New com.jalrevo.ProductRegistration().RegisterFull(txtUserId.Text, txtPassword.Text, txtKey.Text, Environment.MachineName, HardwareId(), txtName.Text, txtCompany.Text, txtContact.Text, txtAddress.Text, My.Application.Info.AssemblyName, AppVersion, clientNo, days)
        Catch ex As Exception
            lblStatus.Text = "The registration server could not be reached: " & ex.Message
            Exit Sub
        End Try
        If result <> 1 OrElse days <= 0 Then
            lblStatus.Text = "The registration was refused by the server (code " & result & ")."
            Exit Sub
        End If
        Dim x As New Crypt
        Dim regkey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("SOFTWARE\" + x.Encrypt("ProFTPLicence"))
        regkey.SetValue(x.Encrypt("demo"), x.Encrypt("N"))
        regkey.SetValue(x.Encrypt("days"), x.Encrypt(days.ToString))
        regkey.SetValue(x.Encrypt("insdate"), x.Encrypt(Now.ToString("yyyy-MM-dd")))
        regkey.SetValue(x.Encrypt("exp"), x.Encrypt("N"))
        regkey.Close()
        lblStatus.Text = "Registered for " & days & " days (client " & clientNo & "). Please restart the program."
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The MAC address of the first network interface that has one; the machine name if none has.
    ''' </summary>
    Private Function HardwareId() As String
        For Each n As System.Net.NetworkInformation.NetworkInterface In System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()
            Dim mac As String = n.GetPhysicalAddress().ToString()
            If mac.Trim("0"c) <> "" Then Return mac
        Next
        Return Environment.MachineName
    End Function
End Class
