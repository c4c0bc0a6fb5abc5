' Provides drawing helpers for the CAD documents: it applies display defaults to a document,
' highlights selected figures while rendering, and fills a frame block with project data.
' SetProjectInfoToFrameBlock is the main path. It walks the frame block's entities and keys each
' text by a stored "Name" extended property. It fills texts from ProjectInfo, custom attributes
' and revisions, passing long values through FixFrameText to shrink or wrap them. It refreshes
' logo images and rebuilds the revision table, then applies its deferred deletions and additions
' and updates the block. Both highlight methods first call isPrinting so that print and legend
' output stay plain.
Imports ElectricalOMCommon.DrawingCommands
Imports System.Reflection
Imports ElectricalOMCommon.Operations.CustomAttributes



Namespace DrawingFunctions
''' <summary>
''' Module members are shared, so every public field below is one process-wide value that any caller
''' can read or change; the methods of this module do not read these fields.
''' </summary>
Public Module DrawingFunctions
    ''' <summary>
    ''' Flags and settings that code elsewhere in the program sets and reads; each initializer here
    ''' is only the starting value.
    ''' </summary>
    Public ACTION_UNDER_WALL As Boolean
    Public ACTION_WALL_THICKNESS As Double = 0.3
    Public ACTION_WALL_JUSTIFICATION As MiviTro.Professional.Constants.VdConstMultilineJustification = MiviTro.Professional.Constants.VdConstMultilineJustification.Middle
    Public ACTION_SCALE_XREF As Boolean
    Public ACTION_UNDER_RECCOLUMN As Boolean
    Public ACTION_UNDER_ROOM As Boolean
    Public ACTION_SCALE_XREF_VALUE As Double = 1.0
    ''' <summary>
    ''' Holds an insert reference shared through this module; it starts as Nothing until some caller
    ''' assigns it.
    ''' </summary>
    Public ACTION_SCALE_XREF_INSERT As MiviTro.Professional.vdFigures.vdInsert = Nothing
    Public ACTION_SCALE_XREF_SCALE_X As Boolean = True
    Public ACTION_SCALE_XREF_SCALE_Y As Boolean = True
    ''' <summary>
    ''' Starting counts of 4 by 4 for ACTION_RECTARRAY_X and ACTION_RECTARRAY_Y.
    ''' </summary>
    Public ACTION_RECTARRAY_X As Integer = 4
    Public ACTION_RECTARRAY_Y As Integer = 4
    Public ACTION_POLYLINE_LINETYPE_CURVE As Boolean = False
    Public ACTION_UNDER_RECTARRAY As Boolean
    Public ACTION_BlockInOut As Integer = 1 'if out is the text in the block
    Public ACTION_UNDER_WIRING_SELECTION As Boolean
    Public ACTION_UNDER_WIRING As Boolean
    Public ACTION_BlockAngleInOut As Double
    Public ACTION_BlockInsertionPoint As MiviTro.Geometry.gPoint
    Public ACTION_UNDER_VERTEXINSETION As Boolean


    ''' <summary>
    ''' Builds the suffix that SetProjectInfoToFrameBlock appends to the "LocalCustomAttributes"
    ''' layer property name, so each frame block carrying a Block_GUID reads its own attribute set
    ''' from a layer.
    ''' </summary>
    Public Function GetBlockAttributesXPropName(_block As MiviTro.Professional.vdPrimaries.vdBlock)
        ' With a GUID "abc" the suffix is "_abc" and the key becomes "LocalCustomAttributes_abc";
        ' with no GUID the empty suffix leaves the plain key "LocalCustomAttributes".
        If (_block.XProperties.item("Block_GUID")) IsNot Nothing Then
            Return "_" & _block.XProperties.item("Block_GUID")
        Else
            Return ""
        End If

    End Function


    ''' <summary>
    ''' Applies the shared look to a document; parentModule only decides whether the draw timer
    ''' below is changed.
    ''' </summary>
    Public Sub SetActiveDocDefaults(ActiveDoc As MiviTro.Professional.vdObjects.vdDocument, Optional parentModule As DrawingCommands.ModuleParentEnum = ModuleParentEnum.Schematic)

        ' The background and the cursor axis, pick, reference-cross and rubber-band colors all use
        ' the same dark grey RGB(51, 51, 51), so those cursor aids take the background's color.
        ActiveDoc.Palette.Background = Color.FromArgb(51, 51, 51)
        ActiveDoc.GlobalRenderProperties.CursorAxisColor = Color.FromArgb(51, 51, 51)
        ActiveDoc.GlobalRenderProperties.CursorPickColor = Color.FromArgb(51, 51, 51)
        ActiveDoc.GlobalRenderProperties.ReferenceCrossColor = Color.FromArgb(51, 51, 51)
        ActiveDoc.GlobalRenderProperties.RubberBandColor = Color.FromArgb(51, 51, 51)
        ' A transparent preview color leaves hovered figures as they are, while the selecting
        ' window is drawn in royal blue.
        ActiveDoc.GlobalRenderProperties.SelectionPreviewColor = Color.Transparent
        ActiveDoc.GlobalRenderProperties.SelectingWindowColor = System.Drawing.Color.RoyalBlue

        ' Plan documents keep whatever TimerBreakForDraw value they already have; every other
        ' module gets 85.
        If parentModule <> ModuleParentEnum.Plan Then
            ActiveDoc.GlobalRenderProperties.TimerBreakForDraw = 85
        End If
    End Sub

    ''' <summary>
    ''' Returns True when the render uses one of the listed pen-style or legend display modes, which
    ''' both highlight methods treat as printed or plotted output that must not be highlighted.
    ''' </summary>
    Public Function isPrinting(render As MiviTro.Render.vdRender) As Boolean
        If render.Display = MiviTro.Render.vdRender.DisplayMode.ModePenStyleBlackOnWhite OrElse render.Display = MiviTro.Render.vdRender.DisplayMode.ModeLegend OrElse render.Display = MiviTro.Render.vdRender.DisplayMode.ModeLegendInBaseColor OrElse render.Display = MiviTro.Render.vdRender.DisplayMode.ModeLegendInPlotStyleOrMonoColor OrElse render.Display = MiviTro.Render.vdRender.DisplayMode.ModePenStyleMonoColor OrElse render.Display = MiviTro.Render.vdRender.DisplayMode.ModePenStyleBaseColor OrElse render.Display = MiviTro.Render.vdRender.DisplayMode.ModePenStyleInPlotStyle Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Draws a highlight over f only when f is in the given selection; with a Nothing selection
    ''' nothing is drawn.
    ''' </summary>
    Public Sub HighlightSelectedFigure(f As MiviTro.Professional.vdPrimaries.vdFigure, render As MiviTro.Render.vdRender, selection As MiviTro.Professional.vdCollections.vdSelection)
        ' No highlight is drawn in print or legend display modes.
        If isPrinting(render) Then
            Return
        End If
        If selection IsNot Nothing Then
            If selection.FindItem(f) Then
                ' Inserts whose block name starts with "DXF_" get a translucent box over their
                ' bounding box instead of a redraw of their geometry.
                If (TypeOf (f) Is MiviTro.Professional.vdFigures.vdInsert) AndAlso CType(f, MiviTro.Professional.vdFigures.vdInsert).Block IsNot Nothing AndAlso CType(f, MiviTro.Professional.vdFigures.vdInsert).Block.Name.StartsWith("DXF_") Then
                    ' The highlight pen uses a royal blue color and the document's "SOLID" line
                    ' type, so that line type must exist in the document.
                    Dim highlightStyle As New MiviTro.Render.vdGdiPenStyle(Color.RoyalBlue, 100)
                    highlightStyle.LineType = f.Document.LineTypes.FindName("SOLID").GetgrLineType
                    highlightStyle.SetLwWidth(158, Nothing)
                    ' Alpha blending of 50 makes the filled box see-through, so the inserted
                    ' geometry stays visible beneath it.
                    highlightStyle.AlphaBlending = 50
                    ' The Push here and the Pop after drawing must stay paired around the drawing;
                    ' between them the locked pen style overrides each entity's own style, and it
                    ' is cleared before the Pop.
                    f.Document.FreezeEntityDrawEvents.Push(True)
                    render.LockPenStyle = highlightStyle
                    ' DrawSolidBoundBox fills the insert's bounding box rather than drawing each
                    ' of its entities.
                    render.DrawSolidBoundBox(Nothing, f.BoundingBox)
                    render.LockPenStyle = Nothing
                    f.Document.FreezeEntityDrawEvents.Pop()
                    highlightStyle = Nothing


                Else
                    ' Every other selected figure is drawn a second time with the same blue solid
                    ' pen locked on the render, which traces its outline in the highlight color.
                    Dim highlightStyle As New MiviTro.Render.vdGdiPenStyle(Color.RoyalBlue, 100)
                    highlightStyle.LineType = f.Document.LineTypes.FindName("SOLID").GetgrLineType
                    highlightStyle.SetLwWidth(158, Nothing)
                    f.Document.FreezeEntityDrawEvents.Push(True)
                    render.LockPenStyle = highlightStyle
                    ' f.Draw runs with LockPenStyle set, so the figure is drawn in the highlight
                    ' pen instead of its own colors.
                    f.Draw(render)
                    render.LockPenStyle = Nothing
                    f.Document.FreezeEntityDrawEvents.Pop()
                    highlightStyle = Nothing
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Highlights one figure in a caller-chosen color without checking any selection; the pen width
    ''' here is set with 120 instead of the 158 used above.
    ''' </summary>
    Public Sub HighlightSelectedSingleFigure(f As MiviTro.Professional.vdPrimaries.vdFigure, render As MiviTro.Render.vdRender, ByVal color As System.Drawing.Color)
        If isPrinting(render) Then
            Return
        End If
        ' Any figure that is not an insert, or an insert with no block or with a block name not
        ' starting with "DXF_", is redrawn; "DXF_" inserts get no highlight at all from this
        ' method.
        If Not (TypeOf (f) Is MiviTro.Professional.vdFigures.vdInsert) OrElse CType(f, MiviTro.Professional.vdFigures.vdInsert).Block Is Nothing OrElse Not CType(f, MiviTro.Professional.vdFigures.vdInsert).Block.Name.StartsWith("DXF_") Then
            Dim highlightStyle As New MiviTro.Render.vdGdiPenStyle(color, 100)
            highlightStyle.LineType = f.Document.LineTypes.FindName("SOLID").GetgrLineType
            highlightStyle.SetLwWidth(120, Nothing)
            f.Document.FreezeEntityDrawEvents.Push(True)
            render.LockPenStyle = highlightStyle
            f.Draw(render)
            render.LockPenStyle = Nothing
            f.Document.FreezeEntityDrawEvents.Pop()
            highlightStyle = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Places the project logo into a frame block. It uses the first rectangle that carries a
    ''' "Logo" extended property, and the logo image is scaled to fill that rectangle.
    ''' </summary>
    Public Sub FixFrameLogo(ByVal _block As MiviTro.Professional.vdPrimaries.vdBlock)
        ' Leaves the block untouched when either the block or the project data is missing.
        If _block Is Nothing OrElse _ProjectData(False) Is Nothing Then Return
        Dim ProjectInfo = _ProjectData(False).ProjectInfo
        If ProjectInfo Is Nothing Then Return
        Dim InsertsList = New List(Of MiviTro.Professional.vdPrimaries.vdFigure)
        ' The loop ends at the first "Logo" rectangle, through Exit Sub or Return; if there is no
        ' such rectangle, nothing is added.
        For Each ge As MiviTro.Professional.vdPrimaries.vdFigure In _block.Entities
            If TypeOf (ge) Is MiviTro.Professional.vdFigures.vdInsert Then
                InsertsList.Add(ge)
            ElseIf TypeOf (ge) Is MiviTro.Professional.vdFigures.vdRect AndAlso ge.XProperties.FindName("Logo") IsNot Nothing Then
                Dim r = CType(ge, MiviTro.Professional.vdFigures.vdRect)

                ' A missing, empty or nonexistent logo path ends the method before any block,
                ' image definition or image is created.
                If ProjectInfo.LogoDir Is Nothing OrElse ProjectInfo.LogoDir.Length <= 0 OrElse Not System.IO.File.Exists(ProjectInfo.LogoDir) Then
                    Exit Sub
                End If

                ' The image goes into its own block named "_logo_", so it can be placed and scaled
                ' through a single insert.
                Dim AddedbButtonBlock = New MiviTro.Professional.vdPrimaries.vdBlock(_block.Document, "_logo_")
                Dim AddedImageDef As MiviTro.Professional.vdPrimaries.vdImageDef
                AddedImageDef = New MiviTro.Professional.vdPrimaries.vdImageDef(_block.Document, "Logo")
                AddedImageDef.FileName = ProjectInfo.LogoDir
                _block.Document.Images.Add(AddedImageDef)
                AddedImageDef.Update()
                Dim AddedInsert = New MiviTro.Professional.vdFigures.vdInsert(_block.Document)
                ' The image sits at the origin of its block with scale 1 and rotation 0, so the
                ' block's bounding box is the image's own extent.
                Dim AddedImage As New MiviTro.Professional.vdFigures.vdImage(_block.Document, AddedImageDef, New MiviTro.Geometry.gPoint, 1, 0.0)
                AddedImage.Update()
                AddedbButtonBlock.Entities.Add(AddedImage)
                ' The block is added to the document's block table and updated before its bounding
                ' box is read for the scale factors.
                _block.Document.Blocks.AddItem(AddedbButtonBlock)
                AddedbButtonBlock.Update()

                Dim lockBlock As MiviTro.Professional.vdPrimaries.vdBlock

                lockBlock = AddedbButtonBlock
                If lockBlock Is Nothing Then
                    Exit Sub
                End If
                Dim insLock As MiviTro.Professional.vdFigures.vdInsert = Nothing
                ' Scale factors stretch the logo block to the rectangle; a 40 by 20 rectangle and
                ' a 400 by 200 image give X and Y scales of 0.1, placed at the rectangle's
                ' lower-left corner.
                insLock = New MiviTro.Professional.vdFigures.vdInsert(_block.Document, lockBlock, r.BoundingBox.Min, 0, r.BoundingBox.Width / lockBlock.BoundingBox.Width, r.BoundingBox.Height / lockBlock.BoundingBox.Height, 1)
                _block.Entities.Add(insLock)
                ' Only one logo insert is added per call.
                Return
            End If
        Next
    End Sub

    ''' <summary>
    ''' Sets an MText's text and, unless isCustom is True, shrinks and then wraps it until its
    ''' height fits near the template's original height; the width_limit argument is not read by
    ''' this version.
    ''' </summary>
    Public Sub FixFrameText(t As MiviTro.Professional.vdFigures.vdMText, txt As String, width_limit As Double, ByVal isCustom As Boolean)
        ' On the first call the original "y|height" is stored in Label, so later calls always
        ' start from the template values instead of the already shrunk ones.
        If t.Label Is Nothing OrElse t.Label.Length = 0 Then
            t.Label = t.InsertionPoint.y & "|" & t.Height
        End If
        ' Label is split on "|": part 0 is the original insertion Y, part 1 the original height.
        Dim OriginTextHeight = CDbl(t.Label.Split("|")(1))
        Dim OriginTextVpos = CDbl(t.Label.Split("|")(0))
        t.TextString = txt
        ' Custom frames only receive the new text and keep their own height and position.
        If Not isCustom Then
            Dim Height2 = OriginTextHeight * 0.85
            Dim Height3 = OriginTextHeight * 0.75

            ' Restores the original height and Y before measuring, so the shrinking steps never
            ' compound across repeated calls.
            If t.Height <> OriginTextHeight Then
                t.Height = OriginTextHeight
                t.InsertionPoint.y = OriginTextVpos
            End If
            ' Length = Nothing compares the length with 0, so Nothing and empty text skip the
            ' fitting and keep the original size.
            If Not txt Is Nothing AndAlso Not txt.Length = Nothing Then
                Dim txt_len = txt.Length
                t.Update()
                ' The test is the bounding height: text that wraps onto more lines grows past 1.3
                ' times the original height.
                If t.BoundingBox.Height > OriginTextHeight * 1.3 Then
                    t.Height = Height2
                    ' Each smaller height raises the insertion point by half that height. With an
                    ' original height 2.5 at Y 100, the 0.85 step gives height 2.125 at Y
                    ' 101.0625, and the 0.75 step gives 1.875 at Y 100.9375.
                    t.InsertionPoint.y = OriginTextVpos + Height2 / 2

                    t.Update()
                    If t.BoundingBox.Height > OriginTextHeight * 1.3 Then
                        t.Height = Height3
                        t.InsertionPoint.y = OriginTextVpos + Height3 / 2

                        t.Update()
                        ' At the smallest height the test is stricter, 1.1 times the original,
                        ' before the text is split.
                        If t.BoundingBox.Height > OriginTextHeight * 1.1 Then


                            ' CInt rounds half to even, so an 11-character text breaks after 6
                            ' characters and a 9-character text after 4.
                            Dim breakLen = CInt(txt_len / 2)
                            t.TextString = txt.Substring(0, breakLen)
                            t.TextString &= vbCrLf & txt.Substring(breakLen, txt_len - breakLen)
                            ' The two-line text is raised by a full Height3, so with the example
                            ' above it sits at Y 101.875.
                            t.InsertionPoint.y = OriginTextVpos + Height3

                            t.Update()
                        End If
                    End If


                End If
            End If
        End If


    End Sub
    ''' <summary>
    ''' Does the same fitting for single-line text, but its test is the bounding width against
    ''' width_limit, and its steps are 0.7 and 0.6 of the original height.
    ''' </summary>
    Public Sub FixFrameText(t As MiviTro.Professional.vdFigures.vdText, txt As String, width_limit As Double, isCustom As Boolean)
        If t.Label Is Nothing OrElse t.Label.Length = 0 Then
            t.Label = t.InsertionPoint.y & "|" & t.Height
        End If
        Dim OriginTextHeight = CDbl(t.Label.Split("|")(1))
        Dim OriginTextVpos = CDbl(t.Label.Split("|")(0))
        t.TextString = txt
        If Not isCustom Then
            ' For an original height 2.5 at Y 100, the steps give 1.75 at Y 100.875, then 1.5 at Y
            ' 100.75.
            Dim Height2 = OriginTextHeight * 0.7
            Dim Height3 = OriginTextHeight * 0.6


            If t.Height <> OriginTextHeight Then
                t.Height = OriginTextHeight
                t.InsertionPoint.y = OriginTextVpos
            End If
            If Not txt Is Nothing AndAlso Not txt.Length = Nothing Then
                Dim txt_len = txt.Length
                t.Update()
                ' Width is checked after each Update, so every step measures the text at its new
                ' height.
                If t.BoundingBox.Width > width_limit Then
                    t.Height = Height2
                    t.InsertionPoint.y = OriginTextVpos + Height2 / 2
                    t.Update()
                    If t.BoundingBox.Width > width_limit Then
                        t.Height = Height3
                        t.InsertionPoint.y = OriginTextVpos + Height3 / 2
                        t.Update()
                        If t.BoundingBox.Width > width_limit Then

                            ' Text that is still too wide at 0.6 of the original height is broken
                            ' into two lines at half its length, with the same half-to-even
                            ' rounding as the MText version.
                            Dim breakLen = CInt(txt_len / 2)
                            t.TextString = txt.Substring(0, breakLen)
                            t.TextString &= vbCrLf & txt.Substring(breakLen, txt_len - breakLen)
                            ' The two lines are raised by Height3 over the original Y, giving Y
                            ' 101.5 in the example above.
                            t.InsertionPoint.y = OriginTextVpos + Height3
                            t.Update()
                        End If
                    End If


                End If
            End If
        End If


    End Sub
    ''' <summary>
    ''' Fills a frame (title block) block with project data. Each MText or Text is matched by its
    ''' stored Name, by custom-attribute markers or by revision markers. LayerName selects the
    ''' layer-local attribute values, and Details, DocNo and SheetNo fill their own fields.
    ''' </summary>
    Public Sub SetProjectInfoToFrameBlock(_main As Object, moduleParent As ModuleParentEnum, ByRef _block As MiviTro.Professional.vdPrimaries.vdBlock, Details As String, DocNo As String, SheetNo As String, Optional LayerName As String = Nothing)
        If _block Is Nothing Then Return
        ' With no project data, or with no ProjectInfo, the block is only updated and its contents
        ' stay unchanged.
        If _ProjectData(_main) Is Nothing Then
            _block.Update()
            Return
        End If
        ' A block whose "IsFrame" property is True is passed as isCustom to FixFrameText, so its
        ' texts are set without resizing.
        Dim IsFrame As Boolean = _block.XProperties.item("IsFrame") IsNot Nothing AndAlso _block.XProperties.item("IsFrame")
        Dim ProjectInfo As ProjectInfo = _ProjectData(_main).ProjectInfo
        Dim ProjectData = _ProjectData(_main)
        ' _main is typed Object, so this member chain is resolved late-bound at run time.
        Dim prootForStamp = _main._schematics_control._ptr_root
        If ProjectInfo Is Nothing Then
            _block.Update()
            Return
        End If
        ' Removals and additions are collected here and applied after the loop, because the entity
        ' collection cannot change while For Each walks it.
        Dim objectsToDelete = New List(Of MiviTro.Professional.vdPrimaries.vdFigure)
        Dim legendTableOBJ = New List(Of MiviTro.Professional.vdPrimaries.vdFigure)
        Dim InsertsList = New List(Of MiviTro.Professional.vdPrimaries.vdFigure)
        ' Inserts are only gathered here and deleted after the loop; images, MTexts and Texts are
        ' updated in place.
        For Each ge As MiviTro.Professional.vdPrimaries.vdFigure In _block.Entities
            If TypeOf (ge) Is MiviTro.Professional.vdFigures.vdInsert Then
                InsertsList.Add(ge)
            ElseIf TypeOf (ge) Is MiviTro.Professional.vdFigures.vdImage Then

                ' The "logo" image is reloaded from the project logo path, and a missing file
                ' makes it fall back to the global logo file; this also rewrites
                ' ProjectInfo.LogoDir.
                If ge.XProperties.FindName("logo") IsNot Nothing Then
                    If Not System.IO.File.Exists(ProjectInfo.LogoDir) Then
                        ProjectInfo.LogoDir = GlobalData.LogoFile
                    End If
                    Dim img = CType(ge, MiviTro.Professional.vdFigures.vdImage)
                    ' The image bytes are copied into the existing image definition, so every
                    ' figure sharing that definition shows the new logo.
                    img.ImageDefinition.InternalSetBytes(New MiviTro.Geometry.ByteArray(ImageToByte(Image.FromFile(ProjectInfo.LogoDir), Nothing)))
                    img.ImageDefinition.Update()
                    img.Update()
                ElseIf ge.XProperties.FindName("logo2") IsNot Nothing Then

                    ' The second logo is shown only when the project enables it and its file
                    ' exists; otherwise the figure is made invisible rather than removed.
                    If ProjectInfo.UseLogo2 AndAlso System.IO.File.Exists(ProjectInfo.Logo2) Then
                        Dim img = CType(ge, MiviTro.Professional.vdFigures.vdImage)
                        ' An image definition named "logo2" is reused when present and created
                        ' once otherwise, so repeated calls do not pile up definitions.
                        Dim imgdef = ge.Document.Images.FindName("logo2")
                        If imgdef Is Nothing Then
                            imgdef = New MiviTro.Professional.vdPrimaries.vdImageDef(img.Document, "logo2")
                            img.Document.Images.Add(imgdef)
                        End If
                        img.ImageDefinition = imgdef
                        imgdef.InternalSetBytes(New MiviTro.Geometry.ByteArray(ImageToByte(Image.FromFile(ProjectInfo.Logo2), Nothing)))
                        imgdef.Update()
                        ge.visibility = MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.Visible
                        img.Update()
                    Else
                        ge.visibility = MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.Invisible
                    End If
                End If

            ElseIf TypeOf (ge) Is MiviTro.Professional.vdFigures.vdMText Then
                Dim t = CType(ge, MiviTro.Professional.vdFigures.vdMText)
                ' On the first pass the template text itself becomes the "Name" key. Later passes
                ' still find the field after TextString has been replaced, so a template text must
                ' read exactly one of the names tested below.
                If t.XProperties.FindName("Name") Is Nothing Then
                    Dim xProp = New MiviTro.Professional.vdObjects.vdXProperty
                    xProp.Name = "Name"
                    xProp.PropValue = t.TextString
                    t.XProperties.Add(xProp)
                End If

                Dim txName As String = t.XProperties.FindName("Name").PropValue

                ' Marker properties are checked before Name, in this order: CAL, CAG, then RV_N,
                ' RV_D, RV_B and RV_C. The first one present decides the text.
                If t.XProperties("CAL") IsNot Nothing Then
                    Dim ck = t.XProperties("CAGUID")
                    ' The text is cleared first, so it stays empty when no attribute value is
                    ' found.
                    t.TextString = ""


                    Dim readed_ok = False
                    Dim GlobalCustomAttributes As Dictionary(Of String, String)
                    If _block.Document.Layers IsNot Nothing Then
                        For Each lay As MiviTro.Professional.vdPrimaries.vdLayer In _block.Document.Layers
                            ' Only a layer whose Layer_GUID equals LayerName and which carries
                            ' this block's suffixed attribute property is read.
                            If lay.XProperties("Layer_GUID") IsNot Nothing AndAlso lay.XProperties("Layer_GUID").ToString.Equals(LayerName) AndAlso lay.XProperties.item("LocalCustomAttributes" & GetBlockAttributesXPropName(_block)) IsNot Nothing Then
                                Try
                                    ' The property holds a JSON object of string keys to string
                                    ' values; a parse failure is swallowed and leaves the
                                    ' dictionary as Nothing.
                                    Dim dic_obj = System.Text.Json.JsonSerializer.Deserialize(Of Dictionary(Of String, String))(lay.XProperties.item("LocalCustomAttributes" & GetBlockAttributesXPropName(_block)))
                                    GlobalCustomAttributes = dic_obj
                                Catch
                                End Try
                                ' The search stops at the first matching layer, even when its JSON
                                ' failed to parse.
                                Exit For
                            End If
                        Next
                        ' An empty dictionary, or one without the key in CAGUID, leaves readed_ok
                        ' False so the fallback below runs.
                        If Not GlobalCustomAttributes Is Nothing AndAlso GlobalCustomAttributes.ContainsKey(ck) Then
                            t.TextString = GlobalCustomAttributes(ck)
                            readed_ok = True
                        End If
                    End If
                    ' As a fallback, the value comes from the root object's attribute table, keyed
                    ' by CAGUID, then by layer name, taking the first entry.
                    If Not readed_ok AndAlso prootForStamp.LocalCustomAttributes IsNot Nothing AndAlso prootForStamp.LocalCustomAttributes.ContainsKey(ck) Then
                        Dim ca_att = CType(prootForStamp.LocalCustomAttributes(ck), CustomAttribute)
                        If Not LayerName Is Nothing AndAlso Not ck Is Nothing AndAlso Not ca_att.LayerValues Is Nothing AndAlso ca_att.LayerValues.ContainsKey(LayerName) Then
                            t.TextString = ca_att.LayerValues(LayerName)(0)
                        End If
                    End If
                ElseIf t.XProperties("CAG") IsNot Nothing Then
                    Dim ck = t.XProperties("CAGUID")

                    ' Global attributes map a CAGUID to a tuple, and the tuple's second string is
                    ' what gets shown.
                    Dim _dic As Dictionary(Of String, (String, String, Boolean)) = ProjectData.GlobalCustomAttributes
                    If Not ck Is Nothing AndAlso _dic IsNot Nothing AndAlso _dic.ContainsKey(ck) Then
                        t.TextString = _dic(ck).Item2
                    Else
                        t.TextString = ""
                    End If
                ElseIf t.XProperties("RV_N") IsNot Nothing Then
                    ' The RV_ number counts back from the newest revision. With 3 revisions, 1
                    ' picks index 2, the last one, and 3 picks index 0. A number of 4 or more
                    ' fails the count test and gives an empty text.
                    Dim rv_n As Integer = t.XProperties("RV_N")
                    If ProjectInfo.ProjectRevisions.Count > rv_n - 1 Then
                        t.TextString = ProjectInfo.ProjectRevisions((ProjectInfo.ProjectRevisions.Count) - rv_n).Revision
                    Else
                        t.TextString = ""
                    End If
                ElseIf t.XProperties("RV_D") IsNot Nothing Then
                    Dim rv_n As Integer = t.XProperties("RV_D")
                    If ProjectInfo.ProjectRevisions.Count > rv_n - 1 Then
                        t.TextString = ProjectInfo.ProjectRevisions((ProjectInfo.ProjectRevisions.Count) - rv_n).RevisionDate
                    Else
                        t.TextString = ""
                    End If


                ElseIf t.XProperties("RV_B") IsNot Nothing Then
                    Dim rv_n As Integer = t.XProperties("RV_B")
                    If ProjectInfo.ProjectRevisions.Count > rv_n - 1 Then
                        t.TextString = ProjectInfo.ProjectRevisions((ProjectInfo.ProjectRevisions.Count) - rv_n).RevisionBy
                    Else
                        t.TextString = ""
                    End If
                ElseIf t.XProperties("RV_C") IsNot Nothing Then
                    Dim rv_n As Integer = t.XProperties("RV_C")
                    If ProjectInfo.ProjectRevisions.Count > rv_n - 1 Then
                        t.TextString = ProjectInfo.ProjectRevisions((ProjectInfo.ProjectRevisions.Count) - rv_n).RevisionComment
                    Else
                        t.TextString = ""
                    End If
                ElseIf txName = "DYNAMIC_REVISIONS_TABLE" Then
                    ' The marker text itself is hidden, and its insertion point and height anchor
                    ' the revision table that is built from scratch on each call.
                    t.visibility = MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.Invisible
                    ' Entities tagged "_leg_tbl" by an earlier call are marked deleted and queued
                    ' for removal, so the table is never duplicated.
                    For Each et As MiviTro.Professional.vdPrimaries.vdFigure In _block.Entities
                        If et.XProperties("_leg_tbl") IsNot Nothing Then
                            et.Deleted = True
                            objectsToDelete.Add(et)
                        End If
                    Next
                    ' With no revisions, no new table is built, and the old one is still removed.
                    If ProjectInfo.ProjectRevisions.Count > 0 Then
                        Dim xpos As Double = t.InsertionPoint.x
                        ' Rows begin two text heights below the marker and step down by two
                        ' heights each. With height 2.5 and Y 50, rows sit at Y 45, 40 and 35.
                        Dim ypos As Double = t.InsertionPoint.y - t.Height * 2
                        Dim e = New MiviTro.Professional.vdCollections.vdSelection
                        Dim holder = t.Height
                        Dim doc = _block.Document
                        Dim ri As Integer
                        ri = 0
                        ' Each column lists the revisions from newest to oldest, so every column
                        ' shares the same row order.
                        For Each item In ProjectInfo.ProjectRevisions.ToArray.Reverse
                            ' The selection e only gathers the new figures to measure their
                            ' combined bounds; it does not add them to the block.
                            Dim tx = New MiviTro.Professional.vdFigures.vdMText(doc, item.Revision, New MiviTro.Geometry.gPoint(xpos, ypos + -1 * ri * (2 * holder)), holder)
                            e.Add(tx)
                            tx.XProperties("_leg_tbl") = True
                            legendTableOBJ.Add(tx)
                            ri += 1
                        Next
                        If e.Count > 0 Then
                            ' A vertical line one text height right of everything gathered so far
                            ' runs from the top right down to the bottom right, closing the
                            ' current column.
                            Dim line = New MiviTro.Professional.vdFigures.vdLine(doc, e.GetBoundingBox.Max + New MiviTro.Geometry.gPoint(holder, 0), e.GetBoundingBox.LowerRight + New MiviTro.Geometry.gPoint(holder, 0))
                            e.Add(line)
                            line.XProperties("_leg_tbl") = True
                            legendTableOBJ.Add(line)
                        End If


                        ' Because e now includes that line, the next column starts one more height
                        ' to its right; the Revision, By, Date and Comment columns repeat this
                        ' step.
                        xpos = e.GetBoundingBox.Max.x + holder
                        ri = 0
                        For Each item In ProjectInfo.ProjectRevisions.ToArray.Reverse
                            Dim tx = New MiviTro.Professional.vdFigures.vdMText(doc, item.RevisionBy, New MiviTro.Geometry.gPoint(xpos, ypos + -1 * ri * (2 * holder)), holder)
                            e.Add(tx)
                            ri += 1
                            tx.XProperties("_leg_tbl") = True
                            legendTableOBJ.Add(tx)
                        Next
                        If e.Count > 0 Then
                            Dim line = New MiviTro.Professional.vdFigures.vdLine(doc, e.GetBoundingBox.Max + New MiviTro.Geometry.gPoint(holder, 0), e.GetBoundingBox.LowerRight + New MiviTro.Geometry.gPoint(holder, 0))
                            e.Add(line)
                            line.XProperties("_leg_tbl") = True
                            legendTableOBJ.Add(line)
                        End If


                        xpos = e.GetBoundingBox.Max.x + holder
                        ri = 0
                        For Each item In ProjectInfo.ProjectRevisions.ToArray.Reverse
                            Dim tx = New MiviTro.Professional.vdFigures.vdMText(doc, item.RevisionDate, New MiviTro.Geometry.gPoint(xpos, ypos + -1 * ri * (2 * holder)), holder)
                            e.Add(tx)
                            ri += 1
                            tx.XProperties("_leg_tbl") = True
                            legendTableOBJ.Add(tx)
                        Next
                        If e.Count > 0 Then
                            Dim line = New MiviTro.Professional.vdFigures.vdLine(doc, e.GetBoundingBox.Max + New MiviTro.Geometry.gPoint(holder, 0), e.GetBoundingBox.LowerRight + New MiviTro.Geometry.gPoint(holder, 0))
                            e.Add(line)
                            line.XProperties("_leg_tbl") = True
                            legendTableOBJ.Add(line)
                        End If

                        xpos = e.GetBoundingBox.Max.x + holder
                        ri = 0
                        For Each item In ProjectInfo.ProjectRevisions.ToArray.Reverse
                            Dim tx = New MiviTro.Professional.vdFigures.vdMText(doc, item.RevisionComment, New MiviTro.Geometry.gPoint(xpos, ypos + -1 * ri * (2 * holder)), holder)
                            e.Add(tx)
                            ri += 1
                            tx.XProperties("_leg_tbl") = True
                            legendTableOBJ.Add(tx)
                        Next
                        If e.Count > 0 Then
                            ' The table frame is the combined bounds grown by one text height on
                            ' every side.
                            Dim bb = New MiviTro.Geometry.Box(e.GetBoundingBox)
                            bb.AddPoint(bb.Min - New MiviTro.Geometry.gPoint(holder, holder))
                            bb.AddPoint(bb.Max + New MiviTro.Geometry.gPoint(holder, holder))
                            ' This first rectangle and rr2 are only added to e to widen its bounds
                            ' for the header and outer frame; neither is tagged or added to the
                            ' block.
                            Dim rr = New MiviTro.Professional.vdFigures.vdRect(doc, bb.Min, bb.Width, bb.Height, 0)
                            e.Add(rr)
                            ' The header strip, two heights tall, sits on the frame's upper-left
                            ' corner, and the header text is centered one height above the strip's
                            ' midpoint.
                            Dim rr2 = New MiviTro.Professional.vdFigures.vdRect(doc, bb.UpperLeft, bb.Width, 2 * holder, 0)
                            e.Add(rr2)
                            Dim mtx = New MiviTro.Professional.vdFigures.vdMText(doc, "REVISION  -  BY  -  DATE  -  COMMENT", rr2.BoundingBox.MidPoint + New MiviTro.Geometry.gPoint(0, holder), holder)
                            mtx.HorJustify = MiviTro.Professional.Constants.VdConstHorJust.VdTextHorCenter
                            e.Add(mtx)
                            mtx.XProperties("_leg_tbl") = True
                            legendTableOBJ.Add(mtx)
                            ' The outer frame is recomputed around the header and grown by one
                            ' more height on every side, and only this rectangle is tagged and
                            ' kept.
                            bb = New MiviTro.Geometry.Box(e.GetBoundingBox)
                            bb.AddPoint(bb.Min - New MiviTro.Geometry.gPoint(holder, holder))
                            bb.AddPoint(bb.Max + New MiviTro.Geometry.gPoint(holder, holder))
                            rr = New MiviTro.Professional.vdFigures.vdRect(doc, bb.Min, bb.Width, bb.Height, 0)
                            e.Add(rr)
                            rr.XProperties("_leg_tbl") = True
                            legendTableOBJ.Add(rr)
                            ' A horizontal line three heights below the outer frame's top
                            ' separates the header from the rows.
                            Dim l3 = New MiviTro.Professional.vdFigures.vdLine(doc, bb.UpperLeft - New MiviTro.Geometry.gPoint(0, holder * 3), bb.Max - New MiviTro.Geometry.gPoint(0, holder * 3))
                            l3.XProperties("_leg_tbl") = True
                            legendTableOBJ.Add(l3)
                        End If
                    End If
                ElseIf txName = "PROJECT_NO" Then
                    t.TextString = ProjectInfo.ProjectNo
                ElseIf txName = "PROJECT_DOC_NO" Then
                    t.TextString = ProjectInfo.DocNo
                ElseIf txName = "PROJECT_STATUS" Then
                    t.TextString = ProjectInfo.Status
                ElseIf txName = "PROJECT_STAGE" Then
                    t.TextString = ProjectInfo.Stage
                ElseIf txName = "PROJECT_SUBTITLE_LABEL" Then
                    ' A lang value of "_en" gives English labels; any other value gives Greek
                    ' labels.
                    If lang = "_en" Then
                        t.TextString = "Details:"
                    Else
                        t.TextString = "Λεπτομέρειες:"
                    End If
                ElseIf txName = "PROJECT_SUBTITLE" Then
                    ' In the Schematic module a non-empty Scenario is put before Details, joined
                    ' by " - ".
                    If moduleParent = DrawingCommands.ModuleParentEnum.Schematic AndAlso ProjectInfo.Scenario IsNot Nothing AndAlso ProjectInfo.Scenario.Length > 0 Then
                        ' The numbers passed to FixFrameText are width limits; for MText that
                        ' argument is not read, so only the height test applies.
                        FixFrameText(t, ProjectInfo.Scenario & " - " & Details, 70, IsFrame)
                    Else
                        FixFrameText(t, Details, 70, IsFrame)
                    End If
                ElseIf txName = "PROJECT_NAME_LABEL" Then
                    If lang = "_en" Then
                        t.TextString = "Project description:"
                    Else
                        t.TextString = "Περιγραφή έργου:"
                    End If
                ElseIf txName = "PROJECT_NAME" Then
                    FixFrameText(t, ProjectInfo.ProjectDescription, 95, IsFrame)
                ElseIf txName = "DESIGN_OFFICE_LABEL" Then
                    If lang = "_en" Then
                        t.TextString = "Design firm:"
                    Else
                        t.TextString = "Γραφείο σχεδίασης:"
                    End If
                ElseIf txName = "DESIGN_OFFICE" Then
                    FixFrameText(t, ProjectInfo.FirmOfficeOneLine, 95, IsFrame)
                ElseIf txName = "OFFICE" Then
                    FixFrameText(t, ProjectInfo.OfficeCompany, 95, IsFrame)
                ElseIf txName = "PROJECT_CLIENT_LABEL" Then
                    If lang = "_en" Then
                        t.TextString = "Client:"
                    Else
                        t.TextString = "Πελάτης:"
                    End If
                ElseIf txName = "PROJECT_CLIENT" Then
                    FixFrameText(t, ProjectInfo.Client, 95, IsFrame)
                ElseIf txName = "DESIGN_BY_LABEL" Then
                    If lang = "_en" Then
                        t.TextString = "Design by:"
                    Else
                        t.TextString = "Σχεδίαση από:"
                    End If
                ElseIf txName = "DESIGN_BY" Then
                    FixFrameText(t, ProjectInfo.OfficeDesigner, 40, IsFrame)
                ElseIf txName = "DESIGN_DATE_LABEL" Then
                    If lang = "_en" Then
                        t.TextString = "Design date:"
                    Else
                        t.TextString = "Ημερομηνία:"
                    End If
                ElseIf txName = "DESIGN_DATE" Then
                    t.TextString = ProjectInfo.DesignDate
                ElseIf txName = "REVISION_BY_LABEL" Then
                    If lang = "_en" Then
                        t.TextString = "Revision by:"
                    Else
                        t.TextString = "Έλεγχος από:"
                    End If
                ElseIf txName = "REVISION_BY" Then
                    If ProjectInfo.ProjectRevisions.Count > 0 Then
                        FixFrameText(t, ProjectInfo.ProjectRevisions.Last.RevisionBy, 40, IsFrame)
                    Else
                        t.TextString = ""
                    End If
                ElseIf txName = "REVISION_DATE_LABEL" Then
                    If lang = "_en" Then
                        t.TextString = "Revision date:"
                    Else
                        t.TextString = "Ημερ. Ελέγχου:"
                    End If
                ElseIf txName = "REVISION_DATE" Then
                    If ProjectInfo.ProjectRevisions.Count > 0 Then
                        t.TextString = ProjectInfo.ProjectRevisions.Last.RevisionDate
                    Else
                        t.TextString = ""
                    End If

                ElseIf txName = "DOCUMENT_NO_LABEL" Then
                    If lang = "_en" Then
                        t.TextString = "Drawing No.:"
                    Else
                        t.TextString = "Αρ. σχεδίου:"
                    End If
                ElseIf txName = "DOCUMENT_NO" Then
                    ' Document and sheet numbers use the narrowest limit, 14.
                    FixFrameText(t, DocNo, 14, IsFrame)
                ElseIf txName = "SHEET_NO_LABEL" Then
                    If lang = "_en" Then
                        t.TextString = "Sheet No.:"
                    Else
                        t.TextString = "Αρ. φύλλου:"
                    End If
                ElseIf txName = "SHEET_NO" Then
                    FixFrameText(t, SheetNo, 14, IsFrame)
                End If
            ElseIf TypeOf (ge) Is MiviTro.Professional.vdFigures.vdText Then
                ' Plain text fields follow the same Name keys as the MText branch, but they have
                ' no attribute, revision or table markers, and DESIGN_OFFICE reads FirmOffice
                ' here.
                Dim t = CType(ge, MiviTro.Professional.vdFigures.vdText)
                If t.XProperties.FindName("Name") Is Nothing Then
                    Dim xProp = New MiviTro.Professional.vdObjects.vdXProperty
                    xProp.Name = "Name"
                    xProp.PropValue = t.TextString
                    t.XProperties.Add(xProp)
                End If

                Dim txName As String = t.XProperties.FindName("Name").PropValue

                ' Only the names listed here are filled; any other plain text keeps its content.
                If txName = "PROJECT_SUBTITLE_LABEL" Then
                    If lang = "_en" Then
                        t.TextString = "Details:"
                    Else
                        t.TextString = "Λεπτομέρειες:"
                    End If
                ElseIf txName = "PROJECT_SUBTITLE" Then
                    If moduleParent = DrawingCommands.ModuleParentEnum.Schematic AndAlso ProjectInfo.Scenario IsNot Nothing AndAlso ProjectInfo.Scenario.Length > 0 Then
                        FixFrameText(t, ProjectInfo.Scenario & " - " & Details, 70, IsFrame)
                    Else
                        FixFrameText(t, Details, 70, IsFrame)
                    End If
                ElseIf txName = "PROJECT_NAME_LABEL" Then
                    If lang = "_en" Then
                        t.TextString = "Project description:"
                    Else
                        t.TextString = "Περιγραφή έργου:"
                    End If
                ElseIf txName = "PROJECT_NAME" Then
                    FixFrameText(t, ProjectInfo.ProjectDescription, 95, IsFrame)
                ElseIf txName = "DESIGN_OFFICE_LABEL" Then
                    If lang = "_en" Then
                        t.TextString = "Design firm:"
                    Else
                        t.TextString = "Γραφείο σχεδίασης:"
                    End If
                ElseIf txName = "DESIGN_OFFICE" Then
                    FixFrameText(t, ProjectInfo.FirmOffice, 95, IsFrame)
                ElseIf txName = "PROJECT_CLIENT_LABEL" Then
                    If lang = "_en" Then
                        t.TextString = "Client:"
                    Else
                        t.TextString = "Πελάτης:"
                    End If
                ElseIf txName = "PROJECT_CLIENT" Then
                    FixFrameText(t, ProjectInfo.Client, 95, IsFrame)
                ElseIf txName = "DESIGN_BY_LABEL" Then
                    If lang = "_en" Then
                        t.TextString = "Design by:"
                    Else
                        t.TextString = "Σχεδίαση από:"
                    End If
                ElseIf txName = "DESIGN_BY" Then
                    FixFrameText(t, ProjectInfo.OfficeDesigner, 40, IsFrame)
                ElseIf txName = "DESIGN_DATE_LABEL" Then
                    If lang = "_en" Then
                        t.TextString = "Design date:"
                    Else
                        t.TextString = "Ημερομηνία:"
                    End If
                ElseIf txName = "DESIGN_DATE" Then
                    t.TextString = ProjectInfo.DesignDate
                ElseIf txName = "REVISION_BY_LABEL" Then
                    If lang = "_en" Then
                        t.TextString = "Revision by:"
                    Else
                        t.TextString = "Έλεγχος από:"
                    End If
                ElseIf txName = "REVISION_BY" Then
                    If ProjectInfo.ProjectRevisions.Count > 0 Then
                        FixFrameText(t, ProjectInfo.ProjectRevisions.Last.RevisionBy, 40, IsFrame)
                    Else
                        t.TextString = ""
                    End If
                ElseIf txName = "REVISION_DATE_LABEL" Then
                    If lang = "_en" Then
                        t.TextString = "Revision date:"
                    Else
                        t.TextString = "Ημερ. Ελέγχου:"
                    End If
                ElseIf txName = "REVISION_DATE" Then
                    If ProjectInfo.ProjectRevisions.Count > 0 Then
                        t.TextString = ProjectInfo.ProjectRevisions.Last.RevisionDate
                    Else
                        t.TextString = ""
                    End If

                ElseIf txName = "DOCUMENT_NO_LABEL" Then
                    If lang = "_en" Then
                        t.TextString = "Drawing No.:"
                    Else
                        t.TextString = "Αρ. σχεδίου:"
                    End If
                ElseIf txName = "DOCUMENT_NO" Then
                    FixFrameText(t, DocNo, 14, IsFrame)
                ElseIf txName = "SHEET_NO_LABEL" Then
                    If lang = "_en" Then
                        t.TextString = "Sheet No.:"
                    Else
                        t.TextString = "Αρ. φύλλου:"
                    End If
                ElseIf txName = "SHEET_NO" Then
                    FixFrameText(t, SheetNo, 14, IsFrame)
                End If


            End If
        Next
        ' Every insert in the frame block is marked deleted, together with all entities of its
        ' block; this runs after the loop, so the loop's enumeration is not disturbed.
        For Each it In InsertsList
            Dim tins = CType(it, MiviTro.Professional.vdFigures.vdInsert)
            If tins.Block IsNot Nothing Then
                For Each itb As MiviTro.Professional.vdPrimaries.vdFigure In tins.Block.Entities
                    itb.Deleted = True
                Next

            End If
            tins.Deleted = True
        Next
        ' Old revision-table entities are now removed from the block, after the loop has finished.
        For Each it In objectsToDelete
            _block.Entities.RemoveItem(it)
        Next
        ' The new revision-table figures are added only now, so the loop never met them.
        For Each item In legendTableOBJ
            _block.Entities.Add(item)
        Next
        ' A final Update recalculates the block once after all edits.
        _block.Update()
    End Sub
End Module
End Namespace
