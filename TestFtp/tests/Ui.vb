' Test helpers: drive the program's forms on the test's thread, answer its dialogs, reach its
' private controls, and reset the database beside the test assembly.
Imports System.Reflection
Imports System.Data.SQLite

Public Module Ui
    ''' <summary>Texts of the dialogs (message boxes and forms) shown, in order.</summary>
    Public Dialogs As New List(Of String)
    ''' <summary>The answer given to each message box.</summary>
    Public Answer As DialogResult = DialogResult.OK
    ''' <summary>Called for each modal form that is not a message box; it must close it.</summary>
    Public OnDialog As Action(Of Form)
    Private watcher As Timer

    Public ReadOnly DbPath As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "App_data", "ProFTP.db3")
    Public ReadOnly FtpRoot As String = If(Environment.GetEnvironmentVariable("FTP_ROOT"), "/tmp/ftproot")
    Public ReadOnly FtpUser As String = If(Environment.GetEnvironmentVariable("FTP_USER"), "ftpuser")
    Public ReadOnly FtpPass As String = If(Environment.GetEnvironmentVariable("FTP_PASS"), "ftppass")

    ''' <summary>Empties the tables and starts answering dialogs on this thread.</summary>
    Public Sub Reset()
        For Each table As String In {"SiteMgr", "Schedular", "log", "tbl_url"}
            Sql("delete from " & table)
        Next
        TestFtp.GloBals.Demo = Nothing ' a trial run by the licence tests leaves "Y"
        Dialogs.Clear()
        Answer = DialogResult.OK
        OnDialog = Nothing
        If watcher IsNot Nothing Then watcher.Dispose()
        watcher = New Timer With {.Interval = 100}
        AddHandler watcher.Tick, AddressOf Watch
        watcher.Start()
    End Sub

    Private Sub Watch(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Modal OrElse f.Tag Is "seen" Then Continue For
            f.Tag = "seen"
            Dim text As FieldInfo = f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            If text IsNot Nothing Then
                Dialogs.Add(CStr(text.GetValue(f)))
                f.DialogResult = Answer
            Else
                Dialogs.Add(f.Name)
                If OnDialog IsNot Nothing Then OnDialog(f) Else f.Close()
            End If
        Next
    End Sub

    ''' <summary>Runs the message loop until the condition holds; fails after the timeout.</summary>
    Public Sub PumpUntil(ByVal condition As Func(Of Boolean), Optional ByVal timeoutMs As Integer = 20000)
        Dim until As Date = Now.AddMilliseconds(timeoutMs)
        While Not condition()
            If Now > until Then Throw New TimeoutException("condition not met; dialogs: " & String.Join(" | ", Dialogs))
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    Public Sub Pump(ByVal ms As Integer)
        Dim until As Date = Now.AddMilliseconds(ms)
        While Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    ''' <summary>A control or field of a form by its name, private ones included.</summary>
    Public Function Ctl(ByVal owner As Object, ByVal name As String) As Object
        Const flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase
        Dim p As PropertyInfo = owner.GetType.GetProperty(name, flags)
        If p IsNot Nothing Then Return p.GetValue(owner, Nothing)
        Return owner.GetType.GetField(name, flags).GetValue(owner)
    End Function

    ''' <summary>Calls a method of a form by its name, private ones included.</summary>
    Public Function CallOn(ByVal owner As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Return owner.GetType.GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(owner, args)
    End Function

    Public Sub Click(ByVal owner As Object, ByVal name As String)
        Dim c As Object = Ctl(owner, name)
        If TypeOf c Is ToolStripItem Then
            CType(c, ToolStripItem).PerformClick()
        Else
            CallOn(c, "OnClick", EventArgs.Empty)
        End If
        Application.DoEvents()
    End Sub

    ''' <summary>Selects and focuses the named item of a list, as clicking it does.</summary>
    Public Function Pick(ByVal lv As ListView, ByVal name As String) As ListViewItem
        Dim item As ListViewItem = lv.Items.Cast(Of ListViewItem).First(Function(i) i.Text = name)
        item.Selected = True
        item.Focused = True
        Return item
    End Function

    ''' <summary>Types the text into the list's open label edit box (Mono's) and presses Enter.</summary>
    Public Sub TypeLabel(ByVal lv As ListView, ByVal text As String)
        Const flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim items As Object = GetType(ListView).GetField("item_control", flags).GetValue(lv)
        Dim box As TextBox = CType(items.GetType.GetField("edit_text_box", flags).GetValue(items), TextBox)
        Assert.True(box IsNot Nothing AndAlso box.Visible, "no label edit")
        box.Text = text
        CallOn(box, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        Pump(100)
    End Sub

    ''' <summary>Creates Main as the program does once the licence check has passed.</summary>
    Public Function OpenMain() As TestFtp.Main
        TestFtp.GloBals.MainForm = New TestFtp.Main
        TestFtp.GloBals.MainForm.Show()
        Pump(300)
        Return TestFtp.GloBals.MainForm
    End Function

    Public Function Sql(ByVal text As String, ByVal ParamArray values() As Object) As Object
        Using cn As New SQLiteConnection("Data Source=" & DbPath)
            cn.Open()
            Dim cmd As New SQLiteCommand(text, cn)
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            Return cmd.ExecuteScalar()
        End Using
    End Function
End Module
