Option Explicit On
Option Strict On
Imports System.Diagnostics
Imports System.Threading

''' <summary>
''' Transfers move from queuedItems into transferringItems when CheckQueue starts them.
''' UpdateStatus, called back by each item, then removes finished or aborted items, re-queues failed
''' ones below the retry limit and flags which file list needs refreshing.
''' </summary>
Public Class FTPQueue
    'Queue that processes one item at a time
    Public queuedItems As ArrayList
    ''' <summary>
    ''' Pause drains this list, so it only acts on items placed here before it is called.
    ''' </summary>
    Public PausedItem As ArrayList
    Public transferringItems As ArrayList
    Public abortedItems As ArrayList
    ''' <summary>
    ''' CheckQueue copies user and password onto each item as it starts.
    ''' </summary>
    Dim host, user, password As String

    Dim form As Main
    ''' <summary>
    ''' Goes up when an item is started, and also in Pause. It goes down on Done, on abort and on a
    ''' retryable failure. Its value is reported only through Debug.WriteLine.
    ''' </summary>
    Dim totalThreads As Integer = 0
    Public maxThreads As Integer = 3
    ''' <summary>
    ''' Set by UpdateStatus when a transfer completes and cleared by CheckQueue once nothing is
    ''' queued, so a batch of transfers causes one refresh at the end rather than one per file.
    ''' </summary>
    Dim remoteNeedsRefresh As Boolean = False
    Dim localNeedsRefresh As Boolean = False
    Public Sub New(ByVal host As String, ByVal user As String, ByVal password As String, ByVal form As Main)
        queuedItems = New ArrayList
        transferringItems = New ArrayList
        PausedItem = New ArrayList
        Me.host = host
        Me.user = user
        Me.password = password
        Me.form = form
    End Sub
    ''' <summary>
    ''' Takes items from the front one at a time. A running item is asked to pause and stays out of
    ''' the list; one whose thread is not started yet is appended again at the back, and any other
    ''' (ended or already paused) is dropped. The loop therefore ends once every entry has been
    ''' paused or dropped. Exceptions are swallowed and leave the current item removed.
    ''' </summary>
    Public Sub Pause()
        While (PausedItem.Count > 0)
            Dim item As myFtp.FTPItem = CType(PausedItem.Item(0), myFtp.FTPItem)
            Try
                PausedItem.RemoveAt(0)
                totalThreads += 1
                Debug.WriteLine("Total threads = " + totalThreads.ToString)
                ' Transfer threads are background threads, and one blocked in a call (WaitSleepJoin)
                ' is still running its transfer, so neither flag counts here.
                If (item.ThreadState And Not (System.Threading.ThreadState.Background Or System.Threading.ThreadState.WaitSleepJoin)) = System.Threading.ThreadState.Running Then
                    item.pause()
                ElseIf (item.ThreadState And System.Threading.ThreadState.Unstarted) <> 0 Then
                    PausedItem.Add(item)
                End If
            Catch ex As Exception

            End Try
        End While
    End Sub

    ''' <summary>
    ''' Refreshes the lists first, then starts at most one item: it returns as soon as a Put or
    ''' Receive item is launched, so every further item needs another call. An item with any other
    ''' direction is removed and skipped. An exception drops the current item and moves on to the
    ''' next one.
    ''' </summary>
    Public Sub CheckQueue()
        If localNeedsRefresh And queuedItems.Count = 0 Then
            localNeedsRefresh = False
            form.UpdateLocalList()
        End If
        If remoteNeedsRefresh And queuedItems.Count = 0 Then
            remoteNeedsRefresh = False
            form.UpdateRemoteList()
        End If
        While (queuedItems.Count > 0)

            Try
                Dim item As myFtp.FTPItem = CType(queuedItems.Item(0), myFtp.FTPItem)
                ' The item is removed before it is set up, so an exception below loses it from the
                ' queue instead of retrying it.
                queuedItems.RemoveAt(0)
                totalThreads += 1
                Debug.WriteLine("Total threads = " + totalThreads.ToString)
                ' Points the item's callbacks back at this queue, so its progress and final status
                ' arrive in UpdateStatus and server replies in updateReply.
                item.delegateUpdateStatus = AddressOf UpdateStatus
                item.delegateUpdateReply = AddressOf updateReply
                item.TransferType = myFtp.FTPTransferType.UsePassive
                item.user = user
                item.password = password
                ' Listed as transferring before the transfer starts, so UpdateStatus and KillAll
                ' can find it however early it reports.
                transferringItems.Add(item)
                If item.direction = myFtp.FTPDirection.Up Then
                    ' The form's queue view is keyed by local path for Put items and by remote
                    ' path for Receive items.
                    form.RemoveQueuedItem(item.localPath)
                    item.PutRemoteFile()
                    Return
                ElseIf item.direction = myFtp.FTPDirection.Down Then
                    form.RemoveQueuedItem(item.remotePath)
                    item.GetRemoteFile()
                    Return
                End If

            Catch ex As Exception

            End Try
        End While

    End Sub
    Public Sub updateReply(ByVal s As String)
        form.updateReply(s)
    End Sub


    ''' <summary>
    ''' Updating only redraws the progress bar. Done and Failed change the lists and the counter.
    ''' </summary>
    Public Sub UpdateStatus(ByVal item As myFtp.FTPItem, ByVal bytesTransferred As Long, ByVal status As myFtp.FTPStatus)
        Select Case status
            Case myFtp.FTPStatus.TRANSFERRING
                If item.direction = _
                    myFtp.FTPDirection.Down Then
                    ' Elapsed time runs from the item's startTime to now; an item started 30
                    ' seconds ago gives a TimeSpan of 00:00:30.
                    form.UpdateProgress(item.localPath, item.remotePath, bytesTransferred, item.size, Date.Now - item.startTime, item.currentstatus)

                End If
                If item.direction = _
                    myFtp.FTPDirection.Up Then
                    form.UpdateProgress(item.localPath, item.remotePath, bytesTransferred, item.size, Date.Now - item.startTime, item.currentstatus)

                End If


            Case myFtp.FTPStatus.COMPLETE
                totalThreads -= 1

                ' A finished download changes the local folder and a finished upload the remote
                ' one, so only the matching list is flagged for CheckQueue to refresh.
                transferringItems.Remove(item)
                If item.direction = _
                    myFtp.FTPDirection.Down Then
                    form.RemoveProgressBar(item.name, item.localPath, item.remotePath, "COMPLETE", myFtp.FTPDirection.Down, item.shutstatus)
                    localNeedsRefresh = True
                End If
                If item.direction = _
                    myFtp.FTPDirection.Up Then
                    form.RemoveProgressBar(item.name, item.localPath, item.remotePath, "COMPLETE", myFtp.FTPDirection.Up, item.shutstatus)
                    remoteNeedsRefresh = True
                End If

            Case myFtp.FTPStatus.ERROR
                ' Once Retries reaches 5, the failure is only reported to the form and the item is
                ' not queued again.
                If item.Retries >= 5 Then
                    If item.direction = _
                    myFtp.FTPDirection.Down Then
                        form.AddFailure(item.name, item.localPath, item.remotePath)
                    End If
                    If item.direction = _
                    myFtp.FTPDirection.Up Then
                        form.AddFailure(item.name, item.localPath, item.remotePath)
                    End If

                Else
                    ' A failure caused by pausing leaves the item in transferringItems with the
                    ' counter unchanged. An abort removes it without re-queueing it.
                    If item.currentstatus = "pause" Or item.currentstatus = "abort" Then
                        If item.currentstatus = "abort" Then
                            transferringItems.Remove(item)
                            totalThreads -= 1
                        End If

                    Else

                        ' Any other failure below the limit goes to the back of queuedItems, where
                        ' a later CheckQueue call restarts it.
                        transferringItems.Remove(item)
                        totalThreads -= 1
                        queuedItems.Add(item)
                    End If
                End If
        End Select
    End Sub



    ''' <summary>
    ''' Clears pending items first so nothing new starts. It then aborts and kills the transferring
    ''' items from the last one backwards; an index that no longer exists raises
    ''' ArgumentOutOfRangeException and is skipped.
    ''' </summary>
    Public Sub KillAll()



        Try

            queuedItems.Clear()
            For i As Integer = transferringItems.Count - 1 To 0 Step -1
                Try
                Dim d As myFtp.FTPItem
                d = CType(transferringItems.Item(i), myFtp.FTPItem)
                    If Not d Is Nothing Then
                        d.Abort()
                        d.KIll()
                        ' Every bar is removed as a Receive with an empty shut status, whatever
                        ' the item's direction.
                        form.RemoveProgressBar(d.name, d.localPath, d.remotePath, "ABORT", myFtp.FTPDirection.Down, "")
                    End If
                Catch ex As ArgumentOutOfRangeException
                    Console.WriteLine("That item is gone already")
                End Try
            Next
            ' Any exception other than ArgumentOutOfRangeException ends the loop early, and this
            ' Clear is then skipped as well.
            transferringItems.Clear()


        Catch ex As Exception

        End Try
    End Sub

End Class
