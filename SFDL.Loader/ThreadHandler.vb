' Schedules and runs FTP downloads for the rows of all open SFDL sessions.
' CheckForNewDownloadThreads fills free slots up to MaxDownloadThreads by asking GetNextDownload
' for the next eligible row, marking it Laden and starting a background thread on DownloadThread.
' Each finishing thread removes itself from the shared list and calls CheckForNewDownloadThreads
' again, so the queue keeps draining without a timer. The thread list and its lock are Shared, so
' every ThreadHandler instance sees the same downloads, and StopAllDownloads only sets a flag the
' transfers poll.
Imports SFDL.FTP
Imports SFDL.Logging
Imports SFDL.LoaderExtensions

''' <summary>
''' Runs the FTP downloads: up to the set number at once, each on its own thread, picking the
''' checked, waiting rows in download order.
''' </summary>
Public Class ThreadHandler

    ''' <summary>
    ''' Guards _thread_list; the scheduler takes frm_main's session lock while holding this one, so
    ''' code that needs both should take them in the same order.
    ''' </summary>
    Private Shared ReadOnly _obj_lock_threads As New Object
    Private Shared ReadOnly _thread_list As New List(Of FTPThreadInfo)

    Public Shared Event FileDownloadComplete As EventHandler(Of FileDownloadCompleteEventArg)

    Public Shared ReadOnly Property RunningDownloads As Integer
        Get
            SyncLock _obj_lock_threads
                Return _thread_list.Count
            End SyncLock
        End Get
    End Property

    Public Sub CheckForNewDownloadThreads()
        ' While frm_main reports no download running, nothing new starts, including from threads
        ' that just finished.
        If Not frm_main.GetDownloadRunning() Then Exit Sub
        SyncLock _obj_lock_threads
            ' Example: with MaxDownloadThreads 3 and one download running, at most two rows start
            ' now; lowering the setting stops no running thread, it only holds back new ones until
            ' the count falls below it.
            While _thread_list.Count < SettingsHelper.GetSettings.MaxDownloadThreads
                Dim _info As FTPThreadInfo = GetNextDownload()
                If _info Is Nothing Then Exit While
                ' Marked inside the lock before the thread starts, so the next GetNextDownload,
                ' which looks only for Wartend, cannot return the same row again.
                _info.FileItem.Status = OLV_ItemEnums.Status.Laden
                _info.FileItem.StatusText = My.Resources.StringMessages.OLVItemStatusDownloadRunning
                _thread_list.Add(_info)
                Call New Threading.Thread(AddressOf DownloadThread) With {.IsBackground = True}.Start(_info)
            End While
        End SyncLock
    End Sub

    Public Sub StopAllDownloads()
        SyncLock _obj_lock_threads
            For Each _info In _thread_list
                ' Only flags the threads; each ends at its next chunk and leaves the list as it
                ' finishes.
                _info.DownloadStopped = True
            Next
        End SyncLock
    End Sub

    Private Function GetNextDownload() As FTPThreadInfo
        SyncLock frm_main._obj_lock_SFDLSessionList
            For Each _session In frm_main.GetSFDLSessionList
                ' Sessions are served in list order and rows by GroupSortIndicator, so every
                ' waiting row of an earlier session starts before any row of a later one.
                For Each _item In _session.OLVItemList.OrderBy(Function(i) i.GroupSortIndicator)
                    If _item.Checked = CheckState.Checked AndAlso _item.Status = OLV_ItemEnums.Status.Wartend Then
                        Return New FTPThreadInfo With {.GUID = Guid.NewGuid, .SFDLSession = _session, .FileItem = _item}
                    End If
                Next
            Next
        End SyncLock
        Return Nothing
    End Function

    Private Sub DownloadThread(ByVal _object As Object)
        Dim _info As FTPThreadInfo = DirectCast(_object, FTPThreadInfo)
        Dim _item As OLV_Item = _info.FileItem
        Try
            _info.LocalFileInfo = New FileInfo(frm_main.GetDownloadPath(_item))
            ' A local file of exactly the expected size counts as done without connecting; any
            ' other size is downloaded again from the start because the FileStream uses
            ' FileMode.Create.
            If _info.LocalFileInfo.Exists AndAlso _info.LocalFileInfo.Length = _item.FileSize Then
                _item.SizeDownloaded = _item.FileSize
                _item.Progress = 100
                _item.Status = OLV_ItemEnums.Status.Fertig
                _item.StatusText = My.Resources.StringMessages.OLVItemStatusFileAlreadyDownloaded
                Exit Sub
            End If
            Do
                Try
                    ' Reset on each attempt, so the speed covers only the current try.
                    Dim _started As DateTime = DateTime.Now
                    Call New FTPDownloader().DownloadFile(_info.SFDLSession.SFDLFile.ConnectionInfo, _item.FileFullPath, frm_main.GetDownloadPath(_item),
                        Sub(_bytes As Long)
                            _item.SizeDownloaded = _bytes
                            ' Math.Max keeps the divisor at least one millisecond; 524288 bytes
                            ' after 2 seconds gives 262144 bytes per second, shown as 256 through
                            ' the KB/s format.
                            _item.BytesPerSecond = _bytes / Math.Max(0.001, (DateTime.Now - _started).TotalSeconds)
                            ' Integer division on Long: 1500 of 4000 bytes gives 37; a zero-size
                            ' file counts as 100. The speed text is refreshed only when this whole
                            ' percentage changes.
                            Dim _progress As Integer = CInt(If(_item.FileSize > 0, _bytes * 100 \ _item.FileSize, 100))
                            If _progress <> _item.Progress Then
                                _item.Progress = _progress
                                _item.DownloadSpeed = String.Format(My.Resources.StringMessages.StatusStripMessageSpeedKBs, Math.Round(_item.BytesPerSecond / 1024, 2))
                            End If
                        End Sub, Function() _info.DownloadStopped)
                    ' DownloadFile returns normally after a stop, so this flag, not an exception,
                    ' tells a stopped transfer from a finished one.
                    If _info.DownloadStopped Then
                        _item.Status = OLV_ItemEnums.Status.Abgebrochen
                        _item.StatusText = My.Resources.StringMessages.OLVItemStatusStopped
                    Else
                        _item.Progress = 100
                        _item.Status = OLV_ItemEnums.Status.Fertig
                        _item.StatusText = My.Resources.StringMessages.OLVItemStatusDownloadComplete
                    End If
                    Exit Do
                Catch ex As FTPException
                    ' FTPDownloader builds each FTPException with the caught exception as inner,
                    ' so InnerException is set here.
                    _logger.WriteLog("ThreadHandler", _item.FileName & " - " & ex.Message & " - " & ex.InnerException.Message, LogType.WARNING)
                    _info.RetryCount += 1
                    ' Example with MaxRetry 3: failures one to three retry after one second, and
                    ' the fourth marks the row Fehlerhaft; a stop flagged before a failure ends
                    ' the retries at once.
                    If _info.DownloadStopped OrElse _info.RetryCount > SettingsHelper.GetSettings.MaxRetry Then
                        _info.ErrorOccured = True
                        _item.Status = OLV_ItemEnums.Status.Fehlerhaft
                        _item.StatusText = ex.Message
                        Exit Do
                    End If
                    _item.StatusText = String.Format(My.Resources.StringMessages.OLVItemStatusRetry, _info.RetryCount)
                    Threading.Thread.Sleep(1000)
                End Try
            Loop
        Catch ex As Exception
            _logger.WriteLog("ThreadHandler", ex.ToString, LogType.ERROR)
            _item.Status = OLV_ItemEnums.Status.Fehlerhaft
            _item.StatusText = My.Resources.StringMessages.OLVItemStatusUnknownError
        Finally
            ' Runs on every exit path, including the early exit for an already complete file:
            ' clears the speed, frees the slot, starts the next download, then announces this one.
            _item.BytesPerSecond = 0
            _item.DownloadSpeed = String.Empty
            SyncLock _obj_lock_threads
                _thread_list.Remove(_info)
            End SyncLock
            ' Called only after the slot is released; before that the finishing thread would still
            ' count toward the limit.
            CheckForNewDownloadThreads()
            ' Raised on this worker thread, not the UI thread.
            RaiseEvent FileDownloadComplete(Me, New FileDownloadCompleteEventArg With {.OLVItem = _item})
        End Try
    End Sub

End Class
