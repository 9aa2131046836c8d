#Region "Imports"

Imports System.IO
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.Drawing
Imports System.ComponentModel
Imports System.Threading
Imports System.Collections
Imports System.Data
Imports CodeVendor.Controls
Imports myFtp.FTPItem
Imports ExplorerControls
Imports myFtp
Imports System.Net.IPAddress
Imports System.Net.NetworkInformation
Imports System.Net.Dns
Imports System.Data.SQLite

#End Region

Partial Public Class Main
    Inherits System.Windows.Forms.Form

#Region "UI Features (Thread Changes ,System Tray, Timers-Scroll, No Op ,Schedule checker"

    ''' <summary>
    ''' Runs on every close of the main window and decides whether the program really exits or only
    ''' hides while scheduled transfers remain later today. Every exit path disconnects first when
    ''' FlagConnect is set, then disposes the tray icon so it does not stay in the notification
    ''' area, then exits the application.
    ''' </summary>
    Private Sub NewFtpMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Dim flagScheduleAvailable As Boolean
        Dim TimeMinHrStr As String
        Dim TimeMinHr As String
        ' Mono's Application.Exit below raises FormClosing again, endlessly; that inner call ends here.
        If e.CloseReason = CloseReason.ApplicationExitCall Then Exit Sub
        ' A Windows shutdown skips the schedule check and exits at once, unless res is True.
        If e.CloseReason <> CloseReason.WindowsShutDown Or res = True Then
            ' Reloads today's active schedules, so any task added or disabled since startup is
            ' taken into account.
            FILLSchedule()
            flagScheduleAvailable = False
            ' FILLSchedule clears the tables before filling and swallows errors, so zero tables
            ' means the query failed; that case exits instead of indexing a missing table.
            If dsSchedule.Tables.Count = 0 Then

                If FlagConnect = True Then
                    btnQuickDisConnect_Click(sender, e)
                End If
                NotifyIcon1.Dispose()


                Application.[Exit]()
                Exit Sub
            End If
            If dsSchedule.Tables(0).Rows.Count > 0 Then


                For j As Integer = 0 To dsSchedule.Tables(0).Rows.Count - 1


                    ' The hour of the current time, as text without padding, for example "14" at
                    ' 14:05.
                    TimeMinHr = DateTime.Now.TimeOfDay.Hours.ToString()
                    ' Column 10 holds the scheduled time as hours and minutes split by a colon.
                    ' This takes the text before the last colon, so "14:30" gives "14".
                    TimeMinHrStr = dsSchedule.Tables(0).Rows(j)(10).ToString().Substring(0, dsSchedule.Tables(0).Rows(j)(10).ToString().LastIndexOf(":"))
                    ' Val turns both texts into numbers, so "09" and "9" compare as equal. A later
                    ' hour means the task is still pending, and the search stops.
                    If Val(TimeMinHrStr) > Val(TimeMinHr) Then

                        flagScheduleAvailable = True
                        Exit For
                    ElseIf Val(TimeMinHrStr) < Val(TimeMinHr) Then

                        ' An earlier hour means the task has already passed today. Only an equal
                        ' hour falls through to the minute check.
                        Continue For
                    End If


                    ' Pads minutes below 10 to two digits, for example "05". Val drops the zero
                    ' again in the comparison below.
                    If DateTime.Now.TimeOfDay.Minutes < 10 Then
                        TimeMinHr = "0" + DateTime.Now.TimeOfDay.Minutes.ToString()
                    Else
                        TimeMinHr = DateTime.Now.TimeOfDay.Minutes.ToString()

                    End If
                    ' The text after the last colon is the scheduled minute, so "14:30" gives
                    ' "30".
                    TimeMinHrStr = dsSchedule.Tables(0).Rows(j)(10).ToString().Substring(dsSchedule.Tables(0).Rows(j)(10).ToString().LastIndexOf(":") + 1, dsSchedule.Tables(0).Rows(j)(10).ToString().Length - dsSchedule.Tables(0).Rows(j)(10).ToString().LastIndexOf(":") - 1)
                    ' At 14:05 a task set for "14:30" gives 30 > 5, so it counts as pending. A
                    ' task at "14:05" is not later, so it does not count, and the loop moves on to
                    ' the next row.
                    If Val(TimeMinHrStr) > Val(TimeMinHr) Then

                        flagScheduleAvailable = True
                        Exit For
                    End If


                Next
                ' Cancelling the close and hiding the form keeps the process alive in the
                ' background, so the pending schedule can still run.
                If flagScheduleAvailable = True Then


                    Me.Visible = False
                    e.Cancel = True
                Else
                    If FlagConnect = True Then
                        btnQuickDisConnect_Click(sender, e)
                    End If

                    NotifyIcon1.Dispose()
                    Application.[Exit]()
                End If
            Else


                If FlagConnect = True Then
                    btnQuickDisConnect_Click(sender, e)

                End If
                NotifyIcon1.Dispose()
                Application.[Exit]()
                Exit Sub
            End If

        Else
            If FlagConnect = True Then
                btnQuickDisConnect_Click(sender, e)

            End If
            NotifyIcon1.Dispose()
            Application.[Exit]()
            Exit Sub
        End If
    End Sub


    ''' <summary>
    ''' Pings host in a loop that has no exit and writes each reply status to the status label. Ping
    ''' errors are ignored and the loop keeps going, so a call to this method never returns on its
    ''' own thread.
    ''' </summary>
    Private Sub PingFtp()
        Do
            Using PingSender As New Ping()
                Try
                    Dim Reply As PingReply = PingSender.Send(host)
                    ConnectedStatusLabel.Text = "   ping Status:-" + Reply.Status.ToString()
                Catch ex As Exception

                End Try
            End Using
        Loop
    End Sub
    ''' <summary>
    ''' Sets up the form in order: help file, progress grid, shared collections, database connection
    ''' and lists, the schedule timer, grid layout, the local folder selection, the demo dialog, and
    ''' finally the task list.
    ''' </summary>
    Private Sub NewFtpMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        HelpProvider1.HelpNamespace = Application.StartupPath & "\App_Help\Pro FTP.chm"

        SetupDataGridView()
        ' Turning off the cross-thread check lets Connect, which runs on a worker thread, set the
        ' cursor, the status text and the buttons directly.
        Control.CheckForIllegalCrossThreadCalls = False
        remoteDirs = New Hashtable
        dsSchedule = New DataSet

        Try
            ' ConnectDB must run before the fills, because they all use the shared connection cn.
            ' Any failure here is shown, and the lists stay empty.
            ConnectDB()

            FillQuickConnectSite()
            FILLSchedule()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Teldavia Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' Aligns the first schedule tick to the next whole minute. At 10:15:42 this gives 60 - 42
        ' = 18, so the interval is 18000 ms.
        Dim second As Double = 60 - System.DateTime.Now.Second
        tmrSchedule.Interval = second * 1000
        tmrSchedule.Enabled = True
        ' Fits the progress grid inside the lower splitter panel, leaving a 25-pixel margin at the
        ' bottom and a 10-pixel margin at the side.
        dtgProgress.Height = SplitContainer1.Panel2.Height - 25
        dtgProgress.Width = SplitContainer1.Panel2.Width - 10
        dtgProgress.Left = 2
        dtgProgress.Top = 0

        ' Only when the OS version string starts with "6": selects the second entry of the folder
        ' combo if there is one, otherwise the first. Errors are ignored.
        If My.Computer.Info.OSVersion.StartsWith("6") Then
            Try

                If expCB.Items.Count > 1 Then
                    expCB.SelectedIndex = 1
                Else : expCB.SelectedIndex = 0
                End If

            Catch ex As Exception

            End Try
        End If

        CmbSiteName.Focus()
        ' In demo mode the dialog is modal, so the task list below is filled only after the user
        ' closes it.
        If Demo = "Y" Then
            Dim obj As New frmDemoDisplay
            obj.ShowDialog()
        End If
        ' Called last, after ConnectDB has set up cn. It is not inside the Try above, so a
        ' database error here is not caught by this handler.
        FillTasksNEW()
    End Sub

    ''' <summary>
    ''' Fills lstTask with every active schedule on any date, unlike FILLSchedule, which keeps only
    ''' today's. The list is cleared first, so calling this again after an edit does not duplicate
    ''' rows.
    ''' </summary>
    Public Sub FillTasksNEW()
        Dim cmd As New SQLiteCommand
        cmd.Connection = cn
        cmd.CommandType = CommandType.Text

        ' Selects all columns. The code below depends on their position: column 1 becomes the item
        ' text and columns 2 to 11 become subitems, in that order.
        cmd.CommandText = "Select * From Schedular where Status='Y'"

        Dim da As New SQLiteDataAdapter
        da.SelectCommand = cmd
        Dim ds As New DataSet
        da.Fill(ds)
        lstTask.Items.Clear()

        For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
            ' Column 0 is not shown. Image index 0 gives every task the same icon.
            Dim LstI As New ListViewItem(ds.Tables(0).Rows(i)(1).ToString, 0)

            LstI.SubItems.Add(ds.Tables(0).Rows(i)(2).ToString)
            LstI.SubItems.Add(ds.Tables(0).Rows(i)(3).ToString)
            LstI.SubItems.Add(ds.Tables(0).Rows(i)(4).ToString)
            LstI.SubItems.Add(ds.Tables(0).Rows(i)(5).ToString)

            LstI.SubItems.Add(ds.Tables(0).Rows(i)(6).ToString)
            LstI.SubItems.Add(ds.Tables(0).Rows(i)(7).ToString)
            LstI.SubItems.Add(ds.Tables(0).Rows(i)(8).ToString)
            LstI.SubItems.Add(ds.Tables(0).Rows(i)(9).ToString)
            LstI.SubItems.Add(ds.Tables(0).Rows(i)(10).ToString)
            LstI.SubItems.Add(ds.Tables(0).Rows(i)(11).ToString)

            lstTask.Items.AddRange(New ListViewItem() {LstI})

        Next

    End Sub


    ''' <summary>
    ''' Loads into dsSchedule only the active schedules whose SelectedDate equals today. FormClosing
    ''' reads the result, and it must be refreshed before each check.
    ''' </summary>
    Private Sub FILLSchedule()
        Try
            ' The old table is removed first, so a second fill does not add rows next to the old
            ' ones.
            dsSchedule.Tables.Clear()
            Dim cmd As New SQLiteCommand
            cmd.Connection = cn

            cmd.CommandType = CommandType.Text
            cmd.CommandText = "Select * From Schedular where Status='Y' and SelectedDate=@SelectedDate"
            ' The date is passed as text from CStr, which uses the current culture's date format.
            ' A stored date only matches if it was saved in that same text form.
            cmd.Parameters.AddWithValue("@SelectedDate", CStr(DateTime.Now.Date))

            Dim da As New SQLiteDataAdapter
            da.SelectCommand = cmd
            Dim ds As New DataSet
            ' If this throws, dsSchedule is left with no tables, and the empty Catch hides the
            ' error from callers.
            da.Fill(dsSchedule)
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Fills both the quick-connect site combo and the site manager list from active SiteMgr rows,
    ''' in the same order. Both are cleared first, so the method can be called again after sites
    ''' change.
    ''' </summary>
    Public Sub FillQuickConnectSite()
        Dim cmd As New SQLiteCommand
        cmd.Connection = cn
        cmd.CommandType = CommandType.Text

        cmd.CommandText = "Select SiteName,host,username From SiteMgr where Status='Y'"

        Dim da As New SQLiteDataAdapter
        da.SelectCommand = cmd
        Dim ds As New DataSet
        da.Fill(ds)
        CmbSiteName.Items.Clear()
        lstSiteManager.Items.Clear()
        For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
            ' The combo holds only site names. FillSiteDetails and SetUserPre later look up the
            ' full row by this text.
            CmbSiteName.Items.Add(ds.Tables(0).Rows(i)(0).ToString)

            Dim LstI As New ListViewItem(ds.Tables(0).Rows(i)(0).ToString, 0)

            LstI.SubItems.Add(ds.Tables(0).Rows(i)(1).ToString)
            LstI.SubItems.Add(ds.Tables(0).Rows(i)(2).ToString)

            lstSiteManager.Items.Add(LstI)
        Next

    End Sub


    ''' <summary>
    ''' Toggles the quick-connect panel, showing it when hidden and hiding it when shown.
    ''' </summary>
    Private Sub btnQuickConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuickConnect.Click
        If Panel4.Visible = False Then

            Panel4.Visible = True
        Else
            Panel4.Visible = False
        End If
    End Sub
#End Region


#Region "callBacks (Navigate and others for ListView"

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Back()

    End Sub
    ''' <summary>
    ''' The last entry of m_backList is the folder shown now, and the second to last is the one to
    ''' return to. Going back moves the current entry onto the forward list.
    ''' </summary>
    Public Overridable Sub Back()
        If expCB.SelectedIndex >= 0 And m_backList.Count > 0 Then
            Dim backcur As ExpComboItem = CType(m_backList(m_backList.Count - 1), ExpComboItem)
            Dim gobackto As ExpComboItem = CType(m_backList(m_backList.Count - 2), ExpComboItem)

            ' While m_navigate is True, expCB_SelectedIndexChanged does not push the selection
            ' onto the back list or clear the forward list. It is reset after CheckButtons.
            m_navigate = True

            If expCB.Items.Contains(gobackto) Then
                expCB.SelectedItem = gobackto
                m_backList.Remove(backcur)
                m_fowardList.Add(backcur)
            Else
                ' If the target folder is no longer in the combo, the whole back history is
                ' dropped rather than pointing at a missing entry.
                m_backList.Clear()
            End If

            CheckButtons()
            m_navigate = False
        End If
    End Sub
    ''' <summary>
    ''' Back needs at least two entries, because the last one is the current folder. Forward needs
    ''' at least one.
    ''' </summary>
    Private Sub CheckButtons()
        If m_fowardList.Count < 1 Then
            btnFoward.Enabled = False
        Else
            btnFoward.Enabled = True
        End If

        If m_backList.Count < 2 Then
            btnBack.Enabled = False
        Else
            btnBack.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Keeps the navigation history, the Up, New Folder and context-menu states in step with the
    ''' folder chosen in the combo. A negative index means nothing is selected, so there is nothing
    ''' to update.
    ''' </summary>
    Private Sub expCB_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles expCB.SelectedIndexChanged
        If expCB.SelectedIndex < 0 Then
            Exit Sub
        End If
        ' A user choice, as opposed to Back or Foward, is appended to the history unless it equals
        ' the last entry. It also clears the forward list, as in a browser.
        If m_navigate = False Then

            If m_backList.Count = 0 Then
                m_backList.Add(expCB.SelectedItem)
            Else
                ' IsNot compares references, so selecting the same combo item twice in a row adds
                ' only one history entry.
                If m_backList(m_backList.Count - 1) IsNot expCB.SelectedItem Then
                    m_backList.Add(expCB.SelectedItem)
                End If
            End If
            m_fowardList.Clear()
        End If
        CheckButtons()

        ' Up is enabled only when the selection is not the first combo item.
        If expCB.Items.IndexOf(expCB.SelectedItem) > 0 Then
            btnUpOne.Enabled = True
        Else
            btnUpOne.Enabled = False
        End If

        Dim item As CShItem = expCB.SelectedItem.CShItem

        ' Creating folders is turned off for links, paths starting with "::" and SharePoint items.
        ' Elsewhere it follows expLV.AllowNewFolders.
        If item.IsLink Or item.Path.StartsWith("::") Or item.IsSharePoint Then
            btnNew.Enabled = False
        Else
            btnNew.Enabled = expLV.AllowNewFolders
        End If

        'Aslo disable all MenuStrip ContextMenu Items
        mnuUpload.Enabled = False
        mnuAddToQueue.Enabled = False
        mnuDelete.Enabled = False
        mnuRefresh.Enabled = False
        mnuRename.Enabled = False
        If expCB.SelectedItem.CShItem.DisplayName.ToLower = "desktop" Then

        End If
    End Sub
    Private Sub btnFoward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFoward.Click
        Foward()
    End Sub
    ''' <summary>
    ''' Takes the most recent forward entry, selects it while m_navigate suppresses history updates,
    ''' and moves it back onto m_backList. If the item is gone from the combo, the forward list is
    ''' cleared.
    ''' </summary>
    Public Overridable Sub Foward()
        If m_fowardList.Count > 0 Then
            Dim goforwardto As ExpComboItem = CType(m_fowardList(m_fowardList.Count - 1), ExpComboItem)

            m_navigate = True

            If expCB.Items.Contains(goforwardto) Then
                expCB.SelectedItem = goforwardto
                m_fowardList.Remove(goforwardto)
                m_backList.Add(goforwardto)
            Else
                m_fowardList.Clear()
            End If

            CheckButtons()
            m_navigate = False
        End If
    End Sub
    Private Sub btnUpOne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpOne.Click
        UpOne()
    End Sub
    ''' <summary>
    ''' Selects the parent of the current combo item. If the parent is not among the items, IndexOf
    ''' gives -1, which clears the selection, and the change handler then returns early.
    ''' </summary>
    Public Overridable Sub UpOne()
        expCB.SelectedIndex = expCB.Items.IndexOf(expCB.SelectedItem.Parent)
    End Sub
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        expLV.CreateNewFolder()


    End Sub

#End Region

#Region "Tool-bar View Menu"



    Private Sub mnuIcons_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuIcons.Click
        ' BeginUpdate and EndUpdate stop the list from redrawing while the view changes, so it
        ' repaints once.
        expLV.BeginUpdate()
        expLV.View = ExpListView.LargeIcon
        expLV.EndUpdate()
    End Sub
    Private Sub mnuList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuList.Click
        expLV.BeginUpdate()
        expLV.View = ExpListView.List
        expLV.EndUpdate()
    End Sub
    Private Sub mnuDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDetails.Click
        expLV.BeginUpdate()
        expLV.View = ExpListView.Details
        expLV.EndUpdate()
    End Sub
    Private Sub mnuThumbnails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuThumbnails.Click
        expLV.BeginUpdate()
        expLV.View = ExpListView.Thumbnails
        expLV.EndUpdate()
    End Sub
    Private Sub mnuTiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTiles.Click
        expLV.BeginUpdate()
        ' Sets the form's View property, which forwards to expLV.View, so the effect matches the
        ' other view handlers.
        View = ExpListView.Tiles
        expLV.EndUpdate()
    End Sub

#End Region

#Region "Window Properties "
    ''' <summary>
    ''' Provides access to the item collection for the ExpList.
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property ExpListItems() As ExpList.ExpListItemCollection
        Get
            Return expLV.Items
        End Get
    End Property
    ''' <summary>
    ''' Provides access to the Selected item collection for the ExpList.
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property SelectedListItems() As ExpList.SelectedExpListItemCollection

        Get
            Return expLV.SelectedItems
        End Get
    End Property
    ''' <summary>
    ''' Provides access to the Selected indices collection for the ExpList.
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property SelectedListIndicies() As System.Windows.Forms.ListView.SelectedIndexCollection
        Get
            Return expLV.SelectedIndices
        End Get
    End Property
    ''' <summary>
    ''' Provides access to the ExpList group collection.
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property ExpListGroups() As System.Windows.Forms.ListViewGroupCollection
        Get
            Return expLV.Groups

        End Get
    End Property
    ''' <summary>
    ''' Gets the sort order for the ExpList.
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property SortOrder() As System.Windows.Forms.SortOrder
        Get
            Return expLV.SortOrder
        End Get
    End Property
    ''' <summary>
    ''' Gets the column that is used for sorting.
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property SortColumn() As ExpListColumn
        Get
            Return expLV.SortColumn
        End Get
    End Property
    ''' <summary>
    ''' Gets or sets the value wich determines wether the control uses groups.
    ''' </summary>
    <Browsable(False), DefaultValue(False)> _
    Public Property Grouped() As Boolean
        Get
            Return expLV.Grouped
        End Get
        Set(ByVal value As Boolean)
            expLV.Grouped = value
        End Set
    End Property
    ''' <summary>
    ''' Gets or sets the apropriate value wich determines wether the control
    ''' opens files when the item is activated.
    ''' </summary>
    <Category("ExpList"), DefaultValue(True), Description("Open files in ExpList when activated.")> _
   Public Property FileOpenOnActivate() As Boolean
        Get
            Return expLV.FileOpenOnActivate
        End Get
        Set(ByVal value As Boolean)
            expLV.FileOpenOnActivate = value
        End Set
    End Property
    ''' <summary>
    ''' Gets or sets the apropriate value that determines
    ''' wether explorer opens folders when they are activated.
    ''' </summary>
    <Description("Open folders in ExpList when activated."), Category("ExpList"), DefaultValue(True)> _
  Public Property FolderOpenOnActivate() As Boolean
        Get
            Return expLV.FolderOpenOnActivate
        End Get
        Set(ByVal value As Boolean)
            expLV.FolderOpenOnActivate = value
        End Set
    End Property
    ''' <summary>
    ''' Gets or sets the filter for file types to be displayed in the ExpList.
    ''' </summary>
    <Description("Filter sting for file types to be shown in the ExpList."), Category("ExpList"), DefaultValue(CType(Nothing, String))> _
     Public Property Filter() As String()
        Get
            Return expLV.Filter
        End Get
        Set(ByVal value As String())
            expLV.Filter = value
        End Set

    End Property
    ''' <summary>
    ''' Gets or sets the apropriate value that determines
    ''' wether the ExpList supports multiselection.
    ''' </summary>

    <Category("ExpList"), Description("ExpList Multiselect."), DefaultValue(True)> _
    Public Property Multiselect() As Boolean
        Get
            Return expLV.MultiSelect
        End Get
        Set(ByVal value As Boolean)
            expLV.MultiSelect = value
        End Set
    End Property
    ''' <summary>
    ''' Gets or sets the context menu for the ExpList.
    ''' </summary>
    <Category("ExpList"), Description("ContextMenu for the ExpList.")> _
    Public Property ContextMenu() As ContextMenu
        Get
            Return expLV.ContextMenu
        End Get
        Set(ByVal value As ContextMenu)
            expLV.ContextMenu = value
        End Set
    End Property
    ''' <summary>
    ''' Gets or sets the default context menu strip for the ExpList
    ''' used through the creation of the actual ExpList context menu.
    ''' </summary>
    <Category("ExpList"), Description("Default ExpList ContextMenuStrip.")> _
  Public ReadOnly Property DefaultContextMenu() As ContextMenuStrip
        Get
            Return expLV.DefaultContextMenu
        End Get
    End Property
    ''' <summary>
    ''' Gets or sets the value wich determines wether the user can
    ''' reorder the ExpList columns.
    ''' </summary>

    <Category("ExpList"), DefaultValue(True), Description("Determines whether ExpList columns can be reordered by the user.")> _
   Public Property AllowColumnReorder() As Boolean
        Get
            Return expLV.AllowColumnReorder
        End Get
        Set(ByVal value As Boolean)
            expLV.AllowColumnReorder = value
        End Set
    End Property
    ''' <summary>
    ''' Gets or sets the value wich determines wether the ExpList
    ''' columns can be changed by the user.
    ''' </summary>
    <Description("Allow the user to change the available columns by activating the ColumnHeaderContextMenu."), Category("ExpList"), DefaultValue(True)> _
   Public Property AllowColumnChanges() As Boolean
        Get
            Return expLV.AllowColumnChanges
        End Get
        Set(ByVal value As Boolean)
            expLV.AllowColumnChanges = value
        End Set
    End Property
    ''' <summary>
    ''' Gets or sets the image path for the ExpList's background.
    ''' </summary>

    <Category("ExpList"), DefaultValue(""), Description("Determines ExpList Background Image.")> _
    Public Property BackgroundImage() As String
        Get
            Return expLV.BackgroundImage
        End Get
        Set(ByVal value As String)
            expLV.BackgroundImage = value
        End Set
    End Property
    ''' <summary>
    ''' Gets or sets the location of the background image relative to the ExpList.
    ''' </summary>

    <Description("Determines ExpList Background Image Position."), Category("ExpList"), DefaultValue(GetType(ContentAlignment), "MiddleCenter")> _
    Public Property BackgroundImagePosition() As ContentAlignment
        Get
            Return expLV.BackgroundImagePosition
        End Get
        Set(ByVal value As ContentAlignment)
            expLV.BackgroundImagePosition = value
        End Set
    End Property
    ''' <summary>
    ''' Gets or sets the view style for the ExpList.
    ''' </summary>
    <DefaultValue(GetType(ExpListView), "LargeIcon"), Description("Determines ExpList View Style."), Category("ExpList")> _
    Public Property View() As ExpListView
        Get
            Return expLV.View
        End Get
        Set(ByVal value As ExpListView)
            expLV.View = value
        End Set
    End Property


    <DefaultValue(GetType(Size), "0,0"), Description("Determines the size of the list items in tile view."), Category("ExpList")> _
    Public Property TileSize() As Size
        Get
            Return expLV.TileSize

        End Get
        Set(ByVal value As Size)
            expLV.TileSize = value
        End Set
    End Property
    ''' <summary>
    ''' Gets or sets the value thet determines wewhether the rename option
    ''' is available for the items in the ExpList.
    ''' </summary>

    <DefaultValue(True), Category("Behavior"), Description("Allow the user to rename files and folders in the control.")> _
    Public Property AllowRename() As Boolean
        Get
            Return expLV.AllowRename
        End Get
        Set(ByVal value As Boolean)
            expLV.AllowRename = value
        End Set
    End Property
    ''' <summary>
    ''' Gets or sets the value wich determines wether the user is allowed to
    ''' create new folders through explorer control.
    ''' </summary>

    <DefaultValue(True), Description("Allow the user to create new folders in the control."), Category("Behavior")> _
    Public Property AllowNewFolders() As Boolean
        Get
            Return expLV.AllowNewFolders
        End Get
        Set(ByVal value As Boolean)
            expLV.AllowNewFolders = value
            ' Keeps the New Folder button in step with the list's setting.
            ' expCB_SelectedIndexChanged may still turn the button off for links and other special
            ' folders.
            btnNew.Enabled = value
        End Set

    End Property
#End Region
    ''' <summary>
    ''' Clears every view check mark, then checks only the one that matches expLV.View, so exactly
    ''' one is ticked when the menu opens.
    ''' </summary>
    Private Sub viewMenu_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles viewMenu.Opening
        mnuDetails.Checked = False
        mnuIcons.Checked = False
        mnuList.Checked = False
        mnuThumbnails.Checked = False
        mnuTiles.Checked = False
        Select Case expLV.View
            Case ExpListView.Details
                mnuDetails.Checked = True
            Case ExpListView.LargeIcon
                mnuIcons.Checked = True
            Case ExpListView.List
                mnuList.Checked = True
            Case ExpListView.Thumbnails
                mnuThumbnails.Checked = True
            Case ExpListView.Tiles
                mnuTiles.Checked = True

        End Select
    End Sub

    ''' <summary>
    ''' Copies host, user name, password and port of the named active site into the quick-connect
    ''' fields. Their positions are columns 2, 3, 4 and 8 of SiteMgr.
    ''' </summary>
    Private Sub FillSiteDetails(ByVal SiteName As String)

        Dim cmd As New SQLiteCommand
        cmd.Connection = cn
        cmd.CommandType = CommandType.Text

        cmd.CommandText = "Select * From SiteMgr where Status='Y' and SiteName=@SiteName"
        cmd.Parameters.AddWithValue("@SiteName", SiteName)

        Dim da As New SQLiteDataAdapter
        da.SelectCommand = cmd
        Dim ds As New DataSet
        da.Fill(ds)
        ' If there is no matching active site, the fields keep whatever the user typed.
        If ds.Tables(0).Rows.Count = 0 Then
            Return
        End If
        txtHost.Text = ds.Tables(0).Rows(0)(2).ToString
        txtUserName.Text = ds.Tables(0).Rows(0)(3).ToString
        txtPassword.Text = ds.Tables(0).Rows(0)(4).ToString
        txtPort.Text = ds.Tables(0).Rows(0)(8).ToString

    End Sub


    ''' <summary>
    ''' Validates the quick-connect fields, applies defaults, offers to drop an existing connection,
    ''' then starts Connect on a background thread so the window stays responsive while logging in.
    ''' </summary>
    Private Sub btnQuickConnect1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuickConnect1.Click

        If txtHost.Text = "" Then
            MessageBox.Show("Plase Enter Host Address", "Teldavia Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If txtUserName.Text = "" Then
            ' An empty user name defaults to "Anonymous", and an empty port defaults to 21.
            txtUserName.Text = "Anonymous"
        End If
        If txtPort.Text = "" Then
            txtPort.Text = 21
        End If
        ' Answering No keeps the current session and stops here. Yes disconnects first, which
        ' aborts running transfers as the prompt warns.
        If FlagConnect = True Then
            Dim res As Boolean = MessageBox.Show("Already Connected!Do You Want to Connect Anyway" & vbNewLine & "All Upload Download will be aborted", "Pro FTP", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = MsgBoxResult.No
            If res = True Then
                Exit Sub
            Else
                btnQuickDisConnect_Click(sender, e)
            End If

        End If


        ' The remote directory combo handler is detached during setup and attached again below, so
        ' changes made meanwhile do not fire it.
        RemoveHandler CmbRemoteCurrentDir.SelectedIndexChanged, AddressOf CmbRemoteCurrentDir_SelectedIndexChanged
        Me.Cursor = Cursors.WaitCursor
        Try
            ' A new connection is started only when the remote list is empty.
            If lvRemote.Items.Count <= 0 Then

                user = txtUserName.Text.Trim()
                password = txtPassword.Text.Trim

                host = txtHost.Text.Trim
                If txtPort.Text = "" Then
                    txtPort.Text = 21
                End If
                ' A non-numeric port makes Integer.Parse throw. The Catch then skips connecting
                ' and shows the error.
                port = Integer.Parse(txtPort.Text)
                ' The shared fields user, password, host and port are set before the thread
                ' starts, because Connect reads them from there.
                Dim t As New Thread(AddressOf Connect)
                t.IsBackground = True
                t.Start()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Teldavia Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Runs right after the thread starts, not when the login finishes. Connect sets its own
        ' wait cursor on the worker thread.
        Me.Cursor = Cursors.Default
        AddHandler CmbRemoteCurrentDir.SelectedIndexChanged, AddressOf CmbRemoteCurrentDir_SelectedIndexChanged

    End Sub

    Private Sub ShowProgress()
        Dim obj As New FrmConnecting
        obj.ShowDialog()

    End Sub


    ''' <summary>
    ''' Callback given to FTPItem for server replies. Each reply is put at the top of the log, so
    ''' the newest line shows first; the whole text is rebuilt on every call.
    ''' </summary>
    Public Sub updateReply(ByVal s As String)
        ' Transfer threads report replies too; the log box is changed on its own thread only.
        If InvokeRequired Then
            BeginInvoke(New myFtp.UpdateReply(AddressOf updateReply), s)
            Exit Sub
        End If
        rtbLog.Text = (s + vbNewLine + rtbLog.Text)

    End Sub

    ''' <summary>
    ''' Runs on a worker thread. It opens an FTPItem session with the shared host, port, user and
    ''' password, then starts the transfer queue and timers. FlagConnect becomes True only after the
    ''' login succeeds.
    ''' </summary>
    Private Sub Connect()
        Dim result As Boolean


        ' Repeats the already-connected check, because this method can run without going through
        ' the quick-connect button.
        If FlagConnect = True Then
            result = MessageBox.Show("Already Connected,Do You Want to Connect Anyway", "Teldavia Pro FTP", MessageBoxButtons.YesNo) = DialogResult.No
            If result = True Then
                Exit Sub
            Else
                btnQuickDisConnect_Click(Nothing, Nothing)

            End If
        End If
        Try
            Me.Cursor = Cursors.WaitCursor

            ' SetUserPre returns the site's remote path. It also switches the local folder, using
            ' CmbSiteName.Text, so a host typed by hand with no matching site gives an empty path.
            remotePath = SetUserPre()
            sysType = ""


            Try

                ' Passes updateReply as the reply callback, so every server message ends up in
                ' rtbLog.
                ftp = New FTPItem(host, port, AddressOf Me.updateReply)

                ftp.Login(user, password)
                CalledFor = "Connect"
                ' BeginInvoke queues PopulateRemotes on the UI thread and does not wait. CalledFor
                ' is set just before, so PopulateRemotes can read it.
                Me.BeginInvoke(New PopulateRemotesDelegate(AddressOf PopulateRemotes))
                ' The queue gets its own copy of the credentials and this form, and may use up to
                ' 20 threads for transfers.
                queue = New FTPQueue(host, user, password, Me)
                queue.maxThreads = 20
                tmrQueueCheck.Enabled = True

                tmrQueueCheck.Start()
                tmrrnd.Start()
                tmrNoOp.Start()
                ' Set after the timers start. An exception anywhere above leaves it False, and the
                ' Catch sets it False as well.
                FlagConnect = True
                MainForm.StLbl1.Text = user & " Connected@" & host & ":" & port.ToString
            Catch ex As Exception
                FlagConnect = False
                Dim msg As String = ""
                ' Login errors are matched by message text: one containing "resolve" or "refused"
                ' gets a short fixed message, and any other error shows its own text.
                If ex.Message.IndexOf("resolve") > -1 Then
                    msg = "Could not resolve hostname"
                ElseIf ex.Message.IndexOf("refused") > -1 Then
                    msg = "Connection refused by remote host   "
                Else
                    msg = ex.Message

                End If
                MessageBox.Show(msg)
            End Try


        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            ' Runs on success and failure alike, so the wait cursor set at the start is always
            ' cleared.
            Me.Cursor = Cursors.Default
        End Try

        ' Only after a successful login does it record the site name and enable Disconnect and
        ' Reconnect.
        If FlagConnect = True Then
            ConnectedSiteName = CmbSiteName.Text
            btnDisconnect.Enabled = True
            btnReconnect.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Looks up the active site named in CmbSiteName and returns its column 11 as the remote start
    ''' path. It returns an empty string when no site matches.
    ''' </summary>
    Private Function SetUserPre() As String

        Dim cmd As New SQLiteCommand
        cmd.Connection = cn
        cmd.CommandType = CommandType.Text

        cmd.CommandText = "Select * From SiteMgr where Status='Y' and SiteName=@SiteName"
        cmd.Parameters.AddWithValue("@SiteName", CmbSiteName.Text)

        Dim da As New SQLiteDataAdapter
        da.SelectCommand = cmd
        Dim ds As New DataSet
        da.Fill(ds)
        If ds.Tables(0).Rows.Count = 0 Then
            Return ""
        End If
        ' Column 12 is a local folder preference. The local browser moves to it only when the text
        ' is not empty and the directory exists.
        Dim strPathPref As String = ds.Tables(0).Rows(0)(12).ToString
        If strPathPref = "" Then
        Else
            If Directory.Exists(strPathPref) Then
                expCB.SelectFolder(strPathPref)

            End If

        End If
        ' An empty column value also gives an empty string.
        Return ds.Tables(0).Rows(0)(11).ToString
    End Function

End Class
