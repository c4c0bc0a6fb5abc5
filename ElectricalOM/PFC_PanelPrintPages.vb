' Draws a single-line schematic of a power factor correction panel into a CAD document, spreads
' its columns over pages kept as numbered layers, and shows, exports or prints those pages. On
' Shown, Init copies the symbol blocks from the schematic control's document and calls build,
' which clears the drawing, draws the page frame and summary, then runs AddSource and
' AddCapacitors. Those two lay out columns left to right using the shared cursor
' dim_active_x/dim_active_y, which AddSymbol and DrawLine move downward and setPage moves onto a
' fresh layer when a page fills. ShowPage freezes every page layer but one, and getPagePdf prints
' each page layer in turn and merges the results.
Imports MiviTro.Geometry
Imports MiviTro.Professional.ActionUtilities
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports ElectricalOMCommon
Imports MiviTro.Render

Public Class PFC_PanelPrintPages
    ''' <summary>
    ''' Set by Init, either to the form's own control document or to the one passed in; the event
    ''' handlers below for drawing, open and save are bound to it.
    ''' </summary>
    Friend WithEvents ActiveDoc As vdDocument

    ''' <summary>
    ''' Number of the page being filled, which is also the name of its layer; 0 means no page exists
    ''' yet, so the first setPage call opens page 1.
    ''' </summary>
    Dim active_page As Integer = 0
    ''' <summary>
    ''' Columns placed on the current page; setPage resets it to 0 when it reaches
    ''' circuits_per_page, and callers increment it after calling setPage.
    ''' </summary>
    Dim cicruits_count_page As Integer = 0
    ''' <summary>
    ''' Page number to layer map, filled by setPage and cleared by setDefaults.
    ''' </summary>
    Dim page_layer_dic As New Dictionary(Of Integer, vdLayer)

    ''' <summary>
    ''' build replaces this with Ceiling(value / generalScale), so the default 6 becomes
    ''' Ceiling(9.23) = 10 columns per page.
    ''' </summary>
    Dim circuits_per_page As Integer = 6
    ''' <summary>
    ''' Horizontal step between columns and the length of one bus bar segment; build multiplies it
    ''' by generalScale, giving 4.1 * 0.65 = 2.665.
    ''' </summary>
    Dim dim_circuit_breath As Double = 4.1
    Dim max_symbol_size As Double = 1.25
    Private max_symbol_width As Double = 0.75
    ''' <summary>
    ''' Drawing cursor: x selects the column and y starts at 0 on the bus bar and goes negative as
    ''' symbols and lines are stacked below it.
    ''' </summary>
    Dim dim_active_x As Double
    Dim dim_active_y As Double
    ''' <summary>
    ''' Bottom limit of a column; after build scales it, it is -17 * 0.65 = -11.05, and
    ''' FinilizeColumn extends columns down to it.
    ''' </summary>
    Dim lower_y As Double = -17
    Dim generalScale As Double = 0.65
    ''' <summary>
    ''' Outer page rectangle, reused as the print window in getPagePdf and as the watermark bounds
    ''' in ActiveDoc_OnDrawAfter.
    ''' </summary>
    Dim pageRect As vdRect
    ''' <summary>
    ''' Title block insert whose block receives the project info in build and again on every
    ''' ShowPage.
    ''' </summary>
    Dim frame As vdInsert
    Dim circuit_description_offset As Double = 0.75
    Dim spare_description_offset As Double = 2

    ''' <summary>
    ''' build scales dim_circuit_breath, lower_y and circuits_per_page in place, so these resets
    ''' must run before every build; without them a second build would apply the 0.65 factor twice.
    ''' </summary>
    Sub setDefaults()
        active_page = 0
        cicruits_count_page = 0
        page_layer_dic.Clear()
        circuits_per_page = 6
        dim_circuit_breath = 4.1
        max_symbol_size = 1.25
        dim_active_x = 0
        dim_active_y = 0
        lower_y = -17
        generalScale = 0.65
        circuit_description_offset = 0.75
    End Sub
    Sub setLang()

        If (ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en") Then

        Else

        End If
    End Sub


    ''' <summary>
    ''' Either way, it then copies every block of the schematic control's document into ActiveDoc,
    ''' so the symbol names used by AddSymbol and build can be found with Blocks.FindName.
    ''' </summary>
    Public Sub Init(Optional doc As vdDocument = Nothing)
        If doc Is Nothing Then

            Me.ActiveDoc = Me.MiviTroBaseControl1.ActiveDocument
            Me.ActiveDoc.FileName = "ElectricalOM"

        Else
            Me.ActiveDoc = doc
        End If
        ActiveDoc.EnableActiveLayerFrozen = True
        ActiveDoc.ShowUCSAxis = False
        ActiveDoc.EnableAutoGripOn = False
        ActiveDoc.ShowUCSAxis = False
        ' Undo recording is switched off before the generated entities are added.
        ActiveDoc.UndoHistory.PushEnable(False)

        Me.ActiveDoc.Palette.Background = Color.FromArgb(51, 51, 51)
        Me.ActiveDoc.GlobalRenderProperties.CursorAxisColor = Color.FromArgb(51, 51, 51)
        For Each block As vdBlock In Me.main.__schematics_control.ActiveDoc.Blocks
            Dim new_block As vdBlock = CType(block.Clone(Me.ActiveDoc), vdBlock)
            For Each ent As vdFigure In new_block.Entities

                ' Multiline text that is invisible in the source block is made visible in the
                ' cloned block before that block is added.
                If TypeOf (ent) Is vdMText Then
                    If ent.visibility = vdFigure.VisibilityEnum.Invisible Then
                        ent.visibility = vdFigure.VisibilityEnum.Visible
                    End If
                End If
            Next

            Me.ActiveDoc.Blocks.Add(new_block)
        Next
        ' The drawing is built only once a panel has been assigned; page 1 is shown because
        ' setPage numbers its pages from 1.
        If (PFCPanel IsNot Nothing) Then
            build(PFCPanel, PFC)
            ShowPage(1)
        End If


    End Sub
    ''' <summary>
    ''' Builds a copy of a db tree. A spare taken by a switchboard becomes a copy of that
    ''' switchboard's db, added once per switchboard. Split dbs and extension-connected switchboards
    ''' are copied recursively, and every other child is mirrored. Each child's next_way is the
    ''' running total of child type / parent type, rounded up after subtracting 0.1. For a parent of
    ''' type 3 with type 1 children, the totals 0.333, 0.667 and 1.0 all give way 1 and 1.333 gives
    ''' way 2. The 0.1 keeps a total such as 1.0000001 from rounding up to 2.
    ''' </summary>
    Public Function copy_fix_db(db As ElectricalOMCommon.db)
        Dim db2 As New db
        ' _mirror runs with ApplyCalcsFlag set, and the flag is cleared right after; every copy in
        ' this method follows the same order.
        db2.ApplyCalcsFlag = True
        db2._mirror(db)
        db2.ApplyCalcsFlag = False
        db2.Tag = db.Tag
        db2.ExtendedTag = db.ExtendedTag

        Dim added_sb As New List(Of Object)
        Dim ind As Double = 0
        For Each el As element In db.Nodes
            If TypeOf (el) Is spare Then
                Dim sp As spare = el
                If sp.OccupiedBySwitchboard Then
                    ' added_sb stops a switchboard that occupies several spares from being copied
                    ' more than once.
                    If Not added_sb.Contains(sp.Switchboard) Then
                        Dim r_dp As db = sp.Switchboard.treenode

                        Dim new_dp As New db
                        new_dp.ApplyCalcsFlag = True
                        new_dp._mirror(r_dp)
                        new_dp.ApplyCalcsFlag = False
                        new_dp.Tag = r_dp.Tag
                        new_dp.ExtendedTag = r_dp.ExtendedTag
                        db2.Nodes.Add(new_dp)
                        ind += new_dp.type / db.type
                        new_dp.next_way = Math.Ceiling(ind - 0.1)
                        added_sb.Add(sp.Switchboard)
                    End If
                Else
                    Dim new_sp As New spare
                    new_sp.ApplyCalcsFlag = True
                    new_sp._mirror(el)
                    new_sp.ApplyCalcsFlag = False
                    new_sp.Tag = el.Tag
                    new_sp.ExtendedTag = el.ExtendedTag
                    ind += new_sp.type / db.type
                    new_sp.next_way = Math.Ceiling(ind - 0.1)
                    db2.Nodes.Add(new_sp)
                End If

            ElseIf TypeOf (el) Is db Then
                Dim dp As db = el
                Dim new_dp As db
                ' Split dbs and extension-connected switchboards go through this same method, so
                ' spares nested inside them are replaced in the same way.
                If (dp.isSplitDB = True) Or (dp.isSwitchboard AndAlso dp.IsExtensionConnection) Then
                    new_dp = copy_fix_db(el)
                Else
                    new_dp = New db
                    new_dp.ApplyCalcsFlag = True
                    new_dp._mirror(el)
                    new_dp.ApplyCalcsFlag = False
                End If
                new_dp.Tag = el.Tag
                new_dp.ExtendedTag = el.ExtendedTag
                ind += new_dp.type / db.type
                new_dp.next_way = Math.Ceiling(ind - 0.1)
                db2.Nodes.Add(new_dp)
            Else
                Dim new_el As New element
                new_el.ApplyCalcsFlag = True
                new_el._mirror(el)
                new_el.ApplyCalcsFlag = False
                new_el.Tag = el.Tag
                new_el.ExtendedTag = el.ExtendedTag
                ind += new_el.type / db.type
                new_el.next_way = Math.Ceiling(ind - 0.1)
                db2.Nodes.Add(new_el)

            End If
        Next
        Return db2
    End Function

    ''' <summary>
    ''' Rebuilds the whole drawing from scratch. It removes every layer except "0" and all model
    ''' entities, then draws the page rectangle, the title frame and the totals text. It then scales
    ''' the layout values and draws the source column and the capacitor columns.
    ''' </summary>
    Public Function build(ByVal db As PowerFactorPanel, ByVal pfc As element) As Boolean
        setDefaults()

        ToolStripTextBox1.Text = db.DrawingNo
        Me.ActiveDoc.ActiveLayer = Me.ActiveDoc.Layers.FindName("0")
        ' Set after setDefaults so that drawing mode keeps every column on one layer.
        If DrawingMode = True Then
            circuits_per_page = 999999
        End If

        ' The layers are collected first so the layer collection is not changed while it is being
        ' enumerated.
        Dim RemoveLayers As New List(Of vdLayer)
        For Each lay As MiviTro.Professional.vdPrimaries.vdLayer In ActiveDoc.Layers
            If lay.Name <> "0" Then
                RemoveLayers.Add(lay)
            End If

        Next

        For Each RemoveLayer In RemoveLayers
            ActiveDoc.Layers.RemoveItem(RemoveLayer)
        Next
        Me.ActiveDoc.Model.Entities.RemoveAll()


        'draw edges 

        Dim rOut As New MiviTro.Professional.vdFigures.vdRect(ActiveDoc, New MiviTro.Geometry.gPoint(-1.5, 1), 28.2, -20, 0)
        rOut.PenWidth = 0.05

        pageRect = rOut

        ' Title frame placed at the page rectangle's lower right corner at 0.1 scale; its block
        ' name must exist among the blocks copied in Init.
        Me.frame = New vdInsert(ActiveDoc, ActiveDoc.Blocks.FindName("_frame_box"), rOut.BoundingBox.LowerRight, 0, 0.1, 0.1, 1)
        ActiveDoc.Model.Entities.AddItem(Me.frame)

        DrawingFunctions.DrawingFunctions.SetProjectInfoToFrameBlock(Me.main, ElectricalOMCommon.DrawingCommands.ModuleParentEnum.Schematic, Me.frame.Block, db.Description, db.DrawingNo, db.SheetNo)

        dim_circuit_breath *= generalScale
        lower_y *= generalScale

        ' In drawing mode this gives Ceiling(999999 / 0.65) = 1538460 columns, so no second page
        ' is ever opened.
        circuits_per_page = Math.Ceiling(circuits_per_page / generalScale)

        ' Horizontal line from the frame's upper left corner across to the rectangle's left edge;
        ' the totals text is placed just below its end point.
        Dim line As New MiviTro.Professional.vdFigures.vdLine(Me.ActiveDoc, Me.frame.BoundingBox.UpperLeft, New gPoint(rOut.BoundingBox.Min.x, Me.frame.BoundingBox.UpperLeft.y))
        ActiveDoc.Model.Entities.AddItem(line)

        Dim txt As New vdMText(ActiveDoc, PFCPanel.Description & " results:" & vbCrLf & "Total kVAr: " & PFCPanel.getTotalCapacitance(), line.EndPoint + New gPoint(0.25, -0.25), 0.2)
        ActiveDoc.Model.Entities.AddItem(txt)

        ActiveDoc.Model.Entities.AddItem(rOut)

        ' Columns start at x = 0 on the bus bar line y = 0.
        dim_active_x = 0
        dim_active_y = 0
        AddSource(pfc)
        AddCapacitors()

        ' Returns False when no page layer was created, so that only layer "0" remains.
        If ActiveDoc.Layers.Count <= 1 Then Return False
        Return True

    End Function

    ''' <summary>
    ''' Opens a page when none exists yet or the current one is full. Page 1 starts at x = 0 and
    ''' later pages at 0.5, leaving room for the continuation arrow. The new layer is made active so
    ''' that all following entities land on it. dim_active_y is left for the caller to reset.
    ''' </summary>
    Sub setPage()

        If (active_page <= 0) Or (cicruits_count_page >= circuits_per_page) Then

            active_page += 1
            cicruits_count_page = 0

            If active_page = 1 Then
                dim_active_x = 0
            Else
                dim_active_x = 0.5

            End If

            Dim lay As New MiviTro.Professional.vdPrimaries.vdLayer(ActiveDoc, active_page)
            Me.ActiveDoc.Layers.AddItem(lay)
            Me.ActiveDoc.ActiveLayer = lay
            page_layer_dic.Add(active_page, lay)

        End If

    End Sub


    ''' <summary>
    ''' The kind argument must name a block in ActiveDoc.Blocks. A taller-than-wide block is scaled
    ''' to max_symbol_size high, a wider one to dim_circuit_breath / 1.5 wide, and a final circuit
    ''' to 0.75 * 1.25 = 0.9375 wide; add_scale multiplies each. The / generalScale cancels with the
    ''' * generalScale below. A block 2 high and 1 wide gets scale 0.625, so it ends up 1.25 *
    ''' add_scale high. The symbol is inserted at the cursor, and the cursor then moves down by its
    ''' height.
    ''' </summary>
    Private Function AddSymbol(kind As String, Optional rotation As Double = 0, Optional flip As Boolean = False, Optional add_scale As Double = 1, Optional isFinalCircuit As Boolean = False) As vdInsert

        Dim k As vdBlock = Me.ActiveDoc.Blocks.FindName(kind)
        Dim scale As Double
        If k.BoundingBox().Height > k.BoundingBox().Width Then
            scale = (max_symbol_size / k.BoundingBox().Height) / generalScale
        Else
            scale = ((dim_circuit_breath / 1.5) / k.BoundingBox().Width) / generalScale
        End If

        If isFinalCircuit Then scale = (max_symbol_width * 1.25) / k.BoundingBox().Width / generalScale
        Dim scx As Double = scale * generalScale * add_scale
        Dim scy As Double = scale * generalScale * add_scale

        Dim ins = New vdInsert(ActiveDoc, k, New MiviTro.Geometry.gPoint(dim_active_x, dim_active_y), rotation, scx, scy, 1)
        ' In drawing mode entities are collected into DrawingModeSelecttion rather than added to
        ' the model; every drawing helper here follows the same rule, so that selection must exist
        ' whenever DrawingMode is True.
        If DrawingMode Then
            Me.DrawingModeSelecttion.Add(ins)
        Else
            ActiveDoc.Model.Entities.AddItem(ins)
        End If

        ' Moves a flipped symbol down by its own height before the cursor is advanced.
        If flip Then
            ins.InsertionPoint.y -= ins.BoundingBox.Height
            ins.Update()
        End If
        dim_active_y -= ins.BoundingBox.Height

        Return ins

    End Function
    ''' <summary>
    ''' The length is in unscaled units, so DrawLine(1) draws 0.65 downward and moves the cursor by
    ''' the same amount.
    ''' </summary>
    Private Sub DrawLine(length As Double)
        length *= generalScale

        Dim line As New MiviTro.Professional.vdFigures.vdLine(ActiveDoc, New gPoint(dim_active_x, dim_active_y), New gPoint(dim_active_x, dim_active_y - length))
        If DrawingMode Then
            Me.DrawingModeSelecttion.Add(line)
        Else
            ActiveDoc.Model.Entities.AddItem(line)

        End If
        dim_active_y -= length

    End Sub
    ''' <summary>
    ''' Selects the part of the bus bar drawn around the cursor x. Starting draws the right half,
    ''' Ending the left half, Middle both halves, and Empty draws no line and no junction dot.
    ''' </summary>
    Public Enum BarOption
        Starting = 0
        Ending = 1
        Middle = 2
        Empty = 3
    End Enum

    Public Enum BarOptionArrow
        Starting = 0
        Ending = 1
    End Enum
    ''' <summary>
    ''' Both options place the VDDIM_DEFAULT block half a column left of the cursor at 0.35 by 0.75
    ''' scale. Only Starting can add a "From" label, rotated three quarter turns and placed 3 *
    ''' generalScale below the cursor.
    ''' </summary>
    Private Sub AddBarArrow(baroption_arrow As BarOptionArrow, Optional txt As String = Nothing)

        If baroption_arrow = BarOptionArrow.Starting Then

            Dim ins = New vdInsert(ActiveDoc, ActiveDoc.Blocks.FindName("VDDIM_DEFAULT"), New gPoint(dim_active_x - dim_circuit_breath / 2, dim_active_y), 0, 0.35, 0.75, 1)
            If DrawingMode Then
                Me.DrawingModeSelecttion.Add(ins)
            Else
                ActiveDoc.Model.Entities.AddItem(ins)
            End If
            If Not txt Is Nothing Then
                Dim txt_ As New vdMText(ActiveDoc, "From " & txt, New gPoint(dim_active_x - dim_circuit_breath / 2, dim_active_y - 3 * generalScale), 0.25)

                txt_.Rotation = Math.PI * 3 / 2
                If DrawingMode Then
                    Me.DrawingModeSelecttion.Add(txt_)
                Else
                    ActiveDoc.Model.Entities.AddItem(txt_)
                End If

            End If


        ElseIf baroption_arrow = BarOptionArrow.Ending Then

            Dim ins = New vdInsert(ActiveDoc, ActiveDoc.Blocks.FindName("VDDIM_DEFAULT"), New gPoint(dim_active_x - dim_circuit_breath / 2, dim_active_y), 0, 0.35, 0.75, 1)
            If DrawingMode Then
                Me.DrawingModeSelecttion.Add(ins)
            Else
                ActiveDoc.Model.Entities.AddItem(ins)
            End If

        End If

    End Sub


    ''' <summary>
    ''' Draws one bus bar segment at the cursor's y; a Middle segment spans dim_circuit_breath
    ''' centred on the cursor x. skip_connection suppresses the label and the junction dot but not
    ''' the line itself.
    ''' </summary>
    Private Sub AddBar(WAY As String, Optional TEXT_DOWN As Boolean = False, Optional BarOption As BarOption = BarOption.Middle, Optional skip_connection As Boolean = False)

        Dim line As vdLine
        If BarOption = BarOption.Middle Then
            line = New MiviTro.Professional.vdFigures.vdLine(ActiveDoc, New gPoint(dim_active_x - dim_circuit_breath / 2, dim_active_y), New gPoint(dim_active_x + dim_circuit_breath / 2, dim_active_y))
            If DrawingMode Then
                Me.DrawingModeSelecttion.Add(line)
            Else
                ActiveDoc.Model.Entities.AddItem(line)
            End If
        ElseIf BarOption = BarOption.Starting Then
            line = New MiviTro.Professional.vdFigures.vdLine(ActiveDoc, New gPoint(dim_active_x, dim_active_y), New gPoint(dim_active_x + dim_circuit_breath / 2, dim_active_y))
            If DrawingMode Then
                Me.DrawingModeSelecttion.Add(line)
            Else
                ActiveDoc.Model.Entities.AddItem(line)
            End If
        ElseIf BarOption = BarOption.Ending Then
            line = New MiviTro.Professional.vdFigures.vdLine(ActiveDoc, New gPoint(dim_active_x - dim_circuit_breath / 2, dim_active_y), New gPoint(dim_active_x, dim_active_y))
            If DrawingMode Then
                Me.DrawingModeSelecttion.Add(line)
            Else
                ActiveDoc.Model.Entities.AddItem(line)
            End If
        ElseIf BarOption = BarOption.Empty Then

        End If

        If skip_connection = False Then


            If WAY.Length > 0 Then

                ' The label sits 2 * 0.3 = 0.6 above the bar, or 0.3 below it when TEXT_DOWN is
                ' set.
                Dim plus = 2
                If TEXT_DOWN Then plus = -1

                Dim txt As New vdMText(ActiveDoc, WAY, New gPoint(dim_active_x, dim_active_y + plus * 0.3), 0.2)

                ' A Starting bar begins at the cursor, so its label is left-justified there
                ' instead of centred.
                If BarOption = BarOption.Starting Then
                    txt.HorJustify = VdConstHorJust.VdTextHorLeft
                Else
                    txt.HorJustify = VdConstHorJust.VdTextHorCenter
                End If
                If DrawingMode Then
                    Me.DrawingModeSelecttion.Add(txt)
                Else
                    ActiveDoc.Model.Entities.AddItem(txt)
                End If
            End If

            If BarOption <> BarOption.Empty Then
                ' Solid black junction dot of radius 0.075 at the cursor.
                Dim ins = New vdCircle(ActiveDoc, New gPoint(dim_active_x, dim_active_y), 0.15 * 0.5)
                ins.HatchProperties = New vdHatchProperties(VdConstFill.VdFillModeSolid)
                ins.HatchProperties.FillBkColor.SystemColor = Color.Black
                If DrawingMode Then
                    Me.DrawingModeSelecttion.Add(ins)
                Else
                    ActiveDoc.Model.Entities.AddItem(ins)
                End If
            End If

        End If


    End Sub

    ''' <summary>
    ''' Draws the supply column. If it is the first column on the page, it gets a Starting bar
    ''' labelled with the panel description; otherwise it steps one column right. Below the bar it
    ''' stacks a drop, the device symbol with its short description, a small rotated marker, the
    ''' cable symbol with its label, and a 2-unit drop.
    ''' </summary>
    Private Sub AddSource(ByVal db As element)
        setPage()
        cicruits_count_page += 1


        If cicruits_count_page = 1 Then

            AddBar(PFCPanel.Description, False, BarOption.Starting)
        Else
            dim_active_x += dim_circuit_breath
            dim_active_y = 0
            AddBar("", False, BarOption.Middle)

        End If
        DrawLine(1)

        Dim ins As vdInsert = AddSymbol(PFCPanel.Device.SymbolName)

        Dim txt As New vdMText(ActiveDoc, PFCPanel.Device.getShortDescription(PFCPanel.DeviceSettings, PFC.type, 1, False, False, Nothing, False, False, True, Nothing, False, Nothing, False), ins.InsertionPoint + New gPoint(0.5 * generalScale, 1 * generalScale), 0.2)
        ' Moves the text down by its own height from the offset point beside the symbol.
        txt.InsertionPoint.y -= txt.BoundingBox.Height
        txt.Update()
        If DrawingMode Then
            Me.DrawingModeSelecttion.Add(txt)
        Else
            ActiveDoc.Model.Entities.AddItem(txt)
        End If
        DrawLine(0.5)

        AddSymbol("VDDIM_DEFAULT", Math.PI / 2, , 0.15)
        DrawLine(0.5)

        ' Rotated half a turn and flipped, so AddSymbol first shifts it down by its own height; at
        ' half size.
        ins = AddSymbol(db.get_conductor_Block(), Math.PI, True, 0.5)
        txt = New vdMText(ActiveDoc, db.CableLabelForSchematic, ins.InsertionPoint + New gPoint(0.5 * generalScale, 1 * generalScale), 0.2)
        txt.Rotation = Math.PI / 2
        txt.InsertionPoint.y -= txt.BoundingBox.Height
        txt.Update()
        If DrawingMode Then
            Me.DrawingModeSelecttion.Add(txt)
        Else
            ActiveDoc.Model.Entities.AddItem(txt)
        End If


        DrawLine(2)
    End Sub
    ''' <summary>
    ''' The parent's Tag must be a LayoutOM, otherwise CType throws InvalidCastException. The result
    ''' is that layout's real index for the element under its parent node.
    ''' </summary>
    Public Shared Function getSchematicWayIndex(element As element) As Integer
        Dim r As Integer

        Dim i As Integer = 0

        Dim element_ As Tree.TreeNode = element.Parent

        Dim out_i As Integer = CType(element.Parent.Tag, PelmeRa.Primitives.LayoutOM)._find_real_index_from_node_index(element, element_)
        r = out_i
        Return r

    End Function

    ''' <summary>
    ''' Each capacitor gets its own column after the optional controller columns. The column holds a
    ''' bar, a drop and the device symbol. A non-spare then adds a conductor mark, a switching
    ''' symbol, an optional reactor between two conductor marks, and the PFC symbol. The description
    ''' goes under the last symbol drawn.
    ''' </summary>
    Private Sub AddCapacitors()

        ' The controller takes two bar segments that share one setPage call, because the second
        ' increments the page count without checking it. The controller symbol is moved left by
        ' half its width so it sits across the two segments, and a third segment follows.
        If PFCPanel.UseController Then

            dim_active_x += dim_circuit_breath
            dim_active_y = 0
            Dim active_page = Me.active_page
            Dim active_page_dim_x = Me.dim_active_x
            setPage()
            cicruits_count_page += 1

            AddBar("", False, BarOption.Middle, True)

            cicruits_count_page += 1
            dim_active_x += dim_circuit_breath
            dim_active_y = 0
            AddBar("", False, BarOption.Middle, True)

            Dim ins = AddSymbol("PFC_CONTROLLER", 0, , 3)
            ins.InsertionPoint.x -= ins.BoundingBox.Width / 2
            ' The cursor moves left with the symbol, so the next column step starts from the
            ' shifted x.
            dim_active_x -= ins.BoundingBox.Width / 2
            ins.Update()
            Dim txt As New vdMText(ActiveDoc, PFCPanel.Controller, ins.InsertionPoint + New gPoint(0.5 * generalScale, 1 * generalScale), 0.2)
            txt.InsertionPoint.x = ins.BoundingBox.MidPoint.x
            txt.HorJustify = VdConstHorJust.VdTextHorCenter
            ' Centres the controller name under the symbol, 1.25 symbol heights below its
            ' insertion point.
            txt.InsertionPoint.y -= 5 / 4 * ins.BoundingBox.Height
            txt.Update()
            If DrawingMode Then
                Me.DrawingModeSelecttion.Add(txt)
            Else
                ActiveDoc.Model.Entities.AddItem(txt)
            End If

            dim_active_x += dim_circuit_breath
            dim_active_y = 0
            active_page = Me.active_page
            active_page_dim_x = Me.dim_active_x
            setPage()
            cicruits_count_page += 1


            AddBar("", False, BarOption.Middle, True)


        End If

        For Each cap In PFCPanel.Capacitors

            dim_active_x += dim_circuit_breath
            dim_active_y = 0
            ' Page number and x are saved before setPage so a page break can be detected and the
            ' old page closed.
            Dim active_page = Me.active_page
            Dim active_page_dim_x = Me.dim_active_x
            setPage()
            ' On a page break, an Ending arrow is drawn on the old page's layer at the saved x.
            ' Then a Starting arrow is drawn at x = 0.5 on the new page's layer. Layers are looked
            ' up by page number.
            If active_page <> Me.active_page Then

                Me.dim_active_x = active_page_dim_x
                ActiveDoc.ActiveLayer = ActiveDoc.Layers.FindName(active_page)

                AddBarArrow(BarOptionArrow.Ending)

                ActiveDoc.ActiveLayer = ActiveDoc.Layers.FindName(Me.active_page)
                dim_active_x = 0.5

                AddBarArrow(BarOptionArrow.Starting)
            End If
            cicruits_count_page += 1

            AddBar("", False, BarOption.Middle)

            DrawLine(1)

            Dim ins = AddSymbol(cap.Device.SymbolName)

            Dim txt_d As New vdMText(ActiveDoc, cap.Device.getShortDescription(cap.DeviceSettings, PFC.type, 1, False, False, Nothing, False, False, True, Nothing, False, Nothing, False), ins.InsertionPoint + New gPoint(0.5 * generalScale, 1 * generalScale), 0.2)
            txt_d.InsertionPoint.y -= (ins.BoundingBox.Height / 2)
            txt_d.InsertionPoint.x += (ins.BoundingBox.Width / 2)

            txt_d.Update()


            If DrawingMode Then
                Me.DrawingModeSelecttion.Add(txt_d)
            Else
                ActiveDoc.Model.Entities.AddItem(txt_d)

            End If


            If cap.IsSpare = False Then
                ' A PFC type of 1 gets the single-line conductor mark; any other type gets the
                ' three-line mark.
                If PFC.type = 1 Then
                    AddSymbol("conductor_L", , , 0.15)
                Else
                    AddSymbol("conductor_LLL", , , 0.25)
                End If
                DrawLine(1)

                ' If Switching is neither value, ins still refers to the device symbol and the
                ' switching label is placed relative to it.
                If cap.Switching = "Contactor" Then
                    ins = AddSymbol("PFC_CONTACTOR", 0, , 2.5)
                ElseIf cap.Switching = "Thyristor" Then
                    ins = AddSymbol("PFC_TRYRISTOR", 0, , 1.5)
                End If
                Dim txt As New vdMText(ActiveDoc, cap.Switching, ins.InsertionPoint + New gPoint(0.5 * generalScale, 1 * generalScale), 0.2)
                txt.InsertionPoint.y -= (3 / 2 * ins.BoundingBox.Height / 2)
                txt.InsertionPoint.x += ins.BoundingBox.Width / 6
                txt.Rotation = Math.PI / 2
                txt.Update()
                If DrawingMode Then
                    Me.DrawingModeSelecttion.Add(txt)
                Else
                    ActiveDoc.Model.Entities.AddItem(txt)

                End If


                ' The reactor is drawn between two conductor marks before the final drop to the
                ' capacitor symbol.
                If cap.UseReactor Then
                    If PFC.type = 1 Then
                        AddSymbol("conductor_L", 0, , 0.15)
                    Else
                        AddSymbol("conductor_LLL", 0, , 0.25)
                    End If
                    ins = AddSymbol("reactor")
                    DrawLine(1)
                    If PFC.type = 1 Then
                        AddSymbol("conductor_L", 0, , 0.15)
                    Else
                        AddSymbol("conductor_LLL", 0, , 0.25)
                    End If
                    Dim txt2 As New vdMText(ActiveDoc, cap.Reactor, ins.InsertionPoint + New gPoint(0.5 * generalScale, 1 * generalScale), 0.2)
                    txt2.InsertionPoint.y -= (2.8 * ins.BoundingBox.Height / 2)
                    txt2.InsertionPoint.x += ins.BoundingBox.Width / 2
                    txt2.Rotation = Math.PI / 2
                    txt2.Update()
                    If DrawingMode Then
                        Me.DrawingModeSelecttion.Add(txt2)
                    Else
                        ActiveDoc.Model.Entities.AddItem(txt2)
                    End If

                End If
                DrawLine(1)
                ins = AddSymbol("PFC")
            End If
            ' For a spare, ins is still the device symbol, so the description is placed under it.
            Dim txt0 As New vdMText(ActiveDoc, cap.Description, ins.InsertionPoint + New gPoint(0.5 * generalScale, 1 * generalScale), 0.2)
            txt0.InsertionPoint.x = ins.BoundingBox.MidPoint.x
            ' A spare's description is rotated a quarter turn and right-justified 1.75 heights
            ' down; other descriptions are centred 2 heights down.
            If (cap.IsSpare = True) Then
                txt0.HorJustify = VdConstHorJust.VdTextHorRight
                txt0.InsertionPoint.y -= 1.75 * ins.BoundingBox.Height
                txt0.Rotation = Math.PI / 2
            Else
                txt0.HorJustify = VdConstHorJust.VdTextHorCenter
                txt0.InsertionPoint.y -= 2 * ins.BoundingBox.Height
            End If


            txt0.Update()

            If DrawingMode Then
                Me.DrawingModeSelecttion.Add(txt0)
            Else
                ActiveDoc.Model.Entities.AddItem(txt0)
            End If


        Next

    End Sub

    ''' <summary>
    ''' Counts the devices other than bridges, empty devices and placeholders, and reserves
    ''' max_symbol_size for each, because the scale makes every symbol exactly that tall. It then
    ''' drops a line from the cursor so that those symbols would end at lower_y; split columns get
    ''' half that line. For example, with y = -3, two devices (c = 2.5) and lower_y = -11.05, it
    ''' calls DrawLine(5.55 / 0.65), which ends at -8.55.
    ''' </summary>
    Private Sub FinilizeColumn(element As element, Optional is_split As Boolean = False)
        Dim c As Double = 0
        For Each el As Object In element.Tag.Internal.GetDevicesForSingleLinePageDB(0)
            If TypeOf (el) Is PelmeRa.VDFTypes.CustomFigure Then
                If Not (TypeOf (el) Is PelmeRa.VDFTypes.Bridge) AndAlso Not (TypeOf (el) Is PelmeRa.VDFTypes.EmptyDevice) AndAlso Not (TypeOf (el) Is PelmeRa.VDFTypes.Placeholder) Then
                    Dim scale As Double = max_symbol_size / el._block.BoundingBox.Height / generalScale  ' I'm using y since assuming the symbols are fairly square
                    Dim scaleX = generalScale
                    Dim symbol_size As Double = scale * generalScale

                    c += symbol_size * el._block.BoundingBox.Height
                End If
            End If
        Next
        Dim d As Double = 1
        If is_split Then d = 2
        If (Me.dim_active_y - c) > Me.lower_y Then DrawLine((Me.dim_active_y - c - Me.lower_y) / generalScale / d)
    End Sub

    ''' <summary>
    ''' Every layer is locked. Layer "0" stays visible, while each page layer is frozen except the
    ''' one named n, which becomes active. The frame then gets n as its sheet number. With redraw,
    ''' the view zooms to extents, is widened by 15% and shows "Page: n/total", with layer "0" left
    ''' out of the total.
    ''' </summary>
    Private Sub ShowPage(ByVal n As String, Optional redraw As Boolean = True)
        For Each lay As vdLayer In Me.ActiveDoc.Layers
            lay.Lock = True
            If lay.Name <> "0" Then
                If lay.Name = n Then
                    lay.Frozen = False
                    Me.ActiveDoc.ActiveLayer = lay
                Else
                    lay.Frozen = True
                End If

            End If

        Next

        DrawingFunctions.DrawingFunctions.SetProjectInfoToFrameBlock(Me.main, ElectricalOMCommon.DrawingCommands.ModuleParentEnum.Schematic, Me.frame.Block, PFCPanel.Description, PFCPanel.DrawingNo, n)


        If redraw = True Then
            Me.ActiveDoc.ZoomExtents()
            Me.ActiveDoc.ViewSize *= 1.15
            Me.ActiveDoc.Redraw(True)
            ToolStripLabel1.Text = "Page: " & n & "/" & Me.ActiveDoc.Layers.Count - 1
        End If

    End Sub
    ''' <summary>
    ''' Layer names are page numbers, so the name is compared and subtracted as a number; it moves
    ''' back only from page 2 or later when the previous layer exists.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click

        Dim active_layer As String = Me.ActiveDoc.ActiveLayer.Name

        If active_layer > 1 AndAlso Me.ActiveDoc.Layers.FindName(active_layer - 1) IsNot Nothing Then
            ShowPage(active_layer - 1)
        End If
    End Sub
    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click

        Dim active_layer As String = Me.ActiveDoc.ActiveLayer.Name

        ' VB turns the string plus integer into numeric addition, so page "2" looks up layer 3.
        If Me.ActiveDoc.Layers.FindName(active_layer + 1) IsNot Nothing Then
            ShowPage(active_layer + 1)

        End If
    End Sub

    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        ' Demo and unset licenses cannot export.
        If (InitVariables.LicenseMethodRunning = LicenseMethod.Demo) Or (InitVariables.LicenseMethodRunning = LicenseMethod.NotSet) Then
            MessageBox.Show("License restriction. Action denied.", "Message", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Return
        End If

        ' Every entity labelled "_fill_" is removed from every block in ActiveDoc before saving,
        ' and only changed blocks are updated; the removal stays in the document afterwards.
        For Each blk As vdBlock In ActiveDoc.Blocks
            Dim rm As New List(Of vdFigure)
            For Each ent As vdFigure In blk.Entities
                If ent IsNot Nothing AndAlso ent.Label = "_fill_" Then
                    rm.Add(ent)
                End If
            Next
            For Each ent In rm
                blk.Entities.RemoveItem(ent)

            Next
            If (rm.Count > 0) Then blk.Update()
        Next
        If vdCommandAction.SaveAsEx(ActiveDoc) Then
            MessageBox.Show("Export completed!", "Message", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
        End If

    End Sub

    ''' <summary>
    ''' Each page layer is shown without redraw and printed to its own PDF file with a generated
    ''' name, using the file name as the printer name. Afterwards the page that was active is
    ''' restored, and the files are merged into one new PDF. The result of the merge is returned.
    ''' </summary>
    Public Function getPagePdf(allowprint As Boolean) As String
        Dim files As New List(Of String)
        Dim active_layer As String = Me.ActiveDoc.ActiveLayer.Name
        For Each lay As vdLayer In Me.ActiveDoc.Layers
            If lay.Name <> "0" Then
                ShowPage(lay.Name, False)
                Dim filename As String = Directories.Dir.Reporting.ToString + getGUID(False) & ".pdf"
                Dim docPrint As New vdPrint(Me.ActiveDoc.ActiveLayOut.Printer) With {.PrinterName = filename}
                ' 1 mm is 3.93701 hundredths of an inch, so 297 mm becomes 1169.29.
                Dim inchecalculated As Double = 3.93701
                Dim heigh As Single = 297 'mm
                Dim width As Single = 210 'mm
                Dim pageRect As vdRect = Me.pageRect
                ' Height and width are swapped for landscape A4: 1169 wide by 827 high, with
                ' margins of 1/40 of each side, about 29 and 21.
                Dim drectboundHeigh As Single = heigh
                heigh = width
                width = drectboundHeigh
                heigh *= inchecalculated
                width *= inchecalculated
                docPrint.paperSize = New System.Drawing.Rectangle(0, 0, width, heigh)
                docPrint.margins.Left = (width / 40.0)
                docPrint.margins.Top = (heigh / 40.0)
                docPrint.margins.Right = (width / 40.0)
                docPrint.margins.Bottom = (heigh / 40.0)

                ' The page rectangle is the print window, scaled to fit and centred on the paper.
                docPrint.PrintWindow = pageRect.BoundingBox
                docPrint.PrintScaleToFit()
                docPrint.CenterDrawingToPaper()
                docPrint.Update()
                docPrint.PrintOut()
                docPrint.Dispose()
                files.Add(filename)
            End If
        Next
        ShowPage(active_layer, False)
        Return pdfFunctions.CreateMergedPDF(Directories.Dir.Reporting.ToString + getGUID(False) & ".pdf", files, allowprint, Me.FromReport)
    End Function
    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        ' The wait cursor covers the PDF generation only; the viewer is shown modally and disposed
        ' after it closes.
        Me.Cursor = Cursors.WaitCursor
        Dim rp As New ElectricalOMCommon.ReportViewerPdf
        rp._allowprint = Me.main.Reportview1.allowprint
        rp.reportFile = getPagePdf(rp._allowprint)
        Me.Cursor = Cursors.Default
        rp.ShowDialog(Me)
        rp.Dispose()

    End Sub

    Private Sub DBPrintPages_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ElectricalOMCommon.Functions.DisableAutoSave = False
    End Sub

    Private Sub DBPrintPages_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Autosave is turned off while this form is loaded and turned back on in FormClosed.
        ElectricalOMCommon.Functions.DisableAutoSave = True
        MiviTroBaseControl1.SetCustomMousePointer(Cursors.Arrow)
    End Sub

    Private Sub DBPrintPages_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        Init()

    End Sub


    ''' <summary>
    ''' The watermark is built and drawn on each screen or print render without being added to the
    ''' document. It is red, turned 45 degrees, centred on the page rectangle and 1/20 of its
    ''' height.
    ''' </summary>
    Private Sub ActiveDoc_OnDrawAfter(sender As Object, render As vdRender) Handles ActiveDoc.OnDrawAfter
        If (render.Display = vdRender.DisplayMode.SCREEN OrElse render.IsPrinting) Then

            If (Me.main.Reportview1.watermark IsNot Nothing AndAlso Me.main.Reportview1.watermark.Length > 0) Then
                Dim bounds As Box = pageRect.BoundingBox

                Dim txt As New vdText(ActiveDoc, Me.main.Reportview1.watermark, bounds.MidPoint, bounds.Height / 20) With {.HorJustify = VdConstHorJust.VdTextHorCenter}

                txt.Rotation = Math.PI / 4
                txt.PenColor.SystemColor = Color.Red
                txt.Update()
                txt.Draw(render)
            End If

        End If
    End Sub


    Private Sub doc_OnGetSaveFileFilterFormat(ByRef saveFilter As String) Handles ActiveDoc.OnGetSaveFileFilterFormat

        Dim splitter As String() = {"||"}
        ' Only the part after the first "||" is kept; the part before it is replaced by the fixed
        ' list below, so "A|*.a||B|*.b" becomes the list, then "|", then "B|*.b".
        Dim results As String() = saveFilter.Split(splitter, 2, StringSplitOptions.None)

        Dim line As String = results(0) & "|"
        Dim end_line As String = ""
        If results.Length > 1 Then
            end_line = results(1)
        End If

        line = "Dwg (*.dwg)|*.dwg|"

        line &= "Dxf (*.dxf)|*.dxf|"

        line &= "Dgn (*.dgn)|*.dgn|"


        line &= "Vdml (*.vdml)|*.vdml|"
        line &= "Pdf (*.pdf)|*.pdf|"
        line &= "Png (*.png)|*.png|"

        saveFilter = (line + Convert.ToString("|")) & end_line
    End Sub

    Private Sub doc_OnIsValidOpenFormat(sender As Object, ByVal [extension] As String, ByRef success As Boolean) Handles ActiveDoc.OnIsValidOpenFormat
        ' Accepts dwg, dgn, dxf and vdml, matched on the suffix ignoring case.
        If [extension].EndsWith(".dwg", True, System.Globalization.CultureInfo.InvariantCulture) Then
            success = True
        ElseIf [extension].EndsWith(".dgn", True, System.Globalization.CultureInfo.InvariantCulture) Then
            success = True
        ElseIf [extension].EndsWith(".dxf", True, System.Globalization.CultureInfo.InvariantCulture) Then
            success = True
        ElseIf [extension].EndsWith(".vdml", True, System.Globalization.CultureInfo.InvariantCulture) Then
            success = True
        Else
            success = False
        End If
    End Sub

    Private Sub doc_OnLoadUnknownFileName(sender As Object, ByVal fileName As String, ByRef success As Boolean) Handles ActiveDoc.OnLoadUnknownFileName
        Dim doc As vdDocument = TryCast(sender, vdDocument)
        success = False
        ' Dwg and dgn both go through OpenDwg. Dxf clears the document and loads with actions
        ' frozen, then restores defaults. Png, pdf and any other name leave success False.
        If fileName.EndsWith(".dwg", True, System.Globalization.CultureInfo.InvariantCulture) Then
            success = vdxFcnv.ConversionUtilities.OpenDwg(doc, fileName)
        ElseIf fileName.EndsWith(".dgn", True, System.Globalization.CultureInfo.InvariantCulture) Then
            success = vdxFcnv.ConversionUtilities.OpenDwg(doc, fileName)
        ElseIf fileName.EndsWith(".dxf", True, System.Globalization.CultureInfo.InvariantCulture) Then
            Dim dxfOpen As New talveRia.vdDXFopen
            doc.ClearAll()
            doc.FreezeActions = True
            success = dxfOpen.LoadDXF(doc, fileName)
            doc.EnsureDefaults()
            doc.FreezeActions = False
        ElseIf fileName.EndsWith(".png", True, System.Globalization.CultureInfo.InvariantCulture) Then
        ElseIf fileName.EndsWith(".pdf", True, System.Globalization.CultureInfo.InvariantCulture) Then
        End If
    End Sub

    Private Sub doc_OnSaveUnknownFileName(sender As Object, ByVal fileName As String, ByRef success As Boolean) Handles ActiveDoc.OnSaveUnknownFileName
        Dim doc As vdDocument = TryCast(sender, vdDocument)
        success = False
        If fileName.EndsWith(".dwg", System.StringComparison.CurrentCultureIgnoreCase) Then
            success = vdxFcnv.ConversionUtilities.SaveDwg(doc, fileName)
        ElseIf fileName.EndsWith(".dgn", System.StringComparison.CurrentCultureIgnoreCase) Then
            success = vdxFcnv.ConversionUtilities.SaveDwg(doc, fileName)
        ElseIf fileName.EndsWith(".dxf", System.StringComparison.CurrentCultureIgnoreCase) Then
            ' Dxf files are written as DXF2004; names other than dwg, dgn and dxf leave success
            ' False.
            doc.Document.Version = "DXF2004"
            Dim dxfSave As New talveRia.vdDXFSAVE
            success = dxfSave.SaveDXF(doc, fileName)
        End If
    End Sub
    Private Sub ToolStripButton5_Click(sender As Object, e As EventArgs) Handles ToolStripButton5.Click
        ' Re-showing the current page rewrites the frame with the edited drawing number.
        Me.PFCPanel.DrawingNo = ToolStripTextBox1.Text
        Dim active_layer As String = Me.ActiveDoc.ActiveLayer.Name
        If Me.ActiveDoc.Layers.FindName(active_layer) IsNot Nothing Then
            ShowPage(active_layer)

        End If
    End Sub

    ''' <summary>
    ''' Must be assigned before Init runs; otherwise nothing is built.
    ''' </summary>
    Public PFCPanel As PowerFactorPanel
    ''' <summary>
    ''' Passed to build as the source element; its type chooses single-line or three-line conductor
    ''' marks and is passed to the device descriptions.
    ''' </summary>
    Public PFC As ElectricalOMCommon.element
    ''' <summary>
    ''' Supplies the schematic blocks copied in Init and the report settings for printing and the
    ''' watermark.
    ''' </summary>
    Friend main As main
    Friend FromReport As Boolean = False 'when comes from report then true
    ''' <summary>
    ''' Receives the drawn entities instead of the model when DrawingMode is True.
    ''' </summary>
    Public DrawingModeSelecttion As vdSelection
    Public DrawingMode As Boolean

End Class
