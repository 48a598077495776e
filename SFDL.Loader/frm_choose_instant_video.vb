''' <summary>
''' Every control on this form is created and placed by its designer part.
''' Lists the video files of the loaded sessions; the button opens the chosen one with the desktop's player.
''' </summary>
Public Class frm_choose_instant_video

    Private Shared ReadOnly _video_extensions As String() = {".avi", ".mkv", ".mp4", ".m4v", ".mov", ".mpg", ".mpeg", ".wmv"}

    Private Sub frm_choose_instant_video_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        For Each _session In frm_main.GetSFDLSessionList
            For Each _item In _session.OLVItemList.Where(Function(i) _video_extensions.Contains(Path.GetExtension(i.FileName).ToLower))
                list_instantvideo.Items.Add(frm_main.GetDownloadPath(_item))
            Next
        Next
        cmd_start_instantvideo.Enabled = list_instantvideo.Items.Count > 0
        If Not cmd_start_instantvideo.Enabled Then GroupBox1.Text = "Keine Videodateien gefunden"
    End Sub

    Private Sub cmd_start_instantvideo_Click(sender As Object, e As EventArgs) Handles cmd_start_instantvideo.Click
        If list_instantvideo.SelectedItem Is Nothing Then Exit Sub
        Try
            Process.Start(list_instantvideo.SelectedItem.ToString)
            Me.Close()
        Catch ex As Exception
            _logger.WriteLog("Instant Video", ex.Message, Logging.LogType.ERROR)
            MessageBox.Show(String.Format(My.Resources.StringMessages.GeneralErrorPrompt, ex.Message), My.Resources.StringMessages.GeneralErrorTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
