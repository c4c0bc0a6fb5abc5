' Handles the buttons of a form that resizes, straightens, aligns and relabels feeder figures in
' the schematic of the active main window. One click handler checks that there is something to
' work on, asks for confirmation on reset, and then wraps the work in a suspended-redraw and
' undo-group bracket. The work routine chooses the target figures and records one origin per
' straight side. It then applies the action chosen by the clicked button to each eligible feeder.
' A picture click opens an explanatory dialog.
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdPrimaries
Imports ElectricalOMCommon
Imports PelmeRa

Public Class ResizeSymbol
    ''' <summary>
    ''' Every listed button is routed here, and the sender alone decides which action _reshape
    ''' performs.
    ''' </summary>
    Private Sub NumericUpDownHeight_ValueChanged(sender As Object, e As EventArgs) Handles ButtonReduceWidth.Click, ButtonIncreaseWidth.Click, ButtonTop.Click, ButtonDown.Click, ButtonTopRight.Click, ButtonButtomMiddle.Click, ButtonTopLeft.Click, ButtonStraingtAlingment.Click, ButtonStraightOnly.Click, ButtonWayWidthDown.Click, ButtonWayWidthUp.Click, ButtonReset.Click, ButtonResetLabel.Click, ButtonHideWays.Click, ButtonShowWays.Click, ButtonAlignH.Click
        Dim _main As main = _ActiveMain()
        If _main IsNot Nothing Then
            ' Work proceeds if either a feeder is selected in the tree or the resize
            ' multi-selection is non-empty, so a multi-selection still works when the tree node is
            ' not a feeder.
            If (_main.TreeView1.SelectedNode IsNot Nothing AndAlso
                _main.TreeView1.SelectedNode.Tag IsNot Nothing AndAlso
                TypeOf _main.TreeView1.SelectedNode.Tag.Internal Is VDFTypes.CustomFeeder) OrElse
                    (_main._schematics_control._multi_selections_for_resize IsNot Nothing AndAlso
                     _main._schematics_control._multi_selections_for_resize.Count > 0) Then
                ' Cancelling the reset returns before redraw is disabled or an undo group is
                ' opened, so nothing is left to close.
                If sender Is ButtonReset AndAlso MessageBox.Show("Reset to the default size?",
                                                                 "Message", MessageBoxButtons.OKCancel,
                                                                 MessageBoxIcon.Question) = DialogResult.Cancel Then Return

                ' Redraw stays off for the whole action so the changes appear together, and the
                ' same token must be passed back to EnableRedraw in the Finally block.
                Dim redrawToken As Guid = _main._schematics_control._ptr_root.DisableRedraw()
                ' All changes from one click go into a single undo group, which the Finally block
                ' closes even if reshaping throws.
                Dim resizeUndoGroup As Integer = _main.BeginUndo("Resize figure", False, False)
                Try
                    _reshape(_main, sender)
                Finally
                    _main.EndUndo(resizeUndoGroup)
                    _main._schematics_control._ptr_root.EnableRedraw(redrawToken, True)
                End Try
            End If
        End If
    End Sub

    Private Sub _reshape(ByVal _main As main, ByVal sender As Object)
        ' The sign is -1 for reduce width, height down and way width down, and +1 otherwise; for
        ' example, ButtonReduceWidth changes WidthScale by -0.5.
        Dim _sign As Double = 1
        If sender Is ButtonReduceWidth _
            OrElse sender Is ButtonDown _
            OrElse sender Is ButtonWayWidthDown Then
            _sign = -1
        End If

        'verify if more that one cable was selected
        Dim objList As List(Of vdFigure)
        ' A non-empty multi-selection takes precedence over the tree node, and that list itself is
        ' iterated.
        If _main._schematics_control._multi_selections_for_resize IsNot Nothing _
            AndAlso _main._schematics_control._multi_selections_for_resize.Count > 0 Then
            objList = _main._schematics_control._multi_selections_for_resize
        Else
            objList = New List(Of vdFigure)
            ' The caller has already checked that this late-bound Internal is a CustomFeeder.
            objList.Add(_main.TreeView1.SelectedNode.Tag.Internal)
        End If

        'make a copy of each entity origin
        Dim origins As New Dictionary(Of String, gPoint)
        ' Origins are keyed by StraightSide, and only the first feeder seen for each side is
        ' stored. All feeders sharing a side therefore align to the same point, captured before
        ' any action runs.
        For Each figure As vdFigure In objList
            Dim entity As VDFTypes.CustomFeeder = TryCast(figure, VDFTypes.CustomFeeder)
            If entity IsNot Nothing Then
                If Not origins.ContainsKey(entity.StraightSide) Then origins.Add(entity.StraightSide, New gPoint(entity.Origin))
            End If
        Next

        ' Only feeders that are not bus-bar trunking sections or systems are changed; other
        ' figures are passed over.
        For Each entity As VDFTypes.BaseShape In objList
            If TypeOf entity Is VDFTypes.CustomFeeder Then
                If Not TypeOf entity Is VDFTypes.BusBarTrunkingSection AndAlso
                        Not TypeOf entity Is VDFTypes.BusBarTrunkingSystem Then
                    If sender Is ButtonHideWays OrElse sender Is ButtonShowWays Then
                        'hide / show ways
                        CType(entity, VDFTypes.CustomFeeder)._check_undo()
                        ' Showing the ways sets a height of 0.75, and hiding them sets 0.001, a
                        ' tiny non-zero height rather than removing the ways.
                        CType(entity.Ref, Primitives.CircuitOM).Internal._way_height = If(sender Is ButtonShowWays, 0.75, 0.001)
                        If TypeOf entity Is VDFTypes.LeveledFeeder Then
                            ' Leveled feeders also apply the same way height to every lower level
                            ' of their group.
                            For Each item As VDFTypes.CustomFeeder In CType(entity.Ref.Group, Primitives.LeveledOM).LowerLevels
                                item._way_height = If(sender Is ButtonShowWays, 0.75, 0.001)
                            Next
                        End If
                        ' After the height change the layout is regrown, and the labels of each db
                        ' child node are recreated to match.
                        CType(entity.Ref.Group, Primitives.LayoutOM).Regrow()
                        For Each node As Object In CType(entity.Ref.Group, Primitives.CircuitOM).TreeNode.Nodes
                            If TypeOf node Is db Then
                                If node.Tag IsNot Nothing Then CType(node.Tag, Primitives.CircuitOM)._recreate_db_labels()
                            End If
                        Next

                    ElseIf sender Is ButtonStraingtAlingment Then
                        'straight and align
                        CType(entity.Ref, Primitives.BaseOM).Update()
                        ' The circuit is updated and taken out of manual mode before straightening
                        ' toward the origin shared by its side.
                        CType(entity.Ref, Primitives.CircuitOM).IsManualMode = False
                        CType(entity, VDFTypes.CustomFeeder).MakeStraightConductor(origins(CType(entity, VDFTypes.CustomFeeder).StraightSide), Nothing)

                    ElseIf sender Is ButtonAlignH Then
                        'align only
                        Dim _is_straightened As Boolean = CType(entity, VDFTypes.CustomFeeder).ConductorStraightened
                        CType(entity.Ref, Primitives.BaseOM).Update()
                        CType(entity.Ref, Primitives.CircuitOM).IsManualMode = False
                        CType(entity, VDFTypes.CustomFeeder).MakeStraightAlingment(origins(CType(entity, VDFTypes.CustomFeeder).StraightSide), True)
                        If _is_straightened Then
                            CType(entity, VDFTypes.CustomFeeder).MakeStraightConductor(Nothing, Nothing)
                        End If

                    ElseIf sender Is ButtonStraightOnly Then
                        'straight only
                        CType(entity.Ref, Primitives.BaseOM).Update()
                        CType(entity.Ref, Primitives.CircuitOM).IsManualMode = False
                        CType(entity, VDFTypes.CustomFeeder).MakeStraightConductor(Nothing, Nothing)
                    ElseIf sender Is ButtonTopRight Then
                        'right
                        CType(entity, VDFTypes.CustomFeeder).SetLabelOnTopRight()
                    ElseIf sender Is ButtonTopLeft Then
                        'left
                        CType(entity, VDFTypes.CustomFeeder).SetLabelOnTopLeft()
                    ElseIf sender Is ButtonButtomMiddle Then
                        'middle
                        CType(entity, VDFTypes.CustomFeeder).SetLabelOnMidButtom()
                    ElseIf sender Is ButtonIncreaseWidth OrElse sender Is ButtonReduceWidth Then
                        'width
                        CType(entity, VDFTypes.CustomFeeder).WidthScale += _sign * 0.5
                    ElseIf sender Is ButtonWayWidthUp OrElse sender Is ButtonWayWidthDown Then
                        'space
                        CType(entity.Ref.Group, Primitives.LayoutOM).SetBreadth(_sign * 0.5, False)
                    ElseIf sender Is ButtonDown OrElse sender Is ButtonTop Then
                        'height
                        CType(entity.Ref, Primitives.CircuitOM).IsManualMode = True
                        ' A height change puts the circuit into manual mode and then recalculates
                        ' the group breadth with SetBreadth(0, True).
                        CType(entity, VDFTypes.CustomFeeder).HeightScale += _sign * 0.5
                        If Not TypeOf entity Is VDFTypes.BusBarTrunkingSection AndAlso
                                Not TypeOf entity Is VDFTypes.BusBarTrunkingSystem Then CType(entity.Ref.Group, Primitives.LayoutOM).SetBreadth(0, True)
                    ElseIf sender Is ButtonReset Then
                        'reset
                        CType(entity.Ref, Primitives.CircuitOM).IsManualMode = True
                        ' Reset restores the feeder's scales and sets the group's standard breadth
                        ' to 4 and way width to 1.5, and only then recalculates the breadth.
                        CType(entity, VDFTypes.CustomFeeder).ResetHeightWidth()
                        CType(entity.Ref.Group, Primitives.LayoutOM).FinalCircuitStandardBreadth = 4
                        CType(entity.Ref.Group, Primitives.LayoutOM).WayWidth = 1.5
                        CType(entity.Ref.Group, Primitives.LayoutOM).SetBreadth(0, True)

                    ElseIf sender Is ButtonResetLabel Then
                        'labe reset
                        CType(entity.Ref, Primitives.CircuitOM)._force_undo_history()
                        entity.LabelManualMode = False
                        CType(entity.Ref, Primitives.CircuitOM).Internal._preparations()
                        CType(entity.Ref, Primitives.CircuitOM).Internal.Update()

                    End If
                End If
            End If
        Next
    End Sub

    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click
        ' The dialog is modal, owned by this form and kept on top, and Using disposes it once it
        ' closes.
        Using _form As New StraightLayoutExplain With {.TopMost = True}
            _form.ShowDialog(Me)
        End Using
    End Sub

End Class
