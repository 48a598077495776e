' Exported through MEF as an SFDLLoaderPlugin that stores the speed report options and opens the
' report after a session. Settings, session, loader form and settings tab live in Shared fields,
' so every instance sees them, including the one the report form creates. Load fills the settings
' and the tab from the XML file, and SaveSettings copies the tab back and writes the file.
' PostSessionDownload records the session before opening the modal report.
Imports System.ComponentModel.Composition
Imports System.IO
Imports System.Text
Imports SFDL
Imports SFDL.LoaderExtensions
Imports SFDL.PluginInterface.PluginInterface

<Export(GetType(SFDLLoaderPlugin))>
Public Class SpeedreportPlugin
    Implements SFDLLoaderPlugin


    Private _tools As New Core.Tools
    ''' <summary>
    ''' Set on each PostSessionDownload call; until then it is Nothing, which sends the report
    ''' form's Shown handler to its error message.
    ''' </summary>
    Private Shared _sfdl_session As LoaderExtensions.SFDLSession
    Private Shared _sfdl_main_form As New Loader.frm_main

    Private Shared _settings As New SpeedreportSettings
    ''' <summary>
    ''' Shared initializers run in textual order, so _sfdl_main_form above is already built when its
    ''' settings path is read here; the XML file sits in that path's directory.
    ''' </summary>
    Private Shared _settings_path As String = Path.Combine(Path.GetDirectoryName(_sfdl_main_form.GetSettingsPath), "settings_speedreportplugin.xml")
    ''' <summary>
    ''' The one tab instance returned by GetSettingsTab and used by Load and SaveSettings; edits in
    ''' it reach _settings only when SaveSettings runs.
    ''' </summary>
    Private Shared _settings_tab As New tab_speedreport_setting

    ''' <summary>
    ''' Built fresh on each read with Environment.NewLine line ends; it uses six of the eight
    ''' placeholders the report form fills, leaving out %%USER%% and %%CONNECTION%%.
    ''' </summary>
    Protected Friend ReadOnly Property GetDefaultSpeedreport As String
        Get
            Dim s_sb As New StringBuilder

            s_sb.AppendLine("Dateninfo: %%SFDL_DESC%%")
            s_sb.AppendLine("Bereitgestellt: %%SFDL_UPPER%%")
            s_sb.AppendLine("")
            s_sb.AppendLine("%%SFDL_SIZE%% in %%TIME%% heruntergeladen @ %%SPEED%% (Im Durchschnitt)")
            s_sb.AppendLine("")
            s_sb.AppendLine("Kommentar: %%COMMENT%%")

            Return s_sb.ToString

        End Get
    End Property

    Protected Friend ReadOnly Property GetLoaderSettings As SFDL.Loader.Settings
        Get
            Return _sfdl_main_form.GetSettings
        End Get
    End Property

    ''' <summary>
    ''' Returns the shared object itself, so the report form reads whatever Load or SaveSettings
    ''' last put there.
    ''' </summary>
    Protected Friend ReadOnly Property GetSpeedreportSettings As SpeedreportSettings
        Get
            Return _settings
        End Get
    End Property

    Protected Friend ReadOnly Property GetSFDLSession As SFDLSession
        Get
            Return _sfdl_session
        End Get
    End Property

    Public Function ClicknLoadDownloadSFDL(_url As String) As String Implements SFDLLoaderPlugin.ClicknLoadDownloadSFDL
        Throw New NotImplementedException
    End Function

    Public Function ClicknLoadSupportedHosts() As List(Of String) Implements SFDLLoaderPlugin.ClicknLoadSupportedHosts
        Throw New NotImplementedException
    End Function

    Public Function ClicknLoadURLSupported(_url As String) As Boolean Implements SFDLLoaderPlugin.ClicknLoadURLSupported
        Throw New NotImplementedException
    End Function

    Public Function GetAuthor() As String Implements SFDLLoaderPlugin.GetAuthor
        Return "Kalvo"
    End Function

    Public Function GetName() As String Implements SFDLLoaderPlugin.GetName
        Return "Speedreport Plugin"
    End Function

    Public Function GetPlatfomCompatibility() As Platform Implements SFDLLoaderPlugin.GetPlatfomCompatibility
        Return Platform.WINDOWS
    End Function

    Public Function GetVersion() As String Implements SFDLLoaderPlugin.GetVersion
        Return "0.6"
    End Function

    Public Function HasSettings() As Boolean Implements SFDLLoaderPlugin.HasSettings
        Return True
    End Function

    Public Sub Load() Implements SFDLLoaderPlugin.Load
        If File.Exists(_settings_path) Then
            _settings = DirectCast(_tools.XMLDeSerialize(_settings, _settings_path), SpeedreportSettings)
            _settings_tab.chk_show_speedreport.Checked = _settings.ShowSpeedreportAfterDownload
            _settings_tab.txt_speed_var_username.Text = _settings.SpeedreportUsername
            _settings_tab.txt_speed_var_connection.Text = _settings.SpeedreportConnection
            _settings_tab.txt_speed_var_comment.Text = _settings.SpeedreportComment
            _settings_tab.rtb_speedreport.Text = _settings.SpeedreportTemplate

            ' Checked after the tab is filled, so a blank or whitespace-only stored template is
            ' replaced with the default in both _settings and the tab.
            If String.IsNullOrWhiteSpace(_settings.SpeedreportTemplate) Then
                _settings.SpeedreportTemplate = GetDefaultSpeedreport
                _settings_tab.rtb_speedreport.Text = GetDefaultSpeedreport
            End If

        Else ' Settingsfile doesn't exist

            ' Without a file the tab shows the defaults too, since SaveSettings copies whatever
            ' its controls hold into _settings.
            _settings.SpeedreportTemplate = GetDefaultSpeedreport
            _settings_tab.rtb_speedreport.Text = GetDefaultSpeedreport
            _settings_tab.chk_show_speedreport.Checked = _settings.ShowSpeedreportAfterDownload

        End If

    End Sub

    Public Function GetSettingsTab() As UserControl Implements SFDLLoaderPlugin.GetSettingsTab
        Return _settings_tab
    End Function

    Public Function GetSettingsTabName() As String Implements SFDLLoaderPlugin.GetSettingsTabName
        Return "Speedreport Einstellungen"
    End Function

    ''' <summary>
    ''' The tab is the source of every value: all five fields are overwritten from its controls,
    ''' then the object is serialized to the same file Load reads.
    ''' </summary>
    Public Sub SaveSettings() Implements SFDLLoaderPlugin.SaveSettings
        _settings.ShowSpeedreportAfterDownload = _settings_tab.chk_show_speedreport.Checked
        _settings.SpeedreportUsername = _settings_tab.txt_speed_var_username.Text
        _settings.SpeedreportConnection = _settings_tab.txt_speed_var_connection.Text
        _settings.SpeedreportComment = _settings_tab.txt_speed_var_comment.Text
        _settings.SpeedreportTemplate = _settings_tab.rtb_speedreport.Text
        _tools.XMLSerialize(_settings, Path.Combine(Path.GetDirectoryName(_sfdl_main_form.GetSettingsPath), "settings_speedreportplugin.xml"))
    End Sub

    Public Function GetCommandButtonName() As String Implements SFDLLoaderPlugin.GetCommandButtonName
        Throw New NotImplementedException
    End Function

    Public Sub CommandButtonEvent(sender As Object, e As EventArgs) Implements SFDLLoaderPlugin.CommandButtonEvent
        Throw New NotImplementedException
    End Sub

    Private Sub DownloadSessionCompleteEvent(_session As SFDLSession, _has_downloaded_files As Boolean)
        Dim _frm_speedreport As New frm_speedreport

        _sfdl_session = _session
        If _settings.ShowSpeedreportAfterDownload And _has_downloaded_files Then
            _frm_speedreport.ShowDialog()
        End If
        _frm_speedreport.Dispose()

    End Sub

    Public Sub PostItemDownload(_item As Object, _session_uid As String, _event_type As Object) Implements SFDLLoaderPlugin.PostItemDownload

    End Sub

    Public Sub PostSessionDownload(_session As LoaderExtensions.SFDLSession, _has_downloaded_files As Boolean) Implements SFDLLoaderPlugin.PostSessionDownload
        Dim _frm_speedreport As New frm_speedreport

        ' Stored before the check, so GetSFDLSession returns the latest session even when no
        ' report is shown.
        _sfdl_session = _session
        ' Both flags must be True; ShowDialog blocks this call until the report is closed.
        If _settings.ShowSpeedreportAfterDownload And _has_downloaded_files Then
            _frm_speedreport.ShowDialog()
        End If
        _frm_speedreport.Dispose()
    End Sub

    ''' <summary>
    ''' Returns a one-item list naming POSTSESSIONDOWNLOAD as the special function this plugin
    ''' provides.
    ''' </summary>
    Public Function SpecialPluginFunctions() As List(Of SpeicalPluginFunction) Implements SFDLLoaderPlugin.SpecialPluginFunctions

        Dim s_list As New List(Of SpeicalPluginFunction)

        s_list.Add(SpeicalPluginFunction.POSTSESSIONDOWNLOAD)

        Return s_list

    End Function


End Class
