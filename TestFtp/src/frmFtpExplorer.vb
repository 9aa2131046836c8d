Imports myFtp
Imports System.Data.SQLite

''' <summary>
''' Dialog that browses a remote FTP folder tree and hands back the folder currently listed when OK
''' is pressed, or an empty string when Cancel is pressed.
''' </summary>
Public Class frmFtpExplorer

    ''' <summary>
    ''' Only TaskRemotePath is reset here; host, login and remotepath stay unassigned.
    ''' </summary>
    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        TaskRemotePath = ""
    End Sub
    ''' <summary>
    ''' Starts at the root "/" and loads the saved login. The first listing is not made here; it
    ''' waits for the first Timer1 tick after the form is shown.
    ''' </summary>
    Sub New(ByVal sitename As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        remotepath = "/"
        TaskRemotePath = ""
        FillSiteDetails(sitename)
    End Sub
    Private Sub frmFtpExplorer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
    Private Sub FillSiteDetails(ByVal SiteName As String)
        Dim cm As New SQLiteCommand

        cm.Connection = cn

        cm.CommandType = CommandType.Text
        ' Only rows marked Status 'Y' with this exact site name match; the name is passed as a
        ' parameter.
        cm.CommandText = "Select * From SiteMgr where Status='Y' and SiteName=@SiteName"
        cm.Parameters.AddWithValue("@SiteName", SiteName)
        Dim da As New SQLiteDataAdapter
        da.SelectCommand = cm

        Dim ds As New DataSet
        da.Fill(ds)
        ' With no matching site, host, username, password and port keep their previous values.
        If ds.Tables(0).Rows.Count = 0 Then
            Return
        End If
        ' Columns are read by position (2, 3, 4 and 8), so the SiteMgr column order must not
        ' change.
        host = ds.Tables(0).Rows(0).Item(2).ToString
        username = ds.Tables(0).Rows(0).Item(3).ToString
        password = ds.Tables(0).Rows(0).Item(4).ToString
        port = ds.Tables(0).Rows(0).Item(8).ToString
    End Sub

    Dim host As String
    Dim username As String
    Dim password As String
    Dim port As String
    Dim remotepath As String
    ''' <summary>
    ''' Used with BeginInvoke so PopulateRemotes runs on the UI thread after the current event
    ''' handler has returned.
    ''' </summary>
    Delegate Sub PopulateRemotesDelegate()
    Private Sub PopulateRemotes()
        Try
            Cursor = Cursors.WaitCursor
            lvRemote.Items.Clear()

            Dim client As New FTPclient(host, username, password, CInt(port))

            For Each fileinfo As FTPfileInfo In client.ListDirectoryDetail(remotepath)
                If fileinfo.FileType = FTPfileInfo.DirectoryEntryTypes.File Then
                    'this is a file
                    Try

                        Dim iconexten As String = ""
                        Try
                            ' Takes the text from the last dot to the end, so "report.txt" gives
                            ' ".txt". A name with no dot makes Substring throw, and the empty
                            ' catch leaves iconexten as "".
                            iconexten = fileinfo.Filename.Substring(fileinfo.Filename.LastIndexOf("."), fileinfo.Filename.Length - fileinfo.Filename.LastIndexOf("."))
                        Catch ex As Exception

                        End Try

                        If iconexten = "" Then
                            iconexten = ".exe"
                        Else
                        End If

                        Dim icona As Icon = clsIcon.GetDefaultIcon(iconexten, clsIcon.IconSize.SmallIcon, "")
                        ' Each file appends its own image keyed by the current count, so Count - 1
                        ' is that file's image. Index 0 is the designer's image, which folders
                        ' use.
                        imgREmoteImage.Images.Add(CStr(imgREmoteImage.Images.Count), icona.ToBitmap)


                        Dim newfile As New ListViewItem(fileinfo.Filename, imgREmoteImage.Images.Count - 1)
                        newfile.SubItems.Add(fileinfo.Size.ToString)
                        newfile.SubItems.Add(fileinfo.FileDateTime)
                        ' Subitem 3 holds the listed folder and subitem 4 holds the "File" or
                        ' "Folder" marker that lvRemote_DoubleClick checks.
                        newfile.SubItems.Add(remotepath)
                        newfile.SubItems.Add("File")
                        lvRemote.Items.Add(newfile)
                    Catch ex As Exception

                    End Try

                Else
                    'this is a directory
                    Try
                        Dim dir As New ListViewItem(fileinfo.Filename, 0)
                        dir.SubItems.Add(fileinfo.Size.ToString)
                        dir.SubItems.Add(fileinfo.FileDateTime)
                        dir.SubItems.Add(remotepath)
                        dir.SubItems.Add("Folder")
                        lvRemote.Items.Add(dir)
                    Catch ex As Exception

                    End Try

                End If
            Next
            ' Tag records the folder that was actually listed. The Up, double-click and OK
            ' handlers read Tag, not remotepath.
            lvRemote.Tag = remotepath
            lvRemote.Enabled = True


        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub


    Private Sub lvRemote_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvRemote.DoubleClick
        Try
            ' A nonzero count converts to True.
            If lvRemote.SelectedItems.Count Then
                Dim x As ListViewItem = lvRemote.FocusedItem
                If x.SubItems(4).Text = "Folder" Then
                    ' A Tag of "/pub" with folder "docs" gives "/pub/docs", and a Tag of "/" gives
                    ' "//docs".
                    remotepath = lvRemote.Tag + "/" + x.SubItems(0).Text
                    lvRemote.Items.Clear()
                    Dim cb As New PopulateRemotesDelegate(AddressOf PopulateRemotes)
                    BeginInvoke(cb)
                Else
                End If
            Else

            End If
        Catch

        End Try
    End Sub

    Private Sub lvRemote_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvRemote.SelectedIndexChanged

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Try
            If lvRemote.Tag.ToString = "/" Then


            Else

                ' Drops the last segment: "/pub/docs" becomes "/pub", and "//docs" becomes "/".
                remotepath = lvRemote.Tag.ToString.Substring(0, lvRemote.Tag.ToString.LastIndexOf("/"))
                lvRemote.Items.Clear()
                Dim cb As New PopulateRemotesDelegate(AddressOf PopulateRemotes)
                BeginInvoke(cb)
            End If
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Timer1 is enabled in the designer, so this runs once, just after the form appears, and then
    ''' turns itself off.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Stop()
        Timer1.Enabled = False
        Dim cb As New PopulateRemotesDelegate(AddressOf PopulateRemotes)
        BeginInvoke(cb)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        TaskRemotePath = ""
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Returns the folder being shown, not the selected item.
        TaskRemotePath = CStr(lvRemote.Tag)
        Me.Close()
    End Sub
End Class
