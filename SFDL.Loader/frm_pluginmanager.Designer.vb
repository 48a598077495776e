<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_pluginmanager
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_pluginmanager))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.list_plugins = New System.Windows.Forms.ListView()
        Me.clh_name = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.CMS_PluginManager = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.PluginDeakivierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.cmd_reload_plugins = New System.Windows.Forms.Button()
        Me.cmd_ok = New System.Windows.Forms.Button()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.tss_pluginmanager_status = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tss_pluginmanager_progressbar = New System.Windows.Forms.ToolStripProgressBar()
        Me.cmd_add_plugin = New System.Windows.Forms.Button()
        Me.OFD_AddPlugin = New System.Windows.Forms.OpenFileDialog()
        Me.GroupBox1.SuspendLayout()
        Me.CMS_PluginManager.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.list_plugins)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'list_plugins
        '
        resources.ApplyResources(Me.list_plugins, "list_plugins")
        Me.list_plugins.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clh_name})
        Me.list_plugins.ContextMenuStrip = Me.CMS_PluginManager
        Me.list_plugins.FullRowSelect = True
        Me.list_plugins.GridLines = True
        Me.list_plugins.Name = "list_plugins"
        Me.list_plugins.StateImageList = Me.ImageList
        Me.list_plugins.UseCompatibleStateImageBehavior = False
        Me.list_plugins.View = System.Windows.Forms.View.Details
        '
        'clh_name
        '
        resources.ApplyResources(Me.clh_name, "clh_name")
        '
        'CMS_PluginManager
        '
        resources.ApplyResources(Me.CMS_PluginManager, "CMS_PluginManager")
        Me.CMS_PluginManager.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PluginDeakivierenToolStripMenuItem})
        Me.CMS_PluginManager.Name = "CMS_PluginManager"
        '
        'PluginDeakivierenToolStripMenuItem
        '
        resources.ApplyResources(Me.PluginDeakivierenToolStripMenuItem, "PluginDeakivierenToolStripMenuItem")
        Me.PluginDeakivierenToolStripMenuItem.Name = "PluginDeakivierenToolStripMenuItem"
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList.Images.SetKeyName(0, "puzzle.png")
        Me.ImageList.Images.SetKeyName(1, "puzzle--minus.png")
        '
        'cmd_reload_plugins
        '
        resources.ApplyResources(Me.cmd_reload_plugins, "cmd_reload_plugins")
        Me.cmd_reload_plugins.Name = "cmd_reload_plugins"
        Me.cmd_reload_plugins.UseVisualStyleBackColor = True
        '
        'cmd_ok
        '
        resources.ApplyResources(Me.cmd_ok, "cmd_ok")
        Me.cmd_ok.Name = "cmd_ok"
        Me.cmd_ok.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        resources.ApplyResources(Me.StatusStrip1, "StatusStrip1")
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tss_pluginmanager_status, Me.tss_pluginmanager_progressbar})
        Me.StatusStrip1.Name = "StatusStrip1"
        '
        'tss_pluginmanager_status
        '
        resources.ApplyResources(Me.tss_pluginmanager_status, "tss_pluginmanager_status")
        Me.tss_pluginmanager_status.Name = "tss_pluginmanager_status"
        '
        'tss_pluginmanager_progressbar
        '
        resources.ApplyResources(Me.tss_pluginmanager_progressbar, "tss_pluginmanager_progressbar")
        Me.tss_pluginmanager_progressbar.Name = "tss_pluginmanager_progressbar"
        '
        'cmd_add_plugin
        '
        resources.ApplyResources(Me.cmd_add_plugin, "cmd_add_plugin")
        Me.cmd_add_plugin.Name = "cmd_add_plugin"
        Me.cmd_add_plugin.UseVisualStyleBackColor = True
        '
        'OFD_AddPlugin
        '
        Me.OFD_AddPlugin.DefaultExt = "dll"
        resources.ApplyResources(Me.OFD_AddPlugin, "OFD_AddPlugin")
        Me.OFD_AddPlugin.Multiselect = True
        '
        'frm_pluginmanager
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.cmd_add_plugin)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.cmd_ok)
        Me.Controls.Add(Me.cmd_reload_plugins)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frm_pluginmanager"
        Me.GroupBox1.ResumeLayout(False)
        Me.CMS_PluginManager.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents list_plugins As System.Windows.Forms.ListView
    Friend WithEvents clh_name As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmd_reload_plugins As System.Windows.Forms.Button
    Friend WithEvents cmd_ok As System.Windows.Forms.Button
    Friend WithEvents CMS_PluginManager As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents PluginDeakivierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents tss_pluginmanager_status As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tss_pluginmanager_progressbar As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents cmd_add_plugin As System.Windows.Forms.Button
    Friend WithEvents OFD_AddPlugin As System.Windows.Forms.OpenFileDialog
End Class
