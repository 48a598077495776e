<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_speedreport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_speedreport))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.LinkExplorer = New System.Windows.Forms.LinkLabel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rtb_speedreport = New System.Windows.Forms.RichTextBox()
        Me.cmd_OK = New System.Windows.Forms.Button()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.LinkExplorer)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(243, 87)
        Me.GroupBox2.TabIndex = 13
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Download"
        '
        'LinkExplorer
        '
        Me.LinkExplorer.AutoSize = True
        Me.LinkExplorer.Location = New System.Drawing.Point(129, 53)
        Me.LinkExplorer.Name = "LinkExplorer"
        Me.LinkExplorer.Size = New System.Drawing.Size(30, 13)
        Me.LinkExplorer.TabIndex = 1
        Me.LinkExplorer.TabStop = True
        Me.LinkExplorer.Text = "Klick"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(221, 39)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Der Download ist vollständig abgeschlossen. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Alle Dateien wurden in folgenden " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Ordner heruntergeladen:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rtb_speedreport)
        Me.GroupBox1.Location = New System.Drawing.Point(261, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(260, 191)
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Speedreport"
        '
        'rtb_speedreport
        '
        Me.rtb_speedreport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtb_speedreport.Location = New System.Drawing.Point(3, 16)
        Me.rtb_speedreport.Name = "rtb_speedreport"
        Me.rtb_speedreport.Size = New System.Drawing.Size(254, 172)
        Me.rtb_speedreport.TabIndex = 0
        Me.rtb_speedreport.Text = ""
        '
        'cmd_OK
        '
        Me.cmd_OK.Location = New System.Drawing.Point(78, 131)
        Me.cmd_OK.Name = "cmd_OK"
        Me.cmd_OK.Size = New System.Drawing.Size(96, 39)
        Me.cmd_OK.TabIndex = 15
        Me.cmd_OK.Text = "OK"
        Me.cmd_OK.UseVisualStyleBackColor = True
        '
        'frm_speedreport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(533, 215)
        Me.Controls.Add(Me.cmd_OK)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm_speedreport"
        Me.Text = "Speedreport"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents LinkExplorer As System.Windows.Forms.LinkLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rtb_speedreport As System.Windows.Forms.RichTextBox
    Friend WithEvents cmd_OK As System.Windows.Forms.Button
End Class
