<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Ctr_TabPage
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Ctr_TabPage))
        Me.ContextMenuMain = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ImageListOLV = New System.Windows.Forms.ImageList(Me.components)
        Me.Check4NewThreadsTimer = New System.Windows.Forms.Timer(Me.components)
        Me.OLV_Package = New BrightIdeasSoftware.ObjectListView()
        Me.olvc_filename = New BrightIdeasSoftware.OLVColumn()
        Me.olvc_filesize = New BrightIdeasSoftware.OLVColumn()
        Me.olvc_progress = New BrightIdeasSoftware.OLVColumn()
        Me.BarRenderer = New BrightIdeasSoftware.BarRenderer()
        Me.olvc_status = New BrightIdeasSoftware.OLVColumn()
        Me.olvc_speed = New BrightIdeasSoftware.OLVColumn()
        Me.olvc_package = New BrightIdeasSoftware.OLVColumn()
        CType(Me.OLV_Package, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ContextMenuMain
        '
        Me.ContextMenuMain.Name = "ContextMenuMain"
        Me.ContextMenuMain.Size = New System.Drawing.Size(61, 4)
        '
        'ImageListOLV
        '
        Me.ImageListOLV.ImageStream = CType(resources.GetObject("ImageListOLV.ImageStream"), System.Windows.Forms.ImageListStreamer)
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
        'OLV_Package
        '
        Me.OLV_Package.AllColumns.Add(Me.olvc_filename)
        Me.OLV_Package.AllColumns.Add(Me.olvc_filesize)
        Me.OLV_Package.AllColumns.Add(Me.olvc_progress)
        Me.OLV_Package.AllColumns.Add(Me.olvc_status)
        Me.OLV_Package.AllColumns.Add(Me.olvc_speed)
        Me.OLV_Package.AllColumns.Add(Me.olvc_package)
        Me.OLV_Package.CheckBoxes = True
        Me.OLV_Package.CheckedAspectName = ""
        Me.OLV_Package.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.olvc_filename, Me.olvc_filesize, Me.olvc_progress, Me.olvc_status, Me.olvc_speed, Me.olvc_package})
        Me.OLV_Package.ContextMenuStrip = Me.ContextMenuMain
        Me.OLV_Package.Cursor = System.Windows.Forms.Cursors.Default
        Me.OLV_Package.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OLV_Package.EmptyListMsg = "SFDL Datei wird geladen..."
        Me.OLV_Package.FullRowSelect = True
        Me.OLV_Package.HeaderUsesThemes = False
        Me.OLV_Package.Location = New System.Drawing.Point(0, 0)
        Me.OLV_Package.Name = "OLV_Package"
        Me.OLV_Package.OwnerDraw = True
        Me.OLV_Package.ShowFilterMenuOnRightClick = False
        Me.OLV_Package.ShowImagesOnSubItems = True
        Me.OLV_Package.ShowItemCountOnGroups = True
        Me.OLV_Package.Size = New System.Drawing.Size(695, 390)
        Me.OLV_Package.SmallImageList = Me.ImageListOLV
        Me.OLV_Package.TabIndex = 1
        Me.OLV_Package.UseCompatibleStateImageBehavior = False
        Me.OLV_Package.UseHotItem = True
        Me.OLV_Package.UseNotifyPropertyChanged = True
        Me.OLV_Package.UseTranslucentHotItem = True
        Me.OLV_Package.UseTranslucentSelection = True
        Me.OLV_Package.View = System.Windows.Forms.View.Details
        '
        'olvc_filename
        '
        Me.olvc_filename.AspectName = "FileName"
        Me.olvc_filename.CellPadding = Nothing
        Me.olvc_filename.Groupable = False
        Me.olvc_filename.HeaderImageKey = "documents-stack.png"
        Me.olvc_filename.IsEditable = False
        Me.olvc_filename.Text = "Dateiname"
        Me.olvc_filename.Width = 346
        '
        'olvc_filesize
        '
        Me.olvc_filesize.AspectName = "FileSize"
        Me.olvc_filesize.CellPadding = Nothing
        Me.olvc_filesize.Groupable = False
        Me.olvc_filesize.HeaderImageKey = "document-binary.png"
        Me.olvc_filesize.HeaderTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.olvc_filesize.IsEditable = False
        Me.olvc_filesize.Searchable = False
        Me.olvc_filesize.Sortable = False
        Me.olvc_filesize.Text = "Dateigröße"
        Me.olvc_filesize.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.olvc_filesize.Width = 101
        '
        'olvc_progress
        '
        Me.olvc_progress.AspectName = "Progress"
        Me.olvc_progress.CellPadding = Nothing
        Me.olvc_progress.Groupable = False
        Me.olvc_progress.HeaderImageKey = "Progress.png"
        Me.olvc_progress.HeaderTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.olvc_progress.IsEditable = False
        Me.olvc_progress.Renderer = Me.BarRenderer
        Me.olvc_progress.Searchable = False
        Me.olvc_progress.Text = "Fortschritt"
        Me.olvc_progress.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.olvc_progress.Width = 80
        '
        'olvc_status
        '
        Me.olvc_status.AspectName = "StatusText"
        Me.olvc_status.CellPadding = Nothing
        Me.olvc_status.Groupable = False
        Me.olvc_status.HeaderImageKey = "flag-green.png"
        Me.olvc_status.HeaderTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.olvc_status.IsEditable = False
        Me.olvc_status.Searchable = False
        Me.olvc_status.Sortable = False
        Me.olvc_status.Text = "Status"
        Me.olvc_status.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.olvc_status.Width = 73
        '
        'olvc_speed
        '
        Me.olvc_speed.AspectName = "DownloadSpeed"
        Me.olvc_speed.CellPadding = Nothing
        Me.olvc_speed.FillsFreeSpace = True
        Me.olvc_speed.Groupable = False
        Me.olvc_speed.HeaderImageKey = "dashboard.png"
        Me.olvc_speed.HeaderTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.olvc_speed.IsEditable = False
        Me.olvc_speed.Searchable = False
        Me.olvc_speed.Sortable = False
        Me.olvc_speed.Text = "Geschwindigkeit"
        Me.olvc_speed.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'olvc_package
        '
        Me.olvc_package.AspectName = "PackageName"
        Me.olvc_package.CellPadding = Nothing
        Me.olvc_package.IsEditable = False
        Me.olvc_package.MaximumWidth = 0
        Me.olvc_package.Searchable = False
        Me.olvc_package.Text = ""
        Me.olvc_package.Width = 0
        '
        'Ctr_TabPage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.OLV_Package)
        Me.Name = "Ctr_TabPage"
        Me.Size = New System.Drawing.Size(695, 390)
        CType(Me.OLV_Package, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OLV_Package As BrightIdeasSoftware.ObjectListView
    Friend WithEvents olvc_filename As BrightIdeasSoftware.OLVColumn
    Friend WithEvents olvc_filesize As BrightIdeasSoftware.OLVColumn
    Friend WithEvents olvc_status As BrightIdeasSoftware.OLVColumn
    Friend WithEvents olvc_speed As BrightIdeasSoftware.OLVColumn
    Friend WithEvents olvc_package As BrightIdeasSoftware.OLVColumn
    Friend WithEvents ContextMenuMain As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents BarRenderer As BrightIdeasSoftware.BarRenderer
    Friend WithEvents olvc_progress As BrightIdeasSoftware.OLVColumn
    Friend WithEvents ImageListOLV As System.Windows.Forms.ImageList
    Friend WithEvents Check4NewThreadsTimer As System.Windows.Forms.Timer

End Class
