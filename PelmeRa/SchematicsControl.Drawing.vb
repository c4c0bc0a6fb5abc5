' Draws and exports the schematic shown in the control. The constructor and InitializeSchema
' connect the control to its framed view, its host form and a RootContainer, and set ActiveDoc
' from that root. The drawing routines then use ActiveDoc: helpers outline figures and decide
' whether to skip them, and _draw_sequence_overlay paints numbered red markers and an optional
' bolt sign on the active page. Export copies the visible, unfrozen model entities (plus the page
' frame and logo) into a new document, scales it by four, and saves it as DWG. The saved file is
' then reopened, stripped of "_fill_" figures and block XProperties, and saved again.
Imports System.ComponentModel
Imports CustomVDFObjects.Plan
Imports CustomVDFObjects.Schematic
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Functions
Imports PelmeRa.Functions
Imports PelmeRa.Schematic.UI
Imports PelmeRa.VDFTypes
Imports CyriRo
Imports MiviTro.Generics
Imports MiviTro.Geometry
Imports MiviTro.Professional.Actions
Imports MiviTro.Professional.ActionUtilities
Imports MiviTro.Professional.Components
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.Control
Imports MiviTro.Professional.Dxf
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.XForms
Imports MiviTro.Render

Partial Public Class SchematicsControl
    Inherits UserControl
    Implements IViewportHost


    ''' <summary>
    ''' BaseControl and PropertyGridView are read from VdFramedControl1 only after
    ''' InitializeComponent has created it; reading them earlier would give Nothing.
    ''' </summary>
    Public Sub New()


        ' This call is required by the designer.
        InitializeComponent()

        ' The view and property grid are the framed control's.
        BaseControl = VdFramedControl1.BaseControl
        PropertyGridView = VdFramedControl1.vdGrid
    End Sub

#Region "MiviTro Events"

    Private _traced_status_draws As New Dictionary(Of Integer, String)


    ''' <summary>
    ''' Starts as an empty container; InitializeSchema may replace it with the root read from a
    ''' file, so the reference returned by _ptr_root can change after that call.
    ''' </summary>
    Private Root As New RootContainer

    ''' <summary>
    ''' The schematic's RootContainer, as the host and the root container's own code reach it.
    ''' </summary>
    Public ReadOnly Property _ptr_root As RootContainer
        Get
            Return Root
        End Get
    End Property

    ''' <summary>The engine view the schematic is drawn in (the designer's BaseControl).</summary>
    Public ReadOnly Property vdfBaseControl As MiviTroBaseControl
        Get
            Return BaseControl
        End Get
    End Property

    ''' <summary>
    ''' Joins the control to its host: the main form (main), its pages box, tree view, property grid
    ''' and symbols library, and the watermark text. For an opened file the root read from the file
    ''' (main.OpenedRoot) replaces the empty root and is finished against this control and tree.
    ''' </summary>
    Public Sub InitializeSchema(main As Object, layersBox As ToolStripComboBox, tree As ElectricalOMCommon.Tree.TreeView,
                                property_grid As PropertyGrid, symbols_library_control As SymbolsLibraryControl,
                                from_open_file As Boolean, water_mark As String)
        _main = main
        _layers_box = layersBox
        PropertyGrid = property_grid
        _SymbolsLibraryControl = symbols_library_control
        WaterMark = water_mark
        ' main is typed Object, so OpenedRoot is resolved late at run time; clearing it after
        ' taking the root means a second call cannot finish the same root again.
        If from_open_file AndAlso main IsNot Nothing AndAlso main.OpenedRoot IsNot Nothing Then
            Root = main.OpenedRoot
            main.OpenedRoot = Nothing
            Root._finish_deserialization(Me, layersBox, tree)
        Else
            Root.ResetControl(Me, layersBox)
            Root.TreeView = tree
        End If
        ' Assigned after the root is chosen, so ActiveDoc is always the document of the root
        ' actually in use, whether it came from a file or is new.
        ActiveDoc = Root._doc
        ' Activating a page freezes the page that was active (RootContainer._make_active_layer).
        ActiveDoc.EnableActiveLayerFrozen = True
        ' The document starts with figure draw events frozen; the colouring (ActiveDoc_OnDrawFigure) needs them.
        ActiveDoc.FreezeEntityDrawEvents.Push(False)
        ' The drawing commands take the document and the command line the page toolbar's print sends to.
        _DrawingCommands.init(ElectricalOMCommon.DrawingCommands.ModuleParentEnum.Schematics, ActiveDoc, VdFramedControl1.CommandLine, PropertyGridView, BaseControl, TryCast(_main, Form))
    End Sub

    ''' <summary>The host's property grid (the host names it pg).</summary>
    Public Property pg As PropertyGrid
        Get
            Return PropertyGrid
        End Get
        Set(value As PropertyGrid)
            PropertyGrid = value
        End Set
    End Property

    ''' <summary>True while the user draws free figures on the schematic (see RootContainer).</summary>
    Public ReadOnly Property DrawingMode As Boolean
        Get
            ' Safe before a root exists: a Nothing root reads as not drawing.
            Return Root IsNot Nothing AndAlso Root.DrawingMode
        End Get
    End Property

    ''' <summary>
    ''' True (and the draw cancelled) when the figure lies wholly outside the view, so the caller
    ''' skips drawing it; with _force the figure is always drawn.
    ''' </summary>
    Public Function CheckDrawBox(fig As vdFigure, render As vdRender, ByRef cancel As Boolean, _force As Boolean) As Boolean
        ' Returns False, meaning draw the figure, when forced or when either argument is missing,
        ' and also when IsBoundaryClip accepts the box. cancel is only ever set to True, never
        ' reset, so on a False result the caller's own value stays.
        If _force OrElse fig Is Nothing OrElse render Is Nothing Then Return False
        If render.IsBoundaryClip(fig.BoundingBox) Then Return False
        cancel = True
        Return True
    End Function

    ''' <summary>Outlines the figure's box in the given colour and pen width.</summary>
    Public Sub DrawBaseShapeFigure(fig As vdFigure, col As Color, width As Double, render As vdRender)
        If fig Is Nothing OrElse render Is Nothing Then Return
        ' The pen is pushed and popped as a pair, so drawing done after this call keeps the pen
        ' style it had before.
        render.PushPenstyle(New vdGdiPenStyle(col, 255, False, width))
        render.DrawBoundBox(Nothing, fig.BoundingBox)
        render.PopPenstyle()
    End Sub

    ''' <summary>
    ''' Forwards to DrawBaseShapeFigure; a BaseShape is passed where a vdFigure is expected.
    ''' </summary>
    Public Sub DrawBaseShape(shape As BaseShape, col As Color, width As Double, render As vdRender)
        DrawBaseShapeFigure(shape, col, width, render)
    End Sub

    ''' <summary>True when the element behind the figure is switched off (not active).</summary>
    Public Function isInactiveTreeNode(treeobj As Primitives.CircuitOM) As Boolean
        ' treeobj must not be Nothing; a TreeNode that is not an element gives False, so such
        ' nodes count as active.
        Dim e As element = TryCast(treeobj.TreeNode, element)
        Return e IsNot Nothing AndAlso Not e.IsActive
    End Function

    ''' <summary>
    ''' Smallest bolt size in screen pixels, turned into drawing units by render.PixelSize: with
    ''' PixelSize 0.02 the bolt is at least 0.6 units.
    ''' </summary>
    Private Const SeqMinBoltPixels As Double = 30.0
    ''' <summary>
    ''' The list object itself never changes; _draw_sequence_overlay reads its marks on every draw.
    ''' </summary>
    Private ReadOnly _seq_marks As New List(Of SequenceMark)

    ''' <summary>
    ''' Declared WithEvents so Exportdoc_onafteradditem handles OnAddItem on whichever document the
    ''' field holds; Export assigns it to each new export document.
    ''' </summary>
    Friend WithEvents Exportdoc As vdDocument
    ''' <summary>
    ''' Incremented only after a successful save in the selected-export mode of Export; nothing
    ''' shown resets it.
    ''' </summary>
    Dim succ_count_exp As Integer = 0

    Public DefaultSymbols As New DefaultSymbols
    Private _saveErr As Integer = 0
    Private AwaitSymbolCopyFrom As BaseShape = Nothing

    ''' <summary>
    ''' Set by InitializeSchema from the host's watermark text.
    ''' </summary>
    Public WaterMark As String = ""
    Public WaterMarkColor As Color = Color.Red
    Public WaterMarkTransparency As Integer = 128

    Public underActivePolyline As Boolean = False

    Public SymbolPropertyShape As BaseShape = Nothing ' for symbol picture
    Public ColoringMethod As EnumColoringMethod = EnumColoringMethod.Normal
    Public LoadTypeColorSubCircuit As Color = Color.DarkOrange
    Public LoadTypeColorPredefined As Color = Color.DarkSeaGreen
    Public LoadTypeColorLoadDensity As Color = Color.DarkViolet


    Private _traced_switches_drawn As New Dictionary(Of Integer, String)
    Public underZoomAction As Boolean = False


#End Region

    ''' <summary>
    ''' Draws on top of the page: a red outline and a numbered red disc for each visible mark on the
    ''' active layer, then the fault bolt when it is enabled. The whole block is skipped when there
    ''' are no marks and no bolt can be drawn.
    ''' </summary>
    Friend Sub _draw_sequence_overlay(render As vdRender)
        If _seq_marks.Count <> 0 OrElse (_seq_bolt_on AndAlso SequenceFaultProvider IsNot Nothing) Then
            ' Any exception stops the rest of the overlay for this draw and is discarded, so the
            ' normal redraw carries on.
            Try
                For Each mark As SequenceMark In _seq_marks
                    ' Marks that are hidden or that lie on another page are skipped; a mark
                    ' without a box is also skipped.
                    If Not mark.Hidden AndAlso mark.CurrentLayer() Is ActiveDoc.ActiveLayer Then
                        Dim markBox As Box = mark.CurrentBox()
                        If markBox IsNot Nothing Then
                            ' A mark tied to a device outlines the device's own box; otherwise the
                            ' mark's box is outlined directly.
                            If mark.Device IsNot Nothing Then
                                DrawBaseShape(mark.Device, Color.Red, 0.1, render)
                            Else
                                render.PushPenstyle(Color.Red, 0.1)
                                render.DrawBoundBox(Nothing, markBox)
                                render.PopPenstyle()
                            End If
                            ' The radius never drops below 9 pixels: with PixelSize 0.1, a
                            ' computed radius of 0.5 becomes 0.9.
                            Dim radius As Double = Math.Max(_seq_circle_radius(markBox), 9.0 * render.PixelSize)
                            ' The disc sits to the right of the box, vertically centred on it. Its
                            ' centre is 1.15 radii from the box edge, leaving a gap of 0.15
                            ' radius: with Max.x 10 and radius 1, the centre is at x 11.15 and the
                            ' disc begins at 10.15.
                            Dim center As New gPoint(markBox.Max.x + 1.15 * radius, markBox.MidPoint.y)
                            ' The circle and the text are built fresh on each draw and are drawn
                            ' straight to the render; they are not added to the document's
                            ' entities here.
                            Dim circle As New vdCircle(ActiveDoc, center, radius)
                            circle.HatchProperties = New vdHatchProperties(VdConstFill.VdFillModeSolid)
                            circle.HatchProperties.FillColor.SystemColor = Color.Red
                            circle.PenColor.SystemColor = Color.DarkRed
                            circle.PenWidth = 0.05
                            circle.Draw(render)
                            ' Text height scales with the radius: 1.1 radii for one digit, 0.8 for
                            ' two or more, so that 12 on a radius of 1 gets height 0.8.
                            Dim numberText As New vdText(ActiveDoc, mark.Number.ToString(), center, radius * If(mark.Number >= 10, 0.8, 1.1)) With {
                                .HorJustify = VdConstHorJust.VdTextHorCenter,
                                .VerJustify = VdConstVerJust.VdTextVerCen
                            }
                            numberText.PenColor.SystemColor = Color.White
                            ' Update runs after the justification and colour are set and before
                            ' Draw, so the text is drawn with those settings.
                            numberText.Update()
                            numberText.Draw(render)
                        End If
                    End If
                Next
                ' The provider is called on every draw, and only while the bolt is switched on.
                Dim fault As SequenceFault = If(_seq_bolt_on AndAlso SequenceFaultProvider IsNot Nothing, SequenceFaultProvider.Invoke(), Nothing)
                If fault IsNot Nothing AndAlso fault.Point IsNot Nothing AndAlso fault.Layer Is ActiveDoc.ActiveLayer Then
                    ' The bolt keeps its own size unless that is below 30 pixels in drawing units.
                    Dim signSize As Double = Math.Max(fault.Size, SeqMinBoltPixels * render.PixelSize)
                    ' A missing Up direction defaults to straight up (0,1); any negative Lean
                    ' becomes -1 and all other values, zero included, become 1.
                    _seq_draw_sign(render, fault.Point, signSize, If(fault.Up, New gPoint(0.0, 1.0)), If(fault.Lean < 0, -1, 1))
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Only the block name is recorded, once; repeat names and the block object itself are not
    ''' stored.
    ''' </summary>
    Public Sub AddCustomBlock(b As vdBlock)
        If Not Root._Custom_Symbols.Contains(b.Name) Then
            Root._Custom_Symbols.Add(b.Name)
        End If
    End Sub

    ''' <summary>
    ''' Runs as each item is added to Exportdoc. For a block, it marks every entity labelled
    ''' "_fill_" as deleted; other items pass through untouched.
    ''' </summary>
    Private Sub Exportdoc_onafteradditem(obj As Object, ByRef cancel As Boolean) Handles Exportdoc.OnAddItem
        Dim block As vdBlock
        If TypeOf obj Is vdBlock Then
            block = CType(obj, vdBlock)
            For Each fig As vdFigure In block.Entities
                If fig.Label = "_fill_" Then
                    fig.Deleted = True
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Builds a new document from the active model and saves it as DWG. With from_seleced the file
    ''' name is built from path, filename and from_selected_num and scaled by scale_factor, with no
    ''' messages shown. Otherwise the save prompts and a result message is shown. DBLayout keeps
    ''' hidden figures and layer "0", and skips the method colouring.
    ''' </summary>
    Public Sub Export(Optional DBLayout As Boolean = False, Optional from_seleced As Boolean = False, Optional from_selected_num As Integer = 0, Optional path As String = "", Optional filename As String = "", Optional scale_factor As Double = 1.0)
        Dim docComponent As vdDocumentComponent = Nothing
        Dim lastLayer As vdLayer = Nothing
        ' Nothing happens, not even a cursor change, when a pages box exists but holds no items.
        If _ptr_root._layers_box Is Nothing OrElse _ptr_root._layers_box.Items.Count <> 0 Then
            Try
                If _main IsNot Nothing Then
                    _main.Cursor = Cursors.WaitCursor
                End If
                ' Drawing mode is switched off through the host before any entities are copied.
                If _ptr_root.DrawingMode Then
                    _main.DrawingModeEnabled = False
                End If
                docComponent = New vdDocumentComponent()
                Exportdoc = docComponent.Document
                ' Custom objects are exploded into plain entities when the export document is
                ' saved.
                Exportdoc.ExplodeCustomObjectsOnSave = True
                docComponent.Document.SupportPath = ActiveDoc.SupportPath
                ' In normal export, unfrozen layers other than "0" are copied up front; frozen
                ' layers are created but never added. In DB layout, layers are only created as
                ' figures need them.
                If Not DBLayout Then
                    For Each layer As vdLayer In ActiveDoc.Layers
                        If layer.Name <> "0" Then
                            Dim newLayer As New vdLayer(docComponent.Document, layer.Name)
                            newLayer.Frozen = layer.Frozen
                            If Not newLayer.Frozen Then
                                docComponent.Document.Layers.AddItem(newLayer)
                            End If
                        End If
                    Next
                End If
                For Each fig As vdFigure In vdfBaseControl.ActiveDocument.Model.Entities
                    ' A figure is copied only if it is not deleted, its layer is not frozen, and
                    ' (unless DBLayout) it is visible and not on layer "0".
                    If Not fig.Deleted AndAlso Not fig.Layer.Frozen AndAlso (fig.visibility = vdFigure.VisibilityEnum.Visible Or DBLayout) AndAlso (fig.Layer.Name <> "0" Or DBLayout) Then
                        ' Layers are matched by name. Because frozen layers were filtered out just
                        ' above, any layer created here is unfrozen.
                        Dim exportLayer As vdLayer = docComponent.Document.Layers.FindName(fig.Layer.Name)
                        If exportLayer Is Nothing Then
                            exportLayer = New vdLayer(docComponent.Document, fig.Layer.Name)
                            exportLayer.Frozen = fig.Layer.Frozen
                            docComponent.Document.Layers.Add(exportLayer)
                        End If
                        ' Viewports are handed to _export_viewport instead of being cloned.
                        If TypeOf fig Is PlanViewport Then
                            _export_viewport(CType(fig, PlanViewport), docComponent.Document, exportLayer)
                        Else
                            ' On "_draw" layers, schematic content figures are exploded and each
                            ' part is cloned; other figures are cloned whole, and an insert also
                            ' gets its fixed block text added to the export entities.
                            If exportLayer.Name.EndsWith("_draw") AndAlso TypeOf fig Is SchematicContentFigure Then
                                For Each part As vdFigure In fig.Explode()
                                    Dim partClone As vdFigure = CType(part.Clone(docComponent.Document), vdFigure)
                                    partClone.Layer = exportLayer
                                    docComponent.Document.Model.Entities.Add(partClone)
                                Next
                                Continue For
                            End If
                            If exportLayer.Name.EndsWith("_draw") Then
                                Dim figClone As vdFigure = CType(fig.Clone(docComponent.Document), vdFigure)
                                figClone.Layer = exportLayer
                                docComponent.Document.Model.Entities.Add(figClone)
                                If TypeOf fig Is vdInsert Then
                                    Dim insert As vdInsert = CType(fig, vdInsert)
                                    Dim entities As vdEntities = docComponent.Document.Model.Entities
                                    get_fixed_block_text(insert, Nothing, entities)
                                End If
                            Else
                                ' On all other layers, figures are exploded into parts. Parts with
                                ' a method colour go through _add_export_colored; when the colour
                                ' is empty they are plain clones. A figure that throws is skipped
                                ' without stopping the export.
                                Try
                                    Dim methodColor As Color = If(DBLayout, Color.Empty, _export_method_color(fig))
                                    For Each part As vdFigure In fig.Explode()
                                        If Not exportLayer.Frozen Then
                                            ' lastLayer ends up as the layer of the last exploded
                                            ' figure; the frame and page rectangle are placed on
                                            ' it.
                                            lastLayer = exportLayer
                                        End If
                                        If Not methodColor.IsEmpty Then
                                            _add_export_colored(part, methodColor, exportLayer, docComponent.Document)
                                        Else
                                            Dim partClone As vdFigure = CType(part.Clone(docComponent.Document), vdFigure)
                                            partClone.Layer = exportLayer
                                            docComponent.Document.Model.Entities.Add(partClone)
                                        End If
                                    Next
                                Catch ex As Exception
                                End Try
                            End If
                        End If
                    End If
                Next
                ' Image definitions are cloned so that copied images still find their sources.
                For Each imageDef As vdImageDef In ActiveDoc.Images
                    docComponent.Document.Images.AddItem(imageDef.Clone(docComponent.Document))
                Next
                ' A frame is added only when the pages box selection is the active layer, that
                ' layer has a frame entry, and the frame is shown.
                If _layers_box IsNot Nothing AndAlso _layers_box.SelectedItem IsNot Nothing AndAlso _layers_box.SelectedItem.Tag Is ActiveDoc.ActiveLayer AndAlso Root._layers_frames_dictionary.ContainsKey(CType(_layers_box.SelectedItem.Tag, vdLayer)) Then
                    Dim layerFrame As Frame = Root._layers_frames_dictionary(CType(_layers_box.SelectedItem.Tag, vdLayer))
                    If layerFrame IsNot Nothing AndAlso layerFrame._frame_figure IsNot Nothing AndAlso layerFrame._show_frame Then
                        Dim pageBox As Box = getPageBox()
                        If pageBox IsNot Nothing Then
                            ' Any existing "Logo" definition is replaced by a new one that points
                            ' at the project's logo directory.
                            Dim frameInsert As vdInsert = CType(layerFrame._frame_figure.Clone(docComponent.Document), vdInsert)
                            If lastLayer IsNot Nothing Then
                                frameInsert.Layer = lastLayer
                            End If
                            If docComponent.Document.Images.FindName("Logo") IsNot Nothing Then
                                Dim oldLogo As vdImageDef = docComponent.Document.Images.FindName("Logo")
                                docComponent.Document.Images.RemoveItem(oldLogo)
                            End If
                            Dim logoDef As New vdImageDef(docComponent.Document, "Logo")
                            logoDef.FileName = CStr(_main.ProjectData.ProjectInfo.LogoDir)
                            Dim logoImage As New vdImage(docComponent.Document, logoDef, New gPoint(), 1.0, 0.0)
                            docComponent.Document.Images.AddItem(logoDef)
                            ' The frame block is cloned under a fresh GUID name so it cannot clash
                            ' with existing block names. Only the first nested insert in it gets
                            ' its own renamed block clone, because of the Exit For.
                            Dim frameBlock As vdBlock = CType(frameInsert.Block.Clone(docComponent.Document), vdBlock)
                            frameBlock.Name = ElectricalOMCommon.Functions.getGUID(False)
                            docComponent.Document.Blocks.AddItem(frameBlock)
                            For Each blockFig As vdFigure In frameBlock.Entities
                                If TypeOf blockFig Is vdInsert Then
                                    Dim innerBlock As vdBlock = CType(CType(blockFig, vdInsert).Block.Clone(docComponent.Document), vdBlock)
                                    innerBlock.Name = ElectricalOMCommon.Functions.getGUID(False)
                                    docComponent.Document.Blocks.AddItem(innerBlock)
                                    CType(blockFig, vdInsert).Block = innerBlock
                                    blockFig.Update()
                                    Exit For
                                End If
                            Next
                            frameInsert.Block = frameBlock
                            frameInsert.Update()
                            docComponent.Document.Model.Entities.Add(frameInsert)
                            ' Adds a rectangle tracing the page box, on the same layer as the
                            ' frame.
                            Dim pageRect As New vdRect(docComponent.Document, pageBox.Min, pageBox.Width, pageBox.Height, 0.0)
                            If lastLayer IsNot Nothing Then
                                pageRect.Layer = lastLayer
                            End If
                            docComponent.Document.Model.Entities.Add(pageRect)
                        End If
                    End If
                End If
                ' The default file name depends on _print_preview, not on DBLayout.
                If _print_preview Then
                    docComponent.Document.FileName = "ElectricalOM_DB_Layout_Export"
                Else
                    docComponent.Document.FileName = "ElectricalOM_Schematic_Export"
                End If
                ' Deletes the first image definition whose file is a fixed PNG under the user's
                ' application-data folder; an exception on any image ends the scan.
                For Each exportImage As vdImageDef In docComponent.Document.Images
                    Try
                        If exportImage.FileName = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "GARVAVIK Ltd", "ElectricalOM", "ElectricalOM.png") Then
                            exportImage.Deleted = True
                            Exit For
                        End If
                    Catch ex As Exception
                        Exit For
                    End Try
                Next
                ' With no filename given, the document's default name is used, so
                ' from_selected_num 3 gives that name followed by _3.dwg in path.
                If from_seleced Then
                    If filename = "" Then
                        filename = docComponent.Document.FileName
                    Else
                        filename = ElectricalOMCommon.Functions.GetExportFileDescription(filename)
                    End If
                    docComponent.Document.FileName = System.IO.Path.Combine(path, filename & "_" & CStr(from_selected_num) & ".dwg")
                    Dim selection As New vdSelection()
                    For Each fig As vdFigure In docComponent.Document.Model.Entities
                        selection.Add(fig)
                    Next
                    ' Every entity is scaled about the origin by 4×scale_factor in X and Y, with Z
                    ' unchanged: scale_factor 0.5 gives 2.
                    Dim transform As New Matrix()
                    transform.ScaleMatrix(4.0 * scale_factor, 4.0 * scale_factor, 1.0)
                    selection.Transformby(transform)
                    docComponent.Document.ZoomExtents()
                    ' After the first save succeeds, the file is reopened, "_fill_" figures are
                    ' deleted, all block XProperties are removed, and the file is saved again
                    ' under the same name; only that second save counts as a success.
                    If vdCommandAction.SaveEx(docComponent.Document) Then
                        docComponent.Document.Open(docComponent.Document.FileName)
                        For Each block As vdBlock In docComponent.Document.Blocks
                            For Each blockFig As vdFigure In block.Entities
                                If blockFig.Label = "_fill_" Then
                                    blockFig.Deleted = True
                                End If
                            Next
                        Next
                        Exportdoc = docComponent.Document
                        For Each block As vdBlock In Exportdoc.Blocks
                            block.XProperties.RemoveAll()
                        Next
                        If docComponent.Document.SaveAs(docComponent.Document.FileName) Then
                            succ_count_exp += 1
                        End If
                    End If
                Else
                    ' Interactive export uses a fixed scale of 4 and reports the result of the
                    ' second save in a message box.
                    Dim selection As New vdSelection()
                    For Each fig As vdFigure In docComponent.Document.Model.Entities
                        selection.Add(fig)
                    Next
                    Dim transform As New Matrix()
                    transform.ScaleMatrix(4.0, 4.0, 1.0)
                    selection.Transformby(transform)
                    docComponent.Document.ZoomExtents()
                    If vdCommandAction.SaveAsEx(docComponent.Document) Then
                        docComponent.Document.Open(docComponent.Document.FileName)
                        For Each block As vdBlock In docComponent.Document.Blocks
                            Dim fillFigure As vdFigure = Nothing
                            For Each blockFig As vdFigure In block.Entities
                                If blockFig.Label = "_fill_" Then
                                    fillFigure = blockFig
                                    fillFigure.Deleted = True
                                End If
                            Next
                        Next
                        Exportdoc = docComponent.Document
                        For Each block As vdBlock In Exportdoc.Blocks
                            block.XProperties.RemoveAll()
                        Next
                        If docComponent.Document.SaveAs(docComponent.Document.FileName) Then
                            MessageBox.Show("Export completed!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, CType(262144, MessageBoxOptions))
                        Else
                            MessageBox.Show("Error on export", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, CType(262144, MessageBoxOptions))
                        End If
                    End If
                End If
            Catch ex As Exception
                ' Any exception is shown to the user; the cleanup below runs in both the success
                ' and failure cases.
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(262144, MessageBoxOptions))
            End Try
            ' The export document is disposed, the cursor is restored and the active document is
            ' redrawn, whether the export succeeded or not.
            If docComponent IsNot Nothing Then
                docComponent.Dispose()
            End If
            If _main IsNot Nothing Then
                _main.Cursor = Cursors.Default
            End If
            ActiveDoc.Redraw(True)
        End If
    End Sub

End Class
