' Lists the DLLs in the plugins folder and lets the user disable, re-enable or add plugins by
' writing files there. GetPlugins rebuilds the list from disk and is called after each change. A
' DLL counts as disabled only while an empty sibling file named with ".disabled" appended exists.
' Adding a plugin copies it in with ".new" appended, and marks a replaced one with a ".delete"
' file. The form writes only these files and then offers an application restart.
Imports SFDL.Core.[Enum]

Public Class frm_pluginmanager

    Private _plugin_connector As New Core.PluginConnector
    Private _tools As New Core.Tools


    ''' <summary>
    ''' The UI culture is set before InitializeComponent so that the designer's localized resources
    ''' load in the configured language.
    ''' </summary>
    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        System.Threading.Thread.CurrentThread.CurrentUICulture = Globalization.CultureInfo.GetCultureInfoByIetfLanguageTag(SettingsHelper.GetSettings.Language)
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    End Sub

#Region "Events"
    Private Sub frm_pluginmanager_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        _logger.WriteLog("PluginManager", "Ermittle geladene Plugins....")
        ' Replaces the instance created at the field declaration with the one PluginHelper
        ' supplies.
        _plugin_connector = PluginHelper.GetPluginConnectorInstance
        GetPlugins()
        _logger.WriteLog("PluginManager", "Geladene PLugins ermittelt!")
    End Sub

    Private Sub cmd_reload_plugins_Click(sender As Object, e As EventArgs) Handles cmd_reload_plugins.Click
        GetPlugins()
    End Sub

    Private Sub cmd_ok_Click(sender As Object, e As EventArgs) Handles cmd_ok.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The direction for each selected item comes from its group's Name, which GetPlugins sets to
    ''' the same resource string compared here.
    ''' </summary>
    Private Sub PluginDeakivierenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PluginDeakivierenToolStripMenuItem.Click
        For Each plugin As ListViewItem In list_plugins.SelectedItems

            If plugin.Group.Name = My.Resources.StringMessages.PluginManagerGroupsActivatedPluginName Then
                ' The item text is the file name without ".dll", so appending it rebuilds the
                ' path: item "foo" gives "foo.dll".
                Dim path As String = IO.Path.Combine(PluginHelper.GetPluginsPath, plugin.Text & ".dll")

                If IO.File.Exists(path) Then
                    ' Only the marker's existence matters, so an empty file is written. Disposing
                    ' the returned stream releases the handle at once.
                    IO.File.Create(path & ".disabled").Dispose()
                End If
            End If

            If plugin.Group.Name = My.Resources.StringMessages.PluginManagerGroupsDisabledPluginName Then
                Dim path As String = IO.Path.Combine(PluginHelper.GetPluginsPath, plugin.Text & ".dll.disabled")

                If IO.File.Exists(path) Then
                    IO.File.Delete(path)
                End If
            End If
        Next
        ' The list is refreshed and restart is offered even when nothing was selected.
        GetPlugins()

        If MessageBox.Show(My.Resources.StringMessages.PluginManagerRestartPrompt, My.Resources.StringMessages.PluginManagerRestartTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            Application.Restart()
        End If
    End Sub

    Private Sub cmd_add_plugin_Click(sender As Object, e As EventArgs) Handles cmd_add_plugin.Click
        Dim ofdr As DialogResult = OFD_AddPlugin.ShowDialog
        ' Any result other than Cancel goes on to the copy.
        If Not ofdr = DialogResult.Cancel Then
            Dim pluginsPath As String = PluginHelper.GetPluginsPath
            Try
                For Each path As String In OFD_AddPlugin.FileNames
                    ' The target keeps the source file name, so picking "C:\x\foo.dll" targets
                    ' "foo.dll" in the plugins folder.
                    Dim plugin_existing_path As String = IO.Path.Combine(pluginsPath, IO.Path.GetFileName(path))
                    If IO.File.Exists(plugin_existing_path) Then
                        If MessageBox.Show(My.Resources.StringMessages.PluginManagerOverrideExistingPluginPrompt, My.Resources.StringMessages.PluginManagerOverrideExistingPluginTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            ' The existing DLL is left in place and only gets a ".delete" marker
                            ' next to it.
                            IO.File.Create(plugin_existing_path & ".delete").Dispose()
                        Else
                            Continue For
                        End If
                    End If
                    ' File.Copy does not overwrite, so a leftover ".new" file throws. The
                    ' remaining selected files are then skipped, but files already copied stay.
                    ' A file the user declined to replace is not copied.
                    IO.File.Copy(path, plugin_existing_path & ".new")
                Next
                GetPlugins()
                MessageBox.Show(My.Resources.StringMessages.PluginManagerInstallNewPluginSuccessPrompt, "PluginManager", MessageBoxButtons.OK, MessageBoxIcon.Information)
                If MessageBox.Show(My.Resources.StringMessages.PluginManagerRestartPrompt, My.Resources.StringMessages.PluginManagerRestartTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    Application.Restart()
                Else
                    MessageBox.Show(My.Resources.StringMessages.PluginManagerRestartDeniedPrompt, "PluginManager", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Catch ex As Exception
                MessageBox.Show(String.Format(My.Resources.StringMessages.PluginManagerInstallNewPluginErrorPrompt, ex.Message), My.Resources.StringMessages.PluginManagerInstallNewPluginErrorTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub
#End Region
#Region "Methods"
    Private Sub GetPlugins()
        ' The group key and header are the same resource string, and the toggle handler matches on
        ' the key.
        Dim group_activatedPlugins As New ListViewGroup(My.Resources.StringMessages.PluginManagerGroupsActivatedPluginName, My.Resources.StringMessages.PluginManagerGroupsActivatedPluginName)
        Dim group_disabledPlugins As New ListViewGroup(My.Resources.StringMessages.PluginManagerGroupsDisabledPluginName, My.Resources.StringMessages.PluginManagerGroupsDisabledPluginName)

        ' Items and groups are both cleared so that repeated reloads neither duplicate entries nor
        ' leave items tied to old groups.
        list_plugins.Items.Clear()
        list_plugins.Groups.Clear()
        list_plugins.Groups.Add(group_activatedPlugins)
        list_plugins.Groups.Add(group_disabledPlugins)
        For Each file As String In IO.Directory.GetFiles(PluginHelper.GetPluginsPath, "*.dll")
            Dim viPlugin As New ListViewItem
            Dim deactivated_path As String = file & ".disabled"

            viPlugin.UseItemStyleForSubItems = True
            viPlugin.Text = IO.Path.GetFileNameWithoutExtension(file)
            If IO.File.Exists(deactivated_path) Then
                viPlugin.Group = group_disabledPlugins
                ' StateImageIndex 1 shows disabled and 0 shows active, choosing the image from the
                ' list's state image list.
                viPlugin.StateImageIndex = 1
            Else
                viPlugin.Group = group_activatedPlugins
                viPlugin.StateImageIndex = 0
            End If
            list_plugins.Items.Add(viPlugin)

        Next
    End Sub
#End Region
End Class
