Imports System.IO
Imports myFtp
Imports CodeVendor.Controls
Imports Microsoft.Win32
Imports Microsoft.VisualBasic
Imports System.Security.Cryptography

Imports System.Data.SQLite

''' <summary>
''' Holds the target of one remote delete: filename and filepath name the item, and frm supplies the
''' open FTP connection and the list to refresh.
''' </summary>
Public Class util

    Public filename As String
    Public filepath As String
    Public type As String
    Public frm As Main

    ''' <summary>
    ''' Passes only filename to frm.ftp.Delete, without filepath. On any error the message is shown
    ''' and the list refresh is skipped.
    ''' </summary>
    Public Sub delete()

        Try

            frm.ftp.Delete(filename)
            frm.UpdateRemoteList()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Lists the folder through a separate FTPclient built from frm's host, user and password, but
    ''' deletes through frm.ftp. Errors on single files are ignored. If listing fails, it still
    ''' tries to remove the folder. The remote list is refreshed after every level of recursion.
    ''' </summary>
    Public Sub DeleteRemoteFolder()
        Try

            Dim client As New myFtp.FTPclient(frm.host, frm.user, frm.password)
            For Each fileinfo As myFtp.FTPfileInfo In client.ListDirectoryDetail(filepath & "/" & filename)
                If fileinfo.FileType = myFtp.FTPfileInfo.DirectoryEntryTypes.File Then
                    Try
                        frm.ftp.Delete(fileinfo.Path & "/" & fileinfo.Filename)
                    Catch ex As Exception
                    End Try
                Else
                    ' The recursive call reads the shared filepath and filename fields, so they
                    ' are saved here and restored after it returns.
                    Dim parentPath As String = filepath
                    Dim parentName As String = filename
                    filepath = fileinfo.Path
                    filename = fileinfo.Filename

                    DeleteRemoteFolder()
                    filepath = parentPath
                    filename = parentName
                End If
            Next
            frm.ftp.Rmdir(filepath & "/" & filename)
        Catch ex As Exception
            Try
                frm.ftp.Rmdir(filepath & "/" & filename)
            Catch ex2 As Exception

            End Try
        End Try
        frm.UpdateRemoteList()

    End Sub

End Class
