' Stand-in for the Windows API Code Pack taskbar (Microsoft.WindowsAPICodePack.Taskbar): there is no Windows
' taskbar here, so IsPlatformSupported is False; the progress it is given is only kept.
Namespace Microsoft.WindowsAPICodePack.Taskbar

    Public Enum TaskbarProgressBarState
        NoProgress
        Indeterminate
        Normal
        [Error]
        Paused
    End Enum

    Public Class TaskbarManager
        Private Shared ReadOnly _instance As New TaskbarManager

        Public Shared ReadOnly Property IsPlatformSupported As Boolean
            Get
                Return False
            End Get
        End Property

        Public Shared ReadOnly Property Instance As TaskbarManager
            Get
                Return _instance
            End Get
        End Property

        Public Property ProgressValue As Integer
        Public Property ProgressState As TaskbarProgressBarState

        Public Sub SetProgressValue(currentValue As Integer, maximumValue As Integer)
            ProgressValue = CInt(If(maximumValue = 0, 0, currentValue * 100L \ maximumValue))
        End Sub

        Public Sub SetProgressState(state As TaskbarProgressBarState)
            ProgressState = state
        End Sub
    End Class

End Namespace
