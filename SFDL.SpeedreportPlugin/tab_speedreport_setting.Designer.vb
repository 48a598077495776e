<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class tab_speedreport_setting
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(tab_speedreport_setting))
        Me.chk_show_speedreport = New System.Windows.Forms.CheckBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.rtb_speedreport = New System.Windows.Forms.RichTextBox()
        Me.ToolStrip_Speedreport = New System.Windows.Forms.ToolStrip()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.cmd_insert_var_username = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmd_insert_var_connection = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmd_insert_var_comment = New System.Windows.Forms.ToolStripMenuItem()
        Me.DownloadGeschwindigkeitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SFDLInformationenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BeschreibungToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UpperToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GesamtdownloadgrößeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BenötigteDownloadzeitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.txt_speed_var_comment = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txt_speed_var_connection = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txt_speed_var_username = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox7.SuspendLayout()
        Me.ToolStrip_Speedreport.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.SuspendLayout()
        '
        'chk_show_speedreport
        '
        Me.chk_show_speedreport.AutoSize = True
        Me.chk_show_speedreport.Location = New System.Drawing.Point(9, 12)
        Me.chk_show_speedreport.Name = "chk_show_speedreport"
        Me.chk_show_speedreport.Size = New System.Drawing.Size(231, 17)
        Me.chk_show_speedreport.TabIndex = 5
        Me.chk_show_speedreport.Text = "Speedreport nach dem Download anzeigen"
        Me.chk_show_speedreport.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.rtb_speedreport)
        Me.GroupBox7.Controls.Add(Me.ToolStrip_Speedreport)
        Me.GroupBox7.Location = New System.Drawing.Point(3, 178)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(434, 188)
        Me.GroupBox7.TabIndex = 4
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Speedreport"
        '
        'rtb_speedreport
        '
        Me.rtb_speedreport.Location = New System.Drawing.Point(6, 42)
        Me.rtb_speedreport.Name = "rtb_speedreport"
        Me.rtb_speedreport.Size = New System.Drawing.Size(422, 140)
        Me.rtb_speedreport.TabIndex = 1
        Me.rtb_speedreport.Text = ""
        '
        'ToolStrip_Speedreport
        '
        Me.ToolStrip_Speedreport.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip_Speedreport.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripDropDownButton1})
        Me.ToolStrip_Speedreport.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.ToolStrip_Speedreport.Location = New System.Drawing.Point(3, 16)
        Me.ToolStrip_Speedreport.Name = "ToolStrip_Speedreport"
        Me.ToolStrip_Speedreport.Size = New System.Drawing.Size(428, 23)
        Me.ToolStrip_Speedreport.TabIndex = 0
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmd_insert_var_username, Me.cmd_insert_var_connection, Me.cmd_insert_var_comment, Me.DownloadGeschwindigkeitToolStripMenuItem, Me.SFDLInformationenToolStripMenuItem, Me.BenötigteDownloadzeitToolStripMenuItem})
        Me.ToolStripDropDownButton1.Image = CType(resources.GetObject("ToolStripDropDownButton1.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(85, 20)
        Me.ToolStripDropDownButton1.Text = "Variablen"
        '
        'cmd_insert_var_username
        '
        Me.cmd_insert_var_username.Image = CType(resources.GetObject("cmd_insert_var_username.Image"), System.Drawing.Image)
        Me.cmd_insert_var_username.Name = "cmd_insert_var_username"
        Me.cmd_insert_var_username.Size = New System.Drawing.Size(218, 22)
        Me.cmd_insert_var_username.Text = "Benutzername"
        '
        'cmd_insert_var_connection
        '
        Me.cmd_insert_var_connection.Image = CType(resources.GetObject("cmd_insert_var_connection.Image"), System.Drawing.Image)
        Me.cmd_insert_var_connection.Name = "cmd_insert_var_connection"
        Me.cmd_insert_var_connection.Size = New System.Drawing.Size(218, 22)
        Me.cmd_insert_var_connection.Text = "Verbindung"
        '
        'cmd_insert_var_comment
        '
        Me.cmd_insert_var_comment.Image = CType(resources.GetObject("cmd_insert_var_comment.Image"), System.Drawing.Image)
        Me.cmd_insert_var_comment.Name = "cmd_insert_var_comment"
        Me.cmd_insert_var_comment.Size = New System.Drawing.Size(218, 22)
        Me.cmd_insert_var_comment.Text = "Kommentar"
        '
        'DownloadGeschwindigkeitToolStripMenuItem
        '
        Me.DownloadGeschwindigkeitToolStripMenuItem.Image = CType(resources.GetObject("DownloadGeschwindigkeitToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DownloadGeschwindigkeitToolStripMenuItem.Name = "DownloadGeschwindigkeitToolStripMenuItem"
        Me.DownloadGeschwindigkeitToolStripMenuItem.Size = New System.Drawing.Size(218, 22)
        Me.DownloadGeschwindigkeitToolStripMenuItem.Text = "Download Geschwindigkeit"
        '
        'SFDLInformationenToolStripMenuItem
        '
        Me.SFDLInformationenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BeschreibungToolStripMenuItem, Me.UpperToolStripMenuItem, Me.GesamtdownloadgrößeToolStripMenuItem})
        Me.SFDLInformationenToolStripMenuItem.Image = CType(resources.GetObject("SFDLInformationenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SFDLInformationenToolStripMenuItem.Name = "SFDLInformationenToolStripMenuItem"
        Me.SFDLInformationenToolStripMenuItem.Size = New System.Drawing.Size(218, 22)
        Me.SFDLInformationenToolStripMenuItem.Text = "SFDL Informationen"
        '
        'BeschreibungToolStripMenuItem
        '
        Me.BeschreibungToolStripMenuItem.Image = CType(resources.GetObject("BeschreibungToolStripMenuItem.Image"), System.Drawing.Image)
        Me.BeschreibungToolStripMenuItem.Name = "BeschreibungToolStripMenuItem"
        Me.BeschreibungToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.BeschreibungToolStripMenuItem.Text = "Beschreibung"
        '
        'UpperToolStripMenuItem
        '
        Me.UpperToolStripMenuItem.Image = CType(resources.GetObject("UpperToolStripMenuItem.Image"), System.Drawing.Image)
        Me.UpperToolStripMenuItem.Name = "UpperToolStripMenuItem"
        Me.UpperToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.UpperToolStripMenuItem.Text = "Upper"
        '
        'GesamtdownloadgrößeToolStripMenuItem
        '
        Me.GesamtdownloadgrößeToolStripMenuItem.Image = CType(resources.GetObject("GesamtdownloadgrößeToolStripMenuItem.Image"), System.Drawing.Image)
        Me.GesamtdownloadgrößeToolStripMenuItem.Name = "GesamtdownloadgrößeToolStripMenuItem"
        Me.GesamtdownloadgrößeToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.GesamtdownloadgrößeToolStripMenuItem.Text = "Gesamtdownloadgröße"
        '
        'BenötigteDownloadzeitToolStripMenuItem
        '
        Me.BenötigteDownloadzeitToolStripMenuItem.Image = CType(resources.GetObject("BenötigteDownloadzeitToolStripMenuItem.Image"), System.Drawing.Image)
        Me.BenötigteDownloadzeitToolStripMenuItem.Name = "BenötigteDownloadzeitToolStripMenuItem"
        Me.BenötigteDownloadzeitToolStripMenuItem.Size = New System.Drawing.Size(218, 22)
        Me.BenötigteDownloadzeitToolStripMenuItem.Text = "Benötigte Downloadzeit"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.txt_speed_var_comment)
        Me.GroupBox6.Controls.Add(Me.Label5)
        Me.GroupBox6.Controls.Add(Me.txt_speed_var_connection)
        Me.GroupBox6.Controls.Add(Me.Label4)
        Me.GroupBox6.Controls.Add(Me.txt_speed_var_username)
        Me.GroupBox6.Controls.Add(Me.Label3)
        Me.GroupBox6.Location = New System.Drawing.Point(3, 35)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(433, 137)
        Me.GroupBox6.TabIndex = 3
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Variablen"
        '
        'txt_speed_var_comment
        '
        Me.txt_speed_var_comment.Location = New System.Drawing.Point(90, 75)
        Me.txt_speed_var_comment.Multiline = True
        Me.txt_speed_var_comment.Name = "txt_speed_var_comment"
        Me.txt_speed_var_comment.Size = New System.Drawing.Size(308, 48)
        Me.txt_speed_var_comment.TabIndex = 5
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 78)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(63, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Kommentar:"
        '
        'txt_speed_var_connection
        '
        Me.txt_speed_var_connection.Location = New System.Drawing.Point(90, 49)
        Me.txt_speed_var_connection.Name = "txt_speed_var_connection"
        Me.txt_speed_var_connection.Size = New System.Drawing.Size(308, 20)
        Me.txt_speed_var_connection.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 52)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Verbindung:"
        '
        'txt_speed_var_username
        '
        Me.txt_speed_var_username.Location = New System.Drawing.Point(90, 23)
        Me.txt_speed_var_username.Name = "txt_speed_var_username"
        Me.txt_speed_var_username.Size = New System.Drawing.Size(308, 20)
        Me.txt_speed_var_username.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 26)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(78, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Benutzername:"
        '
        'tab_speedreport_setting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.chk_show_speedreport)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox6)
        Me.Name = "tab_speedreport_setting"
        Me.Size = New System.Drawing.Size(464, 408)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.ToolStrip_Speedreport.ResumeLayout(False)
        Me.ToolStrip_Speedreport.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chk_show_speedreport As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents rtb_speedreport As System.Windows.Forms.RichTextBox
    Friend WithEvents ToolStrip_Speedreport As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents cmd_insert_var_username As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmd_insert_var_connection As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmd_insert_var_comment As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DownloadGeschwindigkeitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SFDLInformationenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BeschreibungToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UpperToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BenötigteDownloadzeitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents txt_speed_var_comment As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txt_speed_var_connection As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txt_speed_var_username As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GesamtdownloadgrößeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
