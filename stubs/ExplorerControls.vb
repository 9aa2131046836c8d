' Stand-in for the outside control library ExplorerControls (the local file-system pane: folder
' list, folder combo, folder tree), written from the program's callers. It works on this machine's
' file system. Paths are the machine's own, except the list's Path column, which joins folder and
' name with "\" as the program itself does (MONO_IOMAP=all maps it), so that the program's
' LastIndexOf("\") finds the name.
Namespace ExplorerControls

    Public Enum ExpListView
        LargeIcon
        List
        Details
        Thumbnails
        Tiles
    End Enum

    Public Enum ExpListColumnType
        Name
        FileType
        FileSize
        TimeModified
        TimeCreated
        Path
    End Enum

    ''' <summary>A file or folder of this machine.</summary>
    Public Class CShItem
        Public Sub New(path As String)
            Me.Path = Native(path)
        End Sub

        Public ReadOnly Property Path As String

        Public ReadOnly Property DisplayName As String
            Get
                Dim n = IO.Path.GetFileName(Path)
                Return If(n = "", Path, n)
            End Get
        End Property

        ''' <summary>A link that does not open as a folder (to a file, or broken).</summary>
        Public ReadOnly Property IsLink As Boolean
            Get
                Return Has(FileAttributes.ReparsePoint) AndAlso Not Directory.Exists(Path)
            End Get
        End Property

        Public ReadOnly Property IsSystem As Boolean
            Get
                Return Has(FileAttributes.System)
            End Get
        End Property

        ''' <summary>Paths of this machine's file system are neither of these.</summary>
        Public ReadOnly Property IsSharePoint As Boolean = False
        Public ReadOnly Property IsNetworkDrive As Boolean = False

        ''' <summary>The desktop folder, or the home folder where there is none.</summary>
        Public Shared ReadOnly Property DesktopDirectoryPath As String
            Get
                Dim d = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
                Return If(Directory.Exists(d), d, Environment.GetFolderPath(Environment.SpecialFolder.UserProfile))
            End Get
        End Property

        Private Function Has(a As FileAttributes) As Boolean
            Try
                Return (File.GetAttributes(Path) And a) = a
            Catch ex As IOException
                Return False
            End Try
        End Function

        ''' <summary>Full path without a trailing separator; "\" counts as a separator.</summary>
        Friend Shared Function Native(p As String) As String
            p = IO.Path.GetFullPath(p.Replace("\"c, IO.Path.DirectorySeparatorChar))
            Return If(p.Length > IO.Path.GetPathRoot(p).Length, p.TrimEnd(IO.Path.DirectorySeparatorChar), p)
        End Function
    End Class

    ''' <summary>An entry of an ExpCombo; Parent is the entry above it in the same combo.</summary>
    Public Class ExpComboItem
        Public Sub New(item As CShItem, parent As ExpComboItem)
            CShItem = item
            Me.Parent = parent
        End Sub

        Public ReadOnly Property CShItem As CShItem
        Public ReadOnly Property Parent As ExpComboItem

        Public Overrides Function ToString() As String
            Return CShItem.DisplayName
        End Function
    End Class

    ''' <summary>
    ''' Holds the folder shown and its parents, root first. A folder under the desktop folder is
    ''' held as root, desktop folder, ..., folder (the desktop tops the chain, as on Windows), so at
    ''' start item 0 is the root and item 1 the desktop folder, which is selected once the control is
    ''' made (when the form's handlers listen) unless the form has selected an item by then.
    ''' </summary>
    Public Class ExpCombo
        Inherits ComboBox

        Public Sub New()
            DropDownStyle = ComboBoxStyle.DropDownList
            SelectFolder(CShItem.DesktopDirectoryPath)
            SelectedIndex = -1
        End Sub

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            If SelectedIndex < 0 Then SelectedIndex = Items.Count - 1
        End Sub

        Public Shadows Property SelectedItem As ExpComboItem
            Get
                Return CType(MyBase.SelectedItem, ExpComboItem)
            End Get
            Set(value As ExpComboItem)
                MyBase.SelectedItem = value
            End Set
        End Property

        ''' <summary>Selects the folder; the items below the part of the chain it shares are rebuilt.</summary>
        Public Sub SelectFolder(path As String)
            Dim chain = Parents(CShItem.Native(path))
            Dim i = 0
            Do While i < Items.Count AndAlso i < chain.Count AndAlso CType(Items(i), ExpComboItem).CShItem.Path = chain(i)
                i += 1
            Loop
            If i < chain.Count Then
                SelectedIndex = -1
                Do While Items.Count > i
                    Items.RemoveAt(i)
                Loop
                For Each p In chain.Skip(i)
                    Items.Add(New ExpComboItem(New CShItem(p), If(Items.Count = 0, Nothing, CType(Items(Items.Count - 1), ExpComboItem))))
                Next
            End If
            SelectedIndex = chain.Count - 1
        End Sub

        Private Shared Function Parents(p As String) As List(Of String)
            Dim l As New List(Of String)
            Dim desk = CShItem.Native(CShItem.DesktopDirectoryPath)
            Dim d As New DirectoryInfo(p)
            Do While d IsNot Nothing
                l.Insert(0, CShItem.Native(d.FullName))
                If l(0) = desk AndAlso d.Parent IsNot Nothing Then
                    l.Insert(0, CShItem.Native(d.Root.FullName))
                    Exit Do
                End If
                d = d.Parent
            Loop
            Return l
        End Function
    End Class

    ''' <summary>A column of an ExpList; the list fills every item's subitems in the order of ExpListColumnType.</summary>
    Public Class ExpListColumn
        Inherits ColumnHeader

        Public Property ColumnType As ExpListColumnType
        Public Property ExpList As ExpList
    End Class

    ''' <summary>
    ''' Lists one folder: folders first, then files, each by name. Subitems: name, type, size,
    ''' modified, created, path. It shows the folder of the linked ExpCombo or ExpTree.
    ''' </summary>
    Public Class ExpList
        Inherits ListView

        Private m_path As String
        Private m_view As ExpListView
        Private m_image As String = ""
        Private m_combo As ExpCombo
        Private m_tree As ExpTree

        Public Sub New()
            Dim icons As New ImageList()
            For Each c In {Color.Goldenrod, Color.White}
                Dim b As New Bitmap(16, 16)
                Using g = Graphics.FromImage(b), br As New SolidBrush(c)
                    g.FillRectangle(br, 2, 3, 12, 10)
                    g.DrawRectangle(Pens.DimGray, 2, 3, 12, 10)
                End Using
                icons.Images.Add(b)
            Next
            SmallImageList = icons
            LargeImageList = icons
            LabelEdit = True
            DefaultContextMenu.Items.Add("Refresh", Nothing, Sub() RefreshList())
            DefaultContextMenu.Items.Add("New Folder", Nothing, Sub() CreateNewFolder())
        End Sub

        Public Property AllowNewFolders As Boolean = True
        Public Property FileOpenOnActivate As Boolean = True
        Public Property FolderOpenOnActivate As Boolean = True
        Public Property ShowHiddenFiles As Boolean
        ''' <summary>Patterns such as "*.txt" of the files shown; none shows every file.</summary>
        Public Property Filter As String()
        ''' <summary>Kept for the window; the columns stay as the designer made them.</summary>
        Public Property AllowColumnChanges As Boolean = True
        Public Property BackgroundImagePosition As ContentAlignment = ContentAlignment.MiddleCenter
        Public ReadOnly Property DefaultContextMenu As New ContextMenuStrip()

        ''' <summary>Label edits rename the file or folder on disk.</summary>
        Public Property AllowRename As Boolean
            Get
                Return LabelEdit
            End Get
            Set(value As Boolean)
                LabelEdit = value
            End Set
        End Property

        Public Property Grouped As Boolean
            Get
                Return ShowGroups
            End Get
            Set(value As Boolean)
                ShowGroups = value
            End Set
        End Property

        ''' <summary>Items are listed by name.</summary>
        Public ReadOnly Property SortOrder As SortOrder
            Get
                Return SortOrder.Ascending
            End Get
        End Property

        Public ReadOnly Property SortColumn As ExpListColumn
            Get
                Return Columns.OfType(Of ExpListColumn)().FirstOrDefault(Function(c) c.ColumnType = ExpListColumnType.Name)
            End Get
        End Property

        ''' <summary>Thumbnails show as large icons, Tiles as tiles.</summary>
        Public Shadows Property View As ExpListView
            Get
                Return m_view
            End Get
            Set(value As ExpListView)
                m_view = value
                MyBase.View = {System.Windows.Forms.View.LargeIcon, System.Windows.Forms.View.List, System.Windows.Forms.View.Details,
                               System.Windows.Forms.View.LargeIcon, System.Windows.Forms.View.Tile}(value)
            End Set
        End Property

        Public Property ViewStyle As ExpListView
            Get
                Return View
            End Get
            Set(value As ExpListView)
                View = value
            End Set
        End Property

        ''' <summary>Path of the background image file.</summary>
        Public Shadows Property BackgroundImage As String
            Get
                Return m_image
            End Get
            Set(value As String)
                m_image = value
                MyBase.BackgroundImage = If(File.Exists(value), Image.FromFile(value), Nothing)
            End Set
        End Property

        ''' <summary>Choosing a folder in the combo shows it here; opening a folder here selects it there.</summary>
        Public Property ExplorerCombo As ExpCombo
            Get
                Return m_combo
            End Get
            Set(value As ExpCombo)
                If m_combo IsNot Nothing Then RemoveHandler m_combo.SelectedIndexChanged, AddressOf ComboChanged
                m_combo = value
                If m_combo IsNot Nothing Then AddHandler m_combo.SelectedIndexChanged, AddressOf ComboChanged : ComboChanged(Nothing, Nothing)
            End Set
        End Property

        ''' <summary>Selecting a folder in the tree shows it here.</summary>
        Public Property ExplorerTree As ExpTree
            Get
                Return m_tree
            End Get
            Set(value As ExpTree)
                If m_tree IsNot Nothing Then RemoveHandler m_tree.AfterSelect, AddressOf TreeChanged
                m_tree = value
                If m_tree IsNot Nothing Then AddHandler m_tree.AfterSelect, AddressOf TreeChanged : TreeChanged(Nothing, Nothing)
            End Set
        End Property

        Private Sub ComboChanged(sender As Object, e As EventArgs)
            If m_combo.SelectedItem IsNot Nothing Then ShowFolder(m_combo.SelectedItem.CShItem.Path)
        End Sub

        Private Sub TreeChanged(sender As Object, e As EventArgs)
            If m_tree.SelectedItem IsNot Nothing Then ShowFolder(m_tree.SelectedItem.Path)
        End Sub

        Private Sub ShowFolder(path As String)
            m_path = path
            RefreshList()
        End Sub

        ''' <summary>Reads the folder shown again.</summary>
        Public Sub RefreshList()
            If m_path Is Nothing Then Return
            BeginUpdate()
            Items.Clear()
            Try
                Dim d As New DirectoryInfo(m_path)
                For Each f In Listed(d.GetDirectories(), ShowHiddenFiles)
                    AddItem(f)
                Next
                For Each f In Listed(d.GetFiles(), ShowHiddenFiles).Where(AddressOf Shown)
                    AddItem(f)
                Next
            Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException
                ' an unreadable folder lists as empty
            End Try
            EndUpdate()
        End Sub

        ''' <summary>Makes "New Folder" (or "New Folder (2)", ...) in the folder shown and starts its label edit.</summary>
        Public Sub CreateNewFolder()
            If m_path Is Nothing OrElse Not AllowNewFolders Then Return
            Dim name = "New Folder"
            Dim n = 1
            Do While Directory.Exists(IO.Path.Combine(m_path, name)) OrElse File.Exists(IO.Path.Combine(m_path, name))
                n += 1
                name = "New Folder (" & n & ")"
            Loop
            Dim item = AddItem(Directory.CreateDirectory(IO.Path.Combine(m_path, name)))
            item.Selected = True
            item.Focused = True
            item.EnsureVisible()
            If LabelEdit Then item.BeginEdit()
        End Sub

        Protected Overrides Sub OnItemActivate(e As EventArgs)
            MyBase.OnItemActivate(e)
            Dim item = If(FocusedItem, If(SelectedItems.Count > 0, SelectedItems(0), Nothing))
            If item Is Nothing Then Return
            Dim p = CStr(item.Tag)
            If Directory.Exists(p) Then
                If Not FolderOpenOnActivate Then Return
                If m_combo IsNot Nothing Then m_combo.SelectFolder(p) Else ShowFolder(p)
            ElseIf FileOpenOnActivate Then
                Try
                    Diagnostics.Process.Start(p)
                Catch ex As Win32Exception
                    ' no program opens it
                End Try
            End If
        End Sub

        Protected Overrides Sub OnAfterLabelEdit(e As LabelEditEventArgs)
            If e.Label <> "" Then
                Dim item = Items(e.Item)
                Dim old = CStr(item.Tag)
                Dim target = IO.Path.Combine(IO.Path.GetDirectoryName(old), e.Label)
                Try
                    If Directory.Exists(old) Then Directory.Move(old, target) Else File.Move(old, target)
                    item.Tag = target
                    item.SubItems(5).Text = Joined(e.Label)
                Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException OrElse TypeOf ex Is ArgumentException
                    e.CancelEdit = True
                End Try
            End If
            MyBase.OnAfterLabelEdit(e)
        End Sub

        Private Function AddItem(f As FileSystemInfo) As ListViewItem
            Dim folder = TypeOf f Is DirectoryInfo
            Dim item As New ListViewItem(f.Name, If(folder, 0, 1))
            item.SubItems.Add(If(folder, "File Folder", If(f.Extension = "", "File", f.Extension.Substring(1).ToUpper() & " File")))
            item.SubItems.Add(If(folder, "", Math.Ceiling(CType(f, FileInfo).Length / 1024).ToString("N0") & " KB"))
            item.SubItems.Add(f.LastWriteTime.ToString())
            item.SubItems.Add(f.CreationTime.ToString())
            item.SubItems.Add(Joined(f.Name))
            item.Tag = f.FullName
            Return Items.Add(item)
        End Function

        ''' <summary>The folder shown and the name joined with "\", as the program joins them.</summary>
        Private Function Joined(name As String) As String
            Return m_path.TrimEnd(IO.Path.DirectorySeparatorChar) & "\" & name
        End Function

        Private Function Shown(f As FileInfo) As Boolean
            Return Filter Is Nothing OrElse Filter.Length = 0 OrElse Filter.Any(Function(p) LCase(f.Name) Like LCase(p))
        End Function

        ''' <summary>The entries by name, without hidden ones unless asked.</summary>
        Friend Shared Function Listed(Of T As FileSystemInfo)(entries As T(), hidden As Boolean) As IEnumerable(Of T)
            Return entries.Where(Function(f) hidden OrElse ((f.Attributes And FileAttributes.Hidden) = 0 AndAlso Not f.Name.StartsWith("."))).
                OrderBy(Function(f) f.Name, StringComparer.OrdinalIgnoreCase)
        End Function

        ''' <summary>The list's items as the program's window hands them out (a read-only copy).</summary>
        Public Class ExpListItemCollection
            Inherits ObjectModel.ReadOnlyCollection(Of ListViewItem)

            Private Sub New(items As IEnumerable)
                MyBase.New(items.Cast(Of ListViewItem)().ToList())
            End Sub

            Public Shared Widening Operator CType(items As ListViewItemCollection) As ExpListItemCollection
                Return New ExpListItemCollection(items)
            End Operator
        End Class

        ''' <summary>The list's selected items as the program's window hands them out (a read-only copy).</summary>
        Public Class SelectedExpListItemCollection
            Inherits ObjectModel.ReadOnlyCollection(Of ListViewItem)

            Private Sub New(items As IEnumerable)
                MyBase.New(items.Cast(Of ListViewItem)().ToList())
            End Sub

            Public Shared Widening Operator CType(items As SelectedListViewItemCollection) As SelectedExpListItemCollection
                Return New SelectedExpListItemCollection(items)
            End Operator
        End Class
    End Class

    ''' <summary>A folder tree from StartUpDirectory; a node's subfolders load when it expands.</summary>
    Public Class ExpTree
        Inherits TreeView

        Public Enum StartDir
            StartUpDir_Drives
        End Enum

        Public Event StartUpDirectoryChanged(newVal As StartDir)

        Private m_start As StartDir

        Public Sub New()
            StartUpDirectory = StartDir.StartUpDir_Drives
        End Sub

        ''' <summary>Kept for the designer; the tree renames nothing.</summary>
        Public Property AllowFolderRename As Boolean

        ''' <summary>Drives: the file system's roots ("/" on this machine), the first one selected and open.</summary>
        Public Property StartUpDirectory As StartDir
            Get
                Return m_start
            End Get
            Set(value As StartDir)
                m_start = value
                Nodes.Clear()
                For Each d In Directory.GetLogicalDrives()
                    AddNode(Nodes, d)
                Next
                SelectedNode = Nodes(0)
                Nodes(0).Expand()
                RaiseEvent StartUpDirectoryChanged(value)
            End Set
        End Property

        Public ReadOnly Property SelectedItem As CShItem
            Get
                Return If(SelectedNode Is Nothing, Nothing, CType(SelectedNode.Tag, CShItem))
            End Get
        End Property

        Private Shared Sub AddNode(nodes As TreeNodeCollection, path As String)
            Dim item As New CShItem(path)
            Dim node = nodes.Add(item.DisplayName)
            node.Tag = item
            node.Nodes.Add("") ' stands for the subfolders until the node expands
        End Sub

        Protected Overrides Sub OnBeforeExpand(e As TreeViewCancelEventArgs)
            If e.Node.Nodes.Count = 1 AndAlso e.Node.Nodes(0).Tag Is Nothing Then
                e.Node.Nodes.Clear()
                Try
                    For Each d In ExpList.Listed(New DirectoryInfo(CType(e.Node.Tag, CShItem).Path).GetDirectories(), False)
                        AddNode(e.Node.Nodes, d.FullName)
                    Next
                Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException
                    ' an unreadable folder has no subfolders to show
                End Try
            End If
            MyBase.OnBeforeExpand(e)
        End Sub
    End Class

End Namespace
