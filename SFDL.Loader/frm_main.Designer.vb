Partial Class frm_main
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_main))
        Me.MainMenu = New System.Windows.Forms.MenuStrip()
        Me.DateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ÖffnenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EinstellungenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BeendenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BearbeitenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlleFertigenDownloadsEntfernenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlleDownloadsEntfernenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SFDLDateiSchließenToolStripMenuItem_overview = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.AllesMakierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AllesDeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.AllePaketeEinklappenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AllePaketeAusklappenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExtrasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NachDemDownloadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SFDLLoaderSchließenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PCHerunterfahrenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PluginManagerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.HilfeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ÜberSFDLNET2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SFDLNET2AlsAdministratorAusführenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EinstellungenZurücksetztenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OLV_Task_Image_List = New System.Windows.Forms.ImageList(Me.components)
        Me.OFD_SFDL = New System.Windows.Forms.OpenFileDialog()
        Me.NotifyIcon = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.CMS_Notify = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MaximierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.bgw_update_checker = New System.ComponentModel.BackgroundWorker()
        Me.MainToolStrip = New System.Windows.Forms.ToolStrip()
        Me.tbl_start_download = New System.Windows.Forms.ToolStripButton()
        Me.tbl_stop_download = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmd_instantvideo = New System.Windows.Forms.ToolStripButton()
        Me.OLV_Tasks_Image_render = New BrightIdeasSoftware.ImageRenderer()
        Me.BarRenderer = New BrightIdeasSoftware.BarRenderer()
        Me.CMS_OLV_Download = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CMS_SFDLDateiSchließenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.CMS_AlleDateienImDiesemPaketMakierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CMS_AlleDateienImDiesemPaketDemakierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CMS_BeinhaltendenOrdnerÖfnnenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OLV_Groups_Image_List = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageListOLV = New System.Windows.Forms.ImageList(Me.components)
        Me.MainStatusStrip = New System.Windows.Forms.StatusStrip()
        Me.tss_status = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tss_progressbar = New System.Windows.Forms.ToolStripProgressBar()
        Me.tss_time_remaining = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Spacer = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tss_currentspeed = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tss_serverinfo = New System.Windows.Forms.ToolStripDropDownButton()
        Me.MainPanel = New System.Windows.Forms.Panel()
        Me.MainTableLayout = New System.Windows.Forms.TableLayoutPanel()
        Me.OLV_Task_List = New BrightIdeasSoftware.ObjectListView()
        Me.olv_progress = New BrightIdeasSoftware.OLVColumn()
        Me.olv_taskname = New BrightIdeasSoftware.OLVColumn()
        Me.OLV_Download_Items = New BrightIdeasSoftware.FastObjectListView()
        Me.olvc_filename = New BrightIdeasSoftware.OLVColumn()
        Me.olvc_filesize = New BrightIdeasSoftware.OLVColumn()
        Me.olvc_progress = New BrightIdeasSoftware.OLVColumn()
        Me.olvc_status = New BrightIdeasSoftware.OLVColumn()
        Me.olvc_speed = New BrightIdeasSoftware.OLVColumn()
        Me.olvc_groupsort = New BrightIdeasSoftware.OLVColumn()
        Me.MainMenu.SuspendLayout
        Me.CMS_Notify.SuspendLayout
        Me.MainToolStrip.SuspendLayout
        Me.CMS_OLV_Download.SuspendLayout
        Me.MainStatusStrip.SuspendLayout
        Me.MainPanel.SuspendLayout
        Me.MainTableLayout.SuspendLayout
        CType(Me.OLV_Task_List,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.OLV_Download_Items,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SuspendLayout
        '
        'MainMenu
        '
        Me.MainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiToolStripMenuItem, Me.BearbeitenToolStripMenuItem, Me.ExtrasToolStripMenuItem, Me.HilfeToolStripMenuItem})
        Me.MainMenu.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        resources.ApplyResources(Me.MainMenu, "MainMenu")
        Me.MainMenu.Name = "MainMenu"
        '
        'DateiToolStripMenuItem
        '
        Me.DateiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ÖffnenToolStripMenuItem, Me.EinstellungenToolStripMenuItem, Me.BeendenToolStripMenuItem})
        Me.DateiToolStripMenuItem.Name = "DateiToolStripMenuItem"
        resources.ApplyResources(Me.DateiToolStripMenuItem, "DateiToolStripMenuItem")
        '
        'ÖffnenToolStripMenuItem
        '
        resources.ApplyResources(Me.ÖffnenToolStripMenuItem, "ÖffnenToolStripMenuItem")
        Me.ÖffnenToolStripMenuItem.Name = "ÖffnenToolStripMenuItem"
        '
        'EinstellungenToolStripMenuItem
        '
        resources.ApplyResources(Me.EinstellungenToolStripMenuItem, "EinstellungenToolStripMenuItem")
        Me.EinstellungenToolStripMenuItem.Name = "EinstellungenToolStripMenuItem"
        '
        'BeendenToolStripMenuItem
        '
        resources.ApplyResources(Me.BeendenToolStripMenuItem, "BeendenToolStripMenuItem")
        Me.BeendenToolStripMenuItem.Name = "BeendenToolStripMenuItem"
        '
        'BearbeitenToolStripMenuItem
        '
        Me.BearbeitenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AlleFertigenDownloadsEntfernenToolStripMenuItem, Me.AlleDownloadsEntfernenToolStripMenuItem, Me.SFDLDateiSchließenToolStripMenuItem_overview, Me.ToolStripSeparator1, Me.AllesMakierenToolStripMenuItem, Me.AllesDeToolStripMenuItem, Me.ToolStripSeparator2, Me.AllePaketeEinklappenToolStripMenuItem, Me.AllePaketeAusklappenToolStripMenuItem})
        Me.BearbeitenToolStripMenuItem.Name = "BearbeitenToolStripMenuItem"
        resources.ApplyResources(Me.BearbeitenToolStripMenuItem, "BearbeitenToolStripMenuItem")
        '
        'AlleFertigenDownloadsEntfernenToolStripMenuItem
        '
        resources.ApplyResources(Me.AlleFertigenDownloadsEntfernenToolStripMenuItem, "AlleFertigenDownloadsEntfernenToolStripMenuItem")
        Me.AlleFertigenDownloadsEntfernenToolStripMenuItem.Name = "AlleFertigenDownloadsEntfernenToolStripMenuItem"
        '
        'AlleDownloadsEntfernenToolStripMenuItem
        '
        resources.ApplyResources(Me.AlleDownloadsEntfernenToolStripMenuItem, "AlleDownloadsEntfernenToolStripMenuItem")
        Me.AlleDownloadsEntfernenToolStripMenuItem.Name = "AlleDownloadsEntfernenToolStripMenuItem"
        '
        'SFDLDateiSchließenToolStripMenuItem_overview
        '
        Me.SFDLDateiSchließenToolStripMenuItem_overview.Image = Global.SFDL.Loader.My.Resources.Resources.cross
        Me.SFDLDateiSchließenToolStripMenuItem_overview.Name = "SFDLDateiSchließenToolStripMenuItem_overview"
        resources.ApplyResources(Me.SFDLDateiSchließenToolStripMenuItem_overview, "SFDLDateiSchließenToolStripMenuItem_overview")
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'AllesMakierenToolStripMenuItem
        '
        resources.ApplyResources(Me.AllesMakierenToolStripMenuItem, "AllesMakierenToolStripMenuItem")
        Me.AllesMakierenToolStripMenuItem.Name = "AllesMakierenToolStripMenuItem"
        '
        'AllesDeToolStripMenuItem
        '
        resources.ApplyResources(Me.AllesDeToolStripMenuItem, "AllesDeToolStripMenuItem")
        Me.AllesDeToolStripMenuItem.Name = "AllesDeToolStripMenuItem"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'AllePaketeEinklappenToolStripMenuItem
        '
        resources.ApplyResources(Me.AllePaketeEinklappenToolStripMenuItem, "AllePaketeEinklappenToolStripMenuItem")
        Me.AllePaketeEinklappenToolStripMenuItem.Name = "AllePaketeEinklappenToolStripMenuItem"
        '
        'AllePaketeAusklappenToolStripMenuItem
        '
        resources.ApplyResources(Me.AllePaketeAusklappenToolStripMenuItem, "AllePaketeAusklappenToolStripMenuItem")
        Me.AllePaketeAusklappenToolStripMenuItem.Name = "AllePaketeAusklappenToolStripMenuItem"
        '
        'ExtrasToolStripMenuItem
        '
        Me.ExtrasToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NachDemDownloadToolStripMenuItem, Me.PluginManagerToolStripMenuItem, Me.ToolStripSeparator3})
        Me.ExtrasToolStripMenuItem.Name = "ExtrasToolStripMenuItem"
        resources.ApplyResources(Me.ExtrasToolStripMenuItem, "ExtrasToolStripMenuItem")
        '
        'NachDemDownloadToolStripMenuItem
        '
        Me.NachDemDownloadToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SFDLLoaderSchließenToolStripMenuItem, Me.PCHerunterfahrenToolStripMenuItem})
        resources.ApplyResources(Me.NachDemDownloadToolStripMenuItem, "NachDemDownloadToolStripMenuItem")
        Me.NachDemDownloadToolStripMenuItem.Name = "NachDemDownloadToolStripMenuItem"
        '
        'SFDLLoaderSchließenToolStripMenuItem
        '
        Me.SFDLLoaderSchließenToolStripMenuItem.CheckOnClick = true
        resources.ApplyResources(Me.SFDLLoaderSchließenToolStripMenuItem, "SFDLLoaderSchließenToolStripMenuItem")
        Me.SFDLLoaderSchließenToolStripMenuItem.Name = "SFDLLoaderSchließenToolStripMenuItem"
        '
        'PCHerunterfahrenToolStripMenuItem
        '
        Me.PCHerunterfahrenToolStripMenuItem.CheckOnClick = true
        resources.ApplyResources(Me.PCHerunterfahrenToolStripMenuItem, "PCHerunterfahrenToolStripMenuItem")
        Me.PCHerunterfahrenToolStripMenuItem.Name = "PCHerunterfahrenToolStripMenuItem"
        '
        'PluginManagerToolStripMenuItem
        '
        resources.ApplyResources(Me.PluginManagerToolStripMenuItem, "PluginManagerToolStripMenuItem")
        Me.PluginManagerToolStripMenuItem.Name = "PluginManagerToolStripMenuItem"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        '
        'HilfeToolStripMenuItem
        '
        Me.HilfeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ÜberSFDLNET2ToolStripMenuItem, Me.SFDLNET2AlsAdministratorAusführenToolStripMenuItem, Me.EinstellungenZurücksetztenToolStripMenuItem})
        Me.HilfeToolStripMenuItem.Name = "HilfeToolStripMenuItem"
        resources.ApplyResources(Me.HilfeToolStripMenuItem, "HilfeToolStripMenuItem")
        '
        'ÜberSFDLNET2ToolStripMenuItem
        '
        resources.ApplyResources(Me.ÜberSFDLNET2ToolStripMenuItem, "ÜberSFDLNET2ToolStripMenuItem")
        Me.ÜberSFDLNET2ToolStripMenuItem.Name = "ÜberSFDLNET2ToolStripMenuItem"
        '
        'SFDLNET2AlsAdministratorAusführenToolStripMenuItem
        '
        resources.ApplyResources(Me.SFDLNET2AlsAdministratorAusführenToolStripMenuItem, "SFDLNET2AlsAdministratorAusführenToolStripMenuItem")
        Me.SFDLNET2AlsAdministratorAusführenToolStripMenuItem.Name = "SFDLNET2AlsAdministratorAusführenToolStripMenuItem"
        '
        'EinstellungenZurücksetztenToolStripMenuItem
        '
        resources.ApplyResources(Me.EinstellungenZurücksetztenToolStripMenuItem, "EinstellungenZurücksetztenToolStripMenuItem")
        Me.EinstellungenZurücksetztenToolStripMenuItem.Name = "EinstellungenZurücksetztenToolStripMenuItem"
        '
        'OLV_Task_Image_List
        '
        Me.OLV_Task_Image_List.ImageStream = CType(resources.GetObject("OLV_Task_Image_List.ImageStream"),System.Windows.Forms.ImageListStreamer)
        Me.OLV_Task_Image_List.TransparentColor = System.Drawing.Color.Transparent
        Me.OLV_Task_Image_List.Images.SetKeyName(0, "ui-progress-bar-indeterminate-icon.png")
        Me.OLV_Task_Image_List.Images.SetKeyName(1, "tick-circle.png")
        Me.OLV_Task_Image_List.Images.SetKeyName(2, "cross-script.png")
        '
        'OFD_SFDL
        '
        Me.OFD_SFDL.DefaultExt = "sfdl"
        resources.ApplyResources(Me.OFD_SFDL, "OFD_SFDL")
        Me.OFD_SFDL.Multiselect = true
        '
        'NotifyIcon
        '
        Me.NotifyIcon.ContextMenuStrip = Me.CMS_Notify
        resources.ApplyResources(Me.NotifyIcon, "NotifyIcon")
        '
        'CMS_Notify
        '
        Me.CMS_Notify.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MaximierenToolStripMenuItem})
        Me.CMS_Notify.Name = "CMS_Notify"
        resources.ApplyResources(Me.CMS_Notify, "CMS_Notify")
        '
        'MaximierenToolStripMenuItem
        '
        resources.ApplyResources(Me.MaximierenToolStripMenuItem, "MaximierenToolStripMenuItem")
        Me.MaximierenToolStripMenuItem.Name = "MaximierenToolStripMenuItem"
        '
        'bgw_update_checker
        '
        Me.bgw_update_checker.WorkerReportsProgress = true
        Me.bgw_update_checker.WorkerSupportsCancellation = true
        '
        'MainToolStrip
        '
        Me.MainToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbl_start_download, Me.tbl_stop_download, Me.ToolStripSeparator5, Me.cmd_instantvideo})
        resources.ApplyResources(Me.MainToolStrip, "MainToolStrip")
        Me.MainToolStrip.Name = "MainToolStrip"
        '
        'tbl_start_download
        '
        resources.ApplyResources(Me.tbl_start_download, "tbl_start_download")
        Me.tbl_start_download.Name = "tbl_start_download"
        '
        'tbl_stop_download
        '
        resources.ApplyResources(Me.tbl_stop_download, "tbl_stop_download")
        Me.tbl_stop_download.Name = "tbl_stop_download"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        resources.ApplyResources(Me.ToolStripSeparator5, "ToolStripSeparator5")
        '
        'cmd_instantvideo
        '
        resources.ApplyResources(Me.cmd_instantvideo, "cmd_instantvideo")
        Me.cmd_instantvideo.Name = "cmd_instantvideo"
        '
        'OLV_Tasks_Image_render
        '
        Me.OLV_Tasks_Image_render.ImageList = Me.OLV_Task_Image_List
        '
        'BarRenderer
        '
        Me.BarRenderer.UseGdiTextRendering = false
        '
        'CMS_OLV_Download
        '
        Me.CMS_OLV_Download.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CMS_SFDLDateiSchließenToolStripMenuItem, Me.ToolStripSeparator4, Me.CMS_AlleDateienImDiesemPaketMakierenToolStripMenuItem, Me.CMS_AlleDateienImDiesemPaketDemakierenToolStripMenuItem, Me.CMS_BeinhaltendenOrdnerÖfnnenToolStripMenuItem})
        Me.CMS_OLV_Download.Name = "CMS_OLV_Download"
        resources.ApplyResources(Me.CMS_OLV_Download, "CMS_OLV_Download")
        '
        'CMS_SFDLDateiSchließenToolStripMenuItem
        '
        resources.ApplyResources(Me.CMS_SFDLDateiSchließenToolStripMenuItem, "CMS_SFDLDateiSchließenToolStripMenuItem")
        Me.CMS_SFDLDateiSchließenToolStripMenuItem.Name = "CMS_SFDLDateiSchließenToolStripMenuItem"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        resources.ApplyResources(Me.ToolStripSeparator4, "ToolStripSeparator4")
        '
        'CMS_AlleDateienImDiesemPaketMakierenToolStripMenuItem
        '
        resources.ApplyResources(Me.CMS_AlleDateienImDiesemPaketMakierenToolStripMenuItem, "CMS_AlleDateienImDiesemPaketMakierenToolStripMenuItem")
        Me.CMS_AlleDateienImDiesemPaketMakierenToolStripMenuItem.Name = "CMS_AlleDateienImDiesemPaketMakierenToolStripMenuItem"
        '
        'CMS_AlleDateienImDiesemPaketDemakierenToolStripMenuItem
        '
        resources.ApplyResources(Me.CMS_AlleDateienImDiesemPaketDemakierenToolStripMenuItem, "CMS_AlleDateienImDiesemPaketDemakierenToolStripMenuItem")
        Me.CMS_AlleDateienImDiesemPaketDemakierenToolStripMenuItem.Name = "CMS_AlleDateienImDiesemPaketDemakierenToolStripMenuItem"
        '
        'CMS_BeinhaltendenOrdnerÖfnnenToolStripMenuItem
        '
        resources.ApplyResources(Me.CMS_BeinhaltendenOrdnerÖfnnenToolStripMenuItem, "CMS_BeinhaltendenOrdnerÖfnnenToolStripMenuItem")
        Me.CMS_BeinhaltendenOrdnerÖfnnenToolStripMenuItem.Name = "CMS_BeinhaltendenOrdnerÖfnnenToolStripMenuItem"
        '
        'OLV_Groups_Image_List
        '
        Me.OLV_Groups_Image_List.ImageStream = CType(resources.GetObject("OLV_Groups_Image_List.ImageStream"),System.Windows.Forms.ImageListStreamer)
        Me.OLV_Groups_Image_List.TransparentColor = System.Drawing.Color.Transparent
        Me.OLV_Groups_Image_List.Images.SetKeyName(0, "creator.png")
        Me.OLV_Groups_Image_List.Images.SetKeyName(1, "lock-ssl.png")
        '
        'ImageListOLV
        '
        Me.ImageListOLV.ImageStream = CType(resources.GetObject("ImageListOLV.ImageStream"),System.Windows.Forms.ImageListStreamer)
        Me.ImageListOLV.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListOLV.Images.SetKeyName(0, "Progress.png")
        Me.ImageListOLV.Images.SetKeyName(1, "document-binary.png")
        Me.ImageListOLV.Images.SetKeyName(2, "documents-stack.png")
        Me.ImageListOLV.Images.SetKeyName(3, "flag-green.png")
        Me.ImageListOLV.Images.SetKeyName(4, "dashboard.png")
        Me.ImageListOLV.Images.SetKeyName(5, "exclamation-red.png")
        Me.ImageListOLV.Images.SetKeyName(6, "tick-circle.png")
        Me.ImageListOLV.Images.SetKeyName(7, "clock.png")
        Me.ImageListOLV.Images.SetKeyName(8, "control-stop-square-small.png")
        Me.ImageListOLV.Images.SetKeyName(9, "arrow-transition-270.png")
        Me.ImageListOLV.Images.SetKeyName(10, "tick-shield.png")
        Me.ImageListOLV.Images.SetKeyName(11, "exclamation-circle.png")
        Me.ImageListOLV.Images.SetKeyName(12, "arrow-repeat.png")
        Me.ImageListOLV.Images.SetKeyName(13, "control-record.png")
        '
        'MainStatusStrip
        '
        Me.MainStatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tss_status, Me.tss_progressbar, Me.tss_time_remaining, Me.Spacer, Me.tss_currentspeed, Me.tss_serverinfo})
        resources.ApplyResources(Me.MainStatusStrip, "MainStatusStrip")
        Me.MainStatusStrip.Name = "MainStatusStrip"
        '
        'tss_status
        '
        resources.ApplyResources(Me.tss_status, "tss_status")
        Me.tss_status.Name = "tss_status"
        '
        'tss_progressbar
        '
        Me.tss_progressbar.Name = "tss_progressbar"
        resources.ApplyResources(Me.tss_progressbar, "tss_progressbar")
        '
        'tss_time_remaining
        '
        Me.tss_time_remaining.Name = "tss_time_remaining"
        resources.ApplyResources(Me.tss_time_remaining, "tss_time_remaining")
        '
        'Spacer
        '
        Me.Spacer.Name = "Spacer"
        resources.ApplyResources(Me.Spacer, "Spacer")
        Me.Spacer.Spring = true
        '
        'tss_currentspeed
        '
        Me.tss_currentspeed.Name = "tss_currentspeed"
        resources.ApplyResources(Me.tss_currentspeed, "tss_currentspeed")
        '
        'tss_serverinfo
        '
        Me.tss_serverinfo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tss_serverinfo, "tss_serverinfo")
        Me.tss_serverinfo.Name = "tss_serverinfo"
        '
        'MainPanel
        '
        resources.ApplyResources(Me.MainPanel, "MainPanel")
        Me.MainPanel.Controls.Add(Me.MainTableLayout)
        Me.MainPanel.Name = "MainPanel"
        '
        'MainTableLayout
        '
        resources.ApplyResources(Me.MainTableLayout, "MainTableLayout")
        Me.MainTableLayout.Controls.Add(Me.OLV_Task_List, 0, 1)
        Me.MainTableLayout.Controls.Add(Me.OLV_Download_Items, 0, 0)
        Me.MainTableLayout.Name = "MainTableLayout"
        '
        'OLV_Task_List
        '
        Me.OLV_Task_List.AllColumns.Add(Me.olv_progress)
        Me.OLV_Task_List.AllColumns.Add(Me.olv_taskname)
        Me.OLV_Task_List.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.olv_progress, Me.olv_taskname})
        resources.ApplyResources(Me.OLV_Task_List, "OLV_Task_List")
        Me.OLV_Task_List.FullRowSelect = true
        Me.OLV_Task_List.GridLines = true
        Me.OLV_Task_List.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.OLV_Task_List.Name = "OLV_Task_List"
        Me.OLV_Task_List.OverlayText.Text = resources.GetString("resource.Text")
        Me.OLV_Task_List.OwnerDraw = true
        Me.OLV_Task_List.UseCompatibleStateImageBehavior = false
        Me.OLV_Task_List.View = System.Windows.Forms.View.Details
        '
        'olv_progress
        '
        Me.olv_progress.AspectName = "Progress"
        Me.olv_progress.Groupable = false
        Me.olv_progress.HeaderTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.olv_progress.IsEditable = false
        Me.olv_progress.Renderer = Me.OLV_Tasks_Image_render
        Me.olv_progress.Sortable = false
        resources.ApplyResources(Me.olv_progress, "olv_progress")
        Me.olv_progress.UseFiltering = false
        '
        'olv_taskname
        '
        Me.olv_taskname.AspectName = "StatusText"
        Me.olv_taskname.FillsFreeSpace = true
        Me.olv_taskname.Groupable = false
        Me.olv_taskname.IsEditable = false
        Me.olv_taskname.Sortable = false
        resources.ApplyResources(Me.olv_taskname, "olv_taskname")
        Me.olv_taskname.UseFiltering = false
        '
        'OLV_Download_Items
        '
        Me.OLV_Download_Items.AllColumns.Add(Me.olvc_filename)
        Me.OLV_Download_Items.AllColumns.Add(Me.olvc_filesize)
        Me.OLV_Download_Items.AllColumns.Add(Me.olvc_progress)
        Me.OLV_Download_Items.AllColumns.Add(Me.olvc_status)
        Me.OLV_Download_Items.AllColumns.Add(Me.olvc_speed)
        Me.OLV_Download_Items.AllColumns.Add(Me.olvc_groupsort)
        Me.OLV_Download_Items.AllowDrop = true
        Me.OLV_Download_Items.CheckBoxes = true
        Me.OLV_Download_Items.CheckedAspectName = "Checked"
        Me.OLV_Download_Items.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.olvc_filename, Me.olvc_filesize, Me.olvc_progress, Me.olvc_status, Me.olvc_speed})
        Me.OLV_Download_Items.ContextMenuStrip = Me.CMS_OLV_Download
        Me.OLV_Download_Items.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.OLV_Download_Items, "OLV_Download_Items")
        Me.OLV_Download_Items.FullRowSelect = true
        Me.OLV_Download_Items.GroupImageList = Me.OLV_Groups_Image_List
        Me.OLV_Download_Items.Name = "OLV_Download_Items"
        Me.OLV_Download_Items.OverlayImage.Alignment = System.Drawing.ContentAlignment.MiddleRight
        Me.OLV_Download_Items.OverlayText.Text = resources.GetString("resource.Text1")
        Me.OLV_Download_Items.SelectColumnsOnRightClick = false
        Me.OLV_Download_Items.SelectColumnsOnRightClickBehaviour = BrightIdeasSoftware.ObjectListView.ColumnSelectBehaviour.None
        Me.OLV_Download_Items.ShowFilterMenuOnRightClick = false
        Me.OLV_Download_Items.ShowGroups = false
        Me.OLV_Download_Items.ShowImagesOnSubItems = true
        Me.OLV_Download_Items.ShowItemCountOnGroups = true
        Me.OLV_Download_Items.ShowSortIndicators = false
        Me.OLV_Download_Items.SmallImageList = Me.ImageListOLV
        Me.OLV_Download_Items.StateImageList = Me.ImageListOLV
        Me.OLV_Download_Items.UseCompatibleStateImageBehavior = false
        Me.OLV_Download_Items.UseHotItem = true
        Me.OLV_Download_Items.UseNotifyPropertyChanged = true
        Me.OLV_Download_Items.UseTranslucentHotItem = true
        Me.OLV_Download_Items.UseTranslucentSelection = true
        Me.OLV_Download_Items.View = System.Windows.Forms.View.Details
        Me.OLV_Download_Items.VirtualMode = true
        '
        'olvc_filename
        '
        Me.olvc_filename.AspectName = "FileName"
        Me.olvc_filename.Groupable = false
        Me.olvc_filename.HeaderImageKey = "documents-stack.png"
        Me.olvc_filename.Sortable = false
        resources.ApplyResources(Me.olvc_filename, "olvc_filename")
        Me.olvc_filename.UseFiltering = false
        '
        'olvc_filesize
        '
        Me.olvc_filesize.AspectName = "FileSize"
        Me.olvc_filesize.Groupable = false
        Me.olvc_filesize.HeaderImageKey = "document-binary.png"
        Me.olvc_filesize.HeaderTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.olvc_filesize.Searchable = false
        Me.olvc_filesize.Sortable = false
        resources.ApplyResources(Me.olvc_filesize, "olvc_filesize")
        Me.olvc_filesize.UseFiltering = false
        '
        'olvc_progress
        '
        Me.olvc_progress.AspectName = "Progress"
        Me.olvc_progress.Groupable = false
        Me.olvc_progress.HeaderImageKey = "Progress.png"
        Me.olvc_progress.HeaderTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.olvc_progress.MaximumWidth = 80
        Me.olvc_progress.Renderer = Me.BarRenderer
        Me.olvc_progress.Searchable = false
        Me.olvc_progress.Sortable = false
        resources.ApplyResources(Me.olvc_progress, "olvc_progress")
        Me.olvc_progress.UseFiltering = false
        '
        'olvc_status
        '
        Me.olvc_status.AspectName = "StatusText"
        Me.olvc_status.Groupable = false
        Me.olvc_status.HeaderImageKey = "flag-green.png"
        Me.olvc_status.HeaderTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.olvc_status.Searchable = false
        Me.olvc_status.Sortable = false
        resources.ApplyResources(Me.olvc_status, "olvc_status")
        Me.olvc_status.UseFiltering = false
        '
        'olvc_speed
        '
        Me.olvc_speed.AspectName = "DownloadSpeed"
        Me.olvc_speed.FillsFreeSpace = true
        Me.olvc_speed.Groupable = false
        Me.olvc_speed.HeaderImageKey = "dashboard.png"
        Me.olvc_speed.HeaderTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.olvc_speed.Searchable = false
        Me.olvc_speed.Sortable = false
        resources.ApplyResources(Me.olvc_speed, "olvc_speed")
        Me.olvc_speed.UseFiltering = false
        '
        'olvc_groupsort
        '
        Me.olvc_groupsort.AspectName = "GroupSortIndicator"
        resources.ApplyResources(Me.olvc_groupsort, "olvc_groupsort")
        Me.olvc_groupsort.IsVisible = false
        Me.olvc_groupsort.Searchable = false
        Me.olvc_groupsort.ShowTextInHeader = false
        Me.olvc_groupsort.UseFiltering = false
        '
        'frm_main
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.MainPanel)
        Me.Controls.Add(Me.MainStatusStrip)
        Me.Controls.Add(Me.MainToolStrip)
        Me.Controls.Add(Me.MainMenu)
        Me.MainMenuStrip = Me.MainMenu
        Me.Name = "frm_main"
        Me.MainMenu.ResumeLayout(false)
        Me.MainMenu.PerformLayout
        Me.CMS_Notify.ResumeLayout(false)
        Me.MainToolStrip.ResumeLayout(false)
        Me.MainToolStrip.PerformLayout
        Me.CMS_OLV_Download.ResumeLayout(false)
        Me.MainStatusStrip.ResumeLayout(false)
        Me.MainStatusStrip.PerformLayout
        Me.MainPanel.ResumeLayout(false)
        Me.MainPanel.PerformLayout
        Me.MainTableLayout.ResumeLayout(false)
        CType(Me.OLV_Task_List,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.OLV_Download_Items,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub

End Class
