Imports System.IO
Imports System.Threading
Imports System.Data.SQLite

''' <summary>
''' Holds application-wide state, including the site database connection that ConnectDB creates and
''' CheckExitingSite queries.
''' </summary>
Module GloBals
    ''' <summary>
    ''' ConnectDB leaves this connection closed; each query opens it when needed and closes it
    ''' afterwards.
    ''' </summary>
    Public cn As SQLiteConnection
    Public SiteConn As String
    Public MainForm As Main
    Public MAction As String
    Public Populating As Boolean = False
    Public frmSiteAction As String
    Public Called As String
    Public url As String
    Public GFtphost As String
    Public GFtpPort As String
    Public dsSchedule As DataSet
    Public FileName As String
    Public res As Boolean = False
    Public trShowPB As Thread
    Public CalledFor As String
    Public ConnectedSiteName As String
    Public Demo As String
    Public noc As String
    Public TaskRemotePath As String
    Public Enum BtnState
        Disabled = 0
        Normal = 1
        Hot = 2
        Pushed = 3
    End Enum


    ''' <summary>
    ''' Points cn at App_data\ProFTP.db3 under the startup folder. It opens the connection once only
    ''' so that a failure shows a message box. Finally always closes it again. It must run before
    ''' CheckExitingSite, which uses cn without creating it.
    ''' </summary>
    Public Sub ConnectDB()
        cn = New SQLiteConnection
        Dim connstr As String = "Data Source=" & Application.StartupPath & "\App_data\ProFTP.db3"
        cn.ConnectionString = connstr
        Try
            cn.Open()


        Catch ex As Exception
            MessageBox.Show("Error Occured During Connecting To Site Manager")
        Finally
            cn.Close()
        End Try
    End Sub


    ''' <summary>
    ''' Traces the rectangle clockwise, alternating straight edges with 90-degree corner arcs, then
    ''' closes the figure. For a 100 by 50 rectangle at the origin with radius 10, the top edge runs
    ''' from x 10 to 90. The first arc sits in the 20 by 20 square at (80, 0) and sweeps from 270 to
    ''' 360 degrees.
    ''' </summary>
    Public Function RoundRectPath(ByVal rect As Rectangle, ByVal cornerRadius As Integer) As System.Drawing.Drawing2D.GraphicsPath
        Dim diameter As Integer = cornerRadius * 2
        Dim roundRect As New System.Drawing.Drawing2D.GraphicsPath()
        roundRect.AddLine(rect.Left + cornerRadius, rect.Top, rect.Right - cornerRadius, rect.Top)
        roundRect.AddArc(New Rectangle(rect.Right - diameter, rect.Top, diameter, diameter), 270, 90)
        roundRect.AddLine(rect.Right, rect.Top + cornerRadius, rect.Right, rect.Bottom - cornerRadius)
        roundRect.AddArc(New Rectangle(rect.Right - diameter, rect.Bottom - diameter, diameter, diameter), 0, 90)
        roundRect.AddLine(rect.Right - cornerRadius, rect.Bottom, rect.Left + cornerRadius, rect.Bottom)
        roundRect.AddArc(New Rectangle(rect.Left, rect.Bottom - diameter, diameter, diameter), 90, 90)
        roundRect.AddLine(rect.Left, rect.Bottom - cornerRadius, rect.Left, rect.Top + cornerRadius)
        roundRect.AddArc(New Rectangle(rect.Left, rect.Top, diameter, diameter), 180, 90)
        roundRect.CloseFigure()
        Return roundRect
    End Function
    Public Sub SetConnectionStatus(ByVal connected As Boolean)
        ' Uses the default instance of the Main form, not the MainForm variable.
        Dim lbl As ToolStripStatusLabel = Main.ConnectedStatusLabel
        If connected Then
            lbl.Image = My.Resources.connected.ToBitmap
            lbl.Text = "Conencted"

        Else
            lbl.Image = My.Resources.disconnected.ToBitmap
            lbl.Text = "DisConencted"

        End If
    End Sub
    'Check if a site exists
    Public Function CheckExitingSite(ByVal sname As String) As Boolean
        ' Counts active sites (Status 'Y') with exactly this name, and any count above zero means
        ' the site exists. On any error it shows a message and returns True, so callers treat a
        ' failed check as an existing site. The connection is opened only if it is closed, and it
        ' is always closed in Finally.
        Try
            Dim cmd As New SQLiteCommand
            Dim result As Integer
            cmd.CommandType = CommandType.Text
            cmd.Connection = cn
            cmd.CommandText = "select count(slno) from  Sitemgr where SiteName=@SiteName and Status='Y'"
            cmd.Parameters.AddWithValue("@SiteName", sname)
            If cn.State = ConnectionState.Closed Then
                cn.Open()
            End If

            ' SQLite returns the count as a 64-bit integer, which CType converts to Integer.
            result = CType(cmd.ExecuteScalar, Integer)
            If result = 0 Then
                'no record found 
                Return False
            Else
                Return True
            End If

        Catch ex As Exception
            MessageBox.Show("Sorry !Error Occured!Please Try Again", "Prominent Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return True
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try

    End Function

    ''' <summary>
    ''' Deletes the folder tree from the bottom up: files are removed, subfolders are recursed into,
    ''' and the folder itself goes last. Returns False if the folder does not exist, or if any step
    ''' throws, after showing the exception message. Nested calls show their own errors; a subfolder
    ''' left behind by one makes this call return False too, without a further message.
    ''' </summary>
    Function DeleteDir(ByVal Src As String) As Boolean
        Try
            ' Check if the directory exists.
            If Not System.IO.Directory.Exists(Src) Then
                Return False
            End If


            Dim strDirList() As String
            strDirList = Directory.GetFileSystemEntries(Src)

            For Each strDirPath As String In strDirList
                ' Is this representing a sub directory ?
                If System.IO.Directory.Exists(strDirPath) Then

                    ' Yes. Delete it with all its files and directories
                    DeleteDir(strDirPath)

                Else

                    System.IO.File.Delete(strDirPath)
                End If
            Next

            ' Loop through the files and directoires from the information obtained
            For Each strDirOrFile As String In strDirList

                ' Check if the file system entry represents a directory
                If System.IO.Directory.Exists(strDirOrFile) Then

                    Dim objDirInfo As New IO.DirectoryInfo(strDirOrFile)

                    ' Reached only for a folder the first loop left behind: an empty one is
                    ' deleted directly, otherwise its deletion already failed and this one fails
                    ' too, below.
                    If objDirInfo.GetDirectories.Length = 0 And _
                        objDirInfo.GetFiles.Length = 0 Then
                        objDirInfo.Delete()
                    End If

                End If

                ' Entries already deleted are no longer found as folders and fall through to
                ' File.Delete, which does nothing for a missing file.
                If System.IO.Directory.Exists(strDirOrFile) Then
                    ' This represents a directory that the first loop could not delete; its error
                    ' has been shown already.

                    Return False
                Else
                    ' This represents a file
                    System.IO.File.Delete(strDirOrFile)
                End If

            Next ' Next file system entity

            ' Delete the directory
            System.IO.Directory.Delete(Src)

            Return True

        Catch ex As Exception
            ' *** Something went wrong. Report and return 
            MessageBox.Show(ex.Message)
            Return False

        End Try

    End Function


End Module
