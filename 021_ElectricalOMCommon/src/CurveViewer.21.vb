Partial Public Class CurveViewer

    ''' <summary>What a drag on the frame grips does: nothing, move the frame, scale it.</summary>
    Private Enum FrameDrag As Integer
        None = 0
        Move = 1
        Scale = 2
    End Enum

    ''' <summary>The setting grip (rectangle) of the active device that is being edited, if any.</summary>
    Public ActiveSetting As MiviTro.Professional.vdFigures.vdRect
End Class
