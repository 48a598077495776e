' Builds and shows the end-of-download report when the dialog is first displayed. It creates its
' own SpeedreportPlugin, whose Shared fields hold the settings and session the host's instance
' stored before opening the dialog. Only checked items count toward size and speed. The template's
' placeholders are then replaced one after another in the text box; the link opens the loader's
' download directory.
Imports SFDL.LoaderExtensions

Public Class frm_speedreport
    Private _settings As New SpeedreportSettings
    Private _plugin As New SpeedreportPlugin

    Private Sub cmd_OK_Click(sender As Object, e As EventArgs) Handles cmd_OK.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Sums FileSize as bytes and divides by 1024 twice, so three files of 524288 bytes give
    ''' 1572864 / 1048576 = 1.5 MB. An empty list gives 0.
    ''' </summary>
    Private Function CalculateSizeAsMB(_item_list As List(Of LoaderExtensions.OLV_Item)) As Double
        Dim _object_size As Double
        For Each _item As LoaderExtensions.OLV_Item In _item_list
            _object_size += _item.FileSize
        Next

        _object_size = _object_size / 1024 / 1024
        Return _object_size
    End Function

    ''' <summary>
    ''' Average rate in KB per second over the time between start and stop, fractions of a second
    ''' included: 10485760 bytes in 80 seconds give 10240 KB / 80 = 128 KB/s.
    ''' </summary>
    Private Function CalculateSpeed(_starttime As DateTime, _stoptime As DateTime, _item_list As List(Of LoaderExtensions.OLV_Item)) As Double
        Dim _speed As Double
        Dim _seconds As Double
        Dim _object_size As Double

        For Each _item As LoaderExtensions.OLV_Item In _item_list
            _object_size += _item.FileSize
        Next

        _object_size = (_object_size / 1024)
        _seconds = (_stoptime - _starttime).TotalSeconds
        _speed = _object_size / _seconds
        Return _speed
    End Function

    Private Sub LinkExplorer_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkExplorer.LinkClicked
        Dim _tools As New SFDL.Core.Tools
        Dim _sfdl_settings As Loader.Settings = _plugin.GetLoaderSettings
        ' Only the OpenExplorer call is guarded here, and any exception from it becomes an error
        ' box.
        Try
            _tools.OpenExplorer(_sfdl_settings.DownloadDirectory)
        Catch ex As Exception
            MessageBox.Show("Verzeichniss konnte nicht geöffnet werden!", "Sorry...", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frm_speedreport_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Dim _tools As New SFDL.Core.Tools

        Dim _speed As Double
        Dim _sfdl_object_size As Double
        Dim _olv_item_list As New List(Of LoaderExtensions.OLV_Item)

        Try

            ' A session of Nothing, or any other failure below, lands in the Catch, and the
            ' replacements already made stay in the box.
            _settings = _plugin.GetSpeedreportSettings
            Dim _sfdl_session As SFDLSession = _plugin.GetSFDLSession

            For Each _olv_item As LoaderExtensions.OLV_Item In _sfdl_session.OLVItemList
                If _olv_item.Checked = CheckState.Checked Then
                    _olv_item_list.Add(_olv_item)
                End If
            Next
            _speed = CalculateSpeed(_sfdl_session.TimeDownloadStarted, _sfdl_session.TimeDownloadStopped, _olv_item_list)
            _sfdl_object_size = CalculateSizeAsMB(_olv_item_list)
            rtb_speedreport.Text = _settings.SpeedreportTemplate

            ' String.Replace swaps every occurrence, and each call works on the previous result,
            ' so a user value that contains a later placeholder such as %%SPEED%% is substituted
            ' too. Speed and size are rounded to two decimals and turned into text with the
            ' current culture, so 127.456 becomes 127.46.
            rtb_speedreport.Text = rtb_speedreport.Text.Replace("%%USER%%", _settings.SpeedreportUsername)
            rtb_speedreport.Text = rtb_speedreport.Text.Replace("%%CONNECTION%%", _settings.SpeedreportConnection)
            rtb_speedreport.Text = rtb_speedreport.Text.Replace("%%COMMENT%%", _settings.SpeedreportComment)
            rtb_speedreport.Text = rtb_speedreport.Text.Replace("%%SPEED%%", Math.Round(_speed, 2) & " KB/s")
            rtb_speedreport.Text = rtb_speedreport.Text.Replace("%%SFDL_DESC%%", _sfdl_session.SFDLFile.Description)
            rtb_speedreport.Text = rtb_speedreport.Text.Replace("%%SFDL_UPPER%%", _sfdl_session.SFDLFile.Uploader)
            rtb_speedreport.Text = rtb_speedreport.Text.Replace("%%TIME%%", _tools.SecToHMS(DateDiff(DateInterval.Second, _sfdl_session.TimeDownloadStarted, _sfdl_session.TimeDownloadStopped)))
            rtb_speedreport.Text = rtb_speedreport.Text.Replace("%%SFDL_SIZE%%", Math.Round(_sfdl_object_size, 2) & " MB")
        Catch ex As Exception
            MessageBox.Show("Speedreport konnte nicht angezeigt werden!", "Sorry", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub frm_speedreport_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
