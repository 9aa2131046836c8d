Imports Microsoft.Win32
Imports System.Security.Cryptography
Imports System.Data.SqlClient
Imports System.Data.SQLite

''' <summary>
''' The licence check runs on the first Timer1 tick. Every outcome either opens Main or ends with
''' Timer2 closing the application.
''' </summary>
Public Class SplashScreen


    ''' <summary>
    ''' The timer is disabled before the check, so it runs exactly once even while the modal
    ''' Registration dialog is open.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
        ValidateDemo()
    End Sub

    ''' <summary>
    ''' The splash is hidden rather than closed, and MainForm keeps a reference to the new window.
    ''' </summary>
    Private Sub LoadMain()
        MainForm = New Main
        Me.Hide()
        MainForm.Show()
    End Sub

    ''' <summary>
    ''' The key name, value names and value data are all passed through Crypt. When the key or the
    ''' "demo" value is missing, Registration opens, and Timer2 then exits the application once the
    ''' dialog closes.
    ''' </summary>
    Private Function ValidateDemo() As Integer
        Dim x As New Crypt
        Dim z1 As String = x.Encrypt("ProFTPLicence")

        Dim i As Integer
        Dim insdate As Date
        Dim regkey As RegistryKey
        regkey = Registry.CurrentUser.OpenSubKey("SOFTWARE\" + z1, False)
        If regkey Is Nothing Then

            Dim reg As New Registration
            reg.ShowDialog()
            Timer2.Enabled = True

            i = 0
            GoTo end1
        End If

        ' The key is opened again with write access because the branches below write "exp" and
        ' "nc".
        regkey = Nothing
        regkey = Registry.CurrentUser.OpenSubKey("SOFTWARE\" + z1, True)

        z1 = x.Encrypt(("demo"))
        If regkey.GetValue(z1) Is Nothing Then
            Dim reg As New Registration
            reg.ShowDialog()
            Timer2.Enabled = True

            GoTo end1
        End If
        Demo = x.Decrypt(regkey.GetValue(x.Encrypt("demo")))
        ' "Y" marks a trial. A missing "exp" value, or "exp" already set to "Y", goes straight to
        ' Registration.
        If x.Decrypt(regkey.GetValue(x.Encrypt("demo"))) = "Y" Then


            z1 = x.Encrypt(("exp"))
            If regkey.GetValue(z1) Is Nothing Then
                Dim reg As New Registration
                reg.ShowDialog()
                Timer2.Enabled = True

                GoTo end1
            End If

            If x.Decrypt(regkey.GetValue(z1)) = "Y" Then
                Dim reg As New Registration
                reg.ShowDialog()
                Timer2.Enabled = True
                GoTo end1
            End If

            ' The trial lasts 15 days from insdate. Installed on day 0, it runs through day 15,
            ' and on day 16 "exp" is set to "Y" for good.
            Dim d As Date = CDate(Now)
            insdate = CDate(x.Decrypt(regkey.GetValue(x.Encrypt("insdate"))))
            If d.Date > insdate.AddDays(15).Date Then 'FOR TIME PERIOD
                z1 = x.Encrypt(("exp"))
                regkey.SetValue(z1, x.Encrypt("Y"))
                Dim reg As New Registration
                reg.ShowDialog()
                Timer2.Enabled = True
                GoTo end1
            End If

            ' An insdate later than today also sets "exp" to "Y", so setting the clock back
            ' expires the licence.
            insdate = CDate(x.Decrypt(regkey.GetValue(x.Encrypt("insdate"))))
            If insdate.Date > Now.Date Then
                z1 = x.Encrypt(("exp"))
                regkey.SetValue(z1, x.Encrypt("Y"))
                Dim reg As New Registration
                reg.ShowDialog()
                Timer2.Enabled = True
                GoTo end1
            End If
            Timer1.Enabled = False
            Timer2.Enabled = False
            noc = 0
            LoadMain()


        Else
            Demo = x.Decrypt(regkey.GetValue(x.Encrypt("demo")))
            ' "N" marks a paid licence, and its length in days is read from the registry.
            If x.Decrypt(regkey.GetValue(x.Encrypt("demo"))) = "N" Then

                z1 = x.Encrypt(("nc"))
                ' "nc" is seeded with "5" the first time. noc takes its value but is reset to 0
                ' before Main opens.
                If regkey.GetValue(z1) Is Nothing Then
                    regkey.SetValue(z1, x.Encrypt("5"))
                End If
                noc = x.Decrypt(regkey.GetValue(z1))

                z1 = x.Encrypt(("days"))
                i = CInt(x.Decrypt(regkey.GetValue(z1)))

                z1 = x.Encrypt(("exp"))
                If x.Decrypt(regkey.GetValue(z1)) = "Y" Then
                    Dim reg As New Registration
                    reg.ShowDialog()
                    Timer2.Enabled = True
                    GoTo end1
                End If

                Dim d As Date = CDate(Now)
                insdate = CDate(x.Decrypt(regkey.GetValue(x.Encrypt("insdate"))))
                ' Example: with days = 365, the licence expires once today is later than insdate
                ' plus 365 days.
                If d.Date > insdate.AddDays(i).Date Then 'FOR TIME PERIOD
                    z1 = x.Encrypt(("exp"))
                    regkey.SetValue(z1, x.Encrypt("Y"))
                    Dim reg As New Registration
                    reg.ShowDialog()
                    Timer2.Enabled = True
                    GoTo end1
                End If

                insdate = CDate(x.Decrypt(regkey.GetValue(x.Encrypt("insdate"))))
                If insdate.Date > Now.Date Then
                    z1 = x.Encrypt(("exp"))
                    regkey.SetValue(z1, x.Encrypt("Y"))
                    Dim reg As New Registration
                    reg.ShowDialog()
                    Timer2.Enabled = True
                    GoTo end1
                End If
                Timer1.Enabled = False
                Timer2.Enabled = False
                noc = 0
                LoadMain()

            Else
                ' Any "demo" value other than "Y" or "N" opens nothing and only starts the exit
                ' timer.
                Timer2.Enabled = True

            End If

        End If
end1:
    End Function


    Private Sub Splash_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
    End Sub

    ''' <summary>
    ''' With a 50 ms interval, the first tick disables the timer and ends the application.
    ''' </summary>
    Private Sub Timer2_Tick(sender As System.Object, e As System.EventArgs) Handles Timer2.Tick
        Timer2.Enabled = False
        Application.Exit()
    End Sub
End Class
