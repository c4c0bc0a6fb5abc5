' Places a study frame (a title-block sheet) around the selectivity curves in the CAD view, and
' also holds helpers for manual selectivity items and for transformer damage curves. SetStudyFrame
' rebuilds the frame block from a library template whenever the study's frame fields change.
' FitStudyFrame and FitNewStudyFrame then set the study's FrX, FrY and FrScale so the curve data
' fits inside the border. DrawStudyFrame renders an insert of that block on each pass, and the
' mouse handlers select, move and scale it by writing back to the same study fields. All frame
' geometry is anchored at the border's bottom-right corner, and fitting and drawing need
' SetStudyFrame to have built the block and border sizes first.
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdFigures
Imports Microsoft.VisualBasic.FileIO
Imports System.Drawing.Drawing2D
Imports MiviTro.Actions

Partial Public Class CurveViewer

#Region "privates"

    ''' <summary>
    ''' Returns an item whose class matches the device's RCD_Adjustable flag. If the class already
    ''' matches, the same instance comes back; otherwise a default of the other class is made and
    ''' the state of si is carried over to it.
    ''' </summary>
    Private Shared Function ManualItemFor(si As SelectivityItemDevice, d As DeviceIn) As SelectivityItemDevice
        ' True when the flag and the item's class agree: adjustable with RCDAdj, or not adjustable
        ' with the plain class. No conversion is needed then.
        If d.RCD_Adjustable = TypeOf si Is SelectivityItemDeviceRCDAdj Then _
            Return si
        Dim nsi As SelectivityItemDevice = If(d.RCD_Adjustable, SelectivityItemDeviceRCDAdj.getDefault(si.HV), SelectivityItemDevice.getDefault(si.HV))
        ' Copies every public property of the base class that can be both read and written, so the
        ' new object keeps the settings the two classes share.
        For Each pi In GetType(SelectivityItemDevice).GetProperties
            If pi.CanRead AndAlso pi.CanWrite Then
                pi.SetValue(nsi, pi.GetValue(si))
            End If
        Next
        ' These members are assigned directly, on top of the reflection loop over readable and
        ' writable properties.
        nsi.GM = si.GM
        nsi.SelMarks = si.SelMarks
        nsi._LabelKey = si._LabelKey
        nsi.VoltageStep = si.VoltageStep
        nsi.VoltageRunning = si.VoltageRunning
        nsi._DeviceNo = si._DeviceNo
        Return nsi
    End Function
    Friend Sub RaiseManualItemEdited(item As SelectivityItem)
        RaiseEvent ManualItemEdited(item)
    End Sub
#End Region
#Region "context preset"
    ''' <summary>
    ''' Paper size in mm for a page description, as width by height. Null or an unrecognised name
    ''' gives A4 portrait (210 x 297). The first of A3, A2, A1, A0 found in the text wins. For
    ''' example, "A3 Landscape" gives 420 x 297.
    ''' </summary>
    Public Shared Function FramePageSize(page As String) As SizeF
        Dim h = 297.0F, w = 210.0F
        If page IsNot Nothing Then
            If page.Contains("A3") Then
                h = 420.0F : w = 297.0F
            ElseIf page.Contains("A2") Then
                h = 594.0F : w = 420.0F
            ElseIf page.Contains("A1") Then
                h = 841.0F : w = 594.0F
            ElseIf page.Contains("A0") Then
                h = 1189.0F : w = 841.0F
            End If
            ' Landscape swaps the portrait dimensions, so the width becomes the longer side.
            If page.Contains("Landscape") Then
                Dim v = h : h = w : w = v
            End If
        End If
        Return New System.Drawing.SizeF(w, h)
    End Function
    Private ReadOnly Property FrameShown As Boolean
        Get
            ' The frame is drawn and hit-tested only in manual selectivity outside reports, with a
            ' shown study, a positive scale and a built block. A scale of zero or less marks a
            ' frame that has not been fitted yet.
            Return ManualSelectivity AndAlso Not FromReport AndAlso _frame_study IsNot Nothing AndAlso _frame_study.FrShow AndAlso _frame_study.FrScale > 0 AndAlso _frame_block IsNot Nothing
        End Get
    End Property
    ''' <summary>
    ''' Binds the study whose frame is shown and rebuilds the frame block only when needed.
    ''' Switching to a different study drops any selection, hover or drag that belonged to the old
    ''' frame.
    ''' </summary>
    Public Sub SetStudyFrame(study As SelectivityStudy, Optional rebuild As Boolean = False)
        If study IsNot _frame_study Then
            _frame_selected = False
            _frame_hover = False
            _frame_drag = FrameDrag.None
        End If
        _frame_study = study
        ' A hidden or missing frame keeps the old block but clears its selection, so nothing stays
        ' highlighted.
        If study Is Nothing OrElse Not study.FrShow Then
            _frame_selected = False
            _frame_hover = False
            Exit Sub
        End If
        ' The key joins every study field that affects the block's content. Any change to one of
        ' them makes the key differ and triggers a rebuild.
        Dim k = String.Join("|", {study.FrStyle, study.FramePage, study.Description, study.FrDoc, study.FrSheet, study.Engineer, study.StudyDate, study.Project, study.FrameKey})
        If rebuild OrElse _frame_block Is Nothing OrElse k <> _frame_block_key Then
            Try
                BuildStudyFrameBlock(study)
                _frame_block_key = k
            Catch ex As Exception
                _frame_block = Nothing
                _frame_block_key = Nothing
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Acts only on a shown frame whose scale is still zero or less. It fits the frame to the data,
    ''' zooms to the sheet and redraws. A frame that is already placed is left alone.
    ''' </summary>
    Public Sub FitNewStudyFrame()    'new frame: scale = 0, then center and fit
        If _frame_study Is Nothing OrElse Not _frame_study.FrShow OrElse _frame_block Is Nothing OrElse _frame_study.FrScale > 0 Then Exit Sub
        FitStudyFrame()
        ZoomToStudyFrame()
        ActiveDoc.Redraw(True)
    End Sub
    ''' <summary>
    ''' Builds the frame block from the library template for the study's style and registers it in
    ''' the active document. It also sets the page, border and origin fields that all later frame
    ''' geometry reads from.
    ''' </summary>
    Private Sub BuildStudyFrameBlock(study As SelectivityStudy)
        Dim tpl = Library.getDefaultFrameBlock(If(study.FrStyle, ""))
        ' The exception is caught by SetStudyFrame, which then clears the block.
        If tpl Is Nothing Then Throw New InvalidOperationException("No frame block")
        Dim b As MiviTro.Professional.vdPrimaries.vdBlock = tpl.Clone(ActiveDoc)
        ' Custom frames are marked with an IsFrame extended property. Their entities are shrunk to
        ' fit the border, while stock frames take their colour from the insert.
        Dim isCustom As Boolean = b.XProperties("IsFrame") IsNot Nothing AndAlso b.XProperties("IsFrame")
        Dim l As MiviTro.Professional.vdPrimaries.vdLayer = ActiveDoc.Layers.FindName("0")    'default Layer "0"
        Dim sz = FramePageSize(study.FramePage)
        _frame_page_w = sz.Width
        _frame_page_h = sz.Height
        ' The border is the page less a margin of 1/25 of each dimension on each side. For A4
        ' portrait that gives 210 - 16.8 = 193.2 wide and 297 - 23.76 = 273.24 high.
        _frame_border_w = sz.Width - 2 * sz.Width / 25      'sheet margin on each side
        _frame_border_h = sz.Height - 2 * sz.Height / 25
        Dim origin = New MiviTro.Geometry.gPoint(b.Origin)
        _frame_block_origin = origin
        ' Translate to the block origin, scale by 0.92, then translate back. This shrinks each
        ' custom entity about the block origin, not about the drawing's zero point.
        Dim toOrigin = New MiviTro.Geometry.Matrix
        toOrigin.TranslateMatrix(-origin.x, -origin.y, 0)
        Dim DrawingScale = New MiviTro.Geometry.Matrix
        DrawingScale.ScaleMatrix(0.92, 0.92, 1)
        Dim back As New MiviTro.Geometry.Matrix
        back.TranslateMatrix(origin.x, origin.y, 0)
        For Each f As MiviTro.Professional.vdPrimaries.vdFigure In b.Entities
            If l IsNot Nothing Then f.Layer = l
            If isCustom Then
                f.Transformby(toOrigin)
                f.Transformby(DrawingScale)
                f.Transformby(back)
            Else
                ' With ByBlock colour these entities take the insert's pen colour, which
                ' DrawStudyFrame sets to black.
                f.PenColor.ByBlock = True
            End If
        Next
        If b.XProperties("HideBox") Is Nothing OrElse Not b.XProperties("HideBox") Then    'border box
            ' A negative width with a positive height makes the rectangle run left and up from the
            ' origin. That puts the origin at the border's bottom-right corner, which FrameOrigin
            ' and FrameBorderBox assume.
            Dim frameBox As New MiviTro.Professional.vdFigures.vdRect(ActiveDoc, New MiviTro.Geometry.gPoint(origin), -_frame_border_w, _frame_border_h, 0)
            frameBox.PenColor.ByBlock = True
            ' FrameTitleBox skips entities carrying this tag, so the border never counts as title
            ' content.
            frameBox.XProperties("framebox") = True  'do not fit this box
            b.Entities.AddItem(frameBox)
        End If
        ' The block name carries the frame key. Any older block with the same name is removed
        ' first so that Add does not meet a duplicate.
        b.Name = FrameInsertLabel & study.FrameKey
        Dim ob = ActiveDoc.Blocks.FindName(b.Name)
        If ob IsNot Nothing Then ActiveDoc.Blocks.RemoveItem(ob)
        ActiveDoc.Blocks.Add(b)
        If _PDViewer IsNot Nothing AndAlso _PDViewer._main IsNot Nothing Then      'save project info to the block
            DrawingFunctions.DrawingFunctions.SetProjectInfoToFrameBlock(_PDViewer._main, DrawingCommands.ModuleParentEnum.Plan, b, If(study.Description, ""), If(study.FrDoc, ""), If(study.FrSheet, ""), study.FrameKey)
            SetStudyTextsToFrameBlock(b, study, isCustom)
        End If
        b.Update()
        _frame_block = b
        _frame_title_box = FrameTitleBox(b)
        ' Clearing the insert makes DrawStudyFrame create a new one that refers to this block.
        _frame_insert = Nothing
    End Sub
    ''' <summary>
    ''' Fills the labelled text entities of the block with the study's designer, date and project
    ''' name. Empty values leave the template text as it is.
    ''' </summary>
    Private Shared Sub SetStudyTextsToFrameBlock(b As MiviTro.Professional.vdPrimaries.vdBlock, study As SelectivityStudy, isCustom As Boolean)
        For Each f As MiviTro.Professional.vdPrimaries.vdFigure In b.Entities
            Dim nx = f.XProperties.FindName("Name")    'find label
            If nx Is Nothing OrElse nx.PropValue Is Nothing Then Continue For
            Dim name = nx.PropValue.ToString
            Dim value As String = Nothing
            ' The minimum size passed on for fitting text is 40, or 95 for the project name, which
            ' gets a wider field.
            Dim minSizeToFit As Double = 40
            If name = "DESIGN_BY" Then value = study.Engineer
            If name = "DESIGN_DATE" Then value = study.StudyDate
            If name = "PROJECT_NAME" Then
                value = study.Project
                minSizeToFit = 95
            End If
            If String.IsNullOrWhiteSpace(value) Then Continue For
            If TypeOf f Is MiviTro.Professional.vdFigures.vdMText Then
                DrawingFunctions.DrawingFunctions.FixFrameText(DirectCast(f, MiviTro.Professional.vdFigures.vdMText), value, minSizeToFit, isCustom)
            ElseIf TypeOf f Is MiviTro.Professional.vdFigures.vdText Then
                DrawingFunctions.DrawingFunctions.FixFrameText(DirectCast(f, MiviTro.Professional.vdFigures.vdText), value, minSizeToFit, isCustom)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Bounds of the title content relative to the block origin, or Nothing when no entity
    ''' qualifies. Hidden and deleted entities, the tagged border box and any entity nearly as large
    ''' as the border are left out.
    ''' </summary>
    Private Function FrameTitleBox(b As MiviTro.Professional.vdPrimaries.vdBlock) As MiviTro.Geometry.Box
        Dim box As MiviTro.Geometry.Box = Nothing    'bounds of the title content of the frame block (without the border box)
        For Each f As MiviTro.Professional.vdPrimaries.vdFigure In b.Entities
            If f Is Nothing OrElse f.Deleted OrElse f.visibility <> MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.Visible OrElse f.XProperties("framebox") IsNot Nothing Then Continue For
            f.Update()
            Dim bbox = f.BoundingBox
            ' Anything at least 90% of the border's width or height is treated as an outline, not
            ' title content. Invalid bounding boxes are skipped as well.
            If bbox Is Nothing OrElse bbox.IsEmpty OrElse bbox.IsNaN OrElse bbox.IsInfinity OrElse bbox.Width >= 0.9 * _frame_border_w OrElse bbox.Height >= 0.9 * _frame_border_h Then Continue For
            If box Is Nothing Then
                box = New MiviTro.Geometry.Box(bbox)
            Else
                box.AddBox(bbox)
            End If
        Next
        If box IsNot Nothing Then
            Dim o = _frame_block_origin
            ' The box is shifted to be relative to the block origin, so it can be scaled and
            ' placed at FrameOrigin the same way the insert is.
            box = New MiviTro.Geometry.Box(New MiviTro.Geometry.gPoint(box.Min.x - o.x, box.Min.y - o.y), New MiviTro.Geometry.gPoint(box.Max.x - o.x, box.Max.y - o.y))
        End If
        Return box
    End Function
    Private ReadOnly Property FrameOrigin As MiviTro.Geometry.gPoint    'CAD-space anchor = border box bottom-right
        Get
            Return New MiviTro.Geometry.gPoint(_frame_study.FrX, _frame_study.FrY)
        End Get
    End Property
    ''' <summary>
    ''' The border in drawing space: it runs left by border width times scale and up by border
    ''' height times scale from FrameOrigin. With A4 at scale 2, x spans o.x - 386.4 to o.x and y
    ''' spans o.y to o.y + 546.48.
    ''' </summary>
    Private Function FrameBorderBox() As MiviTro.Geometry.Box    'the visible border rectangle
        Dim s = _frame_study.FrScale
        Dim o = FrameOrigin
        Return New MiviTro.Geometry.Box(New MiviTro.Geometry.gPoint(o.x - _frame_border_w * s, o.y),
                                           New MiviTro.Geometry.gPoint(o.x, o.y + _frame_border_h * s))
    End Function
    ''' <summary>
    ''' The border plus one scaled margin on every side, so the box equals the whole scaled page.
    ''' For A4 at scale 1 it is 210 wide and 297 high.
    ''' </summary>
    Public Function StudyFramePaperBox() As MiviTro.Geometry.Box     'drawing-space bounds of the full scaled sheet, margin and border
        If Not FrameShown Then Return Nothing
        Dim sc = _frame_study.FrScale
        Dim o = FrameOrigin
        Dim mx = _frame_page_w / 25   'scaled form Margin
        Dim my = _frame_page_h / 25
        Return New MiviTro.Geometry.Box(New MiviTro.Geometry.gPoint(o.x - (_frame_border_w + mx) * sc, o.y - my * sc),
                                           New MiviTro.Geometry.gPoint(o.x + mx * sc, o.y + (_frame_border_h + my) * sc))
    End Function
    Public Function StudyFramePageSize() As System.Drawing.SizeF  'Paper size in mm
        Return New System.Drawing.SizeF(_frame_page_w, _frame_page_h)
    End Function
    ''' <summary>
    ''' Title box placed on the chart with the insert's origin and scale, for hit-testing clicks on
    ''' the title.
    ''' </summary>
    Private Function FrameTitleBoxOnChart() As MiviTro.Geometry.Box
        If _frame_title_box Is Nothing Then Return Nothing
        Dim s = _frame_study.FrScale
        Dim o = FrameOrigin
        Return New MiviTro.Geometry.Box(New MiviTro.Geometry.gPoint(o.x + _frame_title_box.Min.x * s, o.y + _frame_title_box.Min.y * s),
                                           New MiviTro.Geometry.gPoint(o.x + _frame_title_box.Max.x * s, o.y + _frame_title_box.Max.y * s))
    End Function
    ''' <summary>
    ''' Scales and positions the frame so the curve data fits inside the border, in the band above
    ''' the title content, with about 6 mm to spare on each side. The result is written to the
    ''' study's FrScale, FrX and FrY.
    ''' </summary>
    Public Sub FitStudyFrame()    'new frame: centre on all the curve data (work out the scale first, then the centre)
        If _frame_study Is Nothing OrElse _frame_block Is Nothing Then Exit Sub
        ' DrawStudyFrame returns early while this flag is set, so the frame's own insert does not
        ' widen the extents it is being fitted to. The Finally block always clears the flag again.
        _frame_left_out = True    'leave the frame out of the extents
        Dim ext As MiviTro.Geometry.Box
        Try
            ext = RenderExtents()
        Finally
            _frame_left_out = False
        End Try
        If ext Is Nothing OrElse ext.IsEmpty OrElse ext.Width <= 0.0 OrElse ext.Height <= 0.0 Then Exit Sub
        Dim ct = 0.0                        'the amount of title content above the value box
        ' Title height above the origin, capped at half the border height and never negative.
        If _frame_title_box IsNot Nothing Then ct = Math.Max(0, Math.Min(_frame_title_box.Max.y, 0.5 * _frame_border_h))
        Dim w = _frame_border_w - 12          '~6mm horizontal margin each side
        Dim h = _frame_border_h - ct - 12     '~6mm vertical margin each side (the value item starts just below the title content)
        ' If the title would leave 20% of the border height or less for the data, the title is
        ' ignored and the full border height is used.
        If h <= _frame_border_h * 0.2 Then  'block title too big to fit, dont show
            ct = 0 : h = _frame_border_h - 12
        End If
        ' The larger ratio wins, so both dimensions fit. For data 1000 x 500 in an A4 border with
        ' no title: 1000 / 181.2 = 5.52 and 500 / 261.24 = 1.91, so the scale is 5.52.
        Dim s = Math.Max(ext.Width / w, ext.Height / h) 'scale always fits data from actual block sizes now
        _frame_study.FrScale = s
        Dim m = ext.MidPoint                'now fit x/y origin
        ' The border extends left from FrX, so adding half its scaled width centres the data
        ' horizontally.
        _frame_study.FrX = m.x + _frame_border_w / 2 * s
        ' Puts the data midpoint at the centre of the band between the title height and the top of
        ' the border.
        _frame_study.FrY = m.y - (ct + (_frame_border_h - ct) / 2) * s
        _frame_insert = Nothing
    End Sub
    Public Function ZoomToStudyFrame() As Boolean 'zoom to the entire sheet, with a small buffer around it
        Dim paper = StudyFramePaperBox()
        If paper Is Nothing Then Return False
        ' The padding is 2% of the sheet's larger side, added on every side.
        Dim pad = Math.Max(paper.Width, paper.Height) * 0.02
        ActiveDoc.ZoomWindow(paper.Min - New MiviTro.Geometry.gPoint(pad, pad), paper.Max + New MiviTro.Geometry.gPoint(pad, pad))
        Return True
    End Function
    Public Sub StudyFrameDeselect()
        If _frame_selected OrElse _frame_hover Then
            _frame_selected = False
            _frame_hover = False
            ActiveDoc.Redraw(True)
        End If
    End Sub
    ''' <summary>
    ''' Draws the frame insert, plus a selection or hover outline when a render is given. The insert
    ''' is cached and rebuilt only when missing, deleted or pointing at an older block. Otherwise it
    ''' is just moved and rescaled to follow the study.
    ''' </summary>
    Private Sub DrawStudyFrame(render As MiviTro.Render.vdRender)
        If _frame_left_out OrElse Not FrameShown Then Exit Sub
        Dim o = FrameOrigin, s = _frame_study.FrScale
        If _frame_insert Is Nothing OrElse _frame_insert.Deleted OrElse _frame_insert.Block IsNot _frame_block Then
            _frame_insert = New MiviTro.Professional.vdFigures.vdInsert(ActiveDoc, _frame_block, New MiviTro.Geometry.gPoint(o), 0, s, s, 1)  'draw the frame block at the right place and scale
            _frame_insert.PenColor = New MiviTro.Professional.vdObjects.vdColor(Drawing.Color.Black)
            _frame_insert.Label = FrameInsertLabel   'so it can be recognised and ignored
            _frame_insert.Update()
        ElseIf _frame_insert.InsertionPoint.x <> o.x OrElse _frame_insert.InsertionPoint.y <> o.y OrElse _frame_insert.Xscale <> s Then
            _frame_insert.InsertionPoint = New MiviTro.Geometry.gPoint(o)
            _frame_insert.Xscale = s
            _frame_insert.Yscale = s
            _frame_insert.Update()
        End If
        DrawMark(_frame_insert, render)
        ' Without a render only the insert itself is handled; the outline and grips need a render.
        If render Is Nothing Then Exit Sub
        If _frame_selected Then
            Dim bb = FrameBorderBox()
            render.PushPenstyle(Drawing.Color.DodgerBlue, 0.075)    'border box
            render.DrawBoundBox(Nothing, bb)
            render.PopPenstyle()
            ' The half-size of each grip is converted from 5 pixels, so grips stay the same size
            ' on screen at any zoom.
            Dim d = PixelsToDrawing(5)
            ' Filled square at the bottom-right corner, which is the frame origin and the move
            ' grip.
            Dim rotCor As New MiviTro.Geometry.Box(New MiviTro.Geometry.gPoint(bb.Max.X - d, bb.Min.Y - d), New MiviTro.Geometry.gPoint(bb.Max.X + d, bb.Min.Y + d))
            render.PushPenstyle(Drawing.Color.DodgerBlue, True, 255)     'move grip
            render.DrawSolidBoundBox(Nothing, rotCor)
            render.PopPenstyle()
            ' Outlined square at the top-left corner, which is the scale grip.
            Dim movCor As New MiviTro.Geometry.Box(New MiviTro.Geometry.gPoint(bb.Min.X - d, bb.Max.Y - d), New MiviTro.Geometry.gPoint(bb.Min.X + d, bb.Max.Y + d))
            render.PushPenstyle(Drawing.Color.DodgerBlue, 0.075)
            render.DrawBoundBox(Nothing, movCor)
            render.PopPenstyle()        'scale grip
        ElseIf _frame_hover Then
            render.PushPenstyle(Drawing.Color.Red, 0.075)
            render.DrawBoundBox(Nothing, FrameBorderBox())    'highlight when hovered
            render.PopPenstyle()
        End If
    End Sub
    ''' <summary>
    ''' Converts a drawing-space box to a pixel rectangle. Min and max are taken per axis so the
    ''' rectangle is valid whichever way the transform flips the axes.
    ''' </summary>
    Private Function FramePixelRect(b As MiviTro.Geometry.Box) As System.Drawing.RectangleF
        Dim m = ActiveDoc.World2PixelMatrix                       'helpers
        Dim p1 = m.Transform(b.Min), p2 = m.Transform(b.Max)
        Return System.Drawing.RectangleF.FromLTRB(Math.Min(p1.x, p2.x), Math.Min(p1.y, p2.y), Math.Max(p1.x, p2.x), Math.Max(p1.y, p2.y))
    End Function
    ''' <summary>
    ''' Hit-tests the two grips of a selected frame within a 7 pixel square. Move is checked before
    ''' Scale, and callers treat a positive result as a grip hit.
    ''' </summary>
    Private Function FrameGripAt(location As System.Drawing.Point) As Integer    'grip hit test in pixels
        If Not _frame_selected OrElse Not FrameShown Then Return FrameDrag.None
        Dim bb = FrameBorderBox()
        Dim m = ActiveDoc.World2PixelMatrix
        Const tol = 7.0
        Dim pt = m.Transform(New MiviTro.Geometry.gPoint(bb.Max.x, bb.Min.y))  'origin insertion point to move
        If Math.Abs(location.X - pt.x) <= tol AndAlso Math.Abs(location.Y - pt.y) <= tol Then Return FrameDrag.Move
        pt = m.Transform(New MiviTro.Geometry.gPoint(bb.Min.x, bb.Max.y))      'diagonal corner to scale
        If Math.Abs(location.X - pt.x) <= tol AndAlso Math.Abs(location.Y - pt.y) <= tol Then Return FrameDrag.Scale
        Return FrameDrag.None
    End Function
    ''' <summary>
    ''' True when the point lies in a 6 pixel band on either side of the border, or inside the title
    ''' box. For a border whose left edge is at x = 100, x = 104 is a hit, but x = 150 in the
    ''' interior is not unless it falls in the title.
    ''' </summary>
    Private Function FrameAt(location As System.Drawing.Point) As Boolean
        If Not FrameShown Then Return False
        Dim rc = FramePixelRect(FrameBorderBox())
        Dim x = CSng(location.X), y = CSng(location.Y)
        Const tol = 6.0F
        Dim onEdge = x >= rc.Left - tol AndAlso x <= rc.Right + tol AndAlso y >= rc.Top - tol AndAlso y <= rc.Bottom + tol
        Dim inside = x > rc.Left + tol AndAlso x < rc.Right - tol AndAlso y > rc.Top + tol AndAlso y < rc.Bottom - tol
        If onEdge AndAlso Not inside Then Return True
        Dim tb = FrameTitleBoxOnChart()
        If tb IsNot Nothing AndAlso FramePixelRect(tb).Contains(x, y) Then Return True
        Return False
    End Function
    ''' <summary>
    ''' Left-click handling. Returns True when the click belongs to the frame, so the caller can
    ''' stop there.
    ''' </summary>
    Private Function StudyFrameMouseDown(e As System.Windows.Forms.MouseEventArgs) As Boolean
        If Not FrameShown Then Return False
        If e.Button <> Windows.Forms.MouseButtons.Left Then Return False
        Dim g = FrameGripAt(e.Location)
        ' A grip starts a drag, recording the cursor, origin and scale at the start. Later moves
        ' are computed from these, so errors do not build up.
        If g > 0 Then
            BaseControl.Focus()
            _frame_drag = g
            _frame_drag_moved = False
            _frame_drag_start_cursor = ActiveDoc.CursorPos(e.Location)
            _frame_drag_start_origin = FrameOrigin
            _frame_drag_start_scale = _frame_study.FrScale
            _frame_drag_watch = System.Diagnostics.Stopwatch.StartNew()
            Return True
        End If
        If FrameAt(e.Location) Then
            BaseControl.Focus()
            _frame_selected = True      'select the frame on a click on its border or title
            _frame_hover = False
            ActiveDoc.Redraw(True)
            Return True
        End If
        ' A click elsewhere deselects the frame but returns False, so normal click handling still
        ' runs.
        If _frame_selected Then
            _frame_selected = False
            ActiveDoc.Redraw(True)
        End If
        Return False
    End Function
    Private Function StudyFrameMouseMove(e As System.Windows.Forms.MouseEventArgs) As Boolean
        ' Any drag value other than None counts as an active drag here.
        If _frame_drag Then     'drag: move or scale the frame
            If Not FrameShown OrElse e.Button <> Windows.Forms.MouseButtons.Left Then
                _frame_drag = FrameDrag.None            'mouse released outside the work pane, so drop the drag
                Return False
            End If
            Dim c = ActiveDoc.CursorPos(e.Location)
            If _frame_drag = FrameDrag.Move Then
                ' Moving shifts the origin by the cursor's travel since the drag began.
                _frame_study.FrX = _frame_drag_start_origin.x + (c.x - _frame_drag_start_cursor.x)
                _frame_study.FrY = _frame_drag_start_origin.y + (c.y - _frame_drag_start_cursor.y)
                SetCursor(System.Windows.Forms.Cursors.SizeAll)
            Else                                         'scale: project the cursor onto the frame diagonal
                Dim o = _frame_drag_start_origin
                Dim hx = -_frame_border_w * _frame_drag_start_scale, hy = _frame_border_h * _frame_drag_start_scale
                ' This reduces to the current cursor minus the start origin, while h is the vector
                ' from the origin to the top-left grip at the starting scale.
                Dim vx = (_frame_drag_start_cursor.x + (c.x - _frame_drag_start_cursor.x)) - o.x, vy = (_frame_drag_start_cursor.y + (c.y - _frame_drag_start_cursor.y)) - o.y
                ' k is the projection of the cursor onto that diagonal. Dragging exactly onto the
                ' start grip gives k = 1 and no change; halfway along the diagonal gives k = 0.5
                ' and half the scale. The bottom-right origin stays fixed.
                Dim k = (vx * hx + vy * hy) / (hx * hx + hy * hy)           'keep a minimum scale
                _frame_study.FrScale = _frame_drag_start_scale * Math.Max(0.05, k)
                SetCursor(System.Windows.Forms.Cursors.SizeNWSE)
            End If
            _frame_drag_moved = True
            ' Redraws at most once every 25 ms during a drag. MouseUp does the final redraw.
            If _frame_drag_watch Is Nothing OrElse _frame_drag_watch.ElapsedMilliseconds >= 25 Then 'live drag preview, throttled
                ActiveDoc.Redraw(True)
                _frame_drag_watch = System.Diagnostics.Stopwatch.StartNew()
            End If
            Return True
        End If
        ' A plain hover only happens with no button held.
        If e.Button <> Windows.Forms.MouseButtons.None OrElse Not FrameShown Then Return False   'plain hover: cursor and highlight
        Dim grip = FrameGripAt(e.Location)
        ' The hover highlight is shown only on an unselected frame, and a redraw happens only when
        ' the hover state changes.
        Dim inFr = Not _frame_selected AndAlso FrameAt(e.Location)      'hover border highlight
        If inFr <> _frame_hover Then
            _frame_hover = inFr
            ActiveDoc.Redraw(True)
        End If
        If grip > 0 Then
            SetCursor(If(grip = FrameDrag.Move, System.Windows.Forms.Cursors.SizeAll, Cursors.SizeNWSE))
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Ends a drag. Returns True only if a drag was active.
    ''' </summary>
    Private Function StudyFrameMouseUp(e As System.Windows.Forms.MouseEventArgs) As Boolean
        If _frame_drag = FrameDrag.None Then Return False
        _frame_drag = FrameDrag.None                    'drag ended
        ' Only a drag that actually moved or rescaled the frame reports a change.
        If _frame_drag_moved Then MarksChanged()
        _frame_drag_moved = False
        SetCursor(System.Windows.Forms.Cursors.Default)
        ActiveDoc.Redraw(True)
        Return True
    End Function
    ''' <summary>
    ''' Recognises the frame insert by the label DrawStudyFrame gives it.
    ''' </summary>
    Public Shared Function IsStudyFrameInsert(f As MiviTro.Professional.vdPrimaries.vdFigure) As Boolean
        Return TypeOf f Is MiviTro.Professional.vdFigures.vdInsert AndAlso DirectCast(f, MiviTro.Professional.vdObjects.vdPrimary).Label = FrameInsertLabel
    End Function
#End Region
#Region "TxDamage"
    ''' <summary>
    ''' Collects the transformer damage curves to draw. The list is empty when CurveType is true or
    ''' the viewer shows neither damage option. Manual selectivity uses all non-null TxDamages;
    ''' otherwise TxDamage is used, and failing that a curve is derived from the first active
    ''' device.
    ''' </summary>
    Private Function TxDamagesShown() As List(Of TransformerDamageCurve)
        Dim ds As New List(Of TransformerDamageCurve)   'what to draw depends on the type of curve
        If CurveType Then Return ds
        If _PDViewer Is Nothing OrElse Not (_PDViewer.ShowTxDamageCurve OrElse _PDViewer.ShowTxDamageShifted) Then Return ds
        If ManualSelectivity Then
            If TxDamages IsNot Nothing Then ds.AddRange(TxDamages.Where(Function(c) c IsNot Nothing))
            Return ds
        End If
        If TxDamage IsNot Nothing Then
            ds.Add(TxDamage)
            Return ds
        End If
        ' Applies only to one or two active devices whose first one is a supply.
        If ActiveDevs IsNot Nothing AndAlso ActiveDevs.Count > 0 AndAlso ActiveDevs.Count <= 2 AndAlso TypeOf ActiveDevs(0) Is supply Then
            Dim ss = DirectCast(ActiveDevs(0), supply)
            Dim isauto = SelectedSupply Is Nothing OrElse ss.UseEACProtection
            ' The upstream voltage step is used only in auto mode and only when it is positive;
            ' otherwise the step is 1.
            Dim vstep = If(isauto AndAlso ss.UpstreamVoltageStepForSelectivity > 0, ss.UpstreamVoltageStepForSelectivity, 1)
            ' While TxEdit has unsaved damage changes for this supply, its curve is used, or none
            ' at all when the supply's TxDamage is off. Otherwise the curve comes from the supply.
            Dim d = If(TxEdit IsNot Nothing AndAlso TxEdit.Source Is ss AndAlso TxEdit.DamageChanged,
                       If(ss.TxDamage, TxEdit.SupplyCurve(isauto, vstep), Nothing),
                       TransformerDamageCurve.ForSupply(ss, isauto, vstep))
            If d IsNot Nothing Then ds.Add(d)
        End If
        Return ds
    End Function
    Private Shared Function TxDamageNamePrefix(c As TransformerDamageCurve) As String   'name prefix if there are many curves shown
        ' A null or empty name gives an empty prefix; any other name gets a trailing space.
        Return If(String.IsNullOrEmpty(c.Name), "", c.Name & " ")
    End Function
    ''' <summary>
    ''' Draws each shown curve, then one legend for all of them.
    ''' </summary>
    Private Sub DrawTxDamage(render As MiviTro.Render.vdRender)
        ' Cleared on every pass so that lines from the previous draw do not remain.
        _txDamageLines.Clear()
        Dim drawn As New List(Of System.ValueTuple(Of TransformerDamageCurve, List(Of Double)))
        For Each c In TxDamagesShown()
            ' Curves with zero or negative BaseAmps are skipped and get no legend entry.
            If c.BaseAmps <= 0 Then Continue For
            drawn.Add(New System.ValueTuple(Of TransformerDamageCurve, List(Of Double))(c, DrawTxDamageCurve(c, render)))
        Next
        ' Each curve is paired with the values returned by DrawTxDamageCurve, and the legend is
        ' drawn only when at least one curve was drawn.
        If drawn.Count > 0 Then DrawTxDamageLegend(drawn, render)
    End Sub
#End Region
End Class
