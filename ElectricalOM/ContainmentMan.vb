' Maintains a three-level tree of containment systems, their sections and their elements, mirrored
' from the list held by _main, and draws a scaled cross-section of the selected system or section
' in an embedded drawing control. Selecting a node calls SetEditor and RefreshVD, and each
' editor's change event redraws the drawing and calls _main.is_save. Every structural edit first
' calls ContElEditorBeforeChange, which swaps deep clones into _main for undo and rebinds node
' tags through FixTags, and only then changes the model and the nodes. Node Names and drawn
' figures' "ID" XProperty both hold the object ID, which is how clicks and hovering in the drawing
' map back to tree nodes. VDInitControls must run before the first RefreshVD, because RefreshVD
' reads BaseControl.ActiveDocument.
Imports ElectricalOMCommon
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries

Public Class ContainmentMan
    Friend WithEvents ContElEditor As ContainmentElementEditor
    Friend WithEvents ContSecEditor As ContainmentSectionEditor
    Friend WithEvents ContSysEditor As ContainmentSystemEditor
    ''' <summary>
    ''' Shared by all three editors. RefreshVD receives the current selection; with no selection it
    ''' only clears the drawing.
    ''' </summary>
    Public Sub ContElEditorOnChange() Handles ContElEditor.OnChange, ContSecEditor.OnChange, ContSysEditor.OnChange
        RefreshVD(TreeView1.SelectedNode)
        _main.is_save()
    End Sub
    ''' <summary>
    ''' Does nothing unless UndoEnabled is set. Each system is cloned with Clone(True), and the
    ''' clone list replaces _main.ContainmentSystems inside a BeginUndo/EndUndo pair, together with
    ''' the selected node's ID. After the swap, the tree tags still point at the objects that were
    ''' replaced, so FixTags must run before any caller reads a Tag. Callers invoke this before
    ''' touching the model so that their edits land on the list that is now live.
    ''' </summary>
    Public Sub ContElEditorBeforeChange() Handles ContElEditor.OnBeforeChange, ContSecEditor.OnBeforeChange, ContSysEditor.OnBeforeChange
        If UndoEnabled Then
            Dim x As New List(Of ContainmentSystem)
            For Each cs In _main.ContainmentSystems
                x.Add(cs.Clone(True))
            Next
            Dim u As Integer = _main.BeginUndo("Containment Systems", False, False)
            _main.ContainmentSystems = x
            If Me.TreeView1.SelectedNode IsNot Nothing Then
                ' Tag is typed Object, so ID is resolved late-bound here; every tag is a system,
                ' section or element.
                _main.ContainmentSystemsSelectedNodeID = Me.TreeView1.SelectedNode.Tag.ID
            Else
                _main.ContainmentSystemsSelectedNodeID = ""
            End If
            _main.EndUndo(u)
            FixTags()
        End If
    End Sub
    ''' <summary>
    ''' Matches nodes to model objects by comparing node Name with object ID at each level, then
    ''' reassigns Tag. A node whose ID has no matching object keeps its old tag.
    ''' </summary>
    Public Sub FixTags()
        'in case of undo then tags are copies of new entities and not anymore the "original" ones. Set them again to the original ones
        For Each cs In _main.ContainmentSystems
            For Each systemNode As TreeNode In Me.TreeView1.Nodes
                If systemNode.Name = cs.ID Then
                    systemNode.Tag = cs
                    For Each sec In cs.Sections
                        For Each sectionNode As TreeNode In systemNode.Nodes
                            If sectionNode.Name = sec.ID Then
                                sectionNode.Tag = sec
                                For Each el In sec.Elements
                                    For Each elementNode As TreeNode In sectionNode.Nodes
                                        If elementNode.Name = el.ID Then
                                            elementNode.Tag = el
                                            ' Leaves only the element-node loop; the search
                                            ' continues with the next element of the section.
                                            Exit For
                                        End If
                                    Next
                                Next
                                ' Stops scanning sibling section nodes once the section's node has
                                ' been found and its children rebound.
                                Exit For
                            End If
                        Next
                    Next
                    ' Stops scanning system nodes after the first node whose Name equals this
                    ' system's ID.
                    Exit For
                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' Bound lazily on the first RefreshVD call from BaseControl.ActiveDocument, and reused
    ''' afterwards.
    ''' </summary>
    Friend WithEvents ActiveDoc As MiviTro.Professional.vdObjects.vdDocument
    ''' <summary>
    ''' Created and docked by VDInitControls; its mouse and key events are handled below.
    ''' </summary>
    Friend WithEvents BaseControl As MiviTro.Professional.Control.MiviTroBaseControl

    ''' <summary>
    ''' Off by default, so ContElEditorBeforeChange records no undo step until something sets this.
    ''' </summary>
    Friend UndoEnabled As Boolean = False
    ''' <summary>
    ''' The figure currently highlighted under the mouse, kept so that the highlight can be removed
    ''' when the pointer leaves it.
    ''' </summary>
    Private SelFig As vdFigure = Nothing
    ''' <summary>
    ''' Picks the entity under the click. Cable circles, their labels, barrier lines and labels, and
    ''' section outlines all carry an "ID", so clicking any of them finds the node with that Name
    ''' anywhere in the tree. Selecting that node then fires AfterSelect, which rebuilds the editor
    ''' and the drawing.
    ''' </summary>
    Friend Sub onBaseClick(ByVal e As MouseEventArgs, ByRef cancel As Boolean) Handles BaseControl.vdMouseClick
        Dim fig As vdFigure = Nothing
        fig = Me.ActiveDoc.Model.GetEntityFromPoint(e.Location, Me.ActiveDoc.GlobalRenderProperties.PickSize, False, vdDocument.LockLayerMethodEnum.EnableAll)
        If Not fig Is Nothing Then
            If Not fig.XProperties("ID") Is Nothing Then
                Dim s As String = fig.XProperties("ID")
                Dim TN() As TreeNode
                TN = Me.TreeView1.Nodes.Find(s, True)
                If TN.Length > 0 Then
                    Me.TreeView1.SelectedNode = TN(0)
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Hover highlighting. The document is redrawn only when the highlighted figure changes, not on
    ''' every mouse move. The summary text has no "ID" and so never highlights.
    ''' </summary>
    Friend Sub onBaseMove(ByVal e As MouseEventArgs, ByRef cancel As Boolean) Handles BaseControl.vdMouseMove
        Dim fig As vdFigure = Nothing
        fig = Me.ActiveDoc.Model.GetEntityFromPoint(e.Location, Me.ActiveDoc.GlobalRenderProperties.PickSize, False, vdDocument.LockLayerMethodEnum.EnableAll)
        If Not fig Is Nothing AndAlso Not fig.XProperties("ID") Is Nothing Then
            If Not SelFig Is fig Then
                If Not SelFig Is Nothing Then
                    SelFig.HighLight = False
                End If
                fig.HighLight = True
                SelFig = fig
                Me.ActiveDoc.Redraw(True)
            End If
        Else
            If Not SelFig Is Nothing Then
                SelFig.HighLight = False
                SelFig = Nothing
                Me.ActiveDoc.Redraw(True)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Ctrl+Right/Down and Ctrl+Left/Up reuse the tree's move menu items through PerformClick, so
    ''' the drawing and the tree (TreeView1_KeyDown) share one reorder path.
    ''' </summary>
    Friend Sub onBaseKeyDown(ByVal e As KeyEventArgs, ByRef cancel As Boolean) Handles BaseControl.vdKeyDown
        If e.Control Then
            If e.KeyCode = Keys.Right OrElse e.KeyCode = Keys.Down Then
                e.Handled = True
                MoveDownToolStripMenuItem.PerformClick() 'raise event
            End If
        End If
        If e.Control Then
            If e.KeyCode = Keys.Left OrElse e.KeyCode = Keys.Up Then
                e.Handled = True
                MoveUpToolStripMenuItem.PerformClick() 'raise event
            End If
        End If

    End Sub


    ''' <summary>
    ''' Hosts a new drawing control filling the left panel of SplitContainer2. Layout is suspended
    ''' while it is added.
    ''' </summary>
    Friend Sub VDInitControls()
        Me.SplitContainer2.Panel1.SuspendLayout()
        BaseControl = New MiviTro.Professional.Control.MiviTroBaseControl()
        Me.SplitContainer2.Panel1.Controls.Add(Me.BaseControl)
        Me.BaseControl.Dock = DockStyle.Fill
        Me.SplitContainer2.Panel1.ResumeLayout()
    End Sub
    ''' <summary>
    ''' Rebuilds the whole drawing for node t. Each call removes every entity with redraw disabled,
    ''' then lays the section or sections out left to right in millimetres. Cables are drawn as
    ''' circles and fixed barriers as vertical lines. Each section gets an outline widened by its
    ''' spare allowance and a summary label. Elements of the selected node are drawn in red.
    ''' </summary>
    Public Sub RefreshVD(ByVal t As TreeNode)
        If ActiveDoc Is Nothing Then
            Me.ActiveDoc = Me.BaseControl.ActiveDocument
            ' Runs once per document. The drawing's own undo history is disabled here, because
            ' entities are regenerated on every refresh.
            ActiveDoc.UndoHistory.PushEnable(False)
            Me.ActiveDoc.Palette.Background = Color.White
            Me.ActiveDoc.ShowUCSAxis = False
            Me.BaseControl.Cursor = Cursors.Default
            Me.ActiveDoc.ActionRemoveAll(False)
        End If
        Me.ActiveDoc.DisableRedraw = True
        ' Clears the previous drawing; nothing carries over between selections.
        Me.ActiveDoc.Model.Entities.RemoveAll()

        If t IsNot Nothing Then
            Dim CSE As ContainmentElement
            Dim CC As ContainmentSection
            Dim CS As ContainmentSystem
            ' An element node's parent is its section and its grandparent is its system; this
            ' relies on the three-level shape that RebuildTree builds.
            If TypeOf t.Tag Is ContainmentElement Then
                CSE = CType(t.Tag, ContainmentElement)
                CC = CType(t.Parent.Tag, ContainmentSection)
                CS = CType(t.Parent.Parent.Tag, ContainmentSystem)
            ElseIf TypeOf t.Tag Is ContainmentSection Then
                CSE = Nothing
                CC = CType(t.Tag, ContainmentSection)
                CS = CType(t.Parent.Tag, ContainmentSystem)
            ElseIf TypeOf t.Tag Is ContainmentSystem Then
                CSE = Nothing
                CC = Nothing
                CS = CType(t.Tag, ContainmentSystem)
            Else
                CSE = Nothing
                CC = Nothing
                CS = Nothing
            End If
            ' When a section or element is selected only that section is drawn; for a system node,
            ' all its sections are drawn. The system's own Sections list is used directly, not
            ' copied.
            Dim CCList As New List(Of ContainmentSection)
            If Not CC Is Nothing Then
                CCList.Add(CC)
            Else
                CCList = CS.Sections
            End If

            Dim ColFig As New List(Of vdLine)
            ' MinFillWidth adds up only the empty gaps inserted between cables; StartX is the
            ' horizontal drawing cursor and also grows by each cable's width.
            Dim MinFillWidth As Double = 0
            Dim StartX As Double = 0
            Dim StartY As Double = 0
            ' CC is reused as the loop variable, so from here on it names the section being drawn;
            ' the selection check further down compares t.Tag directly.
            For Each CC In CCList
                Dim OrigStartX As Double = StartX
                Dim TotWeight As Double = 0
                ' Sections with no elements are skipped entirely: no outline, no label, and the
                ' cursor does not move.
                If Not CC Is Nothing AndAlso CC.Elements.Count > 0 Then
                    Dim MaxSectionHeight As Double = StartY
                    For x As Integer = 0 To CC.Elements.Count - 1
                        Dim CE As ContainmentElement = CC.Elements(x)


                        ' Vertical position of the current cable; it differs from StartY only for
                        ' the raised cable of a trefoil group.
                        Dim StartYr As Double = StartY

                        ' Every element adds its weight, including types that draw nothing.
                        TotWeight += CE.getTotalWeight(CC)
                        ' Circuit, Cable and Services elements are drawn as circles. FixedBarrier
                        ' is drawn as a line, and any other type draws nothing.
                        If CE.Type = ContainmentElement.EnumContainmentElementType.Circuit OrElse CE.Type = ContainmentElement.EnumContainmentElementType.Cable OrElse CE.Type = ContainmentElement.EnumContainmentElementType.Services Then
                            ' Adds a gap before this element based on its left neighbour. The
                            ' first element, and one that follows a barrier, gets none. 2De
                            ' spacing is checked first, then 1De, then flat-spaced cores. The
                            ' neighbour is read through its Effective* properties and this element
                            ' through its own settings.
                            If x > 0 AndAlso CC.Elements(x - 1).Type <> ContainmentElement.EnumContainmentElementType.FixedBarrier AndAlso (CC.Elements(x - 1).EffectiveSpaced2De OrElse CE.Spaced2De) Then
                                ' If both sides want 2De spacing and allow it on the facing side,
                                ' the larger diameter sets the gap; for example, diameters 20 and
                                ' 30 give a gap of 60. Otherwise only the side that wants spacing
                                ' counts.
                                If CC.Elements(x - 1).EffectiveSpaced2De AndAlso CC.Elements(x - 1).AllowSpaceRight AndAlso CE.Spaced2De AndAlso CE.AllowSpaceLeft Then
                                    StartX += 2 * Math.Max(CC.Elements(x - 1).CableDiameter, CE.CableDiameter)
                                    MinFillWidth += 2 * Math.Max(CC.Elements(x - 1).CableDiameter, CE.CableDiameter)
                                Else
                                    If CC.Elements(x - 1).EffectiveSpaced2De Then
                                        StartX += 2 * CC.Elements(x - 1).CableDiameter
                                        MinFillWidth += 2 * CC.Elements(x - 1).CableDiameter
                                    ElseIf CE.Spaced2De Then
                                        StartX += 2 * CE.CableDiameter
                                        MinFillWidth += 2 * CE.CableDiameter
                                    End If
                                End If
                            ElseIf x > 0 AndAlso CC.Elements(x - 1).Type <> ContainmentElement.EnumContainmentElementType.FixedBarrier AndAlso (CC.Elements(x - 1).EffectiveSpaced1De OrElse CE.Spaced1De) Then
                                If CC.Elements(x - 1).EffectiveSpaced1De AndAlso CE.Spaced1De Then
                                    StartX += 1 * Math.Max(CC.Elements(x - 1).CableDiameter, CE.CableDiameter)
                                    MinFillWidth += 1 * Math.Max(CC.Elements(x - 1).CableDiameter, CE.CableDiameter)
                                Else
                                    If CC.Elements(x - 1).EffectiveSpaced1De Then
                                        StartX += 1 * CC.Elements(x - 1).CableDiameter
                                        MinFillWidth += 1 * CC.Elements(x - 1).CableDiameter
                                    ElseIf CE.Spaced1De Then
                                        StartX += 1 * CE.CableDiameter
                                        MinFillWidth += 1 * CE.CableDiameter
                                    End If
                                End If
                            ElseIf x > 0 AndAlso CC.Elements(x - 1).Type <> ContainmentElement.EnumContainmentElementType.FixedBarrier Then
                                If CC.Elements(x - 1).EffectiveCoresArrangment = ContainmentElement.EnumCoresArrangment.SingleCoreFlatSpaced OrElse CE.CoresArrangment = ContainmentElement.EnumCoresArrangment.SingleCoreFlatSpaced Then
                                    If CC.Elements(x - 1).EffectiveCoresArrangment = ContainmentElement.EnumCoresArrangment.SingleCoreFlatSpaced AndAlso CE.CoresArrangment = ContainmentElement.EnumCoresArrangment.SingleCoreFlatSpaced Then
                                        StartX += Math.Max(CC.Elements(x - 1).CableDiameter, CE.CableDiameter)
                                        MinFillWidth += Math.Max(CC.Elements(x - 1).CableDiameter, CE.CableDiameter)
                                    Else
                                        If CC.Elements(x - 1).EffectiveCoresArrangment = ContainmentElement.EnumCoresArrangment.SingleCoreFlatSpaced Then
                                            StartX += CC.Elements(x - 1).CableDiameter
                                            MinFillWidth += CC.Elements(x - 1).CableDiameter
                                        ElseIf CE.CoresArrangment = ContainmentElement.EnumCoresArrangment.SingleCoreFlatSpaced Then
                                            StartX += CE.CableDiameter
                                            MinFillWidth += CE.CableDiameter
                                        End If
                                    End If
                                End If
                            End If
                            ' Each parallel run repeats the whole set of cables. Runs after the
                            ' first are separated by the element's own spacing rule, and only when
                            ' it has cables.
                            For z As Integer = 0 To CE.ParallelRuns - 1
                                If z > 0 AndAlso CE.Spaced2De Then
                                    If CE.NoOfCables > 0 Then
                                        StartX += 2 * CE.CableDiameter
                                        MinFillWidth += 2 * CE.CableDiameter
                                    End If
                                ElseIf z > 0 AndAlso CE.Spaced1De Then
                                    If CE.NoOfCables > 0 Then
                                        StartX += 1 * CE.CableDiameter
                                        MinFillWidth += 1 * CE.CableDiameter
                                    End If
                                ElseIf z > 0 AndAlso CE.CoresArrangment = ContainmentElement.EnumCoresArrangment.SingleCoreFlatSpaced Then
                                    If CE.NoOfCables > 0 Then
                                        StartX += CE.CableDiameter
                                        MinFillWidth += CE.CableDiameter
                                    End If
                                End If
                                ' The circle is placed at the cursor before the cursor is
                                ' advanced, so its left edge sits at StartX.
                                For i As Integer = 0 To CE.NoOfCables - 1
                                    Dim circle As New MiviTro.Professional.vdFigures.vdCircle(ActiveDoc, New gPoint(CE.CableDiameter / 2 + StartX, StartYr + CE.CableDiameter / 2), CE.CableDiameter / 2)
                                    ' Trefoil layout, for example with diameter 10 and three
                                    ' cables from x=0: the centres fall at (5,5) and (15,5). After
                                    ' the second cable the cursor drops back by half a diameter
                                    ' and rises to 8.75, so the third centre is at (10,13.75). The
                                    ' cursor then returns to 20, giving a width of two diameters.
                                    If i + 1 < CE.NoOfCables AndAlso (i + 1) Mod 2 = 0 AndAlso CE.CoresArrangment = ContainmentElement.EnumCoresArrangment.SingleCoreTrefoil Then
                                        StartYr = CE.CableDiameter - CE.CableDiameter / 8 + StartY
                                        StartX -= CE.CableDiameter / 2
                                    Else
                                        ' Undoes the half-diameter step back taken for a raised
                                        ' cable before moving on to the next bottom-row position.
                                        If StartYr > StartY Then
                                            StartX += CE.CableDiameter / 2
                                        End If
                                        StartYr = StartY
                                        StartX += CE.CableDiameter
                                    End If
                                    ActiveDoc.Model.Entities.Add(circle)
                                    ' Labels read Code, then the run number, then the cable
                                    ' number, each added only when there is more than one; for
                                    ' example "E1.2.3".
                                    Dim Codice As String = CE.Code & If(CE.ParallelRuns > 1, "." & z + 1, "") & If(CE.NoOfCables > 1, "." & i + 1, "")
                                    ' Text height is radius/1.75, shrunk by a further 0.5 in the
                                    ' divisor for each character beyond four; "E1.2.3" uses
                                    ' radius/2.75.
                                    Dim t1 As New vdText(ActiveDoc, Codice, circle.Center, circle.Radius / (1.75 + If(Codice.Length > 4, (Codice.Length - 4) * 0.5, 0)), MiviTro.Professional.Constants.VdConstHorJust.VdTextHorCenter, MiviTro.Professional.Constants.VdConstVerJust.VdTextVerCen, ActiveDoc.TextStyles(0))
                                    ActiveDoc.Model.Entities.Add(t1)
                                    ' Non-selected cables get a solid white fill; for the selected
                                    ' element this hatch is replaced just below with a red fill
                                    ' and white text.
                                    circle.HatchProperties = New vdHatchProperties(MiviTro.Professional.Constants.VdConstFill.VdFillModeSolid)
                                    circle.HatchProperties.Solid2dTransparency = 0
                                    circle.HatchProperties.FillColor.SystemColor = Color.White
                                    If CE Is CSE Then
                                        t1.PenColor.SystemColor = Color.White
                                        circle.HatchProperties = New vdHatchProperties(MiviTro.Professional.Constants.VdConstFill.VdFillModeSolid)
                                        circle.HatchProperties.Solid2dTransparency = 100
                                        circle.HatchProperties.FillColor.SystemColor = Color.Red
                                    End If
                                    ' Flat-spaced cores leave one diameter free between cables,
                                    ' but not after the last one. For example, 3 cables of 10 take
                                    ' 50 in width, of which 20 counts as gap.
                                    If CE.CoresArrangment = ContainmentElement.EnumCoresArrangment.SingleCoreFlatSpaced AndAlso CE.NoOfCables > 0 AndAlso i < CE.NoOfCables - 1 Then
                                        StartX += CE.CableDiameter
                                        MinFillWidth += CE.CableDiameter
                                    End If
                                    ' Both the circle and its label carry the element ID, so
                                    ' clicking or hovering either one maps to the element's node.
                                    circle.XProperties("ID") = CE.ID
                                    t1.XProperties("ID") = CE.ID
                                    ' Measured after StartYr has been updated, so a trefoil's
                                    ' raised row (8.75 plus 10 in the example above) sets the
                                    ' section height.
                                    MaxSectionHeight = Math.Max(MaxSectionHeight, StartYr - StartY + CE.CableDiameter)
                                Next
                            Next
                        ElseIf CE.Type = ContainmentElement.EnumContainmentElementType.FixedBarrier Then
                            ' The barrier's CableDiameter is used as its thickness: half is added
                            ' before the line and half after it.
                            StartX += CE.CableDiameter / 2
                            ' Height 10 and label y 25 are placeholders; both are repositioned
                            ' once the section's full height is known.
                            Dim clide As New vdLine(ActiveDoc, New gPoint(StartX, StartY), New gPoint(StartX, StartY + 10))
                            clide.XProperties("ID") = CE.ID
                            clide.PenWidth = 1
                            Dim tRiser As New vdText(ActiveDoc, CE.Name, New gPoint(StartX, 25), 5, MiviTro.Professional.Constants.VdConstHorJust.VdTextHorCenter, MiviTro.Professional.Constants.VdConstVerJust.VdTextVerCen, ActiveDoc.TextStyles(0))
                            tRiser.XProperties("ID") = CE.ID
                            ActiveDoc.Model.Entities.Add(tRiser)
                            ' Links the line to its label so the resize loop after this element
                            ' loop can move both together.
                            clide.XProperties("tx") = tRiser
                            If CE Is CSE Then
                                clide.PenColor.SystemColor = Color.Red
                                clide.FadeEffect = 50
                                tRiser.PenColor.SystemColor = Color.Red
                                tRiser.FadeEffect = 50
                            End If
                            ActiveDoc.Model.Entities.Add(clide)
                            ColFig.Add(clide)
                            StartX += CE.CableDiameter / 2
                        End If
                    Next

                    'add free space
                    Dim perc As Double = CC.PercentAllowance / 100
                    ' A negative allowance is treated as no spare space; values above 100 are not
                    ' capped.
                    If perc < 0 Then perc = 0
                    ' Extends each barrier line to the section's full height and places its label
                    ' two text heights above the top.
                    For Each riserLine In ColFig
                        riserLine.EndPoint.y = StartY + MaxSectionHeight
                        riserLine.Update()
                        Dim riserText As vdText = riserLine.XProperties("tx")
                        riserText.InsertionPoint.y = StartY + MaxSectionHeight + 2 * riserText.Height
                        riserText.Update()
                    Next
                    ' Emptied so the next section's resize loop does not move this section's
                    ' barriers again.
                    ColFig.Clear()
                    ' Bottom line from the section's start to its used width plus the spare
                    ' percentage; for example, a used width of 100 at 20% ends 120 from the start.
                    ' The two side walls rise from its ends to the section height.
                    Dim line1 As New vdLine(ActiveDoc, New gPoint(OrigStartX, StartY), New gPoint(perc * (StartX - OrigStartX) + StartX, StartY))
                    Dim line2 As New vdLine(ActiveDoc, New gPoint(line1.StartPoint.x, StartY), New gPoint(line1.StartPoint.x, StartY + MaxSectionHeight))
                    Dim line3 As New vdLine(ActiveDoc, New gPoint(line1.EndPoint.x, StartY), New gPoint(line1.EndPoint.x, StartY + MaxSectionHeight))
                    line1.XProperties("ID") = CC.ID
                    line2.XProperties("ID") = CC.ID
                    line3.XProperties("ID") = CC.ID
                    line1.PenWidth = 1
                    line1.LineType = ActiveDoc.LineTypes.FindName("HIDDEN")
                    ' Line type scale is inversely proportional to the section's used width; a
                    ' width of 100 gives 30.
                    line1.LineTypeScale = 3000 / (StartX - OrigStartX)
                    line2.PenWidth = 1
                    line3.PenWidth = 1
                    ' The outline turns red only when the section node itself is selected, not one
                    ' of its elements.
                    If t.Tag Is CC Then
                        line1.PenColor.SystemColor = Color.Red
                        line1.FadeEffect = 50
                        line2.PenColor.SystemColor = Color.Red
                        line2.FadeEffect = 50
                        line3.PenColor.SystemColor = Color.Red
                        line3.FadeEffect = 50
                    End If
                    ActiveDoc.Model.Entities.Add(line1)
                    ActiveDoc.Model.Entities.Add(line2)
                    ActiveDoc.Model.Entities.Add(line3)

                    Dim txt As New MiviTro.Professional.vdFigures.vdMText(ActiveDoc)
                    ' Width is used width plus spare, rounded up. Fill factor is (used width minus
                    ' gaps) over width including spare; for example, width 100, gaps 20 and 20%
                    ' spare give 100*80/120 = 66.67%. The weight line shows the sum of
                    ' getTotalWeight over all elements.
                    txt.TextString = CS.Name & "-" & CC.Name & ": Min.WxH: " & Math.Ceiling(StartX - OrigStartX + perc * (StartX - OrigStartX)) & "x" & Math.Ceiling(MaxSectionHeight) & "mm" & vbCrLf &
                        "Fill factor: " & Math.Round(100 * (StartX - OrigStartX - MinFillWidth) / (StartX - OrigStartX + perc * (StartX - OrigStartX)), 2) & "%" & vbCrLf &
                        "Spare: " & CC.PercentAllowance & "%" & vbCrLf &
                        "Carrying weight: " & TotWeight & "kg"
                    ' Centred under the bottom line and pushed down by at least 2, or by width/30
                    ' for wide sections; a width of 300 places it 10 below.
                    txt.InsertionPoint = New gPoint(line1.BoundingBox.MidPoint.x, StartY + Math.Min(-2, -(StartX - OrigStartX) / 30))
                    txt.Height = Math.Max(2, (StartX - OrigStartX) / 40)
                    txt.HorJustify = MiviTro.Professional.Constants.VdConstHorJust.VdTextHorCenter
                    ' Sections are placed two per row. The first section in a row starts at x=0,
                    ' and the next begins 30 to the right of its right wall. After the second, the
                    ' cursor returns to x=0 and drops by that second section's height plus 40.
                    If OrigStartX = 0 Then
                        StartX = line3.EndPoint.x + 30
                    Else
                        StartX = 0
                        StartY -= MaxSectionHeight + 40
                    End If
                    ActiveDoc.Model.Entities.Add(txt)
                End If
            Next

            ' Fits all entities, then enlarges the view size by 20% so the outlines and labels are
            ' not cut off at the border.
            ActiveDoc.ZoomExtents()
            With ActiveDoc
                .ViewSize *= 1.2
            End With
        End If
        ' Redraw was held off during the rebuild; a single redraw shows the finished drawing.
        ActiveDoc.DisableRedraw = False
        ActiveDoc.Redraw(True)
    End Sub

    ''' <summary>
    ''' Only the designer controls are created here; the drawing control is added separately by
    ''' VDInitControls.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Designer.
        InitializeComponent()


    End Sub
    ''' <summary>
    ''' Owner of the live ContainmentSystems list, the undo calls and is_save; it must be set before
    ''' any tree action or editor change.
    ''' </summary>
    Friend _main As main
    ''' <summary>
    ''' Recreates every node from _main.ContainmentSystems. It reselects the previously selected
    ''' node by its Name, and re-expands it if it was expanded. After an undo or redo it starts with
    ''' no selection; selKey, when given, always wins. Selecting a node fires AfterSelect, so the
    ''' editor and drawing follow.
    ''' </summary>
    Public Sub RebuildTree(Optional ByVal selKey As String = Nothing, Optional ByVal fromUndoRedo As Boolean = False)
        ' Ensures a list exists before it is enumerated below.
        If _main.ProjectData.ContainmentSystems Is Nothing Then
            _main.ProjectData.ContainmentSystems = New List(Of ContainmentSystem)
        End If
        ' Suppresses repainting while all nodes are cleared and re-added; it is matched by
        ' EndUpdate at the end.
        Me.TreeView1.BeginUpdate()
        Dim keyToSelect As String = If(Me.TreeView1.SelectedNode IsNot Nothing, Me.TreeView1.SelectedNode.Name, "")
        Dim Expanded As Boolean = If(Me.TreeView1.SelectedNode IsNot Nothing, Me.TreeView1.SelectedNode.IsExpanded, False)
        If fromUndoRedo Then
            keyToSelect = Nothing
            Expanded = False
        End If
        If selKey IsNot Nothing Then keyToSelect = selKey
        Me.TreeView1.Nodes.Clear()
        For Each cs In _main.ContainmentSystems
            Dim systemNode As New TreeNode(cs.Name)
            systemNode.Name = cs.ID
            systemNode.Tag = cs
            For Each sec In cs.Sections
                Dim sectionNode As New TreeNode(sec.Name)
                sectionNode.Name = sec.ID
                sectionNode.Tag = sec
                systemNode.Nodes.Add(sectionNode)
                For Each el In sec.Elements
                    Dim elementNode As New TreeNode("[" & el.Code & "] " & el.Name)
                    elementNode.Name = el.ID
                    elementNode.Tag = el
                    sectionNode.Nodes.Add(elementNode)
                Next
            Next
            Me.TreeView1.Nodes.Add(systemNode)
        Next
        ' An empty or missing key leaves the rebuilt tree with no selection.
        If keyToSelect IsNot Nothing AndAlso keyToSelect.Length > 0 Then
            Dim TN() As TreeNode
            TN = Me.TreeView1.Nodes.Find(keyToSelect, True)
            If TN.Length > 0 Then
                Me.TreeView1.SelectedNode = TN(0)
                If Expanded Then Me.TreeView1.SelectedNode.Expand()
                Me.TreeView1.SelectedNode.EnsureVisible()
            End If
        End If
        Me.TreeView1.EndUpdate()
    End Sub

    ''' <summary>
    ''' Takes the undo snapshot first, so the new system is added to the list that is now live. The
    ''' system gets one section "S1" with 20% allowance and one level. Its name comes from the node
    ''' count; with two systems it becomes "C3". The nodes are added directly instead of rebuilding
    ''' the tree.
    ''' </summary>
    Private Sub ToolStripButtonAddSystem_Click(sender As Object, e As EventArgs) Handles ToolStripButtonAddSystem.Click
        ContElEditorBeforeChange()
        Dim cs As New ContainmentSystem
        cs.Name = "C" & Me.TreeView1.Nodes.Count + 1
        cs.Type = ContainmentSystem.EnumContainmentSystemType.Tray
        cs.ID = Functions.getGUID(False)
        Dim sec As New ContainmentSection
        sec.Name = "S1"
        sec.PercentAllowance = 20
        sec.Levels = 1
        sec.ID = Functions.getGUID(False)
        cs.Sections.Add(sec)
        _main.ContainmentSystems.Add(cs)
        Dim systemNode As New TreeNode(cs.Name)
        systemNode.Name = cs.ID
        systemNode.Tag = cs
        Dim sectionNode As New TreeNode(sec.Name)
        sectionNode.Name = sec.ID
        sectionNode.Tag = sec
        systemNode.Nodes.Add(sectionNode)

        Me.TreeView1.Nodes.Add(systemNode)
        Me.TreeView1.SelectedNode = systemNode
    End Sub

    ''' <summary>
    ''' Works with a system or a section selected; for a section, the new section goes into its
    ''' parent system. The Tag is read after the snapshot, so it already refers to the rebound
    ''' object.
    ''' </summary>
    Private Sub ToolStripButtonSection_Click(sender As Object, e As EventArgs) Handles ToolStripButtonSection.Click
        If Not Me.TreeView1.SelectedNode Is Nothing AndAlso (TypeOf Me.TreeView1.SelectedNode.Tag Is ContainmentSystem OrElse TypeOf Me.TreeView1.SelectedNode.Tag Is ContainmentSection) Then
            ContElEditorBeforeChange()
            Dim cs As ContainmentSystem = If(TypeOf Me.TreeView1.SelectedNode.Tag Is ContainmentSection, Me.TreeView1.SelectedNode.Parent.Tag, Me.TreeView1.SelectedNode.Tag)
            Dim systemNode As TreeNode = If(TypeOf Me.TreeView1.SelectedNode.Tag Is ContainmentSection, Me.TreeView1.SelectedNode.Parent, Me.TreeView1.SelectedNode)
            Dim sec As New ContainmentSection
            sec.Name = "S" & cs.Sections.Count + 1
            sec.Levels = 1
            sec.PercentAllowance = 20
            sec.ID = Functions.getGUID(False)
            cs.Sections.Add(sec)
            Dim sectionNode As New TreeNode(sec.Name)
            sectionNode.Name = sec.ID
            sectionNode.Tag = sec
            systemNode.Nodes.Add(sectionNode)
            Me.TreeView1.SelectedNode = sectionNode
        End If
    End Sub

    ''' <summary>
    ''' Works with a section or an element selected. New elements default to one level, one run and
    ''' one cable of diameter 27 of type Cable. Name and Code are numbered from the section's
    ''' element count plus one.
    ''' </summary>
    Private Sub ToolStripButtonAddElement_Click(sender As Object, e As EventArgs) Handles ToolStripButtonAddElement.Click
        If Not Me.TreeView1.SelectedNode Is Nothing AndAlso (TypeOf Me.TreeView1.SelectedNode.Tag Is ContainmentSection OrElse TypeOf Me.TreeView1.SelectedNode.Tag Is ContainmentElement) Then
            ContElEditorBeforeChange()
            Dim section As ContainmentSection = If(TypeOf Me.TreeView1.SelectedNode.Tag Is ContainmentElement, Me.TreeView1.SelectedNode.Parent.Tag, Me.TreeView1.SelectedNode.Tag)
            Dim sectionNode As TreeNode = If(TypeOf Me.TreeView1.SelectedNode.Tag Is ContainmentElement, Me.TreeView1.SelectedNode.Parent, Me.TreeView1.SelectedNode)
            Dim cse As New ContainmentElement
            cse.Name = "Element " & section.Elements.Count + 1
            cse.Code = "E" & section.Elements.Count + 1
            cse.Level = 1
            cse.ParallelRuns = 1
            cse.NoOfCables = 1
            cse.CableDiameter = 27
            cse.Type = ContainmentElement.EnumContainmentElementType.Cable
            cse.ID = Functions.getGUID(False)
            section.Elements.Add(cse)
            Dim elementNode As New TreeNode("[" & cse.Code & "] " & cse.Name)
            elementNode.Name = cse.ID
            elementNode.Tag = cse
            sectionNode.Nodes.Add(elementNode)
            Me.TreeView1.SelectedNode = elementNode
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the tree from the model while keeping the current selection.
    ''' </summary>
    Private Sub ToolStripButtonRefresh_Click(sender As Object, e As EventArgs) Handles ToolStripButtonRefresh.Click
        RebuildTree()
    End Sub

    Private Sub ToolStripButtonCollapse_Click(sender As Object, e As EventArgs) Handles ToolStripButtonCollapse.Click
        Me.TreeView1.CollapseAll()
    End Sub
    ''' <summary>
    ''' One editor per node kind is created on first use and reused afterwards. The panel is cleared
    ''' first, so only the editor matching the tag is shown; Init receives the object, _main and the
    ''' node. tn must not be Nothing.
    ''' </summary>
    Public Sub SetEditor(ByVal tn As TreeNode)
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.Panel2.Controls.Clear()
        If TypeOf tn.Tag Is ContainmentElement Then
            If ContElEditor Is Nothing Then
                Me.ContElEditor = New ContainmentElementEditor
            End If
            Me.SplitContainer2.Panel2.Controls.Add(ContElEditor)
            ContElEditor.Dock = DockStyle.Fill
            Me.ContElEditor.Init(CType(tn.Tag, ContainmentElement), _main, tn)
        ElseIf TypeOf tn.Tag Is ContainmentSection Then
            If ContSecEditor Is Nothing Then
                Me.ContSecEditor = New ContainmentSectionEditor
            End If
            Me.SplitContainer2.Panel2.Controls.Add(ContSecEditor)
            ContSecEditor.Dock = DockStyle.Fill
            Me.ContSecEditor.Init(CType(tn.Tag, ContainmentSection), _main, tn)
        ElseIf TypeOf tn.Tag Is ContainmentSystem Then
            If ContSysEditor Is Nothing Then
                Me.ContSysEditor = New ContainmentSystemEditor
            End If
            Me.SplitContainer2.Panel2.Controls.Add(ContSysEditor)
            ContSysEditor.Dock = DockStyle.Fill
            Me.ContSysEditor.Init(CType(tn.Tag, ContainmentSystem), _main, tn)
        End If
        Me.SplitContainer2.Panel2.ResumeLayout()
    End Sub
    ''' <summary>
    ''' Shows the editor first, then redraws the drawing for the same node.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles TreeView1.AfterSelect
        If Not e.Node Is Nothing Then
            SetEditor(e.Node)
            RefreshVD(e.Node)
        End If
    End Sub

    ''' <summary>
    ''' Swaps the selected item with its previous sibling in the model list, then rebuilds the tree
    ''' selecting it by ID. Items already first stay in place. Reordering elements changes their
    ''' left-to-right drawing order.
    ''' </summary>
    Private Sub MoveUpToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MoveUpToolStripMenuItem.Click
        If Not Me.TreeView1.SelectedNode Is Nothing Then
            ContElEditorBeforeChange()
            If TypeOf Me.TreeView1.SelectedNode.Tag Is ContainmentElement Then
                Dim section As ContainmentSection = Me.TreeView1.SelectedNode.Parent.Tag
                Dim el As ContainmentElement = Me.TreeView1.SelectedNode.Tag
                Dim i As Integer = section.Elements.IndexOf(el)
                If i > 0 Then
                    section.Elements.RemoveAt(i)
                    section.Elements.Insert(i - 1, el)
                    RebuildTree(el.ID)
                End If
            ElseIf TypeOf Me.TreeView1.SelectedNode.Tag Is ContainmentSection Then
                Dim cs As ContainmentSystem = Me.TreeView1.SelectedNode.Parent.Tag
                Dim section As ContainmentSection = Me.TreeView1.SelectedNode.Tag
                Dim i As Integer = cs.Sections.IndexOf(section)
                If i > 0 Then
                    cs.Sections.RemoveAt(i)
                    cs.Sections.Insert(i - 1, section)
                    RebuildTree(section.ID)
                End If
            ElseIf TypeOf Me.TreeView1.SelectedNode.Tag Is ContainmentSystem Then
                Dim cs As ContainmentSystem = Me.TreeView1.SelectedNode.Tag
                Dim i As Integer = Me._main.ContainmentSystems.IndexOf(cs)
                If i > 0 Then
                    Me._main.ContainmentSystems.RemoveAt(i)
                    Me._main.ContainmentSystems.Insert(i - 1, cs)
                    RebuildTree(cs.ID)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Mirror of MoveUp: swaps with the next sibling, and the last item stays in place.
    ''' </summary>
    Private Sub MoveDownToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MoveDownToolStripMenuItem.Click
        If Not Me.TreeView1.SelectedNode Is Nothing Then
            ContElEditorBeforeChange()
            If TypeOf Me.TreeView1.SelectedNode.Tag Is ContainmentElement Then
                Dim section As ContainmentSection = Me.TreeView1.SelectedNode.Parent.Tag
                Dim el As ContainmentElement = Me.TreeView1.SelectedNode.Tag
                Dim i As Integer = section.Elements.IndexOf(el)
                If i < section.Elements.Count - 1 Then
                    section.Elements.RemoveAt(i)
                    section.Elements.Insert(i + 1, el)
                    RebuildTree(el.ID)
                End If
            ElseIf TypeOf Me.TreeView1.SelectedNode.Tag Is ContainmentSection Then
                Dim cs As ContainmentSystem = Me.TreeView1.SelectedNode.Parent.Tag
                Dim section As ContainmentSection = Me.TreeView1.SelectedNode.Tag
                Dim i As Integer = cs.Sections.IndexOf(section)
                If i < cs.Sections.Count - 1 Then
                    cs.Sections.RemoveAt(i)
                    cs.Sections.Insert(i + 1, section)
                    RebuildTree(section.ID)
                End If
            ElseIf TypeOf Me.TreeView1.SelectedNode.Tag Is ContainmentSystem Then
                Dim cs As ContainmentSystem = Me.TreeView1.SelectedNode.Tag
                Dim i As Integer = Me._main.ContainmentSystems.IndexOf(cs)
                If i < Me._main.ContainmentSystems.Count - 1 Then
                    Me._main.ContainmentSystems.RemoveAt(i)
                    Me._main.ContainmentSystems.Insert(i + 1, cs)
                    RebuildTree(cs.ID)
                End If
            End If
        End If
    End Sub

    'ContextMenuStrip
    Private Sub TreeView1_NodeMouseClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles TreeView1.NodeMouseClick
        ' Right-clicking selects the node under the pointer, so the context menu acts on that node
        ' and not on the previous selection.
        If e.Button = MouseButtons.Right Then
            Me.TreeView1.SelectedNode = Me.TreeView1.GetNodeAt(e.X, e.Y)
        End If
    End Sub

    ''' <summary>
    ''' The menu does not open when no node is selected, since every item acts on the selection.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        e.Cancel = Me.TreeView1.SelectedNode Is Nothing
    End Sub

    ''' <summary>
    ''' Same shortcuts as the drawing control: Ctrl with an arrow key moves the selected item up or
    ''' down.
    ''' </summary>
    Private Sub TreeView1_KeyDown(sender As Object, e As KeyEventArgs) Handles TreeView1.KeyDown
        If e.Control Then
            If e.KeyCode = Keys.Right OrElse e.KeyCode = Keys.Down Then
                e.Handled = True
                MoveDownToolStripMenuItem.PerformClick() 'raise event
            End If
        End If
        If e.Control Then
            If e.KeyCode = Keys.Left OrElse e.KeyCode = Keys.Up Then
                e.Handled = True
                MoveUpToolStripMenuItem.PerformClick() 'raise event
            End If
        End If
    End Sub

    ''' <summary>
    ''' Asks for confirmation before the undo snapshot is taken. The object is removed from its
    ''' parent's list using the rebound Tag, then its node is removed. Removing a section or system
    ''' also drops all the nodes beneath it.
    ''' </summary>
    Private Sub RemoveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RemoveToolStripMenuItem.Click
        If Not Me.TreeView1.SelectedNode Is Nothing AndAlso
            MessageBox.Show("Please confirm the action!", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
            ContElEditorBeforeChange()
            If TypeOf Me.TreeView1.SelectedNode.Tag Is ContainmentElement Then
                CType(Me.TreeView1.SelectedNode.Parent.Tag, ContainmentSection).Elements.Remove(Me.TreeView1.SelectedNode.Tag)
                Me.TreeView1.SelectedNode.Remove()
            ElseIf TypeOf Me.TreeView1.SelectedNode.Tag Is ContainmentSection Then
                CType(Me.TreeView1.SelectedNode.Parent.Tag, ContainmentSystem).Sections.Remove(Me.TreeView1.SelectedNode.Tag)
                Me.TreeView1.SelectedNode.Remove()
            ElseIf TypeOf Me.TreeView1.SelectedNode.Tag Is ContainmentSystem Then
                _main.ContainmentSystems.Remove(Me.TreeView1.SelectedNode.Tag)
                Me.TreeView1.SelectedNode.Remove()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Places a Clone of the selected item, with "Copy " before its name, at the end of the
    ''' parent's list. An element copy only gets a new node. Section and system copies are followed
    ''' by a full RebuildTree that selects the copy by its ID.
    ''' </summary>
    Private Sub CopyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyToolStripMenuItem.Click
        If Not Me.TreeView1.SelectedNode Is Nothing Then
            ContElEditorBeforeChange()
            If TypeOf Me.TreeView1.SelectedNode.Tag Is ContainmentElement Then
                Dim section As ContainmentSection = Me.TreeView1.SelectedNode.Parent.Tag
                Dim el As ContainmentElement = Me.TreeView1.SelectedNode.Tag.Clone
                el.Name = "Copy " & el.Name
                section.Elements.Add(el)
                Dim elementNode As New TreeNode("[" & el.Code & "] " & el.Name)
                elementNode.Name = el.ID
                elementNode.Tag = el
                Me.TreeView1.SelectedNode.Parent.Nodes.Add(elementNode)
                Me.TreeView1.SelectedNode = elementNode
            ElseIf TypeOf Me.TreeView1.SelectedNode.Tag Is ContainmentSection Then
                Dim cs As ContainmentSystem = Me.TreeView1.SelectedNode.Parent.Tag
                Dim section As ContainmentSection = Me.TreeView1.SelectedNode.Tag.Clone
                section.Name = "Copy " & section.Name
                cs.Sections.Add(section)
                Dim sectionNode As New TreeNode(section.Name)
                sectionNode.Name = section.ID
                sectionNode.Tag = section
                Me.TreeView1.SelectedNode.Parent.Nodes.Add(sectionNode)
                Me.TreeView1.SelectedNode = sectionNode
                RebuildTree(section.ID)
            ElseIf TypeOf Me.TreeView1.SelectedNode.Tag Is ContainmentSystem Then
                Dim cs As ContainmentSystem = Me.TreeView1.SelectedNode.Tag.Clone
                cs.Name = "Copy " & cs.Name
                Me._main.ContainmentSystems.Add(cs)
                Dim systemNode As New TreeNode(cs.Name)
                systemNode.Name = cs.ID
                systemNode.Tag = cs
                Me.TreeView1.Nodes.Add(systemNode)
                Me.TreeView1.SelectedNode = systemNode
                RebuildTree(cs.ID)
            End If
        End If
    End Sub

End Class
