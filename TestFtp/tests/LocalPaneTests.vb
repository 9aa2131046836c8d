' Main's local pane (expCB, expLV and their buttons and menus), driven on a folder of its own made
' in the start folder that the pane opens on.
Imports ExplorerControls

Public Class LocalPaneTests
    Implements IDisposable

    ''' <summary>
    ''' Eight hex characters from a new Guid keep each test's folder name distinct inside the
    ''' desktop folder.
    ''' </summary>
    Private ReadOnly root As String = Path.Combine(CShItem.DesktopDirectoryPath, "LocalPane" & Guid.NewGuid.ToString("N").Substring(0, 8))
    Private ReadOnly main As TestFtp.Main
    Private ReadOnly cb As ExpCombo
    Private ReadOnly lv As ExpList

    Public Sub New()
        ' Creating sub also creates root, giving root/sub/g.txt and root/f.txt.
        Directory.CreateDirectory(Path.Combine(root, "sub"))
        File.WriteAllText(Path.Combine(root, "sub", "g.txt"), "g")
        File.WriteAllText(Path.Combine(root, "f.txt"), "f")
        Reset()
        main = OpenMain()
        cb = CType(Ctl(main, "expCB"), ExpCombo)
        lv = CType(Ctl(main, "expLV"), ExpList)
        ' Moving from the start folder to root puts the start folder in the history, which is why
        ' Back starts enabled.
        cb.SelectFolder(root)
        Pump(100)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The form is disposed before the folder is removed, and the delete is recursive.
        main.Dispose()
        Directory.Delete(root, True)
    End Sub

    Private Function Names() As String()
        Return lv.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray()
    End Function

    Private Function Shown() As String
        Return cb.SelectedItem.CShItem.Path
    End Function

    ''' <summary>
    ''' Enabled is read by late binding so the same helper works for controls and ToolStrip items,
    ''' which share no base class declaring it.
    ''' </summary>
    Private Function Enabled(ParamArray names() As String) As Boolean()
        Return names.Select(Function(n) CBool(CallByName(Ctl(main, n), "Enabled", CallType.Get))).ToArray()
    End Function

    ''' <summary>Selects the item named so and gives the list the focus, as a user's click does.</summary>
    Private Function Pick(ByVal name As String) As ListViewItem
        ' Focus comes first so the pane's focus-driven enabling runs as for a real click; the
        ' pumps let the resulting events finish.
        lv.Focus()
        Pump(50)
        Dim item As ListViewItem = Ui.Pick(lv, name)
        Pump(50)
        Return item
    End Function

    ''' <summary>Opens the list's context menu, as a right click does, and clicks its item.</summary>
    Private Sub Menu(ByVal item As String)
        ' The menu is opened at point (5, 5) relative to the list, then the named item is clicked.
        CType(Ctl(main, "CmnuList"), ContextMenuStrip).Show(lv, New Drawing.Point(5, 5))
        Pump(50)
        Click(main, item)
        Pump(50)
    End Sub

    <Fact>
    Public Sub ComboListAndHistoryNavigate()
        ' Folders are listed before files.
        Assert.Equal({"sub", "f.txt"}, Names())
        Assert.Equal({True, False, True}, Enabled("btnBack", "btnFoward", "btnUpOne")) ' the start folder is in the history
        Pick("sub")
        ' OnItemActivate is invoked directly on the list.
        CallOn(lv, "OnItemActivate", EventArgs.Empty) ' as a double click does
        Assert.Equal(Path.Combine(root, "sub"), Shown())
        Assert.Equal({"g.txt"}, Names())
        ' Forward is off again because opening a new folder comes after the last history entry.
        Assert.Equal({True, False}, Enabled("btnBack", "btnFoward"))
        Click(main, "btnBack")
        Assert.Equal(root, Shown())
        Assert.Equal({"sub", "f.txt"}, Names())
        Assert.Equal({True, True}, Enabled("btnBack", "btnFoward"))
        Click(main, "btnFoward")
        Assert.Equal({"g.txt"}, Names())
        Assert.Equal({True, False}, Enabled("btnBack", "btnFoward"))
        Click(main, "btnUpOne")
        Assert.Equal(root, Shown())
        ' The last combo entry is the one that lists g.txt.
        cb.SelectedIndex = cb.Items.Count - 1
        Assert.Equal({"g.txt"}, Names())
        ' At the first entry neither Up nor Forward is enabled.
        cb.SelectedIndex = 0
        Assert.Equal({False, False}, Enabled("btnUpOne", "btnFoward"))
        Assert.Empty(Dialogs)
    End Sub

    <Fact>
    Public Sub BackReturnsToTheStartFolderWhoseUpIsTheRoot()
        Click(main, "btnBack")
        ' Back from root returns to the desktop folder, where no earlier entry exists, so Back
        ' turns off.
        Assert.Equal(CShItem.DesktopDirectoryPath, Shown())
        Assert.Equal({False, True, True}, Enabled("btnBack", "btnFoward", "btnUpOne"))
        Click(main, "btnUpOne")
        ' Up from the desktop folder shows the path "/".
        Assert.Equal("/", Shown())
    End Sub

    <Fact>
    Public Sub ViewMenuSetsTheViewAndChecksIt()
        Dim menu As ContextMenuStrip = CType(Ctl(main, "viewMenu"), ContextMenuStrip)
        Dim items As String() = {"mnuIcons", "mnuList", "mnuDetails", "mnuThumbnails", "mnuTiles"}
        ' v runs 0 to 4 and is cast to ExpListView, in the same order as the items array.
        For v As Integer = 0 To 4
            Click(main, "btnView3")
            Pump(50)
            Assert.True(menu.Visible)
            Click(main, items(v))
            Assert.Equal(CType(v, ExpListView), lv.View)
            Click(main, "btnView3")
            ' Only the item just chosen is checked.
            Assert.Equal(items.Select(Function(n, i) i = v), items.Select(Function(n) CType(Ctl(main, n), ToolStripMenuItem).Checked))
            menu.Close()
        Next
        ' The last choice, Tiles, shows as View.Tile on the underlying ListView.
        Assert.Equal(View.Tile, CType(lv, ListView).View)
    End Sub

    <Fact>
    Public Sub NewFolderFromButtonMenuAndToolbar()
        ' One folder each from the button, the context menu and the toolbar item; the toolbar one
        ' gets no typed label and keeps "New Folder".
        Click(main, "btnNew")
        TypeLabel(lv, "one")
        Menu("mnuNewFOlderLocal")
        TypeLabel(lv, "two")
        ' NewFolder is enabled only while the list has focus (see
        ' MenusAndButtonsFollowTheSelection), so focus is restored first.
        lv.Focus()
        Pump(50)
        Click(main, "NewFolder")
        Pump(50)
        For Each d As String In {"one", "two", "New Folder"}
            Assert.True(Directory.Exists(Path.Combine(root, d)), d)
        Next
        Assert.Contains("one", Names())
    End Sub

    <Fact>
    Public Sub RenameFromMenuAndToolbar()
        Pick("f.txt")
        Menu("mnuRename")
        TypeLabel(lv, "r.txt")
        Assert.True(File.Exists(Path.Combine(root, "r.txt")))
        Pick("sub")
        Click(main, "btnRename")
        TypeLabel(lv, "sub2")
        ' g.txt found under sub2 shows the folder was renamed with its contents.
        Assert.True(File.Exists(Path.Combine(root, "sub2", "g.txt")))
        Assert.Equal({"sub2", "r.txt"}, Names())
    End Sub

    <Fact>
    Public Sub DeleteFileAndFolder()
        Directory.CreateDirectory(Path.Combine(root, "sub3"))
        ' A refresh is needed for sub3, made after the list loaded, to appear.
        Menu("mnuRefresh")
        Pick("f.txt")
        Menu("mnuDelete")
        Assert.False(File.Exists(Path.Combine(root, "f.txt")))
        Pick("sub")
        Click(main, "btnDelete")
        Assert.False(Directory.Exists(Path.Combine(root, "sub")))
        Pick("sub3")
        ' Sent straight to OnKeyDown as a Delete key press.
        CallOn(lv, "OnKeyDown", New KeyEventArgs(Keys.Delete)) ' the Delete key
        Assert.False(Directory.Exists(Path.Combine(root, "sub3")))
        ' All three removals leave root empty, and none raised a message.
        Assert.Empty(Names())
        Assert.Empty(Dialogs)
    End Sub

    <Fact>
    Public Sub DeleteDirShowsOneMessageForAFileItCannotDeleteDeepDown()
        Dim kept As String = Path.Combine(root, "a", "b", "c", "kept.txt")
        Directory.CreateDirectory(Path.GetDirectoryName(kept))
        File.WriteAllText(kept, "k")
        ' chattr +i marks the file immutable, so deleting it and its parent folders fails.
        Process.Start("chattr", "+i " & kept).WaitForExit()
        Try
            ' DeleteDir returns False, and one message is expected although the failure is three
            ' levels down.
            Assert.False(TestFtp.GloBals.DeleteDir(Path.Combine(root, "a")))
            Assert.Single(Dialogs)
        Finally
            ' Clearing the flag in Finally lets Dispose delete root even when an assertion fails.
            Process.Start("chattr", "-i " & kept).WaitForExit()
        End Try
    End Sub

    <Fact>
    Public Sub RefreshFromMenuAndToolbar()
        File.WriteAllText(Path.Combine(root, "a.txt"), "a")
        Menu("mnuRefresh")
        ' Files after folders come in name order, so a.txt precedes f.txt.
        Assert.Equal({"sub", "a.txt", "f.txt"}, Names())
        File.Delete(Path.Combine(root, "a.txt"))
        ' A selection is made first to show the toolbar refresh also works while an item is
        ' selected.
        Pick("f.txt")
        Click(main, "btnRefresh")
        Assert.Equal({"sub", "f.txt"}, Names())
    End Sub

    <Fact>
    Public Sub MenusAndButtonsFollowTheSelection()
        Dim names As String() = {"mnuDelete", "mnuRename", "mnuRefresh", "mnuNewFOlderLocal", "btnRename", "btnDelete", "btnRefresh"}
        Dim item As ListViewItem = Pick("f.txt")
        ' With a file selected, Delete, Rename and both buttons are on, while Refresh and New
        ' Folder in the menu are off.
        Assert.Equal({True, True, False, False, True, True, True}, Enabled(names))
        Assert.True(Enabled("NewFolder")(0))
        item.Selected = False
        Pump(50)
        ' Clearing the selection flips every one of the seven states.
        Assert.Equal({False, False, True, True, False, False, False}, Enabled(names))
        CType(Ctl(main, "txtHost"), Control).Focus()
        Pump(50)
        ' NewFolder follows the list's focus, not the selection.
        Assert.False(Enabled("NewFolder")(0))
        ' the list's menu sets them by the selection as it opens, and clears them as it closes
        Pick("f.txt")
        Dim menu As ContextMenuStrip = CType(Ctl(main, "CmnuList"), ContextMenuStrip)
        menu.Show(lv, New Drawing.Point(5, 5))
        Pump(50)
        Assert.Equal({True, True, False, False, True, True, True}, Enabled(names))
        menu.Close()
        Pump(50)
        Assert.Equal({False, False, True, True, False, False, False}, Enabled(names))
    End Sub

    <Fact>
    Public Sub TransfersTakePathsFromTheComboFolder()
        ' The private FlagConnect field is set to True so the queue commands proceed as when
        ' connected.
        main.GetType.GetField("FlagConnect", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(main, True)
        Dim grid As DataGridView = CType(Ctl(main, "dtgProgress"), DataGridView)
        Dim item As ListViewItem = Pick("f.txt")
        Menu("mnuAddToQueue")
        ' Column 5 of the grid holds the local path, joined with a backslash to the folder shown
        ' in the combo.
        Assert.Equal(root & "\f.txt", grid.Rows(0).Cells(5).Value)
        Assert.Equal(item.SubItems(5).Text, grid.Rows(0).Cells(5).Value)
        Menu("mnuAddToQueue")
        ' Queuing the same file again is refused with this message.
        Assert.Equal({"This File is Already in Process!"}, Dialogs)
        ' The log table holds one localPath for the file queued once.
        Assert.Equal(root & "\f.txt", Sql("select localPath from log"))
        Dim remote As ListView = CType(Ctl(main, "lvRemote"), ListView)
        For Each name As String In {"f.txt", "d.bin"}
            remote.Items.Clear()
            ' Each remote row gives name, size, date, path and type, selected and focused as the
            ' command reads it.
            remote.Items.Add(New ListViewItem({name, "10", Now.ToString, "/", "File"})).Selected = True
            remote.Items(0).Focused = True
            Click(main, "AddToQueueRem")
        Next
        ' f.txt already exists in root, so queuing it asks whether to overwrite.
        Assert.Equal("Do you want to overwrite ?", Dialogs.Last)
        ' d.bin has no local copy and is queued as the second row with its path under root.
        Assert.Equal(root & "\d.bin", grid.Rows(1).Cells(5).Value)
    End Sub
End Class
