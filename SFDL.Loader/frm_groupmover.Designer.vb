<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_groupmover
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_groupmover))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rd_move_most_down = New System.Windows.Forms.RadioButton
        Me.rd_move_most_top = New System.Windows.Forms.RadioButton
        Me.rd_move_down = New System.Windows.Forms.RadioButton
        Me.rd_move_up = New System.Windows.Forms.RadioButton
        Me.cmd_ok = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.rd_move_most_down)
        Me.GroupBox1.Controls.Add(Me.rd_move_most_top)
        Me.GroupBox1.Controls.Add(Me.rd_move_down)
        Me.GroupBox1.Controls.Add(Me.rd_move_up)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'rd_move_most_down
        '
        resources.ApplyResources(Me.rd_move_most_down, "rd_move_most_down")
        Me.rd_move_most_down.Name = "rd_move_most_down"
        Me.rd_move_most_down.TabStop = True
        Me.rd_move_most_down.UseVisualStyleBackColor = True
        '
        'rd_move_most_top
        '
        resources.ApplyResources(Me.rd_move_most_top, "rd_move_most_top")
        Me.rd_move_most_top.Name = "rd_move_most_top"
        Me.rd_move_most_top.TabStop = True
        Me.rd_move_most_top.UseVisualStyleBackColor = True
        '
        'rd_move_down
        '
        resources.ApplyResources(Me.rd_move_down, "rd_move_down")
        Me.rd_move_down.Name = "rd_move_down"
        Me.rd_move_down.TabStop = True
        Me.rd_move_down.UseVisualStyleBackColor = True
        '
        'rd_move_up
        '
        resources.ApplyResources(Me.rd_move_up, "rd_move_up")
        Me.rd_move_up.Name = "rd_move_up"
        Me.rd_move_up.TabStop = True
        Me.rd_move_up.UseVisualStyleBackColor = True
        '
        'cmd_ok
        '
        resources.ApplyResources(Me.cmd_ok, "cmd_ok")
        Me.cmd_ok.Name = "cmd_ok"
        Me.cmd_ok.UseVisualStyleBackColor = True
        '
        'frm_groupmover
        '
        resources.ApplyResources(Me, "$this")
        Me.ControlBox = False
        Me.Controls.Add(Me.cmd_ok)
        Me.Controls.Add(Me.GroupBox1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_groupmover"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rd_move_down As System.Windows.Forms.RadioButton
    Friend WithEvents rd_move_up As System.Windows.Forms.RadioButton
    Friend WithEvents cmd_ok As System.Windows.Forms.Button
    Friend WithEvents rd_move_most_down As System.Windows.Forms.RadioButton
    Friend WithEvents rd_move_most_top As System.Windows.Forms.RadioButton
End Class
