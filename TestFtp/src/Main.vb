Imports System.Net.Sockets
Imports System.Collections
Imports System.Threading
Imports System.ComponentModel
Imports System.Timers
Imports myFtp
Imports System.Diagnostics
Imports System.Security.Principal
Imports System.Threading.Thread
Imports System.Windows.Forms
Imports ExplorerControls
Imports System.Drawing.SystemIcons
Imports System.Threading.WaitHandle

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Main
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed resources are released only when disposing is True, which is the explicit
        ' Dispose path. When the finalizer calls with False, other managed objects may already be
        ' finalized, so components is left alone. The Nothing check covers a form whose container
        ' was never created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs in both the disposing and the finalizing path, so the Form base class
        ' can release its window handle and child controls even when components is Nothing.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnView2 As System.Windows.Forms.Button
    Friend WithEvents btnRemoteUp As System.Windows.Forms.Button
    Friend WithEvents CmbRemoteCurrentDir As System.Windows.Forms.ComboBox
    Friend WithEvents mnuProcess As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddToQueueRem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread through the message loop, so its handler
    ''' may touch controls directly. A long-running handler, though, blocks the whole window while
    ''' it runs.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents tmrSchedule As System.Windows.Forms.Timer
    Friend WithEvents mnuNewFOlderLocal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ScheduleMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SchduleDownLoadMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents ConnectedStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' This is a control like any other, so updates from a System.Timers handler or a worker thread
    ''' must go through Invoke.
    ''' </summary>
    Friend WithEvents pb1 As System.Windows.Forms.ToolStripProgressBar
    ''' <summary>
    ''' Like Timer1 and tmrSchedule, this timer ticks on the UI thread and never overlaps itself.
    ''' </summary>
    Friend WithEvents ChkStatus As System.Windows.Forms.Timer
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    ''' <summary>
    ''' A DataGridView must be changed only from the thread that created it. A row added from a
    ''' timer or worker thread throws InvalidOperationException when cross-thread checks are on, as
    ''' they are by default under the debugger.
    ''' </summary>
    Friend WithEvents dtgProgress As System.Windows.Forms.DataGridView
    Friend WithEvents tabLocalView As System.Windows.Forms.TabControl
    Friend WithEvents tbpLocalSystem As System.Windows.Forms.TabPage
    Friend WithEvents tbpSiteManager As System.Windows.Forms.TabPage
    Friend WithEvents lstSiteManager As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents rtbLog As System.Windows.Forms.RichTextBox
    Friend WithEvents ImageList3 As System.Windows.Forms.ImageList
    Friend WithEvents ImageList4 As System.Windows.Forms.ImageList
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmuSiteManager As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConnectToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewDetailsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbpSchedular As System.Windows.Forms.TabPage
    Friend WithEvents lstTask As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader14 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader15 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader16 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader17 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader18 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader19 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmsSchedular As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents TaskToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditTaskToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteTaskToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewLogToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddNewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImageList5 As System.Windows.Forms.ImageList

    ''' <summary>
    ''' Starts as Nothing, so a comparison or string call on it before assignment must allow for
    ''' that.
    ''' </summary>
    Private Oldname As String
    ''' <summary>
    ''' A single As clause at the end of a comma list gives every name that type, so host, user and
    ''' password are all String and start as Nothing. Being Public, they can be read or changed from
    ''' outside the form.
    ''' </summary>
    Public host, user, password As String
    Private host1, user1, password1 As String  '/* For quick connect host1 means current ftp text box value user1 based on host and user1*/
    ''' <summary>
    ''' Both are Integer and start at 0 until code assigns them.
    ''' </summary>
    Private port, port1 As Integer
    ''' <summary>
    ''' Starts as an empty string rather than Nothing, so concatenating onto it or calling string
    ''' methods on it works before any assignment.
    ''' </summary>
    Private remotePath As String = ""
    ''' <summary>
    ''' Public and Nothing at construction, so any holder of the form can replace it, and readers
    ''' must allow for Nothing.
    ''' </summary>
    Public ftp As myFtp.FTPItem
    ''' <summary>
    ''' m_queue and the public queue are two separate FTPQueue fields, both Nothing at construction.
    ''' Assigning one leaves the other unchanged, so code that sets one and reads the other sees
    ''' Nothing.
    ''' </summary>
    Private m_queue As FTPQueue
    ''' <summary>
    ''' Hashtable keys and values are Object, so reads need a cast, and a missing key returns
    ''' Nothing rather than throwing.
    ''' </summary>
    Private localDirs, remoteDirs As Hashtable
    ''' <summary>
    ''' The fully qualified name is the same Hashtable type as localDirs and remoteDirs; this field
    ''' also starts as Nothing.
    ''' </summary>
    Private bookmarks As System.Collections.Hashtable
    Public queue As FTPQueue
    ''' <summary>
    ''' Dim at class level declares a Private field. These two Boolean flags start False, while the
    ''' next two are set True explicitly.
    ''' </summary>
    Dim FlagConnect As Boolean
    Dim FlagSetpath As Boolean
    ''' <summary>
    ''' Both flags begin True, so a check of either before it is first changed sees True.
    ''' </summary>
    Private FlagIndex As Boolean = True  ' IsconnectionAliveu Flag
    Private FlagUpDown As Boolean = True ' Doubleclick UPDOWNLOAD Flag
    Private sysType As String
    ''' <summary>
    ''' A public Thread reference that starts as Nothing; outside code can read it, so it may be
    ''' checked or replaced from beyond the form.
    ''' </summary>
    Public pingtr As Thread
    ''' <summary>
    ''' The explicit False matches the Boolean default.
    ''' </summary>
    Public ConnectionStatus As Boolean = False

    ''' <summary>
    ''' Both lists are only declared, so they are Nothing until created. Calling Add on either
    ''' before that throws NullReferenceException, unlike m_ThreadList below, which is created with
    ''' the form.
    ''' </summary>
    Public LocalList As List(Of String)
    Public RemList As List(Of String)
    ''' <summary>
    ''' Starts at 0, which is also a valid list position, so a default Index cannot be told apart
    ''' from a deliberate first item.
    ''' </summary>
    Public Index As Integer
    ''' <summary>
    ''' Field initializers run after the base Form constructor and before the body of New. This list
    ''' and the two navigation lists therefore already exist when InitializeComponent runs.
    ''' </summary>
    Public m_ThreadList As ArrayList = New ArrayList()

    'idle min indicate noof mintues before connection is disconnected
    Dim idleMin As Integer


    '/** local fields */
    Private m_backList As ArrayList = New ArrayList
    ''' <summary>
    ''' Created with the form like m_backList, so it is empty rather than Nothing from the start. As
    ''' an untyped ArrayList, entries come back as Object and need a cast.
    ''' </summary>
    Private m_fowardList As ArrayList = New ArrayList
    ''' <summary>
    ''' Starts False until code sets it.
    ''' </summary>
    Private m_navigate As Boolean = False

    ''' <summary>
    ''' Nothing until assigned, so code reading it must handle the case where no column has been
    ''' set.
    ''' </summary>
    Private m_sortColumn As ExpListColumn

    ' Used with Invoke and BeginInvoke to run these methods on the UI thread.
    Delegate Sub PopulateRemotesDelegate()
    Delegate Sub UpdateRemoteListDelegate()
    Delegate Sub RemoveQueuedItemDelegate(ByVal FullPath As String)
    Delegate Sub AddFailureDelegate(ByVal Name As String, ByVal LFullPath As String, ByVal RFullPath As String)
    Delegate Sub UpdateProgressDelegate(ByVal LFullPath As String, ByVal RFullpath As String, ByVal BytesTransferred As Long, ByVal FileSize As Long, ByVal ElapsedTime As TimeSpan, ByVal currentstatus As String)
    Delegate Sub RemoveProgressBarDelegate(ByVal itemname As String, ByVal LFullPath As String, ByVal rFullPath As String, ByVal status As String, ByVal Direction As myFtp.FTPDirection, ByVal itemshut As String)

    ''' <summary>
    ''' InitializeComponent, generated by the designer for this DesignerGenerated class, creates the
    ''' controls and components and assigns them to the WithEvents fields. Any code placed before
    ''' this call that touches a control finds Nothing and throws.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
