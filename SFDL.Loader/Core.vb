' Provides shared helpers for the loader, the plug-in contract and logging. Tools reads and writes
' any object as XML using the object's runtime type, opens a path with the shell and turns seconds
' into an hours:minutes:seconds text. PluginConnector builds a MEF catalog from the DLLs in one
' folder and fills its Plugins list with every SFDLLoaderPlugin export, which must implement the
' interface below. Logger always writes each line to the debug output, and also appends it to a
' file under a lock once InitialFileLog has set a path.
Imports System.ComponentModel.Composition
Imports System.ComponentModel.Composition.Hosting
Imports System.Xml.Serialization
Imports SFDL.PluginInterface.PluginInterface

Namespace Global.SFDL.Core

    Public Class Tools

        ''' <summary>
        ''' Only the runtime type of _object is used, so a fresh instance of the wanted type is
        ''' enough; the caller casts the result, as SettingsHelper.LoadSettings does with a new
        ''' Settings.
        ''' </summary>
        Public Function XMLDeSerialize(ByVal _object As Object, ByVal _path As String) As Object
            Using _reader As New StreamReader(_path)
                Return New XmlSerializer(_object.GetType).Deserialize(_reader)
            End Using
        End Function

        Public Sub XMLSerialize(ByVal _object As Object, ByVal _path As String)
            ' The folder is created first, so the first save into a missing application-data
            ' folder works; StreamWriter then overwrites any existing file.
            Directory.CreateDirectory(Path.GetDirectoryName(_path))
            Using _writer As New StreamWriter(_path)
                Call New XmlSerializer(_object.GetType).Serialize(_writer, _object)
            End Using
        End Sub

        Public Sub OpenExplorer(ByVal _path As String)
            Process.Start(_path)
        End Sub

        Public Function SecToHMS(ByVal _seconds As Double) As String
            Dim _ts As TimeSpan = TimeSpan.FromSeconds(_seconds)
            ' Math.Floor of TotalHours lets hours go past 23 instead of wrapping, while Minutes
            ' and Seconds are the parts within the hour: 90061 seconds gives 25:01:01.
            Return String.Format("{0:00}:{1:00}:{2:00}", Math.Floor(_ts.TotalHours), _ts.Minutes, _ts.Seconds)
        End Function

    End Class

    ''' <summary>
    ''' Collects the SFDLLoaderPlugin exports of every active library in the plugins folder through MEF.
    ''' </summary>
    Public Class PluginConnector

        <ImportMany(GetType(SFDLLoaderPlugin))>
        Public Property Plugins As New List(Of SFDLLoaderPlugin)

        Public Sub LoadPlugins(ByVal _path As String)
            Dim _catalog As New AggregateCatalog
            For Each _file As String In Directory.GetFiles(_path, "*.dll")
                ' A DLL is skipped when a sibling file named like x.dll.disabled exists, so a
                ' plug-in can be turned off without removing it.
                If Not File.Exists(_file & ".disabled") Then
                    _catalog.Catalogs.Add(New AssemblyCatalog(Reflection.Assembly.LoadFrom(_file)))
                End If
            Next
            Dim _container As New CompositionContainer(_catalog)
            ' ComposeParts fills Plugins through the ImportMany attribute; with no DLLs or no
            ' exports the list is simply empty.
            _container.ComposeParts(Me)
        End Sub

    End Class

End Namespace

Namespace Global.SFDL.Core.[Enum]
End Namespace

Namespace Global.SFDL.PluginInterface

    Namespace PluginInterface

        Public Enum Platform
            WINDOWS
            LINUX
        End Enum

        Public Enum SpeicalPluginFunction
            CLICKNLOAD
            POSTSESSIONDOWNLOAD
            POSTITEMDOWNLOAD
            COMMANDBUTTON
        End Enum

        Public Interface SFDLLoaderPlugin
            Function ClicknLoadDownloadSFDL(_url As String) As String
            Function ClicknLoadSupportedHosts() As List(Of String)
            Function ClicknLoadURLSupported(_url As String) As Boolean
            Function GetAuthor() As String
            Function GetName() As String
            Function GetPlatfomCompatibility() As Platform
            Function GetVersion() As String
            Function HasSettings() As Boolean
            Sub Load()
            Function GetSettingsTab() As UserControl
            Function GetSettingsTabName() As String
            Sub SaveSettings()
            Function GetCommandButtonName() As String
            Sub CommandButtonEvent(sender As Object, e As EventArgs)
            Sub PostItemDownload(_item As Object, _session_uid As String, _event_type As Object)
            Sub PostSessionDownload(_session As LoaderExtensions.SFDLSession, _has_downloaded_files As Boolean)
            ''' <summary>
            ''' PluginHelper.GetPluginsWithFunction selects plug-ins by whether a role appears in
            ''' this list.
            ''' </summary>
            Function SpecialPluginFunctions() As List(Of SpeicalPluginFunction)
        End Interface

    End Namespace

End Namespace

Namespace Global.SFDL.Logging

    Public Enum LogType
        INFO
        WARNING
        [ERROR]
    End Enum

    Public Class Logger

        Private _log_path As String = String.Empty
        Private ReadOnly _obj_lock_log As New Object

        ''' <summary>Turns on the log file beside the program.</summary>
        Public Sub InitialFileLog()
            _log_path = Path.Combine(Application.StartupPath, "sfdl_loader.log")
        End Sub

        Public Sub WriteLog(ByVal _source As String, ByVal _message As String, Optional ByVal _type As LogType = LogType.INFO)
            Dim _line As String = String.Format("{0:yyyy-MM-dd HH:mm:ss} [{1}] {2}: {3}", DateTime.Now, _type, _source, _message)
            Debug.WriteLine(_line)
            ' Until InitialFileLog has run, _log_path is empty and lines reach only the debug
            ' output.
            If String.IsNullOrEmpty(_log_path) Then Exit Sub
            ' The lock keeps appends from parallel download threads, which log through the shared
            ' SettingsHelper logger, from interleaving.
            SyncLock _obj_lock_log
                File.AppendAllText(_log_path, _line & Environment.NewLine)
            End SyncLock
        End Sub

    End Class

End Namespace
