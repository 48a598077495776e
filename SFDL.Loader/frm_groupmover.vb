' Turns the checked radio button into a group move direction when OK is clicked and closes the
' form, and callers read that choice through the read-only property.
Imports SFDL.LoaderExtensions

Public Class frm_groupmover
    ''' <summary>
    ''' Shared, so the value outlives each form instance; if no radio button is checked on OK, the
    ''' earlier choice or the enum's default is kept.
    ''' </summary>
    Private Shared _var_groupmove_direction As Enums.GroupMoveDirection
    Public ReadOnly Property GetGroupMoveDirection As Enums.GroupMoveDirection
        Get
            Return _var_groupmove_direction
        End Get
    End Property

    Private Sub cmd_ok_Click(sender As System.Object, e As System.EventArgs) Handles cmd_ok.Click
        If rd_move_down.Checked = True Then
            _var_groupmove_direction = Enums.GroupMoveDirection.Down
        End If

        If rd_move_up.Checked = True Then
            _var_groupmove_direction = Enums.GroupMoveDirection.Up
        End If

        If rd_move_most_down.Checked = True Then
            _var_groupmove_direction = Enums.GroupMoveDirection.MostDown
        End If

        If rd_move_most_top.Checked = True Then
            _var_groupmove_direction = Enums.GroupMoveDirection.MostUp
        End If

        Me.Close()
    End Sub
End Class
