' Tests the start-up licence check and the Registration form against per-user registry state. The
' constructor gives each test a fresh start by resetting, removing the licence key and clearing
' GloBals.MainForm. The key name, value names and value data all pass through Crypt.Encrypt, and
' read-backs through Decrypt.
Imports Microsoft.Win32

Public Class LicenceTests
    Private ReadOnly crypt As New TestFtp.Crypt
    ''' <summary>
    ''' Only the subkey name under SOFTWARE is encrypted; the prefix stays plain.
    ''' </summary>
    Private ReadOnly keyName As String = "SOFTWARE\" & crypt.Encrypt("ProFTPLicence")

    Public Sub New()
        Reset()
        ' False makes the delete do nothing when the key is absent, as on a first run.
        Registry.CurrentUser.DeleteSubKeyTree(keyName, False)
        TestFtp.GloBals.MainForm = Nothing
    End Sub

    ' Shows the splash as the program's start does; the Registration dialog it opens is closed.
    ' Shows the splash as the program's start does; the Registration dialog it opens is closed,
    ' and Application.Exit then closes every form.
    Private Sub Start()
        Dim splash As New TestFtp.SplashScreen
        splash.Show()
        ' Waits until the splash is disposed, so the assertions see the state after start-up has
        ' ended.
        PumpUntil(Function() splash.IsDisposed)
    End Sub

    <Fact>
    Public Sub StartWithoutLicenceOpensRegistrationThenEnds()
        Start()
        Assert.Equal({"Registration"}, Dialogs)
        Assert.Null(TestFtp.GloBals.MainForm)
    End Sub

    <Theory>
    <InlineData(-20)>
    <InlineData(3)>
    Public Sub TrialExpiredOrDatedInTheFutureIsMarkedExpired(ByVal installedDaysFromNow As Integer)
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(keyName)
            key.SetValue(crypt.Encrypt("demo"), crypt.Encrypt("Y"))
            key.SetValue(crypt.Encrypt("exp"), crypt.Encrypt("N"))
            ' The date is stored as yyyy-MM-dd text, encrypted like the other values.
            key.SetValue(crypt.Encrypt("insdate"), crypt.Encrypt(Now.AddDays(installedDaysFromNow).ToString("yyyy-MM-dd")))
        End Using
        Start()
        Assert.Equal({"Registration"}, Dialogs)
        Assert.Null(TestFtp.GloBals.MainForm)
        Using key As RegistryKey = Registry.CurrentUser.OpenSubKey(keyName)
            Assert.Equal("Y", crypt.Decrypt(key.GetValue(crypt.Encrypt("exp"))))
        End Using
    End Sub

    <Fact>
    Public Sub RegistrationIsRefusedByTheServer()
        Dim form As New TestFtp.Registration
        form.Show()
        CType(Ctl(form, "txtUserId"), TextBox).Text = "user"
        CType(Ctl(form, "txtKey"), TextBox).Text = "KEY-1234"
        CType(Ctl(form, "txtName"), TextBox).Text = "A User"
        Click(form, "btnRegister")
        Assert.Contains("refused", CType(Ctl(form, "lblStatus"), Label).Text)
        ' The constructor removed the key, so any key found here would have been written by the
        ' refused registration.
        Assert.Null(Registry.CurrentUser.OpenSubKey(keyName))
        form.Close()
    End Sub
End Class
