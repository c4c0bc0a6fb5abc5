Partial Class DrawingCommands
    Inherits System.Windows.Forms.UserControl

    Public WithEvents ToolStripButtonLine As ToolStripButton
    Public WithEvents ToolStripButtonPolyline As ToolStripButton
    Public WithEvents ToolStripButtonRectangle As ToolStripButton
    Public WithEvents ToolStripButtonCircle As ToolStripButton
    Public WithEvents ToolStripButtonEllipse As ToolStripButton
    Public WithEvents ToolStripButtonLeader As ToolStripButton
    Public WithEvents ToolStripButtonArc As ToolStripButton
    Public WithEvents ToolStripButtonText As ToolStripButton
    Public WithEvents ToolStripSeparator1 As ToolStripSeparator
    Public WithEvents ToolStripButtonMove As ToolStripButton
    Public WithEvents ToolStripButtonCopy As ToolStripButton
    Public WithEvents ToolStripButtonRotate As ToolStripButton
    Public WithEvents ToolStripButtonMirror As ToolStripButton
    Public WithEvents ToolStripButtonScale As ToolStripButton
    Public WithEvents ToolStripButtonEditText As ToolStripButton
    Public WithEvents ToolStripButtonErase As ToolStripButton
    Public WithEvents ToolStripSeparator2 As ToolStripSeparator
    Public WithEvents ToolStripButtonUndo As ToolStripButton
    Public WithEvents ToolStripButtonRedo As ToolStripButton
    Public WithEvents ToolStripSeparator3 As ToolStripSeparator
    Public WithEvents ToolStripButtonZoomAll As ToolStripButton
    Public WithEvents ToolStripButtonPan As ToolStripButton
    Public WithEvents ToolStripSeparator4 As ToolStripSeparator
    Public WithEvents ToolStripButtonEndPoint As ToolStripButton
    Public WithEvents ToolStripButtonMidPoint As ToolStripButton
    Public WithEvents ToolStripButtonNearestPoint As ToolStripButton
    Public WithEvents ToolStripButtonPerpendicular As ToolStripButton
    Public WithEvents ToolStripButtonCenterPoint As ToolStripButton
    Public WithEvents ToolStripButtonIntersectionPoint As ToolStripButton
    Public WithEvents ToolStripButtonNode As ToolStripButton
    Public WithEvents ToolStripButtonTanget As ToolStripButton
    Public WithEvents ToolStripButtonExtension As ToolStripButton
    Public WithEvents ToolStripSeparator5 As ToolStripSeparator
    Public WithEvents ToolStripButtonOrthoMode As ToolStripButton
    Public WithEvents ToolStripButtonQuadrant As ToolStripButton
    Public WithEvents ToolStripButtonDrawHatch As ToolStripButton
    Public WithEvents ToolStripButtonHatchFromPoint As ToolStripButton
    Public WithEvents ToolStripSeparator6 As ToolStripSeparator
    Public WithEvents ToolStripSeparator7 As ToolStripSeparator
    Public WithEvents ToolStripSeparator8 As ToolStripSeparator
End Class
