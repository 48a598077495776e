' Builds the settings dialog in code from the current settings and writes the fields back on save.
' The constructor fills the fields from SettingsHelper.GetSettings, lays out two fixed tabs
' through AddPage and adds a page holding each plug-in's own settings control. The click handlers
' edit the download folder and the unpacker password list. cmd_save_Click stores a new Settings
' built from all fields, then has each plug-in with settings save its own, and closes the dialog
' only when all of that succeeded.
Imports SFDL.Logging

''' <summary>The settings dialog: download, unpacking and one tab for each plug-in with settings.</summary>
Public Class frm_settings
    Inherits Form

    Private tab_settings As New TabControl With {.Dock = DockStyle.Fill}
    Private txt_download_directory As New TextBox With {.Width = 300}
    Private WithEvents cmd_choose_download_directory As New Button With {.Text = "Durchsuchen...", .AutoSize = True}
    Private cbo_language As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    ''' <summary>
    ''' These ranges bound what can be saved: 1 to 20 parallel downloads and 0 to 100 retries;
    ''' assigning a stored value outside them in the constructor throws ArgumentOutOfRangeException.
    ''' </summary>
    Private num_max_threads As New NumericUpDown With {.Minimum = 1, .Maximum = 20}
    Private num_max_retry As New NumericUpDown With {.Minimum = 0, .Maximum = 100}
    Private chk_unrar_enabled As New CheckBox With {.Text = "Nach dem Download entpacken", .AutoSize = True}
    Private txt_unrar_executable As New TextBox With {.Width = 300}
    Private txt_unrar_extract_directory As New TextBox With {.Width = 300}
    Private chk_delete_after_unrar As New CheckBox With {.Text = "Archive nach dem Entpacken löschen", .AutoSize = True}
    Private list_unrar_passwords As New ListBox With {.Width = 300, .Height = 100}
    Private WithEvents cmd_add_password As New Button With {.Text = "Passwort hinzufügen", .AutoSize = True}
    Private WithEvents cmd_remove_password As New Button With {.Text = "Passwort entfernen", .AutoSize = True}
    Private WithEvents cmd_save As New Button With {.Text = "Speichern", .AutoSize = True}

    Public Sub New()
        Dim _settings As Settings = SettingsHelper.GetSettings
        Me.Text = "Einstellungen"
        Me.Size = New Size(560, 460)
        Me.StartPosition = FormStartPosition.CenterParent
        txt_download_directory.Text = _settings.DownloadDirectory
        cbo_language.Items.AddRange({"de-DE", "en-US"})
        ' If the stored language is not one of the two items, no entry is selected.
        cbo_language.SelectedItem = _settings.Language
        num_max_threads.Value = _settings.MaxDownloadThreads
        num_max_retry.Value = _settings.MaxRetry
        chk_unrar_enabled.Checked = _settings.UnRAREnabled
        txt_unrar_executable.Text = _settings.UnRARExecutable
        txt_unrar_extract_directory.Text = _settings.UnRARExtractDirectory
        chk_delete_after_unrar.Checked = _settings.DeleteAfterUnRAR
        ' The strings are copied into the list box, so adds and removals affect only the dialog
        ' until Save.
        list_unrar_passwords.Items.AddRange(_settings.UnRARPasswordList.ToArray)

        AddPage("Allgemein", {New Label With {.Text = "Downloadverzeichnis", .AutoSize = True}, txt_download_directory, cmd_choose_download_directory,
                              New Label With {.Text = "Sprache", .AutoSize = True}, cbo_language,
                              New Label With {.Text = "Gleichzeitige Downloads", .AutoSize = True}, num_max_threads,
                              New Label With {.Text = "Wiederholungen", .AutoSize = True}, num_max_retry})
        AddPage("Entpacken", {chk_unrar_enabled, New Label With {.Text = "Entpacker", .AutoSize = True}, txt_unrar_executable,
                              New Label With {.Text = "Zielverzeichnis (leer: beim Archiv)", .AutoSize = True}, txt_unrar_extract_directory,
                              chk_delete_after_unrar, New Label With {.Text = "Passwörter", .AutoSize = True}, list_unrar_passwords, cmd_add_password, cmd_remove_password})
        ' GetPluginConnectorInstance loads the plug-ins on first use, so opening this dialog can
        ' be what loads them.
        For Each _plugin In PluginHelper.GetPluginConnectorInstance.Plugins.Where(Function(p) p.HasSettings)
            Dim _page As New TabPage(_plugin.GetSettingsTabName)
            Dim _tab As UserControl = _plugin.GetSettingsTab
            ' Docking to fill the page overrides whatever docking the plug-in gave its control.
            _tab.Dock = DockStyle.Fill
            _page.Controls.Add(_tab)
            tab_settings.TabPages.Add(_page)
            AddHandler Me.FormClosed, Sub() _page.Controls.Remove(_tab) ' the plug-in keeps its tab for the next dialog; it is not disposed with this one
        Next
        Me.Controls.Add(tab_settings)
        ' RightToLeft flow puts the save button at the right edge, and AutoSize makes the bottom
        ' strip just tall enough for it.
        Dim _buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .AutoSize = True}
        _buttons.Controls.Add(cmd_save)
        Me.Controls.Add(_buttons)
    End Sub

    Private Sub AddPage(ByVal _title As String, ByVal _controls As Control())
        ' TopDown with WrapContents off stacks the controls in one column in array order and
        ' scrolls when they do not fit, so each label comes right before the control it names in
        ' the array.
        Dim _panel As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown, .AutoScroll = True, .WrapContents = False}
        _panel.Controls.AddRange(_controls)
        Dim _page As New TabPage(_title)
        _page.Controls.Add(_panel)
        tab_settings.TabPages.Add(_page)
    End Sub

    Private Sub cmd_choose_download_directory_Click(sender As Object, e As EventArgs) Handles cmd_choose_download_directory.Click
        Using _dialog As New FolderBrowserDialog With {.SelectedPath = txt_download_directory.Text}
            ' The text box changes only on OK; the dialog starts at whatever folder the box holds.
            If _dialog.ShowDialog = DialogResult.OK Then txt_download_directory.Text = _dialog.SelectedPath
        End Using
    End Sub

    Private Sub cmd_add_password_Click(sender As Object, e As EventArgs) Handles cmd_add_password.Click
        Dim _password As String = InputBox(My.Resources.StringMessages.SettingsAddUnRARPasswordPrompt, My.Resources.StringMessages.SettingsAddUnRARPasswordTitle)
        ' Empty input, which InputBox also returns on Cancel, adds nothing; repeated passwords are
        ' accepted.
        If Not String.IsNullOrEmpty(_password) Then list_unrar_passwords.Items.Add(_password)
    End Sub

    Private Sub cmd_remove_password_Click(sender As Object, e As EventArgs) Handles cmd_remove_password.Click
        If list_unrar_passwords.SelectedItem Is Nothing Then Exit Sub
        ' The question shows the selected password through the format string; nothing changes
        ' unless the answer is Yes.
        If MessageBox.Show(String.Format(My.Resources.StringMessages.SettingsRemoveUnRARPasswordQuestionPrompt, list_unrar_passwords.SelectedItem), My.Resources.StringMessages.SettingsRemoveUnRARPasswordQuestionTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            list_unrar_passwords.Items.Remove(list_unrar_passwords.SelectedItem)
        End If
    End Sub

    Private Sub cmd_save_Click(sender As Object, e As EventArgs) Handles cmd_save.Click
        Try
            ' A new Settings object replaces the old one instead of editing it, so code still
            ' holding the instance from GetSettings keeps the old values. Any exception while
            ' building or writing it goes to the Catch below.
            SettingsHelper.SaveSettings(New Settings With {.DownloadDirectory = txt_download_directory.Text, .Language = cbo_language.SelectedItem.ToString,
                .MaxDownloadThreads = CInt(num_max_threads.Value), .MaxRetry = CInt(num_max_retry.Value), .UnRAREnabled = chk_unrar_enabled.Checked,
                .UnRARExecutable = txt_unrar_executable.Text, .UnRARExtractDirectory = txt_unrar_extract_directory.Text, .DeleteAfterUnRAR = chk_delete_after_unrar.Checked,
                .UnRARPasswordList = list_unrar_passwords.Items.Cast(Of String).ToList})
            ' Plug-in settings are saved only after the loader's settings were written; if that
            ' write throws, no plug-in saves and the dialog stays open with the error.
            For Each _plugin In PluginHelper.GetPluginConnectorInstance.Plugins.Where(Function(p) p.HasSettings)
                _plugin.SaveSettings()
            Next
            MessageBox.Show(My.Resources.StringMessages.SettingsSaveSuccessPrompt, My.Resources.StringMessages.SettingsSaveSuccessTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Closing raises FormClosed, which detaches each plug-in control from its page.
            Me.Close()
        Catch ex As Exception
            ' Only the message is logged, not the stack, and the same message is shown to the
            ' user.
            _logger.WriteLog("Settings", ex.Message, LogType.ERROR)
            MessageBox.Show(String.Format(My.Resources.StringMessages.SettingsSaveGeneralErrorPrompt, ex.Message), My.Resources.StringMessages.SettingsSaveGeneralErrorTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
