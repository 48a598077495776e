<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_choose_instant_video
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.list_instantvideo = New System.Windows.Forms.ListBox
        Me.cmd_start_instantvideo = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(406, 60)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "GroupBox1"
        '
        'list_instantvideo
        '
        Me.list_instantvideo.FormattingEnabled = True
        Me.list_instantvideo.Location = New System.Drawing.Point(12, 81)
        Me.list_instantvideo.Name = "list_instantvideo"
        Me.list_instantvideo.Size = New System.Drawing.Size(406, 173)
        Me.list_instantvideo.TabIndex = 1
        '
        'cmd_start_instantvideo
        '
        Me.cmd_start_instantvideo.Location = New System.Drawing.Point(293, 260)
        Me.cmd_start_instantvideo.Name = "cmd_start_instantvideo"
        Me.cmd_start_instantvideo.Size = New System.Drawing.Size(125, 23)
        Me.cmd_start_instantvideo.TabIndex = 2
        Me.cmd_start_instantvideo.Text = "Instant Video starten"
        Me.cmd_start_instantvideo.UseVisualStyleBackColor = True
        '
        'frm_choose_instant_video
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(430, 295)
        Me.Controls.Add(Me.cmd_start_instantvideo)
        Me.Controls.Add(Me.list_instantvideo)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frm_choose_instant_video"
        Me.Text = "frm_choose_instant_video"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents list_instantvideo As System.Windows.Forms.ListBox
    Friend WithEvents cmd_start_instantvideo As System.Windows.Forms.Button
End Class
