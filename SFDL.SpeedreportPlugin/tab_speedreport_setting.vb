' Each menu entry's click handler passes one fixed placeholder token to a single shared helper,
' which splices it into the speed-report template box at the caret. The token is inserted as
' literal text. The checkbox and the name, connection and comment boxes are not read or written
' here.
Public Class tab_speedreport_setting

    Private Sub cmd_insert_var_username_Click(sender As System.Object, e As System.EventArgs) Handles cmd_insert_var_username.Click
        InsertTextAtCursor("%%USER%%")
    End Sub

    Private Sub cmd_insert_var_connection_Click(sender As System.Object, e As System.EventArgs) Handles cmd_insert_var_connection.Click
        InsertTextAtCursor("%%CONNECTION%%")
    End Sub

    Private Sub cmd_insert_var_comment_Click(sender As System.Object, e As System.EventArgs) Handles cmd_insert_var_comment.Click
        InsertTextAtCursor("%%COMMENT%%")
    End Sub

    Private Sub DownloadGeschwindigkeitToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles DownloadGeschwindigkeitToolStripMenuItem.Click
        InsertTextAtCursor("%%SPEED%%")
    End Sub

    Private Sub BeschreibungToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles BeschreibungToolStripMenuItem.Click
        InsertTextAtCursor("%%SFDL_DESC%%")
    End Sub

    Private Sub UpperToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles UpperToolStripMenuItem.Click
        InsertTextAtCursor("%%SFDL_UPPER%%")
    End Sub

    Private Sub BenötigteDownloadzeitToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles BenötigteDownloadzeitToolStripMenuItem.Click
        InsertTextAtCursor("%%TIME%%")
    End Sub

    Private Sub InsertTextAtCursor(_text As String)
        ' The token goes in at SelectionStart, so selected text is kept and the token lands before
        ' it. Assigning Text replaces the whole content instead of editing in place.
        Dim _caret As Integer = rtb_speedreport.SelectionStart + _text.Length
        rtb_speedreport.Text = rtb_speedreport.Text.Insert(rtb_speedreport.SelectionStart, _text)
        ' The caret moves just past the token: "ab" with the caret at 1 plus "%%TIME%%" gives
        ' "a%%TIME%%b" with the caret at 9.
        rtb_speedreport.SelectionStart = _caret
        rtb_speedreport.ScrollToCaret()
    End Sub

    Private Sub GesamtdownloadgrößeToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles GesamtdownloadgrößeToolStripMenuItem.Click
        InsertTextAtCursor("%%SFDL_SIZE%%")
    End Sub
End Class
