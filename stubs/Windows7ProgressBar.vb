' Stand-in for wyDay's Windows7ProgressBar control, which no package serves: a plain ProgressBar
' that keeps the members the forms set. The state is kept but not drawn or sent to a taskbar.
Namespace wyDay.Controls
    Public Enum ProgressBarState
        Normal
        [Error]
        Pause
    End Enum

    Public Class Windows7ProgressBar
        Inherits ProgressBar

        Public Property ContainerControl As ContainerControl
        Public Property ShowInTaskbar As Boolean
        Public Property State As ProgressBarState
    End Class
End Namespace
