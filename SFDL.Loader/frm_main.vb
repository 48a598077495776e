' Main download window. It turns SFDL files into download sessions, lists their files grouped by
' package, starts and stops downloads through ThreadHandler, and shows combined progress once a
' second. OpenSFDLHelper deserializes each file, asking for a password and decrypting it if
' needed, and AddSFDLSession builds one OLV_Item row per file and stores the session in a shared
' dictionary keyed by file name. Starting a download collects the checked waiting rows for the
' progress totals. Each FileDownloadComplete event runs CheckIfSessionComplete, the plug-in
' callbacks and UnRARSession on a background thread. PostDownloadActions waits until both
' _download_active and _unrar_active are False.
Imports SFDL.Core
Imports System.Security
Imports SFDL.LegacyFile
Imports SFDL.Crypto
Imports SFDL.Logging
Imports SFDL.LoaderExtensions
Imports SFDL.FTP
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports Microsoft.WindowsAPICodePack.Taskbar

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm_main
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Controls are declared WithEvents so that the Handles clauses of the handlers below attach to
    ''' their events.
    ''' </summary>
    Friend WithEvents MainMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents DateiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ÖffnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EinstellungenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BeendenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OFD_SFDL As System.Windows.Forms.OpenFileDialog
    Friend WithEvents BearbeitenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExtrasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HilfeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlleFertigenDownloadsEntfernenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlleDownloadsEntfernenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PluginManagerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AllesMakierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AllesDeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NotifyIcon As System.Windows.Forms.NotifyIcon
    Friend WithEvents CMS_Notify As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MaximierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ÜberSFDLNET2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OLV_Tasks_Image_render As BrightIdeasSoftware.ImageRenderer
    Friend WithEvents OLV_Task_Image_List As System.Windows.Forms.ImageList
    Friend WithEvents SFDLNET2AlsAdministratorAusführenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EinstellungenZurücksetztenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents bgw_update_checker As System.ComponentModel.BackgroundWorker
    Friend WithEvents MainToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents BarRenderer As BrightIdeasSoftware.BarRenderer
    Friend WithEvents ImageListOLV As System.Windows.Forms.ImageList
    Friend WithEvents tbl_start_download As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbl_stop_download As System.Windows.Forms.ToolStripButton
    Friend WithEvents MainStatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents tss_status As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tss_progressbar As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents Spacer As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tss_currentspeed As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tss_time_remaining As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents OLV_Groups_Image_List As System.Windows.Forms.ImageList
    Friend WithEvents CMS_OLV_Download As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AllePaketeEinklappenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AllePaketeAusklappenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CMS_SFDLDateiSchließenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CMS_AlleDateienImDiesemPaketMakierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CMS_AlleDateienImDiesemPaketDemakierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NachDemDownloadToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SFDLLoaderSchließenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PCHerunterfahrenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tss_serverinfo As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents CMS_BeinhaltendenOrdnerÖfnnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MainPanel As System.Windows.Forms.Panel
    Friend WithEvents olvc_groupsort As BrightIdeasSoftware.OLVColumn
    Friend WithEvents SFDLDateiSchließenToolStripMenuItem_overview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmd_instantvideo As System.Windows.Forms.ToolStripButton
    Friend WithEvents MainTableLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OLV_Task_List As BrightIdeasSoftware.ObjectListView
    Friend WithEvents olv_progress As BrightIdeasSoftware.OLVColumn
    Friend WithEvents olv_taskname As BrightIdeasSoftware.OLVColumn
    Friend WithEvents OLV_Download_Items As BrightIdeasSoftware.FastObjectListView
    Friend WithEvents olvc_filename As BrightIdeasSoftware.OLVColumn
    Friend WithEvents olvc_filesize As BrightIdeasSoftware.OLVColumn
    Friend WithEvents olvc_progress As BrightIdeasSoftware.OLVColumn
    Friend WithEvents olvc_status As BrightIdeasSoftware.OLVColumn
    Friend WithEvents olvc_speed As BrightIdeasSoftware.OLVColumn

    Private _obj_lock_Task As Object
    Private _obj_lock_init As Object


    Private _tools As Tools
    ''' <summary>
    ''' Stays Nothing when TaskbarManager.IsPlatformSupported is False, so every use checks it
    ''' first.
    ''' </summary>
    Private _taskbar_manager As TaskbarManager

    ''' <summary>
    ''' Created in the Load handler; the stop button and FormClosing call StopAllDownloads on it.
    ''' </summary>
    Private _thread_handler As ThreadHandler

    'True, wenn die Applikation nach dem Download geschlossen werden soll
    Private _post_dl_exit_app As Boolean
    'True, wenn der PC nach dem Download heruntergefahren werden soll
    Private _post_dl_shutdown_computer As Boolean

    'True, wenn das Entpacken abgeschlossen ist
    Private _unrar_complete As Boolean
    'True, wenn gerade entpackt wird
    Private _unrar_active As Boolean

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Base disposal sits in Finally so it still runs if disposing the designer components
        ' throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ''' <summary>Guards the session list and the size/speed collection, which the download threads read too.</summary>
    Friend Shared _obj_lock_SFDLSessionList As New Object
    ''' <summary>
    ''' Keyed by the SFDL file name without its directory, so a second file with the same name is
    ''' ignored by AddSFDLSession.
    ''' </summary>
    Private Shared _sfdl_session_list As New Dictionary(Of String, SFDLSession)
    ''' <summary>
    ''' Rebuilt on each start from the checked Status.Wartend rows; the timer sums FileSize,
    ''' SizeDownloaded and BytesPerSecond over it.
    ''' </summary>
    Private Shared _item_size_speed_collection As New List(Of OLV_Item)
    ''' <summary>
    ''' Set True by the start button and False by stop, closing and full completion; it is read
    ''' without taking the lock.
    ''' </summary>
    Private Shared _download_active As Boolean
    ''' <summary>
    ''' Counts packages across all sessions, so each package gets its own group key; reordering
    ''' resets it to the number of groups.
    ''' </summary>
    Private Shared _group_sort_counter As Integer

    ' Holds the check rules and status icons of the list; the control itself is not shown.
    Private _check_rules As New Ctr_TabPage
    ''' <summary>
    ''' Runs only while a download is active: started by the start button, stopped by the stop
    ''' button and on full completion.
    ''' </summary>
    Private WithEvents _status_timer As New Timer With {.Interval = 1000}

#Region "Shared state"
    Public Shared Function GetSFDLSessionByKey(ByVal _key As String) As SFDLSession
        SyncLock _obj_lock_SFDLSessionList
            ' Returns Nothing for an unknown key instead of throwing; callers test the result
            ' against Nothing.
            Return If(_sfdl_session_list.ContainsKey(_key), _sfdl_session_list(_key), Nothing)
        End SyncLock
    End Function

    Public Shared Function GetSFDLSessionList() As List(Of SFDLSession)
        SyncLock _obj_lock_SFDLSessionList
            ' Returns a new list, so callers can count or loop over it outside the lock, although
            ' the session objects inside are still shared.
            Return _sfdl_session_list.Values.ToList
        End SyncLock
    End Function

    Public Shared Sub UpdateSFDLSession(ByVal _session As KeyValuePair(Of String, SFDLSession))
        SyncLock _obj_lock_SFDLSessionList
            ' The indexer adds the key if it is missing and replaces the session if it exists.
            _sfdl_session_list(_session.Key) = _session.Value
        End SyncLock
    End Sub

    Public Shared Sub UpdateItemSizeSpeedCollection(ByVal _item As OLV_Item)
        SyncLock _obj_lock_SFDLSessionList
            ' The Contains check keeps each row in the collection only once, so its size is not
            ' counted twice.
            If Not _item_size_speed_collection.Contains(_item) Then _item_size_speed_collection.Add(_item)
        End SyncLock
    End Sub

    Public Shared Sub RemoveItemFromSizeSpeedCollection(ByVal _item As OLV_Item)
        SyncLock _obj_lock_SFDLSessionList
            ' Removing a row that is not in the collection does nothing.
            _item_size_speed_collection.Remove(_item)
        End SyncLock
    End Sub

    Public Shared Function GetDownloadRunning() As Boolean
        Return _download_active
    End Function

    ''' <summary>Where a row's file is stored: download directory, SFDL file name, package, file name.</summary>
    Public Shared Function GetDownloadPath(ByVal _item As OLV_Item) As String
        ' Example: DownloadDirectory "D:\dl", session "Show.sfdl", package "P1", file "a.rar"
        ' gives "D:\dl\Show\P1\a.rar". UnRARSession searches the same "D:\dl\Show" folder and
        ' matches rows by this folder.
        Return Path.Combine(SettingsHelper.GetSettings.DownloadDirectory, Path.GetFileNameWithoutExtension(_item.SFDLSessionName), _item.PackageName, _item.FileName)
    End Function

    Public Function GetSettingsPath() As String
        Return SettingsHelper.GetSettingsPath
    End Function

    Public Function GetSettings() As Settings
        Return SettingsHelper.GetSettings
    End Function
#End Region

#Region "Tasks"
    Private Sub RunOnUI(ByVal _action As Action)
        ' Invoke is synchronous, so a background caller such as UnRARSession waits until the UI
        ' thread has run the action.
        If Me.InvokeRequired Then
            Me.Invoke(_action)
        Else
            _action()
        End If
    End Sub

    Private Function AddTask(ByVal _text As String) As AppTask
        Dim _task As New AppTask With {.StatusText = _text}
        ' The list is changed through RunOnUI because tasks are also added from the unpacking
        ' thread.
        RunOnUI(Sub() OLV_Task_List.AddObjects({_task}))
        Return _task
    End Function

    ''' <summary>Progress is the task's image: 0 running, 1 done, 2 failed.</summary>
    Private Sub SetTask(ByVal _task As AppTask, ByVal _progress As Integer, ByVal _text As String)
        ' The task object is changed on the calling thread; only the redraw of its row is sent to
        ' the UI thread.
        _task.Progress = _progress
        _task.StatusText = _text
        RunOnUI(Sub() OLV_Task_List.RefreshObject(_task))
    End Sub
#End Region

#Region "Form"
    Private Sub frm_main_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Everything from here to the end of the method runs in one Try, so an exception skips
            ' all later steps and is only logged.
            _obj_lock_Task = New Object
            _obj_lock_init = New Object
            ' _tools must exist before customize.xml and the SFDL files are deserialized with it.
            _tools = New Tools
            _thread_handler = New ThreadHandler
            If TaskbarManager.IsPlatformSupported Then _taskbar_manager = TaskbarManager.Instance

            ' A saved width of 0 means no size was stored yet, so the designer size is kept.
            If My.Settings.UserWindowSize.Width > 0 Then Me.Size = My.Settings.UserWindowSize
            Me.WindowState = My.Settings.UserWindowState

            ' customize.xml is optional and is read only from the program's start folder.
            Dim _customize_path As String = Path.Combine(Application.StartupPath, "customize.xml")
            If File.Exists(_customize_path) Then
                Dim _customize As Customize = DirectCast(_tools.XMLDeSerialize(New Customize, _customize_path), Customize)
                If Not String.IsNullOrEmpty(_customize.Title) Then Me.Text = _customize.Title
                OLV_Download_Items.OverlayText.Text = _customize.OverlayText
                OLV_Download_Items.OverlayText.Alignment = _customize.OverlayTextLocation
                OLV_Download_Items.OverlayText.TextColor = _customize.OverlayTextColor
                ' The overlay image is loaded only when its file exists, so a wrong path leaves
                ' the list without an image.
                If File.Exists(_customize.OverlayImage) Then OLV_Download_Items.OverlayImage.Image = Image.FromFile(_customize.OverlayImage)
                OLV_Download_Items.OverlayImage.Alignment = _customize.OverlayImageLocation
            End If

            OLV_Task_List.SmallImageList = OLV_Task_Image_List
            ' Grouping by olvc_groupsort makes GroupSortIndicator the group key that
            ' AboutToCreateGroups and GroupTaskClicked work with.
            OLV_Download_Items.AlwaysGroupByColumn = olvc_groupsort
            OLV_Download_Items.ShowGroups = True
            ' Check state and status images come from the _check_rules object, not from the rows
            ' themselves.
            OLV_Download_Items.CheckStateGetter = AddressOf _check_rules.CheckStateEventGetter
            OLV_Download_Items.CheckStatePutter = AddressOf _check_rules.CheckStateEventPutter
            olvc_status.ImageGetter = AddressOf _check_rules.ImageUpdateEventImageGetter
            ' The handler is attached through the type name ThreadHandler, so it receives the
            ' event from every download thread.
            AddHandler ThreadHandler.FileDownloadComplete, AddressOf ThreadHandler_FileDownloadComplete
            NotifyIcon.Text = My.Resources.StringMessages.NotifyIconBaloonMessageNoDownloadActive
            NotifyIcon.Visible = True

            LoadPlugins()

            ' Skip(1) drops the program path from the argument list, and only arguments that are
            ' existing files are opened, without starting a download.
            OpenSFDLHelper(Environment.GetCommandLineArgs.Skip(1).Where(Function(f) File.Exists(f)).ToArray, False, False)
        Catch ex As Exception
            _logger.WriteLog("Form Main - Load", ex.ToString, LogType.ERROR)
        End Try
    End Sub

    Private Sub LoadPlugins()
        Dim _task As AppTask = AddTask(My.Resources.StringMessages.PluginsLoadingTaskStartMessage)
        Try
            Dim _connector As PluginConnector = PluginHelper.GetPluginConnectorInstance
            ' If one plug-in's Load throws, the loop stops and the remaining plug-ins stay
            ' unloaded.
            For Each _plugin In _connector.Plugins
                _plugin.Load()
                _logger.WriteLog("Form Main - Plugins", "Plugin geladen: " & _plugin.GetName)
            Next
            ' The count in the message is the total number of plug-ins found.
            SetTask(_task, 1, String.Format(My.Resources.StringMessages.PluginsLoadingTaskCompleteMessage, _connector.Plugins.Count))
        Catch ex As Exception
            SetTask(_task, 2, String.Format(My.Resources.StringMessages.PluginsLoadingGeneralErrorPrompt, ex.Message))
            _logger.WriteLog("Form Main - Plugins", ex.ToString, LogType.ERROR)
            MessageBox.Show(String.Format(My.Resources.StringMessages.PluginsLoadingGeneralErrorPrompt, ex.Message), My.Resources.StringMessages.PluginsLoadingGeneralErrorTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frm_main_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Each running job asks its own question, and answering No to either one keeps the window
        ' open.
        If GetDownloadRunning() AndAlso MessageBox.Show(My.Resources.StringMessages.AppClosingDownloadStillRunningWarningPropmpt, My.Resources.StringMessages.AppClosingDownloadStillRunningWarningTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then
            e.Cancel = True
            Exit Sub
        End If
        If _unrar_active AndAlso MessageBox.Show(My.Resources.StringMessages.AppClosingUnRARStillRunningWarningPropmpt, My.Resources.StringMessages.AppClosingUnRARStillRunningWarningTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then
            e.Cancel = True
            Exit Sub
        End If
        ' Only after both confirmations are the flag cleared and the downloads stopped.
        _download_active = False
        _thread_handler.StopAllDownloads()
        ' A minimized window is saved as Normal, so the next start does not open minimized.
        My.Settings.UserWindowState = If(Me.WindowState = FormWindowState.Minimized, FormWindowState.Normal, Me.WindowState)
        ' The size is stored only in the Normal state, so the bounds of a maximized window never
        ' replace the saved size.
        If Me.WindowState = FormWindowState.Normal Then My.Settings.UserWindowSize = Me.Size
        NotifyIcon.Visible = False
    End Sub
#End Region

#Region "Open SFDL"
    ''' <summary>Opens SFDL files as sessions; with _start_download the download starts afterwards, with _silent no error box is shown.</summary>
    Public Sub OpenSFDLHelper(ByVal _paths As String(), ByVal _start_download As Boolean, ByVal _silent As Boolean)
        ' Each file gets its own task row, and a failing file does not stop the loop from trying
        ' the next one.
        For Each _path As String In _paths
            Dim _task As AppTask = AddTask(String.Format(My.Resources.StringMessages.OpenSFDLFilesTaskStartMessage, Path.GetFileName(_path)))
            Try
                ' Any error while reading or decrypting falls through to the Catch block, which
                ' marks the task failed (2).
                Dim _file As SFDLFile = DirectCast(_tools.XMLDeSerialize(New SFDLFile, _path), SFDLFile)
                If _file.Encrypted Then
                    NotifyIcon.ShowBalloonTip(5000, My.Resources.StringMessages.OpenSFDLEncryptetToolTipTitle, My.Resources.StringMessages.OpenSFDLEncryptetToolTipMessage, ToolTipIcon.Info)
                    Dim _password As String = InputBox(String.Format(My.Resources.StringMessages.OpenSFDLEncryptetPrompt, Path.GetFileName(_path)), My.Resources.StringMessages.OpenSFDLEncryptetToolTipTitle)
                    Call New SFDLCrypto().DecryptSFDLFile(_file, _password)
                End If
                ' The session key is the file name without its directory.
                AddSFDLSession(Path.GetFileName(_path), _file)
                ' The task is marked done even if AddSFDLSession skipped the file as a duplicate.
                SetTask(_task, 1, String.Format(My.Resources.StringMessages.GeneralTaskCompleteMessage, _task.StatusText))
            Catch ex As Exception
                SetTask(_task, 2, String.Format(My.Resources.StringMessages.OpenSFDLFilesGeneralErrorPrompt, Path.GetFileName(_path)))
                _logger.WriteLog("Form Main - OpenSFDL", _path & " - " & ex.Message, LogType.ERROR)
                If Not _silent Then
                    MessageBox.Show(String.Format(My.Resources.StringMessages.OpenSFDLFilesGeneralErrorPrompt, Path.GetFileName(_path)), My.Resources.StringMessages.OpenSFDLFilesGeneralErrorTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End Try
        Next
        ' The click runs whenever paths were given, even if all of them failed; the start handler
        ' then stops at its own check for an empty session list.
        If _start_download AndAlso _paths.Length > 0 Then tbl_start_download.PerformClick()
    End Sub

    Private Sub AddSFDLSession(ByVal _name As String, ByVal _file As SFDLFile)
        ' A file whose name is already loaded is skipped without a message.
        If GetSFDLSessionByKey(_name) IsNot Nothing Then Return
        Dim _session As New SFDLSession With {.SFDLFileName = _name, .SFDLFile = _file}
        For Each _package In _file.Packages
            ' The counter goes up once per package, so all files of a package share one
            ' GroupSortIndicator and each package forms its own group.
            _group_sort_counter += 1
            For Each _ftp_file In _package.FileList
                ' New rows start as Status.Wartend; the start button picks them up once they are
                ' checked.
                _session.OLVItemList.Add(New OLV_Item With {.FileName = _ftp_file.FileName, .FileFullPath = _ftp_file.FileFullPath, .FileSize = _ftp_file.FileSize,
                    .PackageName = _package.Name, .SFDLSessionName = _name, .GroupSortIndicator = _group_sort_counter,
                    .Status = OLV_ItemEnums.Status.Wartend, .StatusText = My.Resources.StringMessages.OLVItemStatusWaiting})
            Next
        Next
        SyncLock _obj_lock_SFDLSessionList
            _sfdl_session_list.Add(_name, _session)
        End SyncLock
        ' The list view is changed directly here, so this method must run on the UI thread.
        OLV_Download_Items.AddObjects(_session.OLVItemList)
        ' The name stored in Tag is how RemoveItems finds this server entry again when the session
        ' is closed.
        tss_serverinfo.DropDownItems.Add(String.Format("{0} - {1}:{2}", _name, _file.ConnectionInfo.Host, _file.ConnectionInfo.Port)).Tag = _name
    End Sub

    Private Sub ÖffnenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ÖffnenToolStripMenuItem.Click
        If OFD_SFDL.ShowDialog = DialogResult.OK Then OpenSFDLHelper(OFD_SFDL.FileNames, False, False)
    End Sub

    Private Sub OLV_Download_Items_DragEnter(sender As Object, e As DragEventArgs) Handles OLV_Download_Items.DragEnter
        ' Without the Copy effect the list would refuse the drop, and DragDrop would never fire.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then e.Effect = DragDropEffects.Copy
    End Sub

    Private Sub OLV_Download_Items_DragDrop(sender As Object, e As DragEventArgs) Handles OLV_Download_Items.DragDrop
        OpenSFDLHelper(DirectCast(e.Data.GetData(DataFormats.FileDrop), String()), False, False)
    End Sub

    Private Sub OLV_Download_Items_AboutToCreateGroups(sender As Object, e As BrightIdeasSoftware.CreateGroupsEventArgs) Handles OLV_Download_Items.AboutToCreateGroups
        For Each _group In e.Groups
            ' Groups never form empty, so Contents(0) always exists; all rows of a group carry the
            ' same package name.
            _group.Header = DirectCast(_group.Contents(0), OLV_Item).PackageName
            ' The group task text makes a link appear in the group header; clicking it raises
            ' GroupTaskClicked.
            _group.Task = My.Resources.StringMessages.GroupTaskChangePriority
        Next
    End Sub
#End Region

#Region "Download"
    Private Sub tbl_start_download_Click(sender As Object, e As EventArgs) Handles tbl_start_download.Click
        Try
            ' These checks throw, so the Catch block shows the reason and nothing below runs.
            If GetSFDLSessionList.Count = 0 Then Throw New Exception(My.Resources.StringMessages.StartDownloadErrorNoSFDLFileLoaded)
            If Not Directory.Exists(GetSettings.DownloadDirectory) Then Throw New Exception(My.Resources.StringMessages.StartDownloadErrorDownloadDirectoryNotFound)
            ' A missing UnRAR program only warns the user; answering Yes starts the download
            ' anyway.
            If GetSettings.UnRAREnabled AndAlso Not UnRARHelper.UnRARExecutableExists Then
                If MessageBox.Show(My.Resources.StringMessages.StartDownloadWarningUnRARMissingPrompt, My.Resources.StringMessages.StartDownloadWarningUnRARMissingTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then
                    tss_status.Text = My.Resources.StringMessages.StartDownloadErrorUnRARMissingUserCancel
                    Exit Sub
                End If
            End If
            SyncLock _obj_lock_SFDLSessionList
                ' The progress totals are rebuilt from scratch, so rows from an earlier run no
                ' longer count.
                _item_size_speed_collection.Clear()
                For Each _session In _sfdl_session_list.Values
                    Dim _waiting = _session.OLVItemList.Where(Function(i) i.Checked = CheckState.Checked AndAlso i.Status = OLV_ItemEnums.Status.Wartend).ToList
                    ' Sessions with no checked waiting rows keep their old start time and state,
                    ' so CheckIfSessionComplete does not report them again.
                    If _waiting.Count > 0 Then
                        _session.TimeDownloadStarted = DateTime.Now
                        ' Resetting the state to None lets the completion handler finish this
                        ' session once more in the new run.
                        _session.SessionState = SFDLSessionEnums.SFDLSessionState.None
                        _item_size_speed_collection.AddRange(_waiting)
                    End If
                Next
            End SyncLock
            _download_active = True
            _unrar_complete = False
            tbl_start_download.Enabled = False
            tss_status.Text = My.Resources.StringMessages.OLVItemStatusDownloadRunning
            _status_timer.Start()
            ' The new download threads are started by ThreadHandler, not by this form.
            _thread_handler.CheckForNewDownloadThreads()
            ' Calling the completion handler directly covers the case where nothing is waiting. If
            ' ThreadHandler.RunningDownloads is 0 and no row is open, the run ends at once and the
            ' button is enabled again.
            ThreadHandler_FileDownloadComplete(Me, New FileDownloadCompleteEventArg)
        Catch ex As Exception
            _logger.WriteLog("Form Main - Start Download", ex.Message, LogType.ERROR)
            tss_status.Text = My.Resources.StringMessages.StartDownloadGeneralErrorStatusMessage
            MessageBox.Show(String.Format(My.Resources.StringMessages.StartDownloadGeneralErrorPrompt, ex.Message), My.Resources.StringMessages.GeneralErrorTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub tbl_stop_download_Click(sender As Object, e As EventArgs) Handles tbl_stop_download.Click
        Try
            ' The flag is cleared before the threads stop, so a completion event raised while they
            ' stop does not count the run as finished.
            _download_active = False
            _thread_handler.StopAllDownloads()
            _status_timer.Stop()
            tbl_start_download.Enabled = True
            tss_status.Text = My.Resources.StringMessages.StopDownloadCompleteEventStatusMessage
            NotifyIcon.Text = My.Resources.StringMessages.NotifyIconBaloonMessageNoDownloadActive
        Catch ex As Exception
            _logger.WriteLog("Form Main - Stop Download", ex.Message, LogType.ERROR)
            MessageBox.Show(String.Format(My.Resources.StringMessages.StopDownloadGeneralErrorPrompt, ex.Message), My.Resources.StringMessages.StopDownloadGeneralErrorTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub _status_timer_Tick(sender As Object, e As EventArgs) Handles _status_timer.Tick
        ' The totals are summed under the shared lock, because the download threads update the
        ' same rows while the window reads them.
        Dim _total As Long, _done As Long, _speed As Double
        SyncLock _obj_lock_SFDLSessionList
            For Each _item In _item_size_speed_collection
                _total += _item.FileSize
                _done += _item.SizeDownloaded
                _speed += _item.BytesPerSecond
            Next
        End SyncLock
        ' Integer division truncates: 300 MB done of 1200 MB gives 25. With no size known the
        ' percentage is 0 instead of a division by zero.
        Dim _percent As Integer = CInt(If(_total > 0, _done * 100 \ _total, 0))
        ' Math.Min keeps the bar at 100 or below if more bytes arrive than the listed size.
        tss_progressbar.Value = Math.Min(100, _percent)
        ' 1048576 bytes is one MiB: 2097152 B/s shows as 2 MB/s, and 512000 B/s shows as 500 KB/s.
        tss_currentspeed.Text = If(_speed >= 1048576, String.Format(My.Resources.StringMessages.StatusStripMessageSpeedMBs, Math.Round(_speed / 1048576, 2)), String.Format(My.Resources.StringMessages.StatusStripMessageSpeedKBs, Math.Round(_speed / 1024, 2)))
        ' The seconds left are the remaining bytes divided by the current speed; at speed 0 it
        ' shows 0 seconds.
        tss_time_remaining.Text = String.Format(My.Resources.StringMessages.StatusStripMessageETA, _tools.SecToHMS(If(_speed > 0, (_total - _done) / _speed, 0)))
        Dim _tray_text As String = String.Format(My.Resources.StringMessages.NotifyIconBaloonStatusMessageProgress, _percent) & " - " & tss_currentspeed.Text
        ' WinForms limits NotifyIcon.Text to 63 characters, so the tray text is cut to that
        ' length.
        NotifyIcon.Text = _tray_text.Substring(0, Math.Min(63, _tray_text.Length))
        ' On the taskbar, 25 is shown as 25 of 100.
        If _taskbar_manager IsNot Nothing Then _taskbar_manager.SetProgressValue(_percent, 100)
    End Sub

    Private Sub ThreadHandler_FileDownloadComplete(sender As Object, e As FileDownloadCompleteEventArg)
        If Me.InvokeRequired Then
            ' BeginInvoke moves the handler to the UI thread without blocking the download thread
            ' that raised the event.
            Me.BeginInvoke(Sub() ThreadHandler_FileDownloadComplete(sender, e))
            Exit Sub
        End If
        ' The check runs under the shared lock and returns the names of the finished sessions, so
        ' the loop below works on copies of those names.
        Dim _result As CheckIfSessionCompleteResult = CheckIfSessionComplete()
        For Each _id In _result.CompleteSessionIDs
            Dim _session As SFDLSession = GetSFDLSessionByKey(_id)
            If _session.SessionState <> SFDLSessionEnums.SFDLSessionState.None Then Continue For ' already finished by a call run while a plug-in's dialog was open
            ' Setting the state to DownloadComplete is what keeps CheckIfSessionComplete from
            ' returning this session again.
            _session.TimeDownloadStopped = DateTime.Now
            _session.SessionState = SFDLSessionEnums.SFDLSessionState.DownloadComplete
            ' Only checked rows in Status.Fertig count as downloaded, and both the plug-ins and
            ' the unpacking step get this flag.
            Dim _has_downloaded_files As Boolean = _session.OLVItemList.Any(Function(i) i.Checked = CheckState.Checked AndAlso i.Status = OLV_ItemEnums.Status.Fertig)
            For Each _plugin In PluginHelper.GetPluginsWithFunction(SFDL.PluginInterface.PluginInterface.SpeicalPluginFunction.POSTSESSIONDOWNLOAD)
                ' Each plug-in has its own Try, so a failing one is only logged and does not stop
                ' the other plug-ins or the unpacking.
                Try
                    _plugin.PostSessionDownload(_session, _has_downloaded_files)
                Catch ex As Exception
                    _logger.WriteLog("Form Main - Plugins", _plugin.GetName & " - " & ex.Message, LogType.ERROR)
                End Try
            Next
            If GetSettings.UnRAREnabled AndAlso _has_downloaded_files Then
                ' The flag is set before the thread starts, so PostDownloadActions, called a few
                ' lines below, waits for the unpacking to end.
                _unrar_active = True
                Call New Threading.Thread(Sub() UnRARSession(_session)) With {.IsBackground = True}.Start()
            End If
        Next
        If _result.AllSessionsComplete Then
            _download_active = False
            _status_timer.Stop()
            ' One last tick after the timer stops, so the status bar shows the final totals.
            _status_timer_Tick(Me, EventArgs.Empty)
            tbl_start_download.Enabled = True
            tss_status.Text = My.Resources.StringMessages.DownloadCompleteStatusMessage
            NotifyIcon.Text = My.Resources.StringMessages.NotifyIconBaloonMessageNoDownloadActive
            PostDownloadActions()
        End If
    End Sub

    ''' <summary>A started session is complete when none of its checked rows waits or loads; all are when no download runs any more.</summary>
    Private Function CheckIfSessionComplete() As CheckIfSessionCompleteResult
        ' The overall result can only be True while a run is active and no download thread is
        ' running; any open row below turns it False.
        Dim _result As New CheckIfSessionCompleteResult With {.AllSessionsComplete = _download_active AndAlso ThreadHandler.RunningDownloads = 0}
        SyncLock _obj_lock_SFDLSessionList
            For Each _session In _sfdl_session_list.Values
                ' A row in Status.Laden counts as open even when it is unchecked; an unchecked
                ' waiting row does not.
                Dim _open As Boolean = _session.OLVItemList.Any(Function(i) i.Status = OLV_ItemEnums.Status.Laden OrElse (i.Checked = CheckState.Checked AndAlso i.Status = OLV_ItemEnums.Status.Wartend))
                If _open Then _result.AllSessionsComplete = False
                ' Comparing TimeDownloadStarted with Nothing compares it with the default
                ' DateTime, so sessions that were never started are skipped. Example: rows Fertig,
                ' Fertig and an unchecked Wartend row make the session complete.
                If Not _open AndAlso _download_active AndAlso _session.TimeDownloadStarted <> Nothing AndAlso _session.SessionState = SFDLSessionEnums.SFDLSessionState.None Then
                    _result.CompleteSessionIDs.Add(_session.SFDLFileName)
                End If
            Next
        End SyncLock
        Return _result
    End Function

    ''' <summary>Runs the after-download actions of Extras once the download and the unpacking are done.</summary>
    Private Sub PostDownloadActions()
        ' Both the completion handler and the Finally block of UnRARSession call this method, and
        ' it acts only after the last of them has finished.
        If _unrar_active OrElse _download_active Then Exit Sub
        If _post_dl_shutdown_computer Then
            _post_dl_shutdown_computer = False
            ' "shutdown -s -t 0" asks Windows to shut down right away.
            Process.Start("shutdown", "-s -t 0")
        End If
        ' Close goes through FormClosing, which asks no questions here because both flags are
        ' already False.
        If _post_dl_exit_app Then Me.Close()
    End Sub

    Private Sub SFDLLoaderSchließenToolStripMenuItem_CheckedChanged(sender As Object, e As EventArgs) Handles SFDLLoaderSchließenToolStripMenuItem.CheckedChanged
        _post_dl_exit_app = SFDLLoaderSchließenToolStripMenuItem.Checked
    End Sub

    Private Sub PCHerunterfahrenToolStripMenuItem_CheckedChanged(sender As Object, e As EventArgs) Handles PCHerunterfahrenToolStripMenuItem.CheckedChanged
        _post_dl_shutdown_computer = PCHerunterfahrenToolStripMenuItem.Checked
    End Sub
#End Region

#Region "Unpack"
    ''' <summary>
    ''' Runs on a background thread; AddTask and SetTask send their list changes to the UI thread.
    ''' </summary>
    Private Sub UnRARSession(ByVal _session As SFDLSession)
        Dim _name As String = _session.SFDLFileName
        Dim _task As AppTask = AddTask(String.Format(My.Resources.StringMessages.UnRARExtractingFilesTaskStartMessage, _name))
        Try
            Dim _errors As New List(Of String)
            ' The search starts in the session folder, DownloadDirectory plus the SFDL name
            ' without extension, which is the same base as GetDownloadPath.
            Dim _archives As List(Of String) = UnRARHelper.GetFirstVolumes(Path.Combine(GetSettings.DownloadDirectory, Path.GetFileNameWithoutExtension(_name)))
            ' The exception leads to the Catch block, which marks the task failed; the Finally
            ' block still clears the flags.
            If _archives.Count = 0 Then Throw New Exception(My.Resources.StringMessages.UnRARNoFileFoundException)
            SetTask(_task, 0, String.Format(My.Resources.StringMessages.UnRARTaskFilesFound, _archives.Count))
            For Each _archive In _archives
                Dim _info As New UnRARInfo With {.FileName = _archive, .SFDLSession = _session,
                    .ExtractDirectory = If(String.IsNullOrEmpty(GetSettings.UnRARExtractDirectory), Path.GetDirectoryName(_archive), GetSettings.UnRARExtractDirectory)}
                SetTask(_task, 0, String.Format(My.Resources.StringMessages.UnRARTaskCrackingPassword, Path.GetFileName(_archive)))
                ' Finished rows count as part of the archive when their file lies in the archive's
                ' folder.
                Dim _rows = _session.OLVItemList.Where(Function(i) i.Status = OLV_ItemEnums.Status.Fertig AndAlso Path.GetDirectoryName(GetDownloadPath(i)) = Path.GetDirectoryName(_archive)).ToList
                _rows.ForEach(Sub(i) i.Status = OLV_ItemEnums.Status.Entpacken)
                Dim _result As DoUnRARResult = UnRARHelper.DoUnRAR(_info)
                ' Success moves the rows to Status.Unrar. Failure puts them back to Status.Fertig,
                ' and the remove-finished menu item treats both states alike.
                _rows.ForEach(Sub(i) i.Status = If(_result.Success, OLV_ItemEnums.Status.Unrar, OLV_ItemEnums.Status.Fertig))
                If Not _result.Success Then
                    ' A failed archive adds its error and the loop goes on with the next one; the
                    ' errors are reported together at the end.
                    _errors.Add(Path.GetFileName(_archive) & ": " & _info.ErrorMessage)
                    Continue For
                End If
                SetTask(_task, 0, If(_info.PasswordFound, String.Format(My.Resources.StringMessages.UnRARTaskPasswordFound, Path.GetFileName(_archive)), My.Resources.StringMessages.UnRARNoPasswordNeeded))
                If GetSettings.DeleteAfterUnRAR Then
                    SetTask(_task, 0, String.Format(My.Resources.StringMessages.UnRARTaskDeleteArchiveFiles, Path.GetFileName(_archive)))
                    ' Volume files are deleted only after a successful extraction, and only when
                    ' the setting asks for it.
                    _result.VolumeFileName.ForEach(Sub(f) File.Delete(f))
                End If
            Next
            If _errors.Count > 0 Then
                SetTask(_task, 2, String.Format(My.Resources.StringMessages.UnRARTaskCompledtedWithErrors, _name, String.Join("; ", _errors)))
            Else
                SetTask(_task, 1, String.Format(My.Resources.StringMessages.UnRARTaskCompleted, _name))
            End If
        Catch ex As Exception
            _logger.WriteLog("Form Main - UnRAR", ex.Message, LogType.ERROR)
            SetTask(_task, 2, String.Format(My.Resources.StringMessages.UnRARTaskCompledtedWithErrors, _name, ex.Message))
        Finally
            ' The Finally block runs whatever happens, so the flags are always reset and
            ' PostDownloadActions always gets its chance on the UI thread.
            _unrar_active = False
            _unrar_complete = True
            RunOnUI(AddressOf PostDownloadActions)
        End Try
    End Sub
#End Region

#Region "Menus"
    Private Function GetSelectedItem() As OLV_Item
        ' Returns Nothing when nothing is selected or the selection is not an OLV_Item.
        Return TryCast(OLV_Download_Items.SelectedObject, OLV_Item)
    End Function

    Private Function CheckDownloadNotRunning() As Boolean
        ' Removing rows is blocked while a download runs, because the download threads use the
        ' same rows.
        If GetDownloadRunning() Then
            MessageBox.Show(My.Resources.StringMessages.RemoveAllDownloadsDownloadStillRunningException, My.Resources.StringMessages.GeneralErrorTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If
        Return True
    End Function

    ''' <summary>Removes the rows that match from their sessions and the list; a session left empty is closed.</summary>
    Private Sub RemoveItems(ByVal _match As Func(Of OLV_Item, Boolean))
        SyncLock _obj_lock_SFDLSessionList
            ' The loop runs over a copy of the values, because an emptied session is removed from
            ' the dictionary inside it.
            For Each _session In _sfdl_session_list.Values.ToList
                Dim _items = _session.OLVItemList.Where(_match).ToList
                OLV_Download_Items.RemoveObjects(_items)
                ' Rows leave both the list view and the session, so the two stay in step.
                _session.OLVItemList.RemoveAll(Function(i) _items.Contains(i))
                If _session.OLVItemList.Count = 0 Then
                    _sfdl_session_list.Remove(_session.SFDLFileName)
                    For Each _server As ToolStripItem In tss_serverinfo.DropDownItems.Cast(Of ToolStripItem).ToList
                        ' The server entry is found by the session name stored in its Tag by
                        ' AddSFDLSession.
                        If _server.Tag.Equals(_session.SFDLFileName) Then tss_serverinfo.DropDownItems.Remove(_server)
                    Next
                End If
            Next
        End SyncLock
    End Sub

    Private Sub AlleFertigenDownloadsEntfernenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AlleFertigenDownloadsEntfernenToolStripMenuItem.Click
        If CheckDownloadNotRunning() AndAlso MessageBox.Show(My.Resources.StringMessages.RemoveAllCompletedDownloadsPrompt, My.Resources.StringMessages.RemoveAllCompletedDownloadsPrompTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ' Rows in Status.Unrar count as finished too, so unpacked files are removed along with
            ' the downloaded ones.
            RemoveItems(Function(i) i.Status = OLV_ItemEnums.Status.Fertig OrElse i.Status = OLV_ItemEnums.Status.Unrar)
        End If
    End Sub

    Private Sub AlleDownloadsEntfernenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AlleDownloadsEntfernenToolStripMenuItem.Click
        If CheckDownloadNotRunning() AndAlso MessageBox.Show(My.Resources.StringMessages.RemoveAllDownloadsPrompt, My.Resources.StringMessages.RemoveAllDownloadsPromptTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ' Matching every row empties each session, so every session and every server entry is
            ' removed as well.
            RemoveItems(Function(i) True)
        End If
    End Sub

    Private Sub SFDLDateiSchließen_Click(sender As Object, e As EventArgs) Handles SFDLDateiSchließenToolStripMenuItem_overview.Click, CMS_SFDLDateiSchließenToolStripMenuItem.Click
        Dim _selected As OLV_Item = GetSelectedItem()
        ' The whole session of the selected row is closed, not just the row.
        If _selected IsNot Nothing AndAlso CheckDownloadNotRunning() Then RemoveItems(Function(i) i.SFDLSessionName = _selected.SFDLSessionName)
    End Sub

    Private Sub SetCheckState(ByVal _match As Func(Of OLV_Item, Boolean), ByVal _checked As Boolean)
        ' ToList takes a copy first, because checking or unchecking can change the list being
        ' read.
        For Each _item As OLV_Item In OLV_Download_Items.Objects.Cast(Of OLV_Item).Where(_match).ToList
            If _checked Then OLV_Download_Items.CheckObject(_item) Else OLV_Download_Items.UncheckObject(_item)
        Next
    End Sub

    Private Sub AllesMakierenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AllesMakierenToolStripMenuItem.Click
        SetCheckState(Function(i) True, True)
    End Sub

    Private Sub AllesDeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AllesDeToolStripMenuItem.Click
        SetCheckState(Function(i) True, False)
    End Sub

    Private Sub CMS_AlleDateienImDiesemPaketMakierenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CMS_AlleDateienImDiesemPaketMakierenToolStripMenuItem.Click, CMS_AlleDateienImDiesemPaketDemakierenToolStripMenuItem.Click
        Dim _selected As OLV_Item = GetSelectedItem()
        If _selected Is Nothing Then Exit Sub
        ' Both menu items share this handler, and the sender decides whether to mark or unmark.
        Dim _mark As Boolean = sender Is CMS_AlleDateienImDiesemPaketMakierenToolStripMenuItem
        ' The question is asked only when marking and at least one file of the package is already
        ' on disk; answering No sets _skip_existing.
        Dim _skip_existing As Boolean = _mark AndAlso OLV_Download_Items.Objects.Cast(Of OLV_Item).Any(Function(i) i.GroupSortIndicator = _selected.GroupSortIndicator AndAlso File.Exists(GetDownloadPath(i))) AndAlso
            MessageBox.Show(My.Resources.StringMessages.MarkAllDownloadPackageItemsExistingFilesQuestionPrompt, My.Resources.StringMessages.MarkAllDownloadPackageItemsExistingFilesQuestionTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No
        ' Example: the package has a.rar on disk and b.rar missing; answering No checks only
        ' b.rar. Unmarking never skips any file.
        SetCheckState(Function(i) i.GroupSortIndicator = _selected.GroupSortIndicator AndAlso Not (_skip_existing AndAlso File.Exists(GetDownloadPath(i))), _mark)
    End Sub

    Private Sub AllePaketeEinklappenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AllePaketeEinklappenToolStripMenuItem.Click
        OLV_Download_Items.CollapseAll()
    End Sub

    Private Sub AllePaketeAusklappenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AllePaketeAusklappenToolStripMenuItem.Click
        OLV_Download_Items.ExpandAll()
    End Sub

    Private Sub CMS_BeinhaltendenOrdnerÖfnnenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CMS_BeinhaltendenOrdnerÖfnnenToolStripMenuItem.Click
        Dim _selected As OLV_Item = GetSelectedItem()
        Try
            ' With no row selected, GetDownloadPath throws, and the Catch block shows the error
            ' message instead.
            _tools.OpenExplorer(Path.GetDirectoryName(GetDownloadPath(_selected)))
        Catch ex As Exception
            _logger.WriteLog("Form Main - Open Folder", ex.Message, LogType.WARNING)
            MessageBox.Show(My.Resources.StringMessages.DownloadItemCMOpenContainingFolderErrorPrompt, My.Resources.StringMessages.DownloadItemCMOpenContainingFolderErrorTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>Moves a package in the download order; GroupSortIndicator is renumbered in the new order.</summary>
    Private Sub OLV_Download_Items_GroupTaskClicked(sender As Object, e As BrightIdeasSoftware.GroupTaskClickedEventArgs) Handles OLV_Download_Items.GroupTaskClicked
        ' The dialog only picks a direction; the reordering below happens after it closes.
        Dim _mover As New frm_groupmover
        _mover.ShowDialog()
        SyncLock _obj_lock_SFDLSessionList
            Dim _items = _sfdl_session_list.Values.SelectMany(Function(s) s.OLVItemList).ToList
            ' The distinct group keys are sorted, so their positions in this list give the current
            ' download order.
            Dim _order = _items.Select(Function(i) i.GroupSortIndicator).Distinct.OrderBy(Function(k) k).ToList
            ' The group key is the row's GroupSortIndicator, because the list groups by
            ' olvc_groupsort.
            Dim _key As Integer = CInt(e.Group.Key)
            Dim _index As Integer = _order.IndexOf(_key)
            _order.RemoveAt(_index)
            Select Case _mover.GetGroupMoveDirection
                Case Enums.GroupMoveDirection.Up
                    _index = Math.Max(0, _index - 1)
                Case Enums.GroupMoveDirection.Down
                    ' Example: order 1,2,3,4 with 3 moved Down. Removing 3 leaves 1,2,4 and index
                    ' 3, and inserting gives 1,2,4,3. The Min keeps the index within the shortened
                    ' list.
                    _index = Math.Min(_order.Count, _index + 1)
                Case Enums.GroupMoveDirection.MostUp
                    _index = 0
                Case Enums.GroupMoveDirection.MostDown
                    _index = _order.Count
            End Select
            _order.Insert(_index, _key)
            For Each _item In _items
                ' Keys are renumbered by position starting at 1. After moving 3 Up, the order
                ' 1,3,2,4 gives the old key 3 the new key 2 and the old key 2 the new key 3.
                _item.GroupSortIndicator = _order.IndexOf(_item.GroupSortIndicator) + 1
            Next
            ' The counter is set to the number of groups, so the next package loaded gets a key
            ' after all existing ones.
            _group_sort_counter = _order.Count
        End SyncLock
        ' BuildList rebuilds the list so the groups appear in the new order.
        OLV_Download_Items.BuildList()
    End Sub

    Private Sub EinstellungenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EinstellungenToolStripMenuItem.Click
        Using _settings As New frm_settings
            _settings.ShowDialog()
        End Using
    End Sub

    Private Sub EinstellungenZurücksetztenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EinstellungenZurücksetztenToolStripMenuItem.Click
        If MessageBox.Show(My.Resources.StringMessages.ResetSettingsQuestionPrompt, My.Resources.StringMessages.ResetSettingsQuestionTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            Try
                ' Resetting saves a new, default Settings object in place of the current one.
                SettingsHelper.SaveSettings(New Settings)
                MessageBox.Show(My.Resources.StringMessages.ResetSettingsSuccessPrompt, My.Resources.StringMessages.ResetSettingsSuccessTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                _logger.WriteLog("Form Main - Reset Settings", ex.Message, LogType.ERROR)
                MessageBox.Show(String.Format(My.Resources.StringMessages.SettingsSaveGeneralErrorPrompt, ex.Message), My.Resources.StringMessages.SettingsSaveGeneralErrorTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Private Sub PluginManagerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PluginManagerToolStripMenuItem.Click
        Call New frm_pluginmanager().ShowDialog()
    End Sub

    Private Sub cmd_instantvideo_Click(sender As Object, e As EventArgs) Handles cmd_instantvideo.Click
        Call New frm_choose_instant_video().ShowDialog()
    End Sub

    Private Sub BeendenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BeendenToolStripMenuItem.Click
        ' Close runs FormClosing, which still asks about running downloads and unpacking.
        Me.Close()
    End Sub

    ''' <summary>
    ''' The same handler restores the window from the tray menu and on a double-click of the tray
    ''' icon.
    ''' </summary>
    Private Sub MaximierenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MaximierenToolStripMenuItem.Click, NotifyIcon.DoubleClick
        Me.Show()
        Me.WindowState = FormWindowState.Normal
        Me.Activate()
    End Sub

    Private Sub ÜberSFDLNET2ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ÜberSFDLNET2ToolStripMenuItem.Click
        MessageBox.Show(Application.ProductName & " " & Application.ProductVersion, ÜberSFDLNET2ToolStripMenuItem.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub SFDLNET2AlsAdministratorAusführenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SFDLNET2AlsAdministratorAusführenToolStripMenuItem.Click
        Try
            ' The "runas" verb with UseShellExecute asks Windows for elevation. If the user
            ' refuses, Process.Start throws, the error is logged, and this window stays open
            ' because Close is skipped.
            Process.Start(New ProcessStartInfo(Application.ExecutablePath) With {.Verb = "runas", .UseShellExecute = True})
            Me.Close()
        Catch ex As Exception
            _logger.WriteLog("Form Main - Admin", ex.Message, LogType.ERROR)
        End Try
    End Sub
#End Region

End Class

''' <summary>A row of the task list: Progress is the index of its image (running, done, failed).</summary>
Public Class AppTask
    ''' <summary>
    ''' 0 means running, 1 done and 2 failed; SetTask writes it, and the task list shows the
    ''' matching image.
    ''' </summary>
    Public Property Progress As Integer
    Public Property StatusText As String
End Class
