' Keeps the loader's settings and plug-ins behind two modules, each holding one shared instance.
' SettingsHelper holds the current Settings in memory, loads it from XML in the user's application
' data with a fallback to defaults, and replaces and writes it on save; GetSettings hands out the
' live object. PluginHelper creates the plug-in connector on first request, after applying pending
' plug-in file replacements, and filters plug-ins by the special functions they declare.
Imports SFDL.Logging
Imports SFDL.PluginInterface.PluginInterface

''' <summary>The loader's settings, stored as XML in the user's application data.</summary>
Public Class Settings
    ''' <summary>
    ''' These initializers are the defaults used when no settings file exists or it cannot be read,
    ''' and for elements missing from the file.
    ''' </summary>
    Public Property DownloadDirectory As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "SFDL Downloads")
    Public Property Language As String = "de-DE"
    Public Property MaxDownloadThreads As Integer = 3
    Public Property MaxRetry As Integer = 3
    Public Property UnRAREnabled As Boolean = True
    Public Property UnRARExecutable As String = "unar"
    Public Property UnRARExtractDirectory As String = String.Empty
    Public Property DeleteAfterUnRAR As Boolean = False
    Public Property UnRARPasswordList As New List(Of String)
End Class

Public Class PluginNotFoundException
    Inherits Exception
End Class

Public Module SettingsHelper

    ''' <summary>
    ''' Public so the download threads and the settings dialog log through the same instance; file
    ''' output stays off until InitialFileLog is called on it.
    ''' </summary>
    Public _logger As New Logger
    Private _settings As New Settings

    Public Function GetSettingsPath() As String
        Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "SFDLLoader", "settings.xml")
    End Function

    Public Function GetSettings() As Settings
        Return _settings
    End Function

    Public Sub LoadSettings()
        Try
            ' A missing file is not an error; defaults are used without a log entry.
            If File.Exists(GetSettingsPath) Then
                _settings = DirectCast(New Core.Tools().XMLDeSerialize(New Settings, GetSettingsPath), Settings)
            Else
                _settings = New Settings
            End If
        Catch ex As Exception
            ' Any read or parse failure is logged and replaced by defaults, which the next save
            ' then writes over the damaged file.
            _logger.WriteLog("Settings - Load", "Einstellungen konnten nicht geladen werden! - " & ex.Message, LogType.ERROR)
            _settings = New Settings
        End Try
    End Sub

    Public Sub SaveSettings(ByVal _new_settings As Settings)
        ' The in-memory settings change before the write, so if XMLSerialize throws, the new
        ' values stay live for this run but are not stored.
        _settings = _new_settings
        Call New Core.Tools().XMLSerialize(_settings, GetSettingsPath)
    End Sub

End Module

Public Module PluginHelper

    Private _plugin_connector As Core.PluginConnector

    Public Function GetPluginsPath() As String
        Dim _path As String = Path.Combine(Application.StartupPath, "plugins")
        Directory.CreateDirectory(_path)
        Return _path
    End Function

    ''' <summary>Loads the plug-ins once, after pending replacements (x.dll.new, x.dll.delete) are applied.</summary>
    Public Function GetPluginConnectorInstance() As Core.PluginConnector
        If _plugin_connector Is Nothing Then
            ' Example: plugins\foo.dll.new loses its last four characters to give plugins\foo.dll;
            ' any foo.dll.delete marker and the old foo.dll are removed and the new file takes its
            ' name. This runs before LoadPlugins, which loads the DLLs into the process.
            For Each _new As String In Directory.GetFiles(GetPluginsPath, "*.dll.new")
                Dim _dll As String = _new.Substring(0, _new.Length - 4)
                If File.Exists(_dll & ".delete") Then File.Delete(_dll & ".delete")
                If File.Exists(_dll) Then File.Delete(_dll)
                File.Move(_new, _dll)
            Next
            _plugin_connector = New Core.PluginConnector
            _plugin_connector.LoadPlugins(GetPluginsPath)
        End If
        Return _plugin_connector
    End Function

    Public Function GetPluginsWithFunction(ByVal _function As SpeicalPluginFunction) As List(Of SFDLLoaderPlugin)
        ' SpecialPluginFunctions is called on every plug-in for each query.
        Return GetPluginConnectorInstance.Plugins.Where(Function(p) p.SpecialPluginFunctions.Contains(_function)).ToList
    End Function

    ''' <summary>Hands an sfdl:// link to the first ClicknLoad plug-in that supports it; returns the downloaded file's path.</summary>
    Public Function ProgressClicknLoadPlugins(ByVal _url As String) As String
        For Each _plugin In GetPluginsWithFunction(SpeicalPluginFunction.CLICKNLOAD)
            If _plugin.ClicknLoadURLSupported(_url) Then
                Return _plugin.ClicknLoadDownloadSFDL(_url)
            End If
        Next
        ' An empty string means no plug-in accepted the link.
        Return String.Empty
    End Function

End Module
