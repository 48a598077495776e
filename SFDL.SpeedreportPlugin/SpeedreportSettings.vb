''' <summary>The speed report options, stored in settings_speedreportplugin.xml beside the loader's settings.</summary>
Public Class SpeedreportSettings
    Public Property ShowSpeedreportAfterDownload As Boolean = True
    Public Property SpeedreportUsername As String = String.Empty
    Public Property SpeedreportConnection As String = String.Empty
    Public Property SpeedreportComment As String = String.Empty
    Public Property SpeedreportTemplate As String = String.Empty
End Class
