Partial Class DrawingCommands
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DrawingCommands))
        Me.ToolStripEditActions = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButtonUndo = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonRedo = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonLine = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonPolyline = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonRectangle = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonCircle = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonEllipse = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonArc = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonText = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonEditText = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonCurve = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonMultiLine = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonCloud = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonLeader = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonImageAdd = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonDimensionAlighned = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonDimAngular = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonDimStyle = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonDrawHatch = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonHatchFromPoint = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonClipCut = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonClipCopy = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonClipPaste = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonMove = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonCopy = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonRotate = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonMirror = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonScale = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonScaleReference = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonExplode = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonTrim = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonArray = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonExtend = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonFilletRadious = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonChamfer = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonJoin = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonFlatten = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonFixDimensions = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonBringFront = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonSendBack = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonErase = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripOtherActions = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButtonZoomAll = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonZoomWindow = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonPan = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonEndPoint = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonMidPoint = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonNearestPoint = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonPerpendicular = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonIntersectionPoint = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonCenterPoint = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonQuadrant = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonNode = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonTanget = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonExtension = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonOsnapTrack = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonPolarTrack = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonSpaceGridSnap = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonOrthoMode = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonDisableSnapOnLockLayers = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonShowGrid = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonBoundingBox = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonDistance = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonXRef = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonXRefBind = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonXrefSettings = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonArea = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonBackround = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonSchematicSymbolsLegend = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonAllSymbols = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonPFCPanel = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonRevisions = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonAdditionalCircuitReferences = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLayers = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripEditActions.SuspendLayout()
        Me.ToolStripOtherActions.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStripEditActions
        '
        Me.ToolStripEditActions.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripEditActions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonUndo, Me.ToolStripButtonRedo, Me.ToolStripSeparator2, Me.ToolStripButtonLine, Me.ToolStripButtonPolyline, Me.ToolStripButtonRectangle, Me.ToolStripButtonCircle, Me.ToolStripButtonEllipse, Me.ToolStripButtonArc, Me.ToolStripButtonText, Me.ToolStripButtonEditText, Me.ToolStripButtonCurve, Me.ToolStripButtonMultiLine, Me.ToolStripButtonCloud, Me.ToolStripButtonLeader, Me.ToolStripButtonImageAdd, Me.ToolStripSeparator11, Me.ToolStripButtonDimensionAlighned, Me.ToolStripButtonDimAngular, Me.ToolStripButtonDimStyle, Me.ToolStripSeparator6, Me.ToolStripButtonDrawHatch, Me.ToolStripButtonHatchFromPoint, Me.ToolStripSeparator1, Me.ToolStripButtonClipCut, Me.ToolStripButtonClipCopy, Me.ToolStripButtonClipPaste, Me.ToolStripSeparator14, Me.ToolStripButtonMove, Me.ToolStripButtonCopy, Me.ToolStripButtonRotate, Me.ToolStripButtonMirror, Me.ToolStripButtonScale, Me.ToolStripButtonScaleReference, Me.ToolStripButtonExplode, Me.ToolStripButtonTrim, Me.ToolStripButtonArray, Me.ToolStripButtonExtend, Me.ToolStripButtonFilletRadious, Me.ToolStripButtonChamfer, Me.ToolStripButtonJoin, Me.ToolStripButtonFlatten, Me.ToolStripButtonFixDimensions, Me.ToolStripButtonBringFront, Me.ToolStripButtonSendBack, Me.ToolStripSeparator7, Me.ToolStripButtonErase, Me.ToolStripSeparator3})
        Me.ToolStripEditActions.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.ToolStripEditActions.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripEditActions.Name = "ToolStripEditActions"
        Me.ToolStripEditActions.Size = New System.Drawing.Size(825, 23)
        Me.ToolStripEditActions.Stretch = True
        Me.ToolStripEditActions.TabIndex = 2
        Me.ToolStripEditActions.Text = "ToolStrip1"
        '
        'ToolStripButtonUndo
        '
        Me.ToolStripButtonUndo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonUndo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonUndo.Image = CType(resources.GetObject("ToolStripButtonUndo.Image"), System.Drawing.Image)
        Me.ToolStripButtonUndo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonUndo.Name = "ToolStripButtonUndo"
        Me.ToolStripButtonUndo.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonUndo.Text = "Undo"
        '
        'ToolStripButtonRedo
        '
        Me.ToolStripButtonRedo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonRedo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonRedo.Image = CType(resources.GetObject("ToolStripButtonRedo.Image"), System.Drawing.Image)
        Me.ToolStripButtonRedo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonRedo.Name = "ToolStripButtonRedo"
        Me.ToolStripButtonRedo.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonRedo.Text = "Redo"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripButtonLine
        '
        Me.ToolStripButtonLine.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonLine.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonLine.Image = CType(resources.GetObject("ToolStripButtonLine.Image"), System.Drawing.Image)
        Me.ToolStripButtonLine.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonLine.Name = "ToolStripButtonLine"
        Me.ToolStripButtonLine.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonLine.Text = "Draw line"
        '
        'ToolStripButtonPolyline
        '
        Me.ToolStripButtonPolyline.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonPolyline.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonPolyline.Image = CType(resources.GetObject("ToolStripButtonPolyline.Image"), System.Drawing.Image)
        Me.ToolStripButtonPolyline.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonPolyline.Name = "ToolStripButtonPolyline"
        Me.ToolStripButtonPolyline.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonPolyline.Text = "Draw polyline"
        '
        'ToolStripButtonRectangle
        '
        Me.ToolStripButtonRectangle.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonRectangle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonRectangle.Image = CType(resources.GetObject("ToolStripButtonRectangle.Image"), System.Drawing.Image)
        Me.ToolStripButtonRectangle.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonRectangle.Name = "ToolStripButtonRectangle"
        Me.ToolStripButtonRectangle.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonRectangle.Text = "Draw rectangle"
        '
        'ToolStripButtonCircle
        '
        Me.ToolStripButtonCircle.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonCircle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonCircle.Image = CType(resources.GetObject("ToolStripButtonCircle.Image"), System.Drawing.Image)
        Me.ToolStripButtonCircle.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonCircle.Name = "ToolStripButtonCircle"
        Me.ToolStripButtonCircle.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonCircle.Text = "Draw Circle"
        '
        'ToolStripButtonEllipse
        '
        Me.ToolStripButtonEllipse.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonEllipse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonEllipse.Image = CType(resources.GetObject("ToolStripButtonEllipse.Image"), System.Drawing.Image)
        Me.ToolStripButtonEllipse.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonEllipse.Name = "ToolStripButtonEllipse"
        Me.ToolStripButtonEllipse.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonEllipse.Text = "Draw Ellipse"
        '
        'ToolStripButtonArc
        '
        Me.ToolStripButtonArc.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonArc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonArc.Image = CType(resources.GetObject("ToolStripButtonArc.Image"), System.Drawing.Image)
        Me.ToolStripButtonArc.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonArc.Name = "ToolStripButtonArc"
        Me.ToolStripButtonArc.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonArc.Text = "Draw Arc"
        '
        'ToolStripButtonText
        '
        Me.ToolStripButtonText.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonText.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonText.Image = CType(resources.GetObject("ToolStripButtonText.Image"), System.Drawing.Image)
        Me.ToolStripButtonText.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonText.Name = "ToolStripButtonText"
        Me.ToolStripButtonText.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonText.Text = "Draw Text"
        '
        'ToolStripButtonEditText
        '
        Me.ToolStripButtonEditText.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonEditText.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonEditText.Image = CType(resources.GetObject("ToolStripButtonEditText.Image"), System.Drawing.Image)
        Me.ToolStripButtonEditText.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonEditText.Name = "ToolStripButtonEditText"
        Me.ToolStripButtonEditText.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonEditText.Text = "Insert Text Edited"
        '
        'ToolStripButtonCurve
        '
        Me.ToolStripButtonCurve.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonCurve.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonCurve.Image = CType(resources.GetObject("ToolStripButtonCurve.Image"), System.Drawing.Image)
        Me.ToolStripButtonCurve.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonCurve.Name = "ToolStripButtonCurve"
        Me.ToolStripButtonCurve.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonCurve.Text = "Draw curved polyline"
        '
        'ToolStripButtonMultiLine
        '
        Me.ToolStripButtonMultiLine.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonMultiLine.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonMultiLine.Image = CType(resources.GetObject("ToolStripButtonMultiLine.Image"), System.Drawing.Image)
        Me.ToolStripButtonMultiLine.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonMultiLine.Name = "ToolStripButtonMultiLine"
        Me.ToolStripButtonMultiLine.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonMultiLine.Text = "Draw Multi line"
        '
        'ToolStripButtonCloud
        '
        Me.ToolStripButtonCloud.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonCloud.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonCloud.Image = CType(resources.GetObject("ToolStripButtonCloud.Image"), System.Drawing.Image)
        Me.ToolStripButtonCloud.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonCloud.Name = "ToolStripButtonCloud"
        Me.ToolStripButtonCloud.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonCloud.Text = "Revision Cloud"
        '
        'ToolStripButtonLeader
        '
        Me.ToolStripButtonLeader.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonLeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonLeader.Image = CType(resources.GetObject("ToolStripButtonLeader.Image"), System.Drawing.Image)
        Me.ToolStripButtonLeader.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonLeader.Name = "ToolStripButtonLeader"
        Me.ToolStripButtonLeader.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonLeader.Text = "Draw Leader"
        '
        'ToolStripButtonImageAdd
        '
        Me.ToolStripButtonImageAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonImageAdd.Image = CType(resources.GetObject("ToolStripButtonImageAdd.Image"), System.Drawing.Image)
        Me.ToolStripButtonImageAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonImageAdd.Name = "ToolStripButtonImageAdd"
        Me.ToolStripButtonImageAdd.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonImageAdd.Text = "Insert Image"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(6, 23)
        Me.ToolStripSeparator11.Tag = "draw"
        '
        'ToolStripButtonDimensionAlighned
        '
        Me.ToolStripButtonDimensionAlighned.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonDimensionAlighned.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonDimensionAlighned.Image = CType(resources.GetObject("ToolStripButtonDimensionAlighned.Image"), System.Drawing.Image)
        Me.ToolStripButtonDimensionAlighned.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonDimensionAlighned.Name = "ToolStripButtonDimensionAlighned"
        Me.ToolStripButtonDimensionAlighned.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonDimensionAlighned.Text = "Draw Dimension Aligned"
        Me.ToolStripButtonDimensionAlighned.Visible = False
        '
        'ToolStripButtonDimAngular
        '
        Me.ToolStripButtonDimAngular.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonDimAngular.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonDimAngular.Image = CType(resources.GetObject("ToolStripButtonDimAngular.Image"), System.Drawing.Image)
        Me.ToolStripButtonDimAngular.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonDimAngular.Name = "ToolStripButtonDimAngular"
        Me.ToolStripButtonDimAngular.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonDimAngular.Text = "Draw Dimension Angular"
        Me.ToolStripButtonDimAngular.Visible = False
        '
        'ToolStripButtonDimStyle
        '
        Me.ToolStripButtonDimStyle.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonDimStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonDimStyle.Image = CType(resources.GetObject("ToolStripButtonDimStyle.Image"), System.Drawing.Image)
        Me.ToolStripButtonDimStyle.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonDimStyle.Name = "ToolStripButtonDimStyle"
        Me.ToolStripButtonDimStyle.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonDimStyle.Text = "Dimension Styles"
        Me.ToolStripButtonDimStyle.Visible = False
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripButtonDrawHatch
        '
        Me.ToolStripButtonDrawHatch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonDrawHatch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonDrawHatch.Image = CType(resources.GetObject("ToolStripButtonDrawHatch.Image"), System.Drawing.Image)
        Me.ToolStripButtonDrawHatch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonDrawHatch.Name = "ToolStripButtonDrawHatch"
        Me.ToolStripButtonDrawHatch.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonDrawHatch.Text = "Draw Hatch"
        '
        'ToolStripButtonHatchFromPoint
        '
        Me.ToolStripButtonHatchFromPoint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonHatchFromPoint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonHatchFromPoint.Image = CType(resources.GetObject("ToolStripButtonHatchFromPoint.Image"), System.Drawing.Image)
        Me.ToolStripButtonHatchFromPoint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonHatchFromPoint.Name = "ToolStripButtonHatchFromPoint"
        Me.ToolStripButtonHatchFromPoint.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonHatchFromPoint.Text = "Figure Hatch Fill"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 23)
        Me.ToolStripSeparator1.Tag = "draw"
        '
        'ToolStripButtonClipCut
        '
        Me.ToolStripButtonClipCut.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonClipCut.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonClipCut.Image = CType(resources.GetObject("ToolStripButtonClipCut.Image"), System.Drawing.Image)
        Me.ToolStripButtonClipCut.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonClipCut.Name = "ToolStripButtonClipCut"
        Me.ToolStripButtonClipCut.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonClipCut.Text = "Clip Cut"
        '
        'ToolStripButtonClipCopy
        '
        Me.ToolStripButtonClipCopy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonClipCopy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonClipCopy.Image = CType(resources.GetObject("ToolStripButtonClipCopy.Image"), System.Drawing.Image)
        Me.ToolStripButtonClipCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonClipCopy.Name = "ToolStripButtonClipCopy"
        Me.ToolStripButtonClipCopy.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonClipCopy.Text = "Clip Copy"
        '
        'ToolStripButtonClipPaste
        '
        Me.ToolStripButtonClipPaste.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonClipPaste.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonClipPaste.Image = CType(resources.GetObject("ToolStripButtonClipPaste.Image"), System.Drawing.Image)
        Me.ToolStripButtonClipPaste.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonClipPaste.Name = "ToolStripButtonClipPaste"
        Me.ToolStripButtonClipPaste.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonClipPaste.Text = "Clip Paste"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripButtonMove
        '
        Me.ToolStripButtonMove.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonMove.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonMove.Image = CType(resources.GetObject("ToolStripButtonMove.Image"), System.Drawing.Image)
        Me.ToolStripButtonMove.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonMove.Name = "ToolStripButtonMove"
        Me.ToolStripButtonMove.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonMove.Text = "Move"
        '
        'ToolStripButtonCopy
        '
        Me.ToolStripButtonCopy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonCopy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonCopy.Image = CType(resources.GetObject("ToolStripButtonCopy.Image"), System.Drawing.Image)
        Me.ToolStripButtonCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonCopy.Name = "ToolStripButtonCopy"
        Me.ToolStripButtonCopy.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonCopy.Text = "Copy"
        '
        'ToolStripButtonRotate
        '
        Me.ToolStripButtonRotate.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonRotate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonRotate.Image = CType(resources.GetObject("ToolStripButtonRotate.Image"), System.Drawing.Image)
        Me.ToolStripButtonRotate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonRotate.Name = "ToolStripButtonRotate"
        Me.ToolStripButtonRotate.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonRotate.Text = "Rotate"
        '
        'ToolStripButtonMirror
        '
        Me.ToolStripButtonMirror.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonMirror.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonMirror.Image = CType(resources.GetObject("ToolStripButtonMirror.Image"), System.Drawing.Image)
        Me.ToolStripButtonMirror.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonMirror.Name = "ToolStripButtonMirror"
        Me.ToolStripButtonMirror.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonMirror.Text = "Mirror"
        '
        'ToolStripButtonScale
        '
        Me.ToolStripButtonScale.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonScale.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonScale.Image = CType(resources.GetObject("ToolStripButtonScale.Image"), System.Drawing.Image)
        Me.ToolStripButtonScale.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonScale.Name = "ToolStripButtonScale"
        Me.ToolStripButtonScale.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonScale.Text = "Scale"
        '
        'ToolStripButtonScaleReference
        '
        Me.ToolStripButtonScaleReference.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonScaleReference.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonScaleReference.Image = CType(resources.GetObject("ToolStripButtonScaleReference.Image"), System.Drawing.Image)
        Me.ToolStripButtonScaleReference.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonScaleReference.Name = "ToolStripButtonScaleReference"
        Me.ToolStripButtonScaleReference.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonScaleReference.Text = "Scale with Reference"
        Me.ToolStripButtonScaleReference.Visible = False
        '
        'ToolStripButtonExplode
        '
        Me.ToolStripButtonExplode.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonExplode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonExplode.Image = CType(resources.GetObject("ToolStripButtonExplode.Image"), System.Drawing.Image)
        Me.ToolStripButtonExplode.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonExplode.Name = "ToolStripButtonExplode"
        Me.ToolStripButtonExplode.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonExplode.Text = "Explode"
        Me.ToolStripButtonExplode.Visible = False
        '
        'ToolStripButtonTrim
        '
        Me.ToolStripButtonTrim.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonTrim.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonTrim.Image = CType(resources.GetObject("ToolStripButtonTrim.Image"), System.Drawing.Image)
        Me.ToolStripButtonTrim.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonTrim.Name = "ToolStripButtonTrim"
        Me.ToolStripButtonTrim.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonTrim.Text = "Trim"
        '
        'ToolStripButtonArray
        '
        Me.ToolStripButtonArray.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonArray.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonArray.Image = CType(resources.GetObject("ToolStripButtonArray.Image"), System.Drawing.Image)
        Me.ToolStripButtonArray.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonArray.Name = "ToolStripButtonArray"
        Me.ToolStripButtonArray.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonArray.Text = "Array"
        '
        'ToolStripButtonExtend
        '
        Me.ToolStripButtonExtend.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonExtend.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonExtend.Image = CType(resources.GetObject("ToolStripButtonExtend.Image"), System.Drawing.Image)
        Me.ToolStripButtonExtend.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonExtend.Name = "ToolStripButtonExtend"
        Me.ToolStripButtonExtend.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonExtend.Text = "Extend"
        '
        'ToolStripButtonFilletRadious
        '
        Me.ToolStripButtonFilletRadious.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonFilletRadious.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonFilletRadious.Image = CType(resources.GetObject("ToolStripButtonFilletRadious.Image"), System.Drawing.Image)
        Me.ToolStripButtonFilletRadious.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonFilletRadious.Name = "ToolStripButtonFilletRadious"
        Me.ToolStripButtonFilletRadious.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonFilletRadious.Text = "Fillet"
        '
        'ToolStripButtonChamfer
        '
        Me.ToolStripButtonChamfer.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonChamfer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonChamfer.Image = CType(resources.GetObject("ToolStripButtonChamfer.Image"), System.Drawing.Image)
        Me.ToolStripButtonChamfer.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonChamfer.Name = "ToolStripButtonChamfer"
        Me.ToolStripButtonChamfer.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonChamfer.Text = "Chamfer"
        '
        'ToolStripButtonJoin
        '
        Me.ToolStripButtonJoin.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonJoin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonJoin.Image = CType(resources.GetObject("ToolStripButtonJoin.Image"), System.Drawing.Image)
        Me.ToolStripButtonJoin.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonJoin.Name = "ToolStripButtonJoin"
        Me.ToolStripButtonJoin.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonJoin.Text = "Join"
        '
        'ToolStripButtonFlatten
        '
        Me.ToolStripButtonFlatten.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonFlatten.Image = CType(resources.GetObject("ToolStripButtonFlatten.Image"), System.Drawing.Image)
        Me.ToolStripButtonFlatten.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonFlatten.Name = "ToolStripButtonFlatten"
        Me.ToolStripButtonFlatten.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonFlatten.Text = "Flatten"
        '
        'ToolStripButtonFixDimensions
        '
        Me.ToolStripButtonFixDimensions.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonFixDimensions.Image = CType(resources.GetObject("ToolStripButtonFixDimensions.Image"), System.Drawing.Image)
        Me.ToolStripButtonFixDimensions.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonFixDimensions.Name = "ToolStripButtonFixDimensions"
        Me.ToolStripButtonFixDimensions.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonFixDimensions.Text = "Fix Dimensions"
        '
        'ToolStripButtonBringFront
        '
        Me.ToolStripButtonBringFront.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonBringFront.Image = CType(resources.GetObject("ToolStripButtonBringFront.Image"), System.Drawing.Image)
        Me.ToolStripButtonBringFront.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonBringFront.Name = "ToolStripButtonBringFront"
        Me.ToolStripButtonBringFront.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonBringFront.Text = "Bring front"
        '
        'ToolStripButtonSendBack
        '
        Me.ToolStripButtonSendBack.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonSendBack.Image = CType(resources.GetObject("ToolStripButtonSendBack.Image"), System.Drawing.Image)
        Me.ToolStripButtonSendBack.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonSendBack.Name = "ToolStripButtonSendBack"
        Me.ToolStripButtonSendBack.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonSendBack.Text = "Send back"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripButtonErase
        '
        Me.ToolStripButtonErase.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonErase.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonErase.Image = CType(resources.GetObject("ToolStripButtonErase.Image"), System.Drawing.Image)
        Me.ToolStripButtonErase.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonErase.Name = "ToolStripButtonErase"
        Me.ToolStripButtonErase.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonErase.Text = "Erase"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripOtherActions
        '
        Me.ToolStripOtherActions.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripOtherActions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonZoomAll, Me.ToolStripButtonZoomWindow, Me.ToolStripButtonPan, Me.ToolStripSeparator4, Me.ToolStripButtonEndPoint, Me.ToolStripButtonMidPoint, Me.ToolStripButtonNearestPoint, Me.ToolStripButtonPerpendicular, Me.ToolStripButtonIntersectionPoint, Me.ToolStripButtonCenterPoint, Me.ToolStripButtonQuadrant, Me.ToolStripButtonNode, Me.ToolStripButtonTanget, Me.ToolStripButtonExtension, Me.ToolStripSeparator17, Me.ToolStripButtonOsnapTrack, Me.ToolStripButtonPolarTrack, Me.ToolStripSeparator5, Me.ToolStripButtonSpaceGridSnap, Me.ToolStripButtonOrthoMode, Me.ToolStripButtonDisableSnapOnLockLayers, Me.ToolStripSeparator8, Me.ToolStripButtonShowGrid, Me.ToolStripSeparator9, Me.ToolStripButtonBoundingBox, Me.ToolStripSeparator12, Me.ToolStripButtonDistance, Me.ToolStripButtonXRef, Me.ToolStripButtonXRefBind, Me.ToolStripButtonXrefSettings, Me.ToolStripSeparator10, Me.ToolStripButtonArea, Me.ToolStripButtonBackround, Me.ToolStripButtonSchematicSymbolsLegend, Me.ToolStripButtonAllSymbols, Me.ToolStripSeparator13, Me.ToolStripButtonPFCPanel, Me.ToolStripSeparator15, Me.ToolStripButtonRevisions, Me.ToolStripSeparator16, Me.ToolStripButtonAdditionalCircuitReferences})
        Me.ToolStripOtherActions.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.ToolStripOtherActions.Location = New System.Drawing.Point(0, 23)
        Me.ToolStripOtherActions.Name = "ToolStripOtherActions"
        Me.ToolStripOtherActions.Size = New System.Drawing.Size(825, 53)
        Me.ToolStripOtherActions.Stretch = True
        Me.ToolStripOtherActions.TabIndex = 3
        Me.ToolStripOtherActions.Text = "ToolStrip2"
        '
        'ToolStripButtonZoomAll
        '
        Me.ToolStripButtonZoomAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonZoomAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonZoomAll.Image = CType(resources.GetObject("ToolStripButtonZoomAll.Image"), System.Drawing.Image)
        Me.ToolStripButtonZoomAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonZoomAll.Name = "ToolStripButtonZoomAll"
        Me.ToolStripButtonZoomAll.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonZoomAll.Text = "Zoom All"
        '
        'ToolStripButtonZoomWindow
        '
        Me.ToolStripButtonZoomWindow.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonZoomWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonZoomWindow.Image = CType(resources.GetObject("ToolStripButtonZoomWindow.Image"), System.Drawing.Image)
        Me.ToolStripButtonZoomWindow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonZoomWindow.Name = "ToolStripButtonZoomWindow"
        Me.ToolStripButtonZoomWindow.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonZoomWindow.Text = "Zoom Window"
        '
        'ToolStripButtonPan
        '
        Me.ToolStripButtonPan.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonPan.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonPan.Image = CType(resources.GetObject("ToolStripButtonPan.Image"), System.Drawing.Image)
        Me.ToolStripButtonPan.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonPan.Name = "ToolStripButtonPan"
        Me.ToolStripButtonPan.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonPan.Text = "ToolStripButtonZoomWindow"
        Me.ToolStripButtonPan.ToolTipText = "Pan"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripButtonEndPoint
        '
        Me.ToolStripButtonEndPoint.CheckOnClick = True
        Me.ToolStripButtonEndPoint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonEndPoint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonEndPoint.Image = CType(resources.GetObject("ToolStripButtonEndPoint.Image"), System.Drawing.Image)
        Me.ToolStripButtonEndPoint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonEndPoint.Name = "ToolStripButtonEndPoint"
        Me.ToolStripButtonEndPoint.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonEndPoint.Text = "End Point OSnap"
        '
        'ToolStripButtonMidPoint
        '
        Me.ToolStripButtonMidPoint.CheckOnClick = True
        Me.ToolStripButtonMidPoint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonMidPoint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonMidPoint.Image = CType(resources.GetObject("ToolStripButtonMidPoint.Image"), System.Drawing.Image)
        Me.ToolStripButtonMidPoint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonMidPoint.Name = "ToolStripButtonMidPoint"
        Me.ToolStripButtonMidPoint.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonMidPoint.Text = "Mid Point OSnap"
        '
        'ToolStripButtonNearestPoint
        '
        Me.ToolStripButtonNearestPoint.CheckOnClick = True
        Me.ToolStripButtonNearestPoint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonNearestPoint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonNearestPoint.Image = CType(resources.GetObject("ToolStripButtonNearestPoint.Image"), System.Drawing.Image)
        Me.ToolStripButtonNearestPoint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonNearestPoint.Name = "ToolStripButtonNearestPoint"
        Me.ToolStripButtonNearestPoint.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonNearestPoint.Text = "Nearest Point OSnap"
        '
        'ToolStripButtonPerpendicular
        '
        Me.ToolStripButtonPerpendicular.CheckOnClick = True
        Me.ToolStripButtonPerpendicular.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonPerpendicular.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonPerpendicular.Image = CType(resources.GetObject("ToolStripButtonPerpendicular.Image"), System.Drawing.Image)
        Me.ToolStripButtonPerpendicular.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonPerpendicular.Name = "ToolStripButtonPerpendicular"
        Me.ToolStripButtonPerpendicular.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonPerpendicular.Text = "Perpendicular OSnap"
        '
        'ToolStripButtonIntersectionPoint
        '
        Me.ToolStripButtonIntersectionPoint.CheckOnClick = True
        Me.ToolStripButtonIntersectionPoint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonIntersectionPoint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonIntersectionPoint.Image = CType(resources.GetObject("ToolStripButtonIntersectionPoint.Image"), System.Drawing.Image)
        Me.ToolStripButtonIntersectionPoint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonIntersectionPoint.Name = "ToolStripButtonIntersectionPoint"
        Me.ToolStripButtonIntersectionPoint.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonIntersectionPoint.Text = "Intersection Point OSnap"
        '
        'ToolStripButtonCenterPoint
        '
        Me.ToolStripButtonCenterPoint.CheckOnClick = True
        Me.ToolStripButtonCenterPoint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonCenterPoint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonCenterPoint.Image = CType(resources.GetObject("ToolStripButtonCenterPoint.Image"), System.Drawing.Image)
        Me.ToolStripButtonCenterPoint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonCenterPoint.Name = "ToolStripButtonCenterPoint"
        Me.ToolStripButtonCenterPoint.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonCenterPoint.Text = "Center Point OSnap"
        '
        'ToolStripButtonQuadrant
        '
        Me.ToolStripButtonQuadrant.CheckOnClick = True
        Me.ToolStripButtonQuadrant.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonQuadrant.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonQuadrant.Image = CType(resources.GetObject("ToolStripButtonQuadrant.Image"), System.Drawing.Image)
        Me.ToolStripButtonQuadrant.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonQuadrant.Name = "ToolStripButtonQuadrant"
        Me.ToolStripButtonQuadrant.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonQuadrant.Text = "Quadrant OSnap"
        '
        'ToolStripButtonNode
        '
        Me.ToolStripButtonNode.CheckOnClick = True
        Me.ToolStripButtonNode.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonNode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonNode.Image = CType(resources.GetObject("ToolStripButtonNode.Image"), System.Drawing.Image)
        Me.ToolStripButtonNode.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonNode.Name = "ToolStripButtonNode"
        Me.ToolStripButtonNode.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonNode.Text = "Node OSnap"
        '
        'ToolStripButtonTanget
        '
        Me.ToolStripButtonTanget.CheckOnClick = True
        Me.ToolStripButtonTanget.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonTanget.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonTanget.Image = CType(resources.GetObject("ToolStripButtonTanget.Image"), System.Drawing.Image)
        Me.ToolStripButtonTanget.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonTanget.Name = "ToolStripButtonTanget"
        Me.ToolStripButtonTanget.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonTanget.Text = "Tangent OSnap"
        '
        'ToolStripButtonExtension
        '
        Me.ToolStripButtonExtension.CheckOnClick = True
        Me.ToolStripButtonExtension.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonExtension.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonExtension.Image = CType(resources.GetObject("ToolStripButtonExtension.Image"), System.Drawing.Image)
        Me.ToolStripButtonExtension.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonExtension.Name = "ToolStripButtonExtension"
        Me.ToolStripButtonExtension.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonExtension.Text = "Extension OSnap"
        '
        'ToolStripButtonOsnapTrack
        '
        Me.ToolStripButtonOsnapTrack.CheckOnClick = True
        Me.ToolStripButtonOsnapTrack.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonOsnapTrack.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonOsnapTrack.Image = CType(resources.GetObject("ToolStripButtonOsnapTrack.Image"), System.Drawing.Image)
        Me.ToolStripButtonOsnapTrack.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonOsnapTrack.Name = "ToolStripButtonOsnapTrack"
        Me.ToolStripButtonOsnapTrack.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonOsnapTrack.Text = "OSnap tracking"
        '
        'ToolStripButtonPolarTrack
        '
        Me.ToolStripButtonPolarTrack.CheckOnClick = True
        Me.ToolStripButtonPolarTrack.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonPolarTrack.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonPolarTrack.Image = CType(resources.GetObject("ToolStripButtonPolarTrack.Image"), System.Drawing.Image)
        Me.ToolStripButtonPolarTrack.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonPolarTrack.Name = "ToolStripButtonPolarTrack"
        Me.ToolStripButtonPolarTrack.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonPolarTrack.Text = "Polar track"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripButtonSpaceGridSnap
        '
        Me.ToolStripButtonSpaceGridSnap.CheckOnClick = True
        Me.ToolStripButtonSpaceGridSnap.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonSpaceGridSnap.Image = CType(resources.GetObject("ToolStripButtonSpaceGridSnap.Image"), System.Drawing.Image)
        Me.ToolStripButtonSpaceGridSnap.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonSpaceGridSnap.Name = "ToolStripButtonSpaceGridSnap"
        Me.ToolStripButtonSpaceGridSnap.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonSpaceGridSnap.Text = "Space grid snap (F12)"
        '
        'ToolStripButtonOrthoMode
        '
        Me.ToolStripButtonOrthoMode.CheckOnClick = True
        Me.ToolStripButtonOrthoMode.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonOrthoMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonOrthoMode.Image = CType(resources.GetObject("ToolStripButtonOrthoMode.Image"), System.Drawing.Image)
        Me.ToolStripButtonOrthoMode.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonOrthoMode.Name = "ToolStripButtonOrthoMode"
        Me.ToolStripButtonOrthoMode.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonOrthoMode.Text = "Ortho Mode"
        '
        'ToolStripButtonDisableSnapOnLockLayers
        '
        Me.ToolStripButtonDisableSnapOnLockLayers.CheckOnClick = True
        Me.ToolStripButtonDisableSnapOnLockLayers.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonDisableSnapOnLockLayers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonDisableSnapOnLockLayers.Image = CType(resources.GetObject("ToolStripButtonDisableSnapOnLockLayers.Image"), System.Drawing.Image)
        Me.ToolStripButtonDisableSnapOnLockLayers.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonDisableSnapOnLockLayers.Name = "ToolStripButtonDisableSnapOnLockLayers"
        Me.ToolStripButtonDisableSnapOnLockLayers.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonDisableSnapOnLockLayers.Text = "Disable object snaps in locked layers"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripButtonShowGrid
        '
        Me.ToolStripButtonShowGrid.CheckOnClick = True
        Me.ToolStripButtonShowGrid.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonShowGrid.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonShowGrid.Image = CType(resources.GetObject("ToolStripButtonShowGrid.Image"), System.Drawing.Image)
        Me.ToolStripButtonShowGrid.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonShowGrid.Name = "ToolStripButtonShowGrid"
        Me.ToolStripButtonShowGrid.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonShowGrid.Text = "Show Grid"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripButtonBoundingBox
        '
        Me.ToolStripButtonBoundingBox.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonBoundingBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonBoundingBox.Image = CType(resources.GetObject("ToolStripButtonBoundingBox.Image"), System.Drawing.Image)
        Me.ToolStripButtonBoundingBox.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonBoundingBox.Name = "ToolStripButtonBoundingBox"
        Me.ToolStripButtonBoundingBox.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonBoundingBox.Text = "Show Bounding Box"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripButtonDistance
        '
        Me.ToolStripButtonDistance.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonDistance.Image = CType(resources.GetObject("ToolStripButtonDistance.Image"), System.Drawing.Image)
        Me.ToolStripButtonDistance.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonDistance.Name = "ToolStripButtonDistance"
        Me.ToolStripButtonDistance.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonDistance.Text = "Measure distance"
        Me.ToolStripButtonDistance.Visible = False
        '
        'ToolStripButtonXRef
        '
        Me.ToolStripButtonXRef.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonXRef.Image = CType(resources.GetObject("ToolStripButtonXRef.Image"), System.Drawing.Image)
        Me.ToolStripButtonXRef.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonXRef.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonXRef.Name = "ToolStripButtonXRef"
        Me.ToolStripButtonXRef.Size = New System.Drawing.Size(82, 26)
        Me.ToolStripButtonXRef.Text = "New XRef"
        '
        'ToolStripButtonXRefBind
        '
        Me.ToolStripButtonXRefBind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonXRefBind.Image = CType(resources.GetObject("ToolStripButtonXRefBind.Image"), System.Drawing.Image)
        Me.ToolStripButtonXRefBind.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonXRefBind.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonXRefBind.Name = "ToolStripButtonXRefBind"
        Me.ToolStripButtonXRefBind.Size = New System.Drawing.Size(76, 27)
        Me.ToolStripButtonXRefBind.Text = "Bind Xref"
        '
        'ToolStripButtonXrefSettings
        '
        Me.ToolStripButtonXrefSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonXrefSettings.Image = CType(resources.GetObject("ToolStripButtonXrefSettings.Image"), System.Drawing.Image)
        Me.ToolStripButtonXrefSettings.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonXrefSettings.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonXrefSettings.Name = "ToolStripButtonXrefSettings"
        Me.ToolStripButtonXrefSettings.Size = New System.Drawing.Size(92, 26)
        Me.ToolStripButtonXrefSettings.Text = "Xref Settings"
        Me.ToolStripButtonXrefSettings.Visible = False
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripButtonArea
        '
        Me.ToolStripButtonArea.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonArea.Image = CType(resources.GetObject("ToolStripButtonArea.Image"), System.Drawing.Image)
        Me.ToolStripButtonArea.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonArea.Name = "ToolStripButtonArea"
        Me.ToolStripButtonArea.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonArea.Text = "Measure area/lenght"
        Me.ToolStripButtonArea.Visible = False
        '
        'ToolStripButtonBackround
        '
        Me.ToolStripButtonBackround.CheckOnClick = True
        Me.ToolStripButtonBackround.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonBackround.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonBackround.Image = CType(resources.GetObject("ToolStripButtonBackround.Image"), System.Drawing.Image)
        Me.ToolStripButtonBackround.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonBackround.Name = "ToolStripButtonBackround"
        Me.ToolStripButtonBackround.Size = New System.Drawing.Size(63, 17)
        Me.ToolStripButtonBackround.Text = "Backround"
        Me.ToolStripButtonBackround.Visible = False
        '
        'ToolStripButtonSchematicSymbolsLegend
        '
        Me.ToolStripButtonSchematicSymbolsLegend.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonSchematicSymbolsLegend.Image = CType(resources.GetObject("ToolStripButtonSchematicSymbolsLegend.Image"), System.Drawing.Image)
        Me.ToolStripButtonSchematicSymbolsLegend.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonSchematicSymbolsLegend.Name = "ToolStripButtonSchematicSymbolsLegend"
        Me.ToolStripButtonSchematicSymbolsLegend.Size = New System.Drawing.Size(101, 20)
        Me.ToolStripButtonSchematicSymbolsLegend.Text = "Symbols legend"
        '
        'ToolStripButtonAllSymbols
        '
        Me.ToolStripButtonAllSymbols.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonAllSymbols.Image = CType(resources.GetObject("ToolStripButtonAllSymbols.Image"), System.Drawing.Image)
        Me.ToolStripButtonAllSymbols.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonAllSymbols.Name = "ToolStripButtonAllSymbols"
        Me.ToolStripButtonAllSymbols.Size = New System.Drawing.Size(113, 20)
        Me.ToolStripButtonAllSymbols.Text = "All symbols legend"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripButtonPFCPanel
        '
        Me.ToolStripButtonPFCPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtonPFCPanel.Image = CType(resources.GetObject("ToolStripButtonPFCPanel.Image"), System.Drawing.Image)
        Me.ToolStripButtonPFCPanel.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonPFCPanel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonPFCPanel.Name = "ToolStripButtonPFCPanel"
        Me.ToolStripButtonPFCPanel.Size = New System.Drawing.Size(77, 20)
        Me.ToolStripButtonPFCPanel.Text = "PFC Panel"
        Me.ToolStripButtonPFCPanel.Visible = False
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripButtonRevisions
        '
        Me.ToolStripButtonRevisions.Image = CType(resources.GetObject("ToolStripButtonRevisions.Image"), System.Drawing.Image)
        Me.ToolStripButtonRevisions.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonRevisions.Name = "ToolStripButtonRevisions"
        Me.ToolStripButtonRevisions.Size = New System.Drawing.Size(113, 20)
        Me.ToolStripButtonRevisions.Text = "Project revisions"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripButtonAdditionalCircuitReferences
        '
        Me.ToolStripButtonAdditionalCircuitReferences.Image = CType(resources.GetObject("ToolStripButtonAdditionalCircuitReferences.Image"), System.Drawing.Image)
        Me.ToolStripButtonAdditionalCircuitReferences.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonAdditionalCircuitReferences.Name = "ToolStripButtonAdditionalCircuitReferences"
        Me.ToolStripButtonAdditionalCircuitReferences.Size = New System.Drawing.Size(169, 20)
        Me.ToolStripButtonAdditionalCircuitReferences.Text = "Auxiliary circuit equipment"
        Me.ToolStripButtonAdditionalCircuitReferences.Visible = False
        '
        'ToolStripLayers
        '
        Me.ToolStripLayers.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripLayers.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.ToolStripLayers.Location = New System.Drawing.Point(0, 76)
        Me.ToolStripLayers.Name = "ToolStripLayers"
        Me.ToolStripLayers.Size = New System.Drawing.Size(825, 0)
        Me.ToolStripLayers.Stretch = True
        Me.ToolStripLayers.TabIndex = 4
        Me.ToolStripLayers.Text = "ToolStrip1"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(6, 23)
        '
        'DrawingCommands
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.ToolStripLayers)
        Me.Controls.Add(Me.ToolStripOtherActions)
        Me.Controls.Add(Me.ToolStripEditActions)
        Me.Name = "DrawingCommands"
        Me.Size = New System.Drawing.Size(825, 74)
        Me.ToolStripEditActions.ResumeLayout(False)
        Me.ToolStripEditActions.PerformLayout()
        Me.ToolStripOtherActions.ResumeLayout(False)
        Me.ToolStripOtherActions.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
