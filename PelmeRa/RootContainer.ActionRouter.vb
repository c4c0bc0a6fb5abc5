' Dispatch turns one context-menu action on the schematic into edits of the circuit model. It
' picks the work first by the type of e.Tag and otherwise by the caption text: a page item moves
' Circuit4 onto another page, a tie connection is routed by caption prefix, and every other
' caption is matched in one Select Case. Redraw of the document is suspended at entry and released
' with the same guid at exit, around whichever branch runs. Most edits sit between
' _RaiseNeedsBeginUndo and _RaiseNeedsEndUndo sharing undoKey, and many end with is_save. Inputs
' arrive through the shared State fields (Container, Extra, Arguments, Tag, Selection, Circuit3),
' Circuit4 and several Algo flags, not through parameters.
Imports ElectricalOMCommon
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Geometry
Imports PelmeRa.Primitives
Imports ElectricalOMCommon.Elements
Imports ElectricalOMCommon.Tree
Imports PelmeRa.Layouts
Imports MiviTro.Professional.vdObjects
Imports PelmeRa.VDFTypes

Partial Public Class RootContainer

    Partial Friend NotInheritable Class ActionRouter

        ''' <summary>
        ''' Always returns Nothing; its whole effect lies in changes to the model, the tree, the
        ''' page list and the document. e supplies the caption and the tag that choose the branch.
        ''' sender is read by only one case, "Reset label location", which takes its shape from
        ''' sender.Tag through late binding.
        ''' </summary>
        Friend Function Dispatch(ByVal sender As Object, ByVal e As PelmeRa.Actions.ActionEventArg) As Object

            ' Shared by every branch that opens an undo step. It is handed to _RaiseNeedsBeginUndo
            ' and then to the matching _RaiseNeedsEndUndo. Only one branch runs per call, so one
            ' variable is enough for all of them.
            Dim undoKey As Integer
            Dim caption As String = e.caption
            ' A fresh token for this call. The same value goes to EnableRedraw at the very end,
            ' pairing that release with the DisableRedraw made a few lines below. Nested
            ' suspensions, such as the one in "Show length", use their own guid instead.
            Dim _redraw_guid As Guid = System.Guid.NewGuid()
            Dim doc As MiviTro.Professional.vdObjects.vdDocument = State.Container._doc

            ' Circuit3 gets the container's document only when it has none yet. An existing
            ' document is left untouched.
            If State.Circuit3.Document Is Nothing Then State.Circuit3.Document = State.Container._doc

            ' Suspends redraw for the whole dispatch. Branches that need an immediate repaint
            ' still call Redraw(True) on the document themselves, before the suspension is lifted
            ' at the end.
            State.Container.DisableRedraw(doc, _redraw_guid)

            ' A LayersItem tag means the user picked a target page for Circuit4. Any other tag,
            ' including Nothing, skips the page move and goes to the tie check and caption
            ' dispatch in the Else part.
            If Not e.Tag Is Nothing AndAlso TypeOf (e.Tag) Is LayersItem Then

                Dim item As LayersItem = CType(e.Tag, LayersItem)

                ' The move is silently skipped in three cases: Circuit4 is absent, the chosen
                ' layer is already Circuit4's own layer, or the chosen layer is a drafting page.
                If Not Circuit4 Is Nothing Then
                    If Not item.Tag Is CType(Circuit4, BaseOM).Layer Then
                        If Not State.Container._is_drafting_page(CType(item.Tag, vdLayer)) Then

                            ' _circs is the circuit that owns the target layer. The code checks it
                            ' for Nothing, so a page without an owning circuit is a valid target.
                            Dim _circs As CircuitOM = State.Container._circuit_from_layer(CType(item.Tag, vdLayer))
                            Dim _node As TreeNode = Circuit4.TreeNode

                            If Not _circs Is Nothing Then Dim _node2 As TreeNode = _circs.TreeNode

                            ' A circuit may not be moved onto a page that belongs to one of its
                            ' own downstream circuits. _page_has_downstream_circuits decides this,
                            ' and a True result goes to the error message in the Else branch
                            ' instead of moving anything.
                            If Not State.Container._page_has_downstream_circuits(CType(Circuit4, GroupOM), CType(item.Tag, vdLayer)) Then

                                ' Any wait form still on screen is closed before ShowWaitForm, so
                                ' only one wait form is open at a time. The same close-then-show
                                ' pattern opens every long-running case further down.
                                If _GlobalData._MainFormObject.SplashScreenManager1.IsSplashFormVisible Then
                                    _GlobalData._MainFormObject.SplashScreenManager1.CloseWaitForm()
                                End If

                                _GlobalData._MainFormObject.SplashScreenManager1.ShowWaitForm()

                                ' One undo step covers the whole move, including the layout change
                                ' and the paging. It is closed near the end of this branch, after
                                ' the moved node has been reselected.
                                State.Container.TreeView._RaiseNeedsBeginUndo("Move to page", False, undoKey)

                                Dim _rc As Object = Nothing
                                ' _rc is the node's circuit viewed as a switchboard. It stays
                                ' Nothing when _node is Nothing or when the circuit is of another
                                ' kind, and in that case the owning layout objects do the paging
                                ' instead of a layout manager.
                                If Not _node Is Nothing Then _rc = TryCast(_node.ExtendedTag, SwitchBoardOM)

                                ' Circuits whose coord array has more than two entries are paged
                                ' with Page on a layout owner. All other circuits, and any call
                                ' without a tree node, are attached to the layer through a group
                                ' with _add_to_layer.
                                If Not _node Is Nothing AndAlso Circuit4.coord.Length > 2 Then

                                    Dim lay As LayoutOM = CType(_node.ExtendedTag, LayoutOM)

                                    ' A board that is acting as an extension is marked
                                    ' _formerly_acting_extension and forced into the normal layout
                                    ' before it is paged. "Restore page" reads this mark later and
                                    ' switches the board back to the extension layout.
                                    If lay._acting_extension Then
                                        With CType(lay, ExtensionBoardOM)
                                            ._formerly_acting_extension = True
                                            ._force_normal_layout()
                                        End With
                                    End If

                                    ' A switchboard with a LayoutManager pages through that
                                    ' manager. Every other circuit pages through State.Tag, which
                                    ' has to hold the owning layout object at this point.
                                    If Not _rc Is Nothing AndAlso _rc.LayoutManager IsNot Nothing Then
                                        _rc.LayoutManager.Page(_node.ExtendedTag, CType(item.Tag, vdLayer))
                                    Else
                                        State.Tag.Page(_node.ExtendedTag, CType(item.Tag, vdLayer))
                                    End If
                                Else

                                    Dim lm As GroupOM

                                    ' Picks the group to attach to the page. A single source is
                                    ' its own group, a switchboard uses its LayoutManager, and any
                                    ' other circuit uses Circuit4.Group.
                                    If TypeOf (Circuit4) Is SingleSourceOM Then

                                        lm = CType(Circuit4, GroupOM)

                                    Else
                                        If _rc IsNot Nothing Then

                                            lm = _rc.LayoutManager

                                        Else
                                            lm = Circuit4.Group
                                        End If
                                    End If

                                    ' The attach and _page_post_op run only for a group that is
                                    ' not Nothing, and always in that order. A Nothing group
                                    ' leaves the page unchanged without any message.
                                    If Not lm Is Nothing Then
                                        State.Container._add_to_layer(lm, CType(item.Tag, vdLayer))
                                        lm._page_post_op()
                                    End If

                                End If

                                ' Reselects the moved circuit's node so the tree stays on it after
                                ' the move. This needs both a tree view and a node.
                                If (Not State.Container.TreeView Is Nothing AndAlso _node IsNot Nothing) Then
                                    State.Container.TreeView.SelectedNode = _node
                                End If

                                ' The undo step opened above is closed before the view changes.
                                ' ZoomExtents then fits the view to the new page content before
                                ' the forced redraw.
                                State.Container.TreeView._RaiseNeedsEndUndo(undoKey)

                                doc.ZoomExtents()
                                doc.Redraw(True)

                            Else

                                ' lang chooses the message language. "_en" shows the English text,
                                ' and any other value shows the same refusal in Greek.
                                If lang = "_en" Then
                                    MessageBox.Show("Moving to page of downstream circuit is not allowed", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1,
                                                    CType(&H40000, MessageBoxOptions))
                                Else
                                    MessageBox.Show("Η μετακίνηση σε σελίδα υποκυκλώματος δεν επιτρέπεται", "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1,
                                                     CType(&H40000, MessageBoxOptions))
                                End If

                            End If

                            ' This clean-up runs after both the move and the refused move. It
                            ' resets the schematic cursor, closes a wait form that is still
                            ' visible, and sets isSave to "*" on the main form.
                            State.Container._schematics_control.Cursor = Cursors.Default

                            If _GlobalData._MainFormObject.SplashScreenManager1.IsSplashFormVisible Then
                                _GlobalData._MainFormObject.SplashScreenManager1.CloseWaitForm()
                            End If

                            State.Container._schematics_control._main.isSave = "*"

                        End If
                    End If

                End If
            Else

                ' Tie connections are matched by the start of the caption, so the menu text may
                ' carry extra words after the fixed phrase. A caption that matches none of the
                ' four prefixes opens the tie editor.
                If TypeOf (e.Tag) Is TieConnection Then
                    If caption.StartsWith("Hide switches of tie") Then
                        State.Container._hide_tie_switches(CType(e.Tag, TieConnection), True)
                    ElseIf caption.StartsWith("Show switches of tie") Then
                        State.Container._hide_tie_switches(CType(e.Tag, TieConnection), False)
                    ElseIf caption.StartsWith(_insert_between_caption) Then
                        State.Container._install_tie_board_between(CType(e.Tag, TieConnection), False)
                    ElseIf caption.StartsWith(_remove_tie_to_caption) Then
                        State.Container._remove_tie_connection(CType(e.Tag, TieConnection))
                    Else
                        State.Container._edit_tie(CType(e.Tag, TieConnection), Nothing, True)
                    End If
                    ' The tie has already been handled here. Clearing the caption keeps the
                    ' caption Select Case below from acting on the tie's menu text a second time.
                    caption = String.Empty
                End If

                ' All remaining actions are chosen by the exact caption text. Captions with an
                ' empty Case, such as "Tree" and "Redo", and captions that match no Case only get
                ' the shared clean-up after the Select.
                Select Case caption

                    Case "Tree"

                    ' Copy, Cut, Paste and Remove hand Circuit4's tree node to the menu handlers
                    ' of the project's tree view, found through ProjectResources for this
                    ' document. Copy and Cut first raise their container flags, and "Undo" clears
                    ' _ccut again.
                    Case "Copy"

                        State.Container._copy = True
                        RootContainer.ProjectResources(doc)._tree_view.RaiseCopyToolStripMenuItem(Circuit4.TreeNode)
                        State.Container._schematics_control._main.is_save()

                    Case "Cut"

                        State.Container._ccut = True
                        RootContainer.ProjectResources(doc)._tree_view.RaiseCutToolStripMenuItem(Circuit4.TreeNode)
                        State.Container._schematics_control._main.is_save()

                    Case "Paste"

                        ' The paste position arrives as a real index in Arguments(1).
                        ' _find_node_index_from_real_index turns it into a tree node index, which
                        ' is narrowed to UInt16, so a value above 65535 throws OverflowException.
                        RootContainer.ProjectResources(doc)._tree_view.RaisePasteToolStripMenuItem(
                            Circuit4.TreeNode,
                            CType(
                                CType(Circuit4, GroupOM)._find_node_index_from_real_index(
                                    CType(State.Arguments(1), UInt32), Nothing), UInt16))
                        State.Container._schematics_control._main.is_save()

                    Case "Remove"

                        RootContainer.ProjectResources(doc)._tree_view.RaiseDeleteToolStripMenuItem(Circuit4.TreeNode)
                        State.Container._schematics_control._main.is_save()

                    Case "Undo"

                        ' Only the cut flag is cleared here; this method does not perform any undo
                        ' itself.
                        State.Container._ccut = Nothing

                    Case "Redo"

                    Case "Collapse"

                        State.Container.TreeView._RaiseNeedsBeginUndo("Collapse", False, undoKey)

                        ' Arguments(1) holds the way index. CUInt throws for a negative or
                        ' non-numeric value.
                        Dim _ind As UInteger = CUInt(State.Arguments(1))

                        ' For three-phase circuits the index is rounded down to a multiple of
                        ' three. For example, index 7 becomes 7 - (7 Mod 3) = 6, so picking way 6,
                        ' 7 or 8 always collapses from way 6.
                        If CType(State.Extra, CircuitOM).Phase = Phase.L1L2L3 Then

                            _ind -= _ind Mod 3

                        End If

                        State.Extra.Collapse(_ind)

                        State.Container.TreeView._RaiseNeedsEndUndo(undoKey)

                        State.Container._schematics_control._main.is_save()

                    Case "Expand"

                        State.Container.TreeView._RaiseNeedsBeginUndo("Expand", False, undoKey)

                        Dim _ind As UInteger = CUInt(State.Arguments(1))

                        ' Uses the same rounding as Collapse. For example, index 5 becomes 5 - (5
                        ' Mod 3) = 3.
                        If CType(State.Extra, CircuitOM).Phase = Phase.L1L2L3 Then

                            _ind -= _ind Mod 3

                        End If

                        State.Extra.Expand(_ind)

                        State.Container.TreeView._RaiseNeedsEndUndo(undoKey)

                        State.Container._schematics_control._main.is_save()

                    Case "Reverse ways"

                        ' Nothing happens until the user confirms. On Cancel no wait form is shown
                        ' and the board is left as it was.
                        If MessageBox.Show("Reverse ways? Please confirm.", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions)) = Windows.Forms.DialogResult.OK Then

                            If _GlobalData._MainFormObject.SplashScreenManager1.IsSplashFormVisible Then
                                _GlobalData._MainFormObject.SplashScreenManager1.CloseWaitForm()
                            End If

                            _GlobalData._MainFormObject.SplashScreenManager1.ShowWaitForm()

                            ' The base point is saved before _reorientate and put back afterwards,
                            ' so reversing the ways leaves the board where it was. The shift that
                            ' _reorientate caused is kept as Displacement instead. For example,
                            ' old base (10, 0) and new base (4, 0) give a Displacement of (6, 0).
                            Dim oldbase As New gPoint(CType(State.Extra, BaseOM)(False))
                            ' Manual mode is captured before the reorientation and written back
                            ' after it. This keeps the setting the user had, whatever _reorientate
                            ' does to it.
                            Dim ismanual As Boolean = CType(State.Extra, CircuitOM).IsManualMode
                            State.Container._reorientate(CType(State.Extra, LayoutOM), LayoutModificationKind.Left, True, False)
                            Dim newbase As New gPoint(CType(State.Extra, BaseOM)(False))

                            CType(State.Extra, BaseOM)(False) = oldbase
                            CType(State.Extra, CircuitOM).Displacement = oldbase - newbase
                            CType(State.Extra, CircuitOM).IsManualMode = ismanual

                            ' Conductors are redrawn only once, after the base point, the
                            ' displacement and the mode have all been restored.
                            CType(State.Extra, CircuitOM).RaiseDrawConductor()

                            State.Container._schematics_control._main.is_save()

                            If _GlobalData._MainFormObject.SplashScreenManager1.IsSplashFormVisible Then _GlobalData._MainFormObject.SplashScreenManager1.CloseWaitForm()

                        End If

                    Case "Rotate left"

                        If _GlobalData._MainFormObject.SplashScreenManager1.IsSplashFormVisible Then
                            _GlobalData._MainFormObject.SplashScreenManager1.CloseWaitForm()
                        End If

                        _GlobalData._MainFormObject.SplashScreenManager1.ShowWaitForm()

                        ' The orientation flag is raised only for the duration of the _reorientate
                        ' call, so code that reads Algo can tell that a left/right rotation is
                        ' running. "Rotate right" and "Mirror" follow the same pattern with their
                        ' own kind and their own flag.
                        Algo._performing_left_right_orientation = True
                        ' The last two arguments here are False, True, while "Reverse ways" passes
                        ' True, False with the same Left kind.
                        State.Container._reorientate(CType(State.Extra, LayoutOM), LayoutModificationKind.Left, False, True)
                        Algo._performing_left_right_orientation = False

                        State.Container._schematics_control._main.is_save()

                        ' The wait form is closed only if it is still visible.
                        If Not _GlobalData._MainFormObject.SplashScreenManager1.IsSplashFormVisible Then Exit Select

                        _GlobalData._MainFormObject.SplashScreenManager1.CloseWaitForm()


                    Case "Rotate right"

                        If _GlobalData._MainFormObject.SplashScreenManager1.IsSplashFormVisible Then
                            _GlobalData._MainFormObject.SplashScreenManager1.CloseWaitForm()
                        End If

                        _GlobalData._MainFormObject.SplashScreenManager1.ShowWaitForm()

                        Algo._performing_left_right_orientation = True
                        State.Container._reorientate(CType(State.Extra, LayoutOM), LayoutModificationKind.Right, False, True)
                        Algo._performing_left_right_orientation = False

                        State.Container._schematics_control._main.is_save()

                        If Not _GlobalData._MainFormObject.SplashScreenManager1.IsSplashFormVisible Then Exit Select

                        _GlobalData._MainFormObject.SplashScreenManager1.CloseWaitForm()

                    Case "Mirror"

                        If _GlobalData._MainFormObject.SplashScreenManager1.IsSplashFormVisible Then
                            _GlobalData._MainFormObject.SplashScreenManager1.CloseWaitForm()
                        End If

                        _GlobalData._MainFormObject.SplashScreenManager1.ShowWaitForm()

                        Algo._performing_mirroring_orientation = True
                        State.Container._reorientate(CType(State.Extra, LayoutOM), LayoutModificationKind.Mirror, False, True)
                        Algo._performing_mirroring_orientation = False

                        State.Container._schematics_control._main.is_save()

                        If Not _GlobalData._MainFormObject.SplashScreenManager1.IsSplashFormVisible Then Exit Select

                        _GlobalData._MainFormObject.SplashScreenManager1.CloseWaitForm()

                    Case "Install device"

                        Dim _name As String

                        ' A device can be installed only when the symbol library control has a
                        ' block selected that carries a "Name" extended property. Otherwise the
                        ' user gets a warning and Exit Select skips both the install and is_save.
                        Dim block As vdBlock = State.Container._schematics_control._SymbolsLibraryControl.Block

                        If Not block Is Nothing AndAlso Not block.XProperties.FindName("Name") Is Nothing Then
                            _name = CStr(block.XProperties.Item("Name"))
                        Else
                            System.Windows.Forms.MessageBox.Show("Please select a device from the library", "Message", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning,
                                            MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                            Exit Select
                        End If

                        ' InstallDevice receives the block's name, the full argument array and
                        ' Circuit4, with Nothing as the last argument.
                        State.Container.InstallDevice(_name, State.Arguments, Circuit4, Nothing)

                        State.Container._schematics_control._main.is_save()

                    Case "Remove device"

                        State.Container.RemoveDevice(State.Arguments, Circuit4)

                        State.Container._schematics_control._main.is_save()

                    Case "Reverse label orientation"

                        Dim _cir As Object

                        ' If an originating circuit is set, it becomes the target. A FeederOM is
                        ' first replaced by its group, and that replacement is written back to
                        ' _originating_circuit, so it is still in place after this call.
                        If Not State.Container._originating_circuit Is Nothing Then

                            If TypeOf (State.Container._originating_circuit) Is FeederOM Then State.Container._originating_circuit = CType(State.Container._originating_circuit.Group, CircuitOM)

                            _cir = State.Container._originating_circuit

                        Else

                            _cir = Circuit4

                        End If

                        ' One undo step covers both ReverseLabelOrientation and the loop over the
                        ' other selected figures.
                        State.Container.TreeView._RaiseNeedsBeginUndo("Reverse label orientation", False, undoKey)

                        State.Container.ReverseLabelOrientation(State.Arguments, _cir)

                        ' The first label orientation is also flipped on each allowed figure in
                        ' the multi-selection. CustomFeeders are flipped only when
                        ' DescriptionTurns is set, while FinalCircuit, FloatingLoad and
                        ' TransformerB shapes are always flipped. Circuit4's own figure is skipped
                        ' in both cases.
                        For Each selectedfig As vdFigure In State.Container._schematics_control._multi_selections

                            ' A CustomFeeder with DescriptionTurns off falls through to the ElseIf
                            ' branch. It matches none of the three types there, so it stays
                            ' unchanged.
                            If State.Container._schematics_control.AllowInSelection(selectedfig) AndAlso TypeOf (selectedfig) Is CustomFeeder AndAlso CType(selectedfig, CustomFeeder).DescriptionTurns Then

                                If CType(selectedfig, CustomFeeder) Is Circuit4.Internal Then
                                    Continue For
                                End If

                                With CType(selectedfig, CustomFeeder)
                                    .LabelOneOrientationReversed = Not .LabelOneOrientationReversed
                                End With

                            ElseIf State.Container._schematics_control.AllowInSelection(selectedfig) Then

                                If TypeOf (selectedfig) Is FinalCircuit OrElse TypeOf (selectedfig) Is FloatingLoad OrElse TypeOf (selectedfig) Is TransformerB Then

                                    If CType(selectedfig, BaseShape) Is Circuit4.Internal Then
                                        Continue For
                                    End If

                                    If TypeOf (selectedfig) Is FinalCircuit Then

                                        With CType(selectedfig, FinalCircuit)
                                            .LabelOneOrientationReversed = Not .LabelOneOrientationReversed
                                        End With

                                    ElseIf TypeOf (selectedfig) Is FloatingLoad Then

                                        With CType(selectedfig, FloatingLoad)
                                            .LabelOneOrientationReversed = Not .LabelOneOrientationReversed
                                        End With

                                    ElseIf TypeOf (selectedfig) Is TransformerB Then

                                        With CType(selectedfig, TransformerB)
                                            .LabelOneOrientationReversed = Not .LabelOneOrientationReversed
                                        End With

                                    End If

                                End If

                            End If

                        Next

                        State.Container.TreeView._RaiseNeedsEndUndo(undoKey)

                        State.Container._schematics_control._main.is_save()


                    Case "Move label"

                        ' The skip flag is raised while the label is moved and lowered after
                        ' is_save. The other Move cases below follow the same pattern.
                        State.Container.under_action_skip_multiselection = True

                        ' _treated_circuit picks the circuit to work on from the originating
                        ' circuit and Circuit4. The label, description, From-label and results
                        ' actions all use it.
                        Dim cir As CircuitOM = State.Container._treated_circuit(State.Container._originating_circuit, Circuit4)

                        State.Container.MoveLabel(State.Arguments, cir)

                        State.Container._schematics_control._main.is_save()

                        State.Container.under_action_skip_multiselection = False

                    Case "Move description"

                        State.Container.under_action_skip_multiselection = True

                        Dim cir As CircuitOM = State.Container._treated_circuit(State.Container._originating_circuit, Circuit4)


                        State.Container.MoveDescription(cir)

                        State.Container._schematics_control._main.is_save()

                        State.Container.under_action_skip_multiselection = False

                    Case "Move board label"

                        State.Container.under_action_skip_multiselection = True

                        Dim cir As CircuitOM = State.Container._treated_circuit(State.Container._originating_circuit, Circuit4)

                        State.Container.MoveCalcLabel(cir, True)

                        State.Container._schematics_control._main.is_save()

                        State.Container.under_action_skip_multiselection = False

                    Case "Move From label"

                        State.Container.under_action_skip_multiselection = True

                        Dim cir As CircuitOM = State.Container._treated_circuit(State.Container._originating_circuit, Circuit4)

                        State.Container.MoveFromLabel(cir)

                        State.Container._schematics_control._main.is_save()

                        State.Container.under_action_skip_multiselection = False

                    Case "Hide From label", "Show From label"

                        Dim cir As CircuitOM = State.Container._treated_circuit(State.Container._originating_circuit, Circuit4)

                        ' Both captions share this branch. The Boolean argument is True only for
                        ' "Show From label", so "Hide From label" passes False.
                        State.Container.ShowHideFromLabel(cir, caption = "Show From label")

                        State.Container._schematics_control._main.is_save()

                    Case "Move placeholder board label"

                        State.Container.under_action_skip_multiselection = True

                        ' The placeholder is taken from the last element of Arguments. A value of
                        ' any other type ends the action without any change.
                        Dim pl As Placeholder = TryCast(State.Arguments(State.Arguments.Length - 1), Placeholder)

                        If pl Is Nothing Then
                            ' The skip flag has to be lowered here, because Exit Select jumps past
                            ' the reset at the end of this case.
                            State.Container.under_action_skip_multiselection = False
                            Exit Select
                        End If

                        State.Container.MovePlaceholder_CalcLabel(pl)

                        State.Container._schematics_control._main.is_save()

                        State.Container.under_action_skip_multiselection = False

                    Case "Move results label"

                        State.Container.under_action_skip_multiselection = True

                        Dim cir As CircuitOM = State.Container._treated_circuit(State.Container._originating_circuit, Circuit4)

                        ' The results label is moved with the same MoveCalcLabel(cir, True) call
                        ' as the board label.
                        State.Container.MoveCalcLabel(cir, True)

                        State.Container._schematics_control._main.is_save()

                        State.Container.under_action_skip_multiselection = False

                    ' Both captions flip the second-label turn of the circuit's figure.
                    Case "Rotate board label", "Rotate results label"

                        Dim cir As CircuitOM = State.Container._treated_circuit(State.Container._originating_circuit, Circuit4)

                        ' The exit comes before the undo step begins, so a missing circuit leaves
                        ' no unmatched begin.
                        If cir Is Nothing Then Exit Select

                        State.Container.TreeView._RaiseNeedsBeginUndo("Rotate label", False, undoKey)

                        ' _force_undo_history is called inside the open undo step, before the flag
                        ' changes.
                        cir._force_undo_history()

                        cir.Internal.LabelTwoTurned = Not cir.Internal.LabelTwoTurned
                        ' Once the flag has flipped, the figure is prepared again and then
                        ' updated, in that order. The document is then redrawn at once, even
                        ' though the outer redraw suspension is still active.
                        cir.Internal._preparations()
                        cir.Internal.Update()

                        State.Container.TreeView._RaiseNeedsEndUndo(undoKey)

                        State.Container._schematics_control._main.is_save()

                        State.Container.Document.Redraw(True)

                    Case "Rotate arc flash label"

                        ' The device comes from the last argument. Both the device and the treated
                        ' circuit must exist, or the action ends before the undo step opens.
                        Dim dev As Device = TryCast(State.Arguments(State.Arguments.Length - 1), Device)
                        Dim cir As CircuitOM = State.Container._treated_circuit(State.Container._originating_circuit, Circuit4)

                        If dev Is Nothing OrElse cir Is Nothing Then Exit Select

                        State.Container.TreeView._RaiseNeedsBeginUndo("Rotate label", False, undoKey)

                        cir._force_undo_history()

                        dev.LabelTwoTurned = Not dev.LabelTwoTurned
                        ' The device prepares its labels again and updates itself, and then the
                        ' owning circuit's figure is updated as well.
                        dev._prepare_labels_again()
                        dev.Update()
                        cir.Internal.Update()

                        State.Container.TreeView._RaiseNeedsEndUndo(undoKey)

                        State.Container._schematics_control._main.is_save()

                        State.Container.Document.Redraw(True)

                    Case "Move arc flash label"

                        Dim dev As Device = TryCast(State.Arguments(State.Arguments.Length - 1), Device)
                        Dim cir As CircuitOM = State.Container._treated_circuit(State.Container._originating_circuit, Circuit4)

                        ' The device's second label must also exist before MoveDevice_CalcLabel
                        ' runs. The skip flag is raised only after all three checks pass, so the
                        ' early exit leaves it untouched.
                        If dev Is Nothing OrElse dev._label_two Is Nothing OrElse cir Is Nothing Then Exit Select

                        State.Container.under_action_skip_multiselection = True

                        State.Container.MoveDevice_CalcLabel(dev, cir)

                        State.Container._schematics_control._main.is_save()

                        State.Container.under_action_skip_multiselection = False

                    Case "Reset label location"

                        Dim cir As CircuitOM = State.Container._treated_circuit(State.Container._originating_circuit, Circuit4)

                        ' The shape comes from sender.Tag through late binding. A Nothing tag ends
                        ' the action before any undo step starts.
                        Dim sho As BaseShape = CType(sender.Tag, BaseShape)

                        If sho Is Nothing Then Exit Select

                        State.Container.TreeView._RaiseNeedsBeginUndo("Replace label", False, undoKey)

                        cir._force_undo_history()

                        ' Clearing manual mode gives label placement back to the automatic
                        ' preparation below. Devices also clear the second label's manual mode and
                        ' prepare that label again.
                        sho.LabelManualMode = False

                        If TypeOf (sho) Is Device Then

                            sho.LabelTwoManualMode = False

                            CType(sho, Device)._preparations_label_two()

                        End If

                        cir.Internal._preparations()
                        cir.Internal.Update()

                        State.Container.TreeView._RaiseNeedsEndUndo(undoKey)

                        State.Container._schematics_control._main.is_save()

                        State.Container.Document.Redraw(True)

                    Case "Reset labels location"

                        ' Both manual modes on the circuit's own figure are reset. The From labels
                        ' and the board arc-flash label are reset next. All of this happens in one
                        ' undo step, followed by a single Update and a redraw.
                        Dim cir As CircuitOM = State.Container._treated_circuit(State.Container._originating_circuit, Circuit4)

                        State.Container.TreeView._RaiseNeedsBeginUndo("Replace labels", False, undoKey)

                        cir._force_undo_history()

                        cir.Internal.LabelManualMode = False
                        cir.Internal.LabelTwoManualMode = False

                        cir.Internal._preparations()

                        State.Container._reset_from_labels(cir)
                        State.Container._reset_board_arc_flash_label(cir)

                        cir.Internal.Update()

                        State.Container.TreeView._RaiseNeedsEndUndo(undoKey)

                        State.Container._schematics_control._main.is_save()

                        State.Container.Document.Redraw(True)

                    Case "Make closed"

                        ' Arguments(1) holds the port of the switch to close. CInt throws if it
                        ' cannot be converted.
                        Dim port As Integer = CInt(State.Arguments(1))

                        Dim tie_switchboard As SwitchBoardOM = Nothing

                        ' A switch that is one end of a tie connection is closed through the tie
                        ' instead. Exit Select then skips every other step.
                        Dim _tie As TieConnection = State.Container.TieOfSwitch(State.Extra, port, tie_switchboard)

                        If Not _tie Is Nothing Then

                            State.Container._switch_tie_end(_tie, tie_switchboard, True, False)

                            Exit Select

                        End If

                        ' The board must allow activation at this port. Otherwise an error is
                        ' shown and the switch keeps its state.
                        If Not State.Extra._allowable_activation_adjusted(port) Then

                            MessageBox.Show("This action cannot be allowed.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                            Exit Select

                        End If

                        ' Starts as True and is cleared only when the single-source path below
                        ' takes over the action.
                        Dim _close_switch_action As Boolean = True

                        If TypeOf (State.Extra) Is SwitchBoardOM Then

                            Dim board As SwitchBoardOM = CType(State.Extra, SwitchBoardOM)

                            ' When the port lies at or beyond the board's actual modules, and the
                            ' board has exactly one supply module that is a single source, that
                            ' supply is activated instead of a switch being closed. For example,
                            ' with 2 actual modules and port 2, 2 <= 2 holds, so this path runs.
                            If board.Supplies.ActualModules.Length <= port AndAlso
                                board.Supplies.Modules.Length = 1 AndAlso
                                TypeOf (board.Supplies.Item(0)) Is SingleSourceOM Then

                                _close_switch_action = False

                                State.Container._activate_circuit(board.Supplies.Item(0), Nothing, False)
                                Dim _ssrc As SingleSourceOM = CType(board.Supplies.Item(0), SingleSourceOM)

                                ' This step runs only if the activation was not cancelled and the
                                ' source feeds a SwitchBoardOM. An open switch found on the
                                ' board's MultiPowerSource is then force-closed when there is more
                                ' than one supply module, or removed otherwise, and the board
                                ' regrows after either change.
                                If Not State.Container.ActivationCancelled AndAlso TypeOf (_ssrc.switch_board) Is SwitchBoardOM Then

                                    Dim mynum As Integer = 0
                                    Dim m_src As MultiPowerSource = CType(board.Internal, MultiPowerSource)

                                    If m_src._find_switch_opened(CType(mynum, UInteger)) Then

                                        If board.Supplies.Modules.Length > 1 Then

                                            m_src._force_make_closed(CType(mynum, UInteger))

                                        Else

                                            m_src._find_and_remove_switch(CType(mynum, UInteger))

                                        End If

                                        board.Regrow()

                                    End If

                                End If

                            End If

                        End If

                        ' The ordinary switch-closing call runs only when the single-source path
                        ' above was not taken.
                        If Not _close_switch_action Then Exit Select

                        State.Container._close_switch_action(State.Extra, port, True, False, False)

                    Case "Make open"

                        Dim _switchboard As SwitchBoardOM = Nothing

                        ' Opening uses the same tie check as closing. Any other switch is opened
                        ' through OpenClosedSwitch, with State.Extra cast to SwitchBoardOM.
                        Dim _tie As TieConnection = State.Container.TieOfSwitch(State.Extra, CInt(State.Arguments(1)), _switchboard)
                        If Not _tie Is Nothing Then

                            State.Container._switch_tie_end(_tie, _switchboard, False, False)

                            Exit Select

                        End If

                        State.Container.OpenClosedSwitch(CType(State.Extra, SwitchBoardOM))

                    Case "Available tie switching..."

                        Dim _switchboard As SwitchBoardOM = Nothing

                        ' The tie editor opens only for a switch that belongs to a tie. For any
                        ' other switch this action does nothing.
                        Dim _tie As TieConnection = State.Container.TieOfSwitch(State.Extra, CInt(State.Arguments(1)), _switchboard)
                        If _tie Is Nothing Then

                            Exit Select

                        End If

                        State.Container._edit_tie(_tie, Nothing, True)

                    Case "Move supply up"

                        Dim movedIndex As Object = State.Arguments(1)

                        State.Container.TreeView._RaiseNeedsBeginUndo("Move supply up", False, undoKey)

                        ' Arguments(1) is the index of the supply to move. The ties at the board's
                        ' active switchboard are synced again after the move, and both steps share
                        ' one undo step. "Move supply down" does the same in the other direction.
                        CType(State.Extra, SwitchBoardOM)._move_supply_up(CType(movedIndex, Integer))

                        State.Container._sync_ties_at(CType(State.Extra, SwitchBoardOM).ActiveSwitchboard)

                        State.Container.TreeView._RaiseNeedsEndUndo(undoKey)

                        State.Container._schematics_control._main.is_save()


                    Case "Move supply down"

                        Dim movedIndex As Object = State.Arguments(1)

                        State.Container.TreeView._RaiseNeedsBeginUndo("Move supply down", False, undoKey)

                        CType(State.Extra, SwitchBoardOM)._move_supply_down(CInt(movedIndex))

                        State.Container._sync_ties_at(CType(State.Extra, SwitchBoardOM).ActiveSwitchboard)

                        State.Container.TreeView._RaiseNeedsEndUndo(undoKey)

                        State.Container._schematics_control._main.is_save()

                    Case "Install supply from ..."

                        State.Container._bring_up_available_supplies(CType(State.Extra, SwitchBoardOM))

                    Case "Tie to..."

                        State.Container._bring_up_available_tie_boards(CType(State.Extra, SwitchBoardOM))

                    Case "Install tie board after", "Install tie board before"

                        State.Container._install_tie_section(CType(State.Extra, SwitchBoardOM), caption = "Install tie board after", False)

                    Case "Install immediate power supply"

                        ' SkipRaiseDrawConductor stays raised while the supply is installed. It is
                        ' cleared before the single RaiseDrawConductor call that follows.
                        SkipRaiseDrawConductor = True
                        State.Container.TreeView._RaiseNeedsBeginUndo("Install immediate power supply", True, undoKey)
                        ' _check_undo is called on the circuit and, if present, on its group
                        ' before anything changes.
                        State.Extra._check_undo()

                        If State.Extra.Group IsNot Nothing Then

                            State.Extra.Group._check_undo()

                        End If

                        Dim _select As Boolean = True

                        ' When the board's MultiPowerSource has its side B hidden, that side is
                        ' shown and the board regrown instead of installing a new supply. _select
                        ' then turns False, and only a redraw follows.
                        If TypeOf (State.Extra) Is SwitchBoardOM Then

                            With CType(State.Extra, SwitchBoardOM)

                                If TypeOf (.Internal) Is MultiPowerSource AndAlso CType(.Internal, MultiPowerSource)._side_b_visible = vdFigure.VisibilityEnum.Invisible Then

                                    CType(.Internal, MultiPowerSource)._show_powersources_side_b()
                                    .Regrow()

                                    _select = False
                                End If
                            End With
                        End If

                        If _select Then

                            ' The new supply is installed last on the board, using the type and DC
                            ' setting read from the board's DistributionBoard tree node.
                            Dim _src As SingleSourceOM = CType(State.Extra.InstallPowerSupplyLast(State.Container, CType(State.Extra.Treenode, DistributionBoard).type, False, CType(State.Extra.Treenode, DistributionBoard).DC), SingleSourceOM)

                            ' When multiple tree sources are allowed, a new source whose node is
                            ' not yet among the tree's root nodes is added there. The layout's
                            ' _undo_active is switched off for that add and switched back on right
                            ' after it.
                            If State.Container.AllowMultiTreeSources AndAlso
                                _src IsNot Nothing AndAlso
                                Not State.Container.TreeView.Nodes.Contains(_src.TreeNode) Then

                                CType(_src.TreeNode.Tag, LayoutOM)._undo_active = False

                                State.Container.TreeView.Nodes.AddWithCircuit(_src.TreeNode)
                                ' SourceKind takes its value from the supply node's symbol name.
                                _src.TreeNode.Tag.SourceKind = CType(_src.TreeNode, supply).SupplySymbolName

                                CType(_src.TreeNode.Tag, LayoutOM)._undo_active = True
                            End If

                        Else

                            doc.Redraw(True)

                        End If

                        SkipRaiseDrawConductor = Nothing
                        State.Extra.RaiseDrawConductor()

                        State.Container.TreeView._RaiseNeedsEndUndo(undoKey)
                        ' The recalculation request is raised only after the undo step has been
                        ' closed.
                        State.Container.TreeView._RaiseNeedsUpdateCalcs()

                        State.Container._schematics_control._main.is_save()


                    Case "Install couple section after"

                        ' "Install couple section after" keeps SkipRaiseDrawConductor raised
                        ' around the install. "Install couple section before" makes the same call
                        ' with False and does not touch the flag.
                        State.Container.TreeView._RaiseNeedsBeginUndo("Install couple section after", True, undoKey)

                        SkipRaiseDrawConductor = True
                        State.Container._install_coupling_switboard_standalone(CType(State.Extra, SwitchBoardOM), True, Nothing)
                        SkipRaiseDrawConductor = Nothing

                        State.Container.TreeView._RaiseNeedsEndUndo(undoKey)
                        State.Container.TreeView._RaiseNeedsUpdateCalcs()

                        State.Container._schematics_control._main.is_save()

                    Case "Install couple section before"

                        State.Container.TreeView._RaiseNeedsBeginUndo("Install couple section before", True, undoKey)

                        State.Container._install_coupling_switboard_standalone(CType(State.Extra, SwitchBoardOM), False, Nothing)

                        State.Container.TreeView._RaiseNeedsEndUndo(undoKey)

                        State.Container.TreeView._RaiseNeedsUpdateCalcs()

                        State.Container._schematics_control._main.is_save()

                    ' _remove_tie_caption must match exactly here, while the tie branch above
                    ' matches _remove_tie_to_caption only by prefix.
                    Case _remove_tie_caption

                        State.Container._remove_tie_connection(State.Container.TieOfSwitch(State.Extra, CInt(State.Arguments(1))))

                    Case "Remove supply"

                        ' A board must keep at least one supply. With a count of 1 or less, the
                        ' removal is refused with a hint to remove the upstream circuit or hide
                        ' the source instead.
                        If CType(State.Extra, SwitchBoardOM).Supplies.Count <= 1 Then

                            System.Windows.Forms.MessageBox.Show("It's not allowed to remove this supply. Please remove the upstream circuit instead or hide the source.", "Message", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error,
                                                                      MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                            Exit Select

                        End If

                        ' _force_remove_supply_source is raised only for the duration of the
                        ' removal call.
                        State.Container._force_remove_supply_source = True

                        State.Container.RemoveSupplyFromSwitchboad(State.Extra, CInt(State.Arguments(1)), True, False)

                        State.Container._force_remove_supply_source = Nothing

                    Case "Remove and Replace supply"

                        If CType(State.Extra, SwitchBoardOM).Supplies.Count <= 1 Then

                            System.Windows.Forms.MessageBox.Show("Is not allowed to remove this supply. Please remove the upstream circuit instead or hide the source.", "Message", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error,
                                                                  MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))

                            Exit Select

                        End If

                        ' CanRemoveSupply checks the chosen supply further. A False result ends
                        ' the action quietly, before any undo step opens.
                        If Not CBool(State.Extra.CanRemoveSupply(State.Arguments(1))) Then Exit Select

                        ' Records whether the undo step is already closed, so the Catch closes it
                        ' only if the failure came before that point and never closes it twice.
                        Dim _supply_undo_ended As Boolean = False

                        Try

                            State.Container.TreeView._RaiseNeedsBeginUndo("Remove and Replace supply", True, undoKey)
                            ' During the removal, position locking is cleared and
                            ' _removing_circuits is raised. The lock comes back right after the
                            ' undo step closes, and _removing_circuits is cleared after the
                            ' conductor redraw.
                            Algo._possition_locked = Nothing
                            Algo._removing_circuits = True

                            State.Extra.RemoveSupplyAdjusted(State.Arguments(1))

                            State.Container.TreeView._RaiseNeedsEndUndo(undoKey)
                            _supply_undo_ended = True
                            Algo._possition_locked = True

                            State.Extra.RaiseDrawConductor()
                            Algo._removing_circuits = Nothing

                            State.Container._schematics_control.ClearSymbolProperty(True)

                            ' Once the supply is gone, the picker of available supplies opens so a
                            ' replacement can be chosen.
                            State.Container._bring_up_available_supplies(CType(State.Extra, SwitchBoardOM))

                            State.Container._schematics_control._main.is_save()

                        Catch ex As Exception

                            ' On failure, the undo step and the position lock are restored only if
                            ' the Try block had not done so already. _removing_circuits is cleared
                            ' in both cases, and then the error text is shown.
                            If Not _supply_undo_ended Then
                                State.Container.TreeView._RaiseNeedsEndUndo(undoKey)
                                Algo._possition_locked = True
                            End If
                            Algo._removing_circuits = Nothing

                            System.Windows.Forms.MessageBox.Show(ex.Message, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))

                        End Try


                    Case "Activate supply"

                        State.Container.ActivateSupplyMenuAction(State.Extra)
                        State.Container._schematics_control._main.is_save()

                    Case "ClipCopy"

                        ' The circuit's tree node is copied with copy_any, and the result goes to
                        ' SetToPaste on the main form.
                        State.Container._schematics_control._main.SetToPaste(State.Container._schematics_control._main.copy_any(State.Extra.Treenode))

                    Case "Reorder supplies"

                        State.Container.TreeView._RaiseNeedsBeginUndo("Reorder supplies", True, undoKey)

                        ' The supplies are reordered together with their conductors, and the ties
                        ' at the active switchboard are synced, all inside one undo step.
                        CType(State.Extra, SwitchBoardOM)._perform_supplies_reordering_and_redraw_conductors()
                        State.Container._sync_ties_at(CType(State.Extra, SwitchBoardOM).ActiveSwitchboard)

                        State.Container.TreeView._RaiseNeedsEndUndo(undoKey)


                    Case "Create page"

                        If _GlobalData._MainFormObject.SplashScreenManager1.IsSplashFormVisible Then
                            _GlobalData._MainFormObject.SplashScreenManager1.CloseWaitForm()
                        End If

                        _GlobalData._MainFormObject.SplashScreenManager1.ShowWaitForm()

                        State.Container.TreeView._RaiseNeedsBeginUndo("Create page", False, undoKey)

                        Try

                            Dim _index As Integer = State.Container._layers_box.SelectedIndex
                            Dim _item As Object = State.Container._layers_box.SelectedItem
                            Dim _mtem As Object

                            ' The list starts with State.Extra. It gains the other selected feeder
                            ' circuits only when the multi-selection includes State.Extra itself.
                            Dim _cr As New List(Of CircuitOM)
                            _cr.Add(CType(State.Extra, CircuitOM))

                            ' Each other allowed CustomFeeder is added through its tree node's
                            ' circuit. State.Extra and any circuit that AllowMultiSelectionAction
                            ' refuses for "Create page" are left out.
                            If State.Container.MultiSelectionContainsCircuit(CType(State.Extra, CircuitOM)) Then

                                For Each selectedfig As vdFigure In State.Container._schematics_control._multi_selections_for_create_page

                                    If State.Container._schematics_control.AllowInSelection(selectedfig) AndAlso TypeOf (selectedfig) Is CustomFeeder Then

                                        _mtem = CType(selectedfig, CustomFeeder).ref.TreeNode.ExtendedTag

                                        If _mtem Is State.Extra Then Continue For
                                        If State.Container.AllowMultiSelectionAction("Create page", _mtem) = False Then Continue For

                                        _cr.Add(CType(_mtem, CircuitOM))

                                    End If

                                Next

                            End If

                            ' The multi-selection is cleared once, before any circuit is paged.
                            State.Container._schematics_control.ClearMultiSelections(False)

                            For Each _cir As CircuitOM In _cr

                                ' State.Extra and State.Tag are overwritten for each circuit, so
                                ' after the loop they hold the last circuit and its owner. Feeders
                                ' and groups page through their group, and all other circuits page
                                ' through themselves.
                                State.Extra = _cir

                                If TypeOf (State.Extra) Is FeederOM Then

                                    State.Tag = State.Extra.Group

                                ElseIf TypeOf (State.Extra) Is GroupOM Then

                                    State.Tag = State.Extra.Group

                                Else

                                    State.Tag = State.Extra

                                End If

                                Dim _board As SwitchBoardOM = TryCast(State.Extra, SwitchBoardOM)

                                ' The coord rule from the page move applies here as well. More
                                ' than two entries are paged with Page and then have their labels
                                ' recreated, while any other circuit gets a new layer through
                                ' _create_layer on a group picked the same way as there.
                                If State.Extra.coord.Length > 2 Then

                                    Dim lay As LayoutOM = CType(State.Extra, LayoutOM)

                                    ' The mark set here lets "Restore page" switch the board back
                                    ' to the extension layout later.
                                    If lay._acting_extension Then
                                        With CType(lay, ExtensionBoardOM)
                                            ._formerly_acting_extension = True
                                            ._force_normal_layout()
                                        End With
                                    End If

                                    If Not _board Is Nothing Then

                                        If Not _board.LayoutManager Is Nothing Then
                                            _board.LayoutManager.Page(CType(_board, CircuitOM))
                                        End If

                                    Else

                                        ' A missing owner is recovered from the parent tree node's
                                        ' tag. It is also written back as the circuit's group
                                        ' before paging.
                                        If State.Tag Is Nothing Then
                                            State.Tag = CType(State.Extra, CircuitOM).TreeNode.Parent.Tag
                                            State.Extra.Group = State.Tag
                                        End If

                                        State.Tag.Page(State.Extra)

                                    End If

                                    State.Extra._recreate_db_labels()

                                Else

                                    Dim _lmgroup As GroupOM

                                    If TypeOf (State.Extra) Is SingleSourceOM Then

                                        _lmgroup = CType(State.Extra, GroupOM)

                                    Else

                                        If Not _board Is Nothing Then
                                            _lmgroup = _board.LayoutManager
                                        Else
                                            _lmgroup = State.Extra.Group
                                        End If

                                    End If

                                    If Not _lmgroup Is Nothing Then

                                        State.Container._create_layer(_lmgroup, True, True)
                                        _lmgroup._page_post_op()

                                    End If

                                End If

                                ' The flag is raised at the end of each pass, so only the first
                                ' circuit is paged with it in its state from entry. It is lowered
                                ' after the loop, and also in the Catch, so an error inside the
                                ' loop does not leave it raised.
                                State.Container._dont_allow_push_To_Stack_for_gage_history = True

                            Next

                            State.Container._dont_allow_push_To_Stack_for_gage_history = Nothing

                        Catch ex As Exception
                            State.Container._dont_allow_push_To_Stack_for_gage_history = Nothing
                            System.Windows.Forms.MessageBox.Show(ex.Message, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                        End Try

                        ' The undo step closes after the Try/Catch, so it is closed whether paging
                        ' worked or failed.
                        State.Container.TreeView._RaiseNeedsEndUndo(undoKey)

                        State.Container._schematics_control._main.is_save()

                        If _GlobalData._MainFormObject.SplashScreenManager1.IsSplashFormVisible Then
                            _GlobalData._MainFormObject.SplashScreenManager1.CloseWaitForm()
                        End If

                        State.Container._schematics_control._main.isSave = "*"

                    Case "Restore page"

                        If _GlobalData._MainFormObject.SplashScreenManager1.IsSplashFormVisible Then
                            _GlobalData._MainFormObject.SplashScreenManager1.CloseWaitForm()
                        End If

                        _GlobalData._MainFormObject.SplashScreenManager1.ShowWaitForm()

                        State.Container.TreeView._RaiseNeedsBeginUndo("Restore page", False, undoKey)

                        Try

                            Dim newcircuit As Object
                            Dim newexbrd As Object
                            Dim sb As SwitchBoardOM

                            ' With a placeholder grip, the circuit comes from _circuit_extended on
                            ' Arguments(1). A switchboard drops its active board's labels and is
                            ' restored through its LayoutManager, using the circuit at its own
                            ' index in that manager. Any other circuit drops its labels and is
                            ' restored by State.Extra.
                            If State.Selection.HasFlag(GripSelection.Placeholder) Then

                                Dim _ext As Object = State.Extra._circuit_extended(State.Arguments(1))

                                sb = TryCast(_ext, SwitchBoardOM)

                                If Not sb Is Nothing Then

                                    Dim _lm As LayoutOM = sb.LayoutManager

                                    sb.ActiveSwitchboard._remove_db_labels()
                                    newcircuit = CType(_lm, ExposedGroupOM)._circuit_extended(CUInt(_lm._index_of_incl(CType(_ext, CircuitOM))), False)
                                    newexbrd = TryCast(newcircuit, ExtensionBoardOM)

                                    _lm.Restore(CType(newcircuit, CircuitOM))

                                Else

                                    _ext._remove_db_labels()

                                    newcircuit = State.Extra._circuit_extended(State.Arguments(1))

                                    newexbrd = TryCast(newcircuit, ExtensionBoardOM)

                                    State.Extra.Restore(State.Arguments(1))

                                End If

                            Else

                                ' Without a placeholder, State.Extra itself is restored.
                                ' Switchboards go through their LayoutManager, and other circuits
                                ' go through State.Tag, which is recovered from the parent tree
                                ' node when missing, just as in "Create page".
                                sb = TryCast(State.Extra, SwitchBoardOM)

                                State.Extra._remove_db_labels()

                                If Not sb Is Nothing Then

                                    sb.LayoutManager.Restore(CType(sb, CircuitOM))

                                Else

                                    If State.Tag Is Nothing Then
                                        State.Tag = CType(State.Extra, CircuitOM).TreeNode.Parent.Tag
                                        State.Extra.Group = State.Tag
                                    End If

                                    State.Tag.Restore(State.Extra)

                                End If

                                newexbrd = TryCast(State.Extra, ExtensionBoardOM)

                            End If

                            ' This clears the mark left by paging. A board that was acting as an
                            ' extension before it was paged goes back to the extension layout.
                            If Not newexbrd Is Nothing AndAlso newexbrd._formerly_acting_extension Then
                                newexbrd._formerly_acting_extension = False
                                newexbrd._force_extension_layout()
                            End If

                            ' The page combo handler is called directly to refresh the shown page
                            ' after the restore. ZoomExtents then fits the view to it.
                            State.Container._schematics_control._main.LayersComboBox_SelectedIndexChanged(Nothing, Nothing)

                            State.Container.Document.ZoomExtents()

                            State.Container._schematics_control._main.is_save()

                        Catch ex As Exception
                            System.Windows.Forms.MessageBox.Show(ex.Message, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                        End Try

                        State.Container.TreeView._RaiseNeedsEndUndo(undoKey)

                        If _GlobalData._MainFormObject.SplashScreenManager1.IsSplashFormVisible Then
                            _GlobalData._MainFormObject.SplashScreenManager1.CloseWaitForm()
                        End If

                        State.Container._schematics_control._main.isSave = "*"

                    Case "Return to automatic layout"

                        State.Container.TreeView._RaiseNeedsBeginUndo("Return to automatic layout", False, undoKey)

                        Try

                            ' Manual mode is cleared and the layout runs again. A switchboard lays
                            ' out the board at its LayoutManagerSupplyIndex, a circuit with an
                            ' owner lays out the tree's selected node, and otherwise the whole
                            ' container layout runs. Errors are discarded, so is_save and the
                            ' closing of the undo step still happen.
                            Circuit4.IsManualMode = Nothing

                            Dim sb As SwitchBoardOM = TryCast(Circuit4, SwitchBoardOM)

                            If Not sb Is Nothing Then
                                sb.LayoutManager._SendForLayout(sb.Switchboards.Item(CUInt(sb.LayoutManagerSupplyIndex)))
                            ElseIf Not State.Tag Is Nothing Then
                                State.Tag._SendForLayout(State.Container.TreeView.SelectedNode.ExtendedTag)
                            Else
                                State.Container._RunLayout()
                            End If
                        Catch ex As Exception

                        End Try


                        State.Container._schematics_control._main.is_save()

                        State.Container.TreeView._RaiseNeedsEndUndo(undoKey)


                    Case "Couple before from selection..."

                        State.Container._bring_up_available_switchboards_before(CType(State.Extra, SwitchBoardOM))

                        State.Container._schematics_control._main.is_save()

                    Case "Couple after from selection..."

                        State.Container._bring_up_available_switchboards_after(CType(State.Extra, SwitchBoardOM))

                        State.Container._schematics_control._main.is_save()

                    Case "Make coupler open"

                        State.Container._close_coupler_switch_action(State.Extra, State.Arguments)

                    Case "Make coupler closed"

                        ' Layout is disabled while the supply decision runs. It is re-enabled with
                        ' the same guid before the readiness check, so the early exit never leaves
                        ' layout disabled.
                        Dim _cmgs As Guid = State.Container.DisableLayout()

                        Dim row As SwitchBoardOM = CType(State.Extra, SwitchBoardOM)

                        ' When the grip is the previous coupled device, the action applies to the
                        ' switchboard before this one.
                        If State.Selection.HasFlag(GripSelection.PreviousCoupledDevice) Then
                            row = row._get_previous_switchboard()
                        End If

                        Dim _ready As Boolean = row._bring_up_decision_about_supply(False)

                        State.Container.EnableLayout(_cmgs)

                        ' Only a ready decision goes on to the parallel-switch check, the
                        ' recalculation and is_save.
                        If Not _ready Then Exit Select

                        State.Container.CheckCloseSwitchForCouplerParallel(row)
                        State.Container.TreeView._RaiseNeedsUpdateCalcs()

                        State.Container._schematics_control._main.is_save()


                    Case "Decouple"

                        Dim _cmgs As Guid = State.Container.DisableLayout()

                        Dim row As SwitchBoardOM = CType(State.Extra, SwitchBoardOM)

                        If State.Selection.HasFlag(GripSelection.PreviousCoupledDevice) Then
                            row = row._get_previous_switchboard()
                        End If

                        ' The link from the chosen board to the next switchboard is removed.
                        ' Layout is then re-enabled with the guid returned by DisableLayout.
                        row._remove_next_switchboard(False)

                        State.Container.EnableLayout(_cmgs)

                    Case "Hide conductor"

                        State.Container.TreeView._RaiseNeedsBeginUndo("Hide conductor", True, undoKey)

                        ' The hide flag is stored on the DistributionBoard tree node and applied
                        ' to the drawing in the same undo step. "Show conductor" clears the flag
                        ' and passes the node to ShowConductor.
                        CType(State.Extra.TreeNode, DistributionBoard).HideConductor = True
                        CType(State.Extra, LayoutOM).HideConductor()

                        State.Container.TreeView._RaiseNeedsEndUndo(undoKey)

                        State.Container._schematics_control._main.is_save()

                    Case "Show conductor"

                        State.Container.TreeView._RaiseNeedsBeginUndo("Show conductor", True, undoKey)

                        Dim node As DistributionBoard = CType(State.Extra.TreeNode, DistributionBoard)
                        node.HideConductor = False
                        CType(State.Extra, LayoutOM).ShowConductor(node)

                        State.Container.TreeView._RaiseNeedsEndUndo(undoKey)

                        State.Container._schematics_control._main.is_save()


                    Case "Force normal layout"

                        If _GlobalData._MainFormObject.SplashScreenManager1.IsSplashFormVisible Then
                            _GlobalData._MainFormObject.SplashScreenManager1.CloseWaitForm()
                        End If

                        _GlobalData._MainFormObject.SplashScreenManager1.ShowWaitForm()

                        ' _removing_circuits stays raised for the whole change, including the loop
                        ' over other selected circuits. It is cleared just before the undo step
                        ' closes.
                        State.Container.TreeView._RaiseNeedsBeginUndo("Force normal layout", False, undoKey)
                        Algo._removing_circuits = True

                        Try

                            ' Errors from State.Extra are discarded, so the other selected
                            ' circuits below are still processed.
                            State.Extra._force_normal_layout()

                        Catch ex As Exception

                        End Try

                        ' Other selected feeders are switched to the normal layout too when the
                        ' multi-selection contains State.Extra. Each one must pass
                        ' AllowMultiSelectionAction for "Tether", must allow extension layout
                        ' functions and must currently act as an extension, and any error is
                        ' swallowed one circuit at a time.
                        If State.Container.MultiSelectionContainsCircuit(CType(State.Extra, CircuitOM)) Then

                            For Each selectedfig As vdFigure In State.Container._schematics_control._multi_selections

                                If State.Container._schematics_control.AllowInSelection(selectedfig) AndAlso TypeOf (selectedfig) Is CustomFeeder Then

                                    Dim _mtem As Object = CType(selectedfig, CustomFeeder).ref.TreeNode.ExtendedTag

                                    If _mtem IsNot State.Extra Then

                                        Dim maction As Object = _mtem

                                        If State.Container.AllowMultiSelectionAction("Tether", maction) Then

                                            Try

                                                If State.Container._allow_extension_layout_functions(_mtem) Then
                                                    If CType(_mtem, LayoutOM)._acting_extension Then
                                                        _mtem._force_normal_layout()
                                                    End If
                                                End If

                                            Catch ex As Exception

                                            End Try

                                        End If

                                    End If

                                End If

                            Next

                        End If

                        Algo._removing_circuits = Nothing
                        State.Container.TreeView._RaiseNeedsEndUndo(undoKey)

                        State.Container._schematics_control._main.is_save()


                        If _GlobalData._MainFormObject.SplashScreenManager1.IsSplashFormVisible Then _GlobalData._MainFormObject.SplashScreenManager1.CloseWaitForm()

                    Case "Force extension layout"

                        If _GlobalData._MainFormObject.SplashScreenManager1.IsSplashFormVisible Then
                            _GlobalData._MainFormObject.SplashScreenManager1.CloseWaitForm()
                        End If

                        _GlobalData._MainFormObject.SplashScreenManager1.ShowWaitForm()

                        State.Container.TreeView._RaiseNeedsBeginUndo("Force extension layout", False, undoKey)
                        Algo._removing_circuits = True

                        Try

                            State.Extra._force_extension_layout()

                        Catch ex As Exception

                        End Try

                        ' Same selection rules as "Force normal layout", except that only feeders
                        ' not yet acting as extensions are switched, here to the extension layout.
                        If State.Container.MultiSelectionContainsCircuit(CType(State.Extra, CircuitOM)) Then

                            For Each selectedfig As vdFigure In State.Container._schematics_control._multi_selections

                                If State.Container._schematics_control.AllowInSelection(selectedfig) AndAlso TypeOf (selectedfig) Is CustomFeeder Then

                                    Dim _mtem As Object = CType(selectedfig, CustomFeeder).ref.TreeNode.ExtendedTag

                                    If _mtem IsNot State.Extra Then

                                        Dim maction As Object = _mtem

                                        If State.Container.AllowMultiSelectionAction("Tether", maction) Then

                                            Try

                                                If State.Container._allow_extension_layout_functions(_mtem) Then
                                                    If Not CType(_mtem, LayoutOM)._acting_extension Then
                                                        _mtem._force_extension_layout()
                                                    End If
                                                End If

                                            Catch ex As Exception

                                            End Try

                                        End If

                                    End If

                                End If

                            Next

                        End If

                        Algo._removing_circuits = Nothing
                        State.Container.TreeView._RaiseNeedsEndUndo(undoKey)

                        State.Container._schematics_control._main.is_save()

                        If Not _GlobalData._MainFormObject.SplashScreenManager1.IsSplashFormVisible Then Exit Select

                        _GlobalData._MainFormObject.SplashScreenManager1.CloseWaitForm()

                    Case "Set layout manager"

                        ' Opens the picker of available layout managers for the board and then
                        ' marks the project modified.
                        State.Container._bring_up_available_layout_managers(CType(State.Extra, SwitchBoardOM))

                        State.Container._schematics_control._main.is_save()

                    Case "Reset symbol"

                        ' A reset applies only when Circuit4's figure is one of the listed symbol
                        ' kinds. Otherwise, or when Circuit4 is missing, the action ends before
                        ' SkipRaiseDrawConductor is raised and before the undo step opens.
                        If Circuit4 Is Nothing OrElse (Not TypeOf (Circuit4.Internal) Is SPD AndAlso Not TypeOf (Circuit4.Internal) Is FinalCircuit AndAlso
                            Not TypeOf (Circuit4.Internal) Is Transformer AndAlso Not TypeOf (Circuit4.Internal) Is MotorStarter AndAlso Not TypeOf (Circuit4.Internal) Is FloatingLoad AndAlso
                            Not TypeOf (Circuit4.Internal) Is PowerSource AndAlso Not TypeOf (Circuit4.Internal) Is MultiPowerSource AndAlso Not TypeOf (Circuit4.Internal) Is LeveledFeeder) Then Exit Select

                        SkipRaiseDrawConductor = True
                        Dim rootfeeder As LayoutOM = CType(State.Extra, LayoutOM)

                        State.Container.TreeView._RaiseNeedsBeginUndo("Reset symbol", False, undoKey)
                        State.Container._schematics_control.Cursor = Cursors.WaitCursor

                        ' A supply node only gets a default symbol name set. A transformer DC
                        ' supply, supply method index 3, index 5 and any other index each map to
                        ' their own default symbol id, and the transformer check comes first.
                        If TypeOf (Circuit4.TreeNode) Is supply Then

                            With CType(Circuit4.TreeNode, supply)

                                If ._TransformerDC Then
                                    .SupplySymbolName = DefaultSymbols.GetDefaultSymbolName(100000012)
                                ElseIf ._VELROTEC_supply_method_index = 3 Then
                                    .SupplySymbolName = DefaultSymbols.GetDefaultSymbolName(100000009)
                                ElseIf ._VELROTEC_supply_method_index = 5 Then
                                    .SupplySymbolName = DefaultSymbols.GetDefaultSymbolName(100000010)
                                Else
                                    .SupplySymbolName = DefaultSymbols.GetDefaultSymbolName(100000008)
                                End If

                            End With

                        Else

                            ' For any other circuit the symbol is reset and a layout is requested.
                            ' _toregrow collects each layout owner only once, so _RunLayout runs a
                            ' single time per owner; for example, two selected final circuits in
                            ' the same group add that group once.
                            State.Container._reset_symbol(Circuit4)
                            Circuit4.RaiseNeedLayout()

                            Dim _toregrow As List(Of LayoutOM) = New List(Of LayoutOM)

                            _toregrow.Add(rootfeeder)

                            If Not Circuit4 Is Nothing Then

                                ' Selected FinalCircuit or CustomFeeder figures take part only
                                ' when Circuit4's own figure is one of these two kinds, and
                                ' Circuit4's figure is skipped.
                                If TypeOf (Circuit4.Internal) Is FinalCircuit OrElse TypeOf (Circuit4.Internal) Is CustomFeeder Then

                                    For Each selectedfig As vdFigure In State.Container._schematics_control._multi_selections

                                        If State.Container._schematics_control.AllowInSelection(selectedfig) Then

                                            If TypeOf (selectedfig) Is FinalCircuit OrElse TypeOf (selectedfig) Is CustomFeeder Then

                                                If CType(selectedfig, CustomSymbol) Is Circuit4.Internal Then Continue For

                                                Dim _sym As CustomSymbol = CType(selectedfig, CustomSymbol)
                                                Dim _scir As CircuitOM = CType(_sym.ref.TreeNode.ExtendedTag, CircuitOM)

                                                State.Container._reset_symbol(_scir)

                                                ' A final circuit is laid out through its group. A
                                                ' feeder is its own layout owner and is regrown
                                                ' once, at the moment it first joins the list.
                                                If TypeOf (_sym) Is FinalCircuit Then

                                                    Dim rtf As LayoutOM = _scir.Group

                                                    _scir.RaiseNeedLayout()

                                                    If Not _toregrow.Contains(rtf) Then
                                                        _toregrow.Add(rtf)
                                                    End If
                                                Else
                                                    Dim rtf As LayoutOM = CType(_scir, LayoutOM)

                                                    _scir.RaiseNeedLayout()

                                                    If Not _toregrow.Contains(rtf) Then
                                                        _toregrow.Add(rtf)
                                                        rtf.Regrow()
                                                    End If
                                                End If

                                            End If
                                        End If

                                    Next

                                End If

                            End If

                            ' MultiPowerSource and LeveledFeeder circuits are regrown before the
                            ' collected layouts run.
                            If TypeOf (Circuit4.Internal) Is MultiPowerSource OrElse TypeOf (Circuit4.Internal) Is LeveledFeeder Then
                                CType(Circuit4, LayoutOM).Regrow()
                            End If

                            For Each _rtf As LayoutOM In _toregrow
                                _rtf._RunLayout(True)
                            Next

                        End If

                        State.Container._schematics_control.Cursor = Cursors.Default

                        ' The symbol property is cleared and the document redrawn before the undo
                        ' step closes. SkipRaiseDrawConductor is cleared last.
                        State.Container._schematics_control.ClearSymbolProperty(False)

                        doc.Redraw(True)
                        State.Container.TreeView._RaiseNeedsEndUndo(undoKey)

                        SkipRaiseDrawConductor = Nothing


                    Case "Reset conductor shape"

                        If Circuit4 Is Nothing Then Exit Select

                        ' The caption itself serves as the name of the undo step.
                        State.Container.TreeView._RaiseNeedsBeginUndo(caption, False, undoKey)

                        State.Container._reset_conductor_shapes(Circuit4)

                        State.Container.TreeView._RaiseNeedsEndUndo(undoKey)

                        doc.Redraw(True)

                        State.Container._schematics_control._main.is_save()


                    Case "Scale up", "Scale down"

                        ' Only a FinalCircuit figure can be scaled. Circuit4's figure and every
                        ' other allowed selected FinalCircuit get ScaleUp or ScaleDown, chosen by
                        ' the caption and called through late binding on Object.
                        If Circuit4 Is Nothing OrElse
                            Not TypeOf (Circuit4.Internal) Is FinalCircuit Then Exit Select

                        SkipRaiseDrawConductor = True
                        Dim rootfeeder As LayoutOM = CType(State.Extra, LayoutOM)

                        State.Container.TreeView._RaiseNeedsBeginUndo(caption, False, undoKey)

                        State.Container._schematics_control.Cursor = Cursors.WaitCursor

                        If TypeOf (Circuit4.Internal) Is FinalCircuit Then

                            Dim to_change As Object = Circuit4.Internal

                            If caption = "Scale up" Then

                                to_change.ScaleUp()

                            Else

                                to_change.ScaleDown()

                            End If

                            For Each selectedfig As vdFigure In State.Container._schematics_control._multi_selections

                                If State.Container._schematics_control.AllowInSelection(selectedfig) AndAlso TypeOf (selectedfig) Is FinalCircuit Then

                                    If CType(selectedfig, CustomSymbol) Is Circuit4.Internal Then Continue For

                                    Dim _mce As Object = CType(CType(selectedfig, CustomSymbol).ref.TreeNode.ExtendedTag, CircuitOM).Internal

                                    If caption = "Scale up" Then

                                        _mce.ScaleUp()

                                    Else

                                        _mce.ScaleDown()

                                    End If

                                End If

                            Next

                        End If


                        State.Container._schematics_control.Cursor = Cursors.Default

                        State.Container._schematics_control.ClearSymbolProperty(False)

                        doc.Redraw(True)
                        State.Container.TreeView._RaiseNeedsEndUndo(undoKey)

                        SkipRaiseDrawConductor = Nothing

                    Case "Change symbol"

                        ' A symbol can be changed for a selected Device shape, or for Circuit4
                        ' when its figure is one of the listed kinds. In every other case only a
                        ' warning appears.
                        If Not TypeOf (State.Container._schematics_control.SymbolPropertyShape) Is Device AndAlso (Circuit4 Is Nothing OrElse
                            Not TypeOf (Circuit4.Internal) Is SPD AndAlso Not TypeOf (Circuit4.Internal) Is FinalCircuit AndAlso
                            Not TypeOf (Circuit4.Internal) Is Transformer AndAlso Not TypeOf (Circuit4.Internal) Is MotorStarter AndAlso
                            Not TypeOf (Circuit4.Internal) Is FloatingLoad AndAlso Not TypeOf (Circuit4.Internal) Is PowerSource AndAlso
                            Not TypeOf (Circuit4.Internal) Is MultiPowerSource AndAlso Not TypeOf (Circuit4.Internal) Is LeveledFeeder) Then

                            MessageBox.Show("Symbol can be changed only for final circuits, devices, connections and compacted mode boards", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning,
                                                MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))

                        Else

                            SkipRaiseDrawConductor = True
                            Dim rootfeeder As LayoutOM = CType(State.Extra, LayoutOM)
                            ' The library dialog is set up for picking: menus are hidden,
                            ' selection mode is on, and it shares the main library's document
                            ' component and the schematic control.
                            Dim scmd As SymbolsLibrary = New SymbolsLibrary()

                            scmd.HideMenus()
                            scmd.SymbolsLibraryControl1.ForSelection = True
                            scmd.AssignDocComponent(State.Container._schematics_control._SymbolsLibraryControl.SymbolsDocumentComponent)
                            scmd.SymbolsLibraryControl1.LoadSymbols()
                            scmd.SymbolsLibraryControl1.ForSelectionLibrary = scmd
                            scmd.SymbolsLibraryControl1.SchematicControl = State.Container._schematics_control

                            ' Nothing changes unless the dialog returns OK. The dialog is disposed
                            ' and the flag cleared on both paths.
                            If scmd.ShowDialog() = Windows.Forms.DialogResult.OK Then

                                State.Container.TreeView._RaiseNeedsBeginUndo("Change symbol", False, undoKey)

                                ' A picked block that the document does not yet have is cloned
                                ' into it. If the block carries a "Texts" property, its MText
                                ' entities are hidden, and its name is recorded in _Custom_Symbols
                                ' only once.
                                If doc.Blocks.FindName(scmd.selectedListViewItem.Name) Is Nothing Then

                                    Dim block As vdBlock = CType(scmd.SymbolsLibraryControl1.Block.Clone(doc), vdBlock)

                                    If Not block.XProperties.Item("Texts") Is Nothing Then
                                        For Each fig As vdFigure In block.Entities

                                            If TypeOf fig Is vdMText Then fig.visibility = vdFigure.VisibilityEnum.Invisible

                                        Next
                                    End If

                                    doc.Blocks.Add(block)

                                    If Not State.Container._Custom_Symbols.Contains(scmd.selectedListViewItem.Name) Then State.Container._Custom_Symbols.Add(scmd.selectedListViewItem.Name)

                                End If

                                ' A Device target gets the new symbol after _check_undo on
                                ' Circuit4. A supply node takes the block name as its symbol name.
                                ' Other circuits follow the same update-and-relayout path as
                                ' "Reset symbol", using _symbol_update in place of _reset_symbol.
                                If TypeOf State.Container._schematics_control.SymbolPropertyShape Is Device Then

                                    Circuit4._check_undo()

                                    CType(State.Container._schematics_control.SymbolPropertyShape, Device)._symbol_update(scmd.SymbolsLibraryControl1.Block.Name)

                                Else

                                    State.Container._schematics_control.Cursor = Cursors.WaitCursor

                                    If TypeOf (Circuit4.TreeNode) Is supply Then

                                        CType(Circuit4.TreeNode, supply).SupplySymbolName = scmd.SymbolsLibraryControl1.Block.Name

                                    Else

                                        Circuit4.Internal._symbol_update(scmd.SymbolsLibraryControl1.Block.Name)
                                        Circuit4.RaiseNeedLayout()

                                        Dim _toregrow As List(Of LayoutOM) = New List(Of LayoutOM)

                                        _toregrow.Add(rootfeeder)

                                        If Not Circuit4 Is Nothing Then

                                            If TypeOf (Circuit4.Internal) Is FinalCircuit OrElse TypeOf (Circuit4.Internal) Is CustomFeeder Then

                                                For Each selectedfig As vdFigure In State.Container._schematics_control._multi_selections

                                                    If State.Container._schematics_control.AllowInSelection(selectedfig) Then

                                                        If TypeOf (selectedfig) Is FinalCircuit OrElse TypeOf (selectedfig) Is CustomFeeder Then

                                                            If CType(selectedfig, CustomSymbol) Is Circuit4.Internal Then Continue For

                                                            With CType(selectedfig, CustomSymbol)
                                                                ._symbol_update(scmd.SymbolsLibraryControl1.Block.Name)

                                                                Dim _scir As CircuitOM = CType(.ref.TreeNode.ExtendedTag, CircuitOM)

                                                                If TypeOf (selectedfig) Is FinalCircuit Then

                                                                    Dim rtf As LayoutOM = _scir.Group

                                                                    _scir.RaiseNeedLayout()

                                                                    If Not _toregrow.Contains(rtf) Then
                                                                        _toregrow.Add(rtf)
                                                                    End If
                                                                Else
                                                                    Dim rtf As LayoutOM = CType(_scir, LayoutOM)

                                                                    _scir.RaiseNeedLayout()

                                                                    If Not _toregrow.Contains(rtf) Then
                                                                        _toregrow.Add(rtf)
                                                                        rtf.Regrow()
                                                                    End If
                                                                End If

                                                            End With

                                                        End If
                                                    End If

                                                Next

                                            End If

                                        End If

                                        If TypeOf (Circuit4.Internal) Is MultiPowerSource OrElse TypeOf (Circuit4.Internal) Is LeveledFeeder Then
                                            CType(Circuit4, LayoutOM).Regrow()
                                        End If

                                        For Each _rtf As LayoutOM In _toregrow
                                            _rtf._RunLayout(True)
                                        Next

                                    End If

                                    State.Container._schematics_control.Cursor = Cursors.Default

                                End If

                                State.Container._schematics_control.ClearSymbolProperty(False)

                                doc.Redraw(True)

                                State.Container.TreeView._RaiseNeedsEndUndo(undoKey)

                            End If

                            scmd.Dispose()

                            SkipRaiseDrawConductor = Nothing

                        End If

                        ' is_save runs on every path of this case, including a cancelled dialog or
                        ' the warning.
                        State.Container._schematics_control._main.is_save()

                    Case "Add new BTS section"

                        ' From the schematic, the extension starts as an interactive action that
                        ' FinalizeTrunkingExtension completes. From the tree's context menu, it is
                        ' finalized at once in one undo step, calculations are updated, and the
                        ' new last child node becomes the selection.
                        If Not State.Container._from_right_click_to_tree Then

                            State.Container._begin_trunking_extension_action(Sub() State.Container.FinalizeTrunkingExtension(), Function() Nothing)

                        Else

                            State.Container.TreeView._RaiseNeedsBeginUndo("Add new BTS section directly", True, undoKey)

                            CType(State.Container._selection, TrunkingOM)._finalize_extension_alt(Nothing, Nothing, False, -1)
                            State.Container._schematics_control._main.updatecalcs()
                            State.Container._schematics_control._main.isSave = "*"

                            State.Container.TreeView.SelectedNode = State.Container._selection.TreeNode.LastNode

                            State.Container.TreeView._RaiseNeedsEndUndo(undoKey)

                        End If

                    Case "Add section in-between"

                        ' Inserting and removing in-between sections are handed to the main form
                        ' together with Circuit3's tree node.
                        State.Container._schematics_control._main.InsertInBetweenSection(State.Circuit3.TreeNode)

                    Case "Remove section in-between"

                        State.Container._schematics_control._main.RemoveInBetweenSection(State.Circuit3.TreeNode)

                    Case "Alternate sides"

                        State.Container.TreeView._RaiseNeedsBeginUndo("Alternate sides of trunking section", False, undoKey)

                        State.Extra._alternate_sides()

                        State.Container.TreeView._RaiseNeedsEndUndo(undoKey)

                        State.Container._schematics_control._main.is_save()

                    Case "Start from side two"

                        State.Container.TreeView._RaiseNeedsBeginUndo("Start from side two of trunking section", False, undoKey)

                        ' Both "Start from side" captions flip ForceSideTwo, each in its own named
                        ' undo step.
                        State.Extra.ForceSideTwo = Not State.Extra.ForceSideTwo

                        State.Container.TreeView._RaiseNeedsEndUndo(undoKey)

                        State.Container._schematics_control._main.is_save()

                    Case "Start from side one"

                        State.Container.TreeView._RaiseNeedsBeginUndo("Start from side one of trunking section", False, undoKey)

                        State.Extra.ForceSideTwo = Not State.Extra.ForceSideTwo

                        State.Container.TreeView._RaiseNeedsEndUndo(undoKey)

                        State.Container._schematics_control._main.is_save()

                    Case "Move incomer"

                        ' The skip flag is raised only while the incomer move action starts.
                        State.Container.under_action_skip_multiselection = True

                        State.Container._begin_move_incomers_action()

                        State.Container._schematics_control._main.is_save()

                        State.Container.under_action_skip_multiselection = Nothing


                    Case "Untether"

                        ' Untethering runs with layout disabled. Layout is re-enabled with the
                        ' same guid after the undo step closes.
                        Dim _cmgs As Guid = State.Container.DisableLayout()

                        State.Container.TreeView._RaiseNeedsBeginUndo("Untethering", False, undoKey)

                        Dim lay As LayoutOM
                        Dim circuit As CircuitOM

                        ' The target is the originating circuit's group when one is set, and
                        ' State.Extra otherwise.
                        If Not State.Container._originating_circuit Is Nothing Then
                            circuit = CType(State.Container._originating_circuit.Group, CircuitOM)
                        Else
                            circuit = CType(State.Extra, CircuitOM)
                        End If

                        lay = CType(circuit, LayoutOM)

                        ' The circuit is put into manual mode and its conductors are made
                        ' non-manual before it is marked untethered. A switchboard handles the
                        ' rest internally, and any other circuit is untethered by its group.
                        circuit.IsManualMode = True
                        RootContainer._make_conductors_non_manualmode(circuit)
                        lay.Untethered = True

                        Dim brd As SwitchBoardOM = TryCast(lay, SwitchBoardOM)

                        If Not brd Is Nothing Then
                            brd._handle_untether_internal()
                        Else
                            circuit.Group._do_the_untether(lay)
                        End If

                        ' Other feeders from the transformation selection follow only if
                        ' AllowMultiSelectionAction permits, they are still tethered and Orphaned
                        ' is not set.
                        If State.Container.MultiSelectionContainsCircuit(circuit) Then

                            For Each selectedfig As vdFigure In State.Container._schematics_control._multi_selections_for_transformation

                                If State.Container._schematics_control.AllowInSelection(selectedfig) AndAlso TypeOf (selectedfig) Is CustomFeeder Then

                                    Dim _mtem As Object = CType(selectedfig, CustomFeeder).ref.TreeNode.ExtendedTag

                                    If _mtem IsNot circuit Then

                                        lay = CType(_mtem, LayoutOM)

                                        If State.Container.AllowMultiSelectionAction("Untether", lay) AndAlso lay.Untethered = False AndAlso lay.Orphaned = Nothing Then

                                            CType(lay, CircuitOM).IsManualMode = True
                                            RootContainer._make_conductors_non_manualmode(CType(lay, CircuitOM))

                                            lay.Untethered = True
                                            brd = TryCast(lay, SwitchBoardOM)

                                            If Not brd Is Nothing Then
                                                brd._handle_untether_internal()
                                            Else
                                                _mtem.Group._do_the_untether(lay)
                                            End If

                                        End If

                                    End If

                                End If

                            Next

                        End If

                        State.Container.TreeView._RaiseNeedsEndUndo(undoKey)
                        State.Container.EnableLayout(_cmgs)

                        State.Container.Document.Redraw(True)

                        State.Container._schematics_control._main.is_save()

                    Case "Tether"

                        State.Container.TreeView._RaiseNeedsBeginUndo("Tethering", False, undoKey)

                        Dim lay As LayoutOM

                        Dim circuit As CircuitOM

                        If Not State.Container._originating_circuit Is Nothing Then
                            circuit = CType(State.Container._originating_circuit.Group, CircuitOM)
                        Else
                            circuit = CType(State.Extra, CircuitOM)
                        End If

                        lay = CType(circuit, LayoutOM)

                        ' Tethering clears Untethered first and then lets the board or its group
                        ' tether the circuit again. Its conductors are then made non-manual and
                        ' redrawn.
                        lay.Untethered = Nothing

                        Dim brd As SwitchBoardOM = TryCast(lay, SwitchBoardOM)

                        If Not brd Is Nothing Then
                            brd._handle_tether_internal()
                        Else
                            circuit.Group._do_the_tether(lay)
                        End If

                        RootContainer._make_conductors_non_manualmode(circuit)
                        circuit.RaiseDrawConductor()

                        If State.Container.MultiSelectionContainsCircuit(circuit) Then

                            For Each selectedfig As vdFigure In State.Container._schematics_control._multi_selections

                                If State.Container._schematics_control.AllowInSelection(selectedfig) AndAlso TypeOf (selectedfig) Is CustomFeeder Then

                                    Dim _mtem As Object = CType(selectedfig, CustomFeeder).ref.TreeNode.ExtendedTag

                                    If _mtem IsNot circuit Then

                                        lay = CType(_mtem, LayoutOM)

                                        ' Other selected feeders follow only when permitted,
                                        ' currently untethered and not orphaned. They go through
                                        ' the same steps through late binding on _mtem.
                                        If State.Container.AllowMultiSelectionAction("Tether", lay) AndAlso lay.Untethered AndAlso lay.Orphaned = Nothing Then

                                            lay.Untethered = Nothing

                                            brd = TryCast(lay, SwitchBoardOM)

                                            If Not brd Is Nothing Then
                                                brd._handle_tether_internal()
                                            Else
                                                _mtem.Group._do_the_tether(lay)
                                            End If

                                            RootContainer._make_conductors_non_manualmode(_mtem)
                                            _mtem.RaiseDrawConductor()

                                        End If

                                    End If

                                End If

                            Next

                        End If

                        State.Container.TreeView._RaiseNeedsEndUndo(undoKey)

                        State.Container.Document.Redraw(True)

                        State.Container._schematics_control._main.is_save()

                    Case "Print Preview"

                        State.Container._presentation()

                    Case "Update"

                        State.Extra.Update()

                    Case "Hide from schematic"

                        ' The current selection is taken off the schematic, and the project is
                        ' marked modified.
                        State.Container._remove_from_schematic(State.Container._selection)

                        State.Container._schematics_control._main.is_save()

                    Case "Force display of final circuit"

                        Dim cir As CircuitOM = State.Container._treated_circuit(State.Container._originating_circuit, Circuit4)

                        ' When the tree allows multi-selection and has one, the treated circuit
                        ' and every other selected final-circuit node are forced together.
                        ' Otherwise only the treated circuit is forced, and "Unforce display of
                        ' final circuit" uses the same rule.
                        If CType(State.Container.TreeView, TreeViewMS).EnableMultiSelections AndAlso CType(State.Container.TreeView, TreeViewMS).HasMultiSelections() Then

                            Dim _new_selection As New List(Of CircuitOM)
                            Dim node As TreeNode

                            _new_selection.Add(cir)

                            For Each node In CType(State.Container.TreeView, TreeViewMS).SelectedNodeList()

                                If node.TreeNodeType = TreeNode.EnumTreeNodeType.FC AndAlso node.ExtendedTag IsNot cir Then

                                    _new_selection.Add(CType(node.ExtendedTag, CircuitOM))

                                End If

                            Next

                            State.Container._force_display_to_schematic_multi(_new_selection)

                        Else

                            State.Container._force_display_to_schematic(cir)

                        End If

                        State.Container._schematics_control._main.is_save()

                    Case "Force display of all final circuits"

                        ' Every circuit in the treated circuit's group is forced at once. The
                        ' unforce counterpart uses the same group list.
                        Dim group As GroupOM = State.Container._treated_circuit(State.Container._originating_circuit, Circuit4).Group

                        State.Container._force_display_to_schematic_multi(group.Circuits.ToList)

                        State.Container._schematics_control._main.is_save()

                    Case "Unforce display of final circuit"

                        Dim cir As CircuitOM = State.Container._treated_circuit(State.Container._originating_circuit, Circuit4)

                        If CType(State.Container.TreeView, TreeViewMS).EnableMultiSelections AndAlso CType(State.Container.TreeView, TreeViewMS).HasMultiSelections() Then

                            Dim _new_selection As New List(Of CircuitOM)
                            Dim node As TreeNode

                            _new_selection.Add(cir)

                            For Each node In CType(State.Container.TreeView, TreeViewMS).SelectedNodeList()

                                If node.TreeNodeType = TreeNode.EnumTreeNodeType.FC AndAlso node.ExtendedTag IsNot cir Then

                                    _new_selection.Add(CType(node.ExtendedTag, CircuitOM))

                                End If

                            Next

                            State.Container._unforce_display_to_schematic_multi(_new_selection)

                        Else

                            State.Container._unforce_display_to_schematic(cir)

                        End If

                        State.Container._schematics_control._main.is_save()

                    Case "Unforce display of all final circuits"

                        Dim group As GroupOM = State.Container._treated_circuit(State.Container._originating_circuit, Circuit4).Group

                        State.Container._unforce_display_to_schematic_multi(group.Circuits.ToList)

                        State.Container._schematics_control._main.is_save()

                    Case "Enter compacted mode"

                        If _GlobalData._MainFormObject.SplashScreenManager1.IsSplashFormVisible Then
                            _GlobalData._MainFormObject.SplashScreenManager1.CloseWaitForm()
                        End If

                        _GlobalData._MainFormObject.SplashScreenManager1.ShowWaitForm()

                        State.Container._enter_compacted_mode(CType(State.Extra, LayoutOM))

                        State.Container._schematics_control._main.is_save()

                        If Not _GlobalData._MainFormObject.SplashScreenManager1.IsSplashFormVisible Then Exit Select

                        _GlobalData._MainFormObject.SplashScreenManager1.CloseWaitForm()

                    Case "Leave compacted mode"

                        If _GlobalData._MainFormObject.SplashScreenManager1.IsSplashFormVisible Then
                            _GlobalData._MainFormObject.SplashScreenManager1.CloseWaitForm()
                        End If

                        _GlobalData._MainFormObject.SplashScreenManager1.ShowWaitForm()

                        State.Container._leave_compacted_mode(CType(State.Extra, LayoutOM))

                        State.Container._schematics_control._main.is_save()

                        If Not _GlobalData._MainFormObject.SplashScreenManager1.IsSplashFormVisible Then Exit Select

                        _GlobalData._MainFormObject.SplashScreenManager1.CloseWaitForm()

                    Case "Set compacted 3ph ways"

                        If _GlobalData._MainFormObject.SplashScreenManager1.IsSplashFormVisible Then
                            _GlobalData._MainFormObject.SplashScreenManager1.CloseWaitForm()
                        End If

                        _GlobalData._MainFormObject.SplashScreenManager1.ShowWaitForm()

                        State.Container.TreeView._RaiseNeedsBeginUndo("Set compacted 3ph ways", False, undoKey)

                        ' The board and each other selected layout not yet compacted are switched
                        ' to compacted three-phase ways, and their breadth is recomputed with
                        ' SetBreadth(0, True). Layouts whose tree node is a motor-starter
                        ' distribution board are skipped.
                        Dim de As GroupOM = CType(State.Extra, GroupOM)
                        de._check_undo()
                        de.Small3ph = True
                        CType(State.Extra, LayoutOM).SetBreadth(0, True)

                        If State.Container.MultiSelectionContainsCircuit(CType(State.Extra, CircuitOM)) Then

                            For Each selectedfig As vdFigure In State.Container._schematics_control._multi_selections

                                If State.Container._schematics_control.AllowInSelection(selectedfig) AndAlso TypeOf (selectedfig) Is CustomFeeder Then

                                    Dim _mtem As LayoutOM = TryCast(CType(selectedfig, CustomFeeder).ref.TreeNode.ExtendedTag, LayoutOM)

                                    If _mtem IsNot Nothing AndAlso _mtem IsNot State.Extra AndAlso Not _mtem.Small3ph Then

                                        Dim _can_compact As Boolean = True

                                        If TypeOf CType(_mtem, CircuitOM).TreeNode Is DistributionBoard AndAlso CType(CType(_mtem, CircuitOM).TreeNode, DistributionBoard).IsMotorStarter Then
                                            _can_compact = Nothing
                                        End If

                                        If _can_compact Then

                                            _mtem._check_undo()
                                            _mtem.Small3ph = True
                                            _mtem.SetBreadth(0, True)
                                        End If


                                    End If

                                End If

                            Next

                        End If

                        State.Container._schematics_control._main.is_save()

                        State.Container.TreeView._RaiseNeedsEndUndo(undoKey)

                        State.Container.Document.Redraw(True)

                        If Not _GlobalData._MainFormObject.SplashScreenManager1.IsSplashFormVisible Then Exit Select

                        _GlobalData._MainFormObject.SplashScreenManager1.CloseWaitForm()


                    Case "Unset compacted 3ph ways"

                        If _GlobalData._MainFormObject.SplashScreenManager1.IsSplashFormVisible Then
                            _GlobalData._MainFormObject.SplashScreenManager1.CloseWaitForm()
                        End If

                        _GlobalData._MainFormObject.SplashScreenManager1.ShowWaitForm()

                        State.Container.TreeView._RaiseNeedsBeginUndo("Unset compacted 3ph ways", False, undoKey)

                        ' This undoes the setting, using the same selection rules as "Set
                        ' compacted 3ph ways": only selected layouts that are compacted and not
                        ' motor starters are changed.
                        Dim de As GroupOM = CType(State.Extra, GroupOM)
                        de._check_undo()
                        de.Small3ph = Nothing
                        CType(State.Extra, LayoutOM).SetBreadth(0, True)

                        If State.Container.MultiSelectionContainsCircuit(CType(State.Extra, CircuitOM)) Then

                            For Each selectedfig As vdFigure In State.Container._schematics_control._multi_selections

                                If State.Container._schematics_control.AllowInSelection(selectedfig) AndAlso TypeOf (selectedfig) Is CustomFeeder Then

                                    Dim _mtem As LayoutOM = TryCast(CType(selectedfig, CustomFeeder).ref.TreeNode.ExtendedTag, LayoutOM)

                                    If _mtem IsNot Nothing AndAlso _mtem IsNot State.Extra AndAlso _mtem.Small3ph Then

                                        Dim _can_compact As Boolean = True

                                        If TypeOf CType(_mtem, CircuitOM).TreeNode Is DistributionBoard AndAlso CType(CType(_mtem, CircuitOM).TreeNode, DistributionBoard).IsMotorStarter Then
                                            _can_compact = Nothing
                                        End If

                                        If _can_compact Then
                                            _mtem._check_undo()
                                            _mtem.Small3ph = Nothing
                                            _mtem.SetBreadth(0, True)
                                        End If


                                    End If

                                End If

                            Next

                        End If

                        State.Container._schematics_control._main.is_save()

                        State.Container.TreeView._RaiseNeedsEndUndo(undoKey)

                        State.Container.Document.Redraw(True)

                        If Not _GlobalData._MainFormObject.SplashScreenManager1.IsSplashFormVisible Then Exit Select

                        _GlobalData._MainFormObject.SplashScreenManager1.CloseWaitForm()

                    Case "Force hide ways"

                        If _GlobalData._MainFormObject.SplashScreenManager1.IsSplashFormVisible Then
                            _GlobalData._MainFormObject.SplashScreenManager1.CloseWaitForm()
                        End If

                        _GlobalData._MainFormObject.SplashScreenManager1.ShowWaitForm()

                        ' Hiding and showing ways run under a wait form, with no undo step opened
                        ' in this method.
                        State.Container._force_hide_ways(CType(State.Extra, LayoutOM))

                        State.Container._schematics_control._main.is_save()

                        If Not _GlobalData._MainFormObject.SplashScreenManager1.IsSplashFormVisible Then Exit Select

                        _GlobalData._MainFormObject.SplashScreenManager1.CloseWaitForm()


                    Case "Force show ways"

                        If _GlobalData._MainFormObject.SplashScreenManager1.IsSplashFormVisible Then
                            _GlobalData._MainFormObject.SplashScreenManager1.CloseWaitForm()
                        End If

                        _GlobalData._MainFormObject.SplashScreenManager1.ShowWaitForm()

                        State.Container._force_show_ways(CType(State.Extra, LayoutOM))

                        State.Container._schematics_control._main.is_save()

                        If Not _GlobalData._MainFormObject.SplashScreenManager1.IsSplashFormVisible Then Exit Select

                        _GlobalData._MainFormObject.SplashScreenManager1.CloseWaitForm()

                    Case "Install special device one"

                        ' Each of the four special device flags on the selected supply node is set
                        ' or cleared in its own named undo step.
                        State.Container.TreeView._RaiseNeedsBeginUndo("Install special device one", True, undoKey)

                        CType(State.Container._selection.TreeNode, supply).UsingSpecialDeviceOne = True

                        State.Container.TreeView._RaiseNeedsEndUndo(undoKey)

                    Case "Remove special device one"

                        State.Container.TreeView._RaiseNeedsBeginUndo("Remove special device one", True, undoKey)

                        CType(State.Container._selection.TreeNode, supply).UsingSpecialDeviceOne = Nothing

                        State.Container.TreeView._RaiseNeedsEndUndo(undoKey)

                    Case "Install special device two"

                        State.Container.TreeView._RaiseNeedsBeginUndo("Install special device two", True, undoKey)

                        CType(State.Container._selection.TreeNode, supply).UsingSpecialDeviceTwo = True

                        State.Container.TreeView._RaiseNeedsEndUndo(undoKey)

                    Case "Remove special device two"

                        State.Container.TreeView._RaiseNeedsBeginUndo("Remove special device two", True, undoKey)

                        CType(State.Container._selection.TreeNode, supply).UsingSpecialDeviceTwo = Nothing

                        State.Container.TreeView._RaiseNeedsEndUndo(undoKey)

                    Case "Install special device three"

                        State.Container.TreeView._RaiseNeedsBeginUndo("Install special device three", True, undoKey)

                        CType(State.Container._selection.TreeNode, supply).UsingSpecialDeviceThree = True

                        State.Container.TreeView._RaiseNeedsEndUndo(undoKey)

                    Case "Remove special device three"

                        State.Container.TreeView._RaiseNeedsBeginUndo("Remove special device three", True, undoKey)

                        CType(State.Container._selection.TreeNode, supply).UsingSpecialDeviceThree = Nothing

                        State.Container.TreeView._RaiseNeedsEndUndo(undoKey)

                    Case "Install special device four"

                        State.Container.TreeView._RaiseNeedsBeginUndo("Install special device four", True, undoKey)

                        CType(State.Container._selection.TreeNode, supply).UsingSpecialDeviceFour = True

                        State.Container.TreeView._RaiseNeedsEndUndo(undoKey)

                    Case "Remove special device four"

                        State.Container.TreeView._RaiseNeedsBeginUndo("Remove special device four", True, undoKey)

                        CType(State.Container._selection.TreeNode, supply).UsingSpecialDeviceFour = Nothing

                        State.Container.TreeView._RaiseNeedsEndUndo(undoKey)

                    Case "Hide section length"

                        State.Container.TreeView._RaiseNeedsBeginUndo("Hide section length", False, undoKey)

                        ' Only bus-bar trunking sections have this setting. For any other
                        ' selection the undo step opens and closes with no change.
                        Dim btss As BusBarTrunkingSectionOM = TryCast(State.Extra, BusBarTrunkingSectionOM)

                        If Not btss Is Nothing Then
                            btss.HidingSectionLength = True
                        End If

                        State.Container.TreeView._RaiseNeedsEndUndo(undoKey)

                        State.Container._schematics_control._main.is_save()

                    Case "Show section length"

                        State.Container.TreeView._RaiseNeedsBeginUndo("Show section length", False, undoKey)

                        Dim btss As BusBarTrunkingSectionOM = TryCast(State.Extra, BusBarTrunkingSectionOM)

                        If Not btss Is Nothing Then
                            btss.HidingSectionLength = Nothing
                        End If

                        State.Container.TreeView._RaiseNeedsEndUndo(undoKey)

                        State.Container._schematics_control._main.is_save()

                    Case "Show length"

                        ' A nested redraw suspension with its own guid covers the flag changes. It
                        ' is released with a redraw after the undo step closes, still inside this
                        ' call's outer suspension.
                        Dim _length_guid As Guid = State.Container.DisableRedraw()

                        State.Container.TreeView._RaiseNeedsBeginUndo("Show length", False, undoKey)

                        ' ShowLength is set on the selected node and on each allowed selected
                        ' figure whose tree node is an element. "Hide length" clears the same set.
                        CType(State.Container._selection.TreeNode, element).ShowLength = True

                        For Each selectedfig As vdFigure In State.Container._schematics_control._multi_selections

                            If State.Container._schematics_control.AllowInSelection(selectedfig) Then

                                Dim tnode As TreeNode = CType(CType(selectedfig, BaseShape).ref.TreeNode, TreeNode)

                                If TypeOf (tnode) Is element Then

                                    CType(tnode, element).ShowLength = True

                                End If

                            End If

                        Next

                        State.Container.TreeView._RaiseNeedsEndUndo(undoKey)

                        State.Container.EnableRedraw(_length_guid, True)

                        State.Container._schematics_control._main.is_save()

                    Case "Hide length"

                        Dim _length_guid As Guid = State.Container.DisableRedraw()

                        State.Container.TreeView._RaiseNeedsBeginUndo("Hide length", False, undoKey)

                        CType(State.Container._selection.TreeNode, element).ShowLength = Nothing

                        For Each selectedfig As vdFigure In State.Container._schematics_control._multi_selections

                            If State.Container._schematics_control.AllowInSelection(selectedfig) Then

                                Dim tnode As TreeNode = CType(CType(selectedfig, BaseShape).ref.TreeNode, TreeNode)

                                If TypeOf (tnode) Is element Then

                                    CType(tnode, element).ShowLength = Nothing

                                End If

                            End If

                        Next

                        State.Container.TreeView._RaiseNeedsEndUndo(undoKey)

                        State.Container.EnableRedraw(_length_guid, True)

                        State.Container._schematics_control._main.is_save()

                    Case "Add system label"

                        Dim busSys As BusBarTrunkingSystemOM = TryCast(State.Extra, BusBarTrunkingSystemOM)
                        If busSys Is Nothing Then Exit Select

                        ' Adds a fixed text as the general label of a bus-bar trunking system. Any
                        ' other selection ends the action.
                        CType(busSys, CircuitOM)._general_label("Some information here")

                    Case "Change number of levels"

                        Dim val As UInt32

                        ' The levels dialog returns the new count in val, and a False result ends
                        ' the action with no change. The count is written into the undo name, for
                        ' example "Change number of levels to 3".
                        If Not State.Container._bring_up_din_rail_levels(State.Extra, val, False) Then Exit Select

                        State.Container.TreeView._RaiseNeedsBeginUndo("Change number of levels to " & val, True, undoKey)

                        Dim _leveled_board As LeveledOM = TryCast(State.Extra, LeveledOM)

                        ' A board that is not yet leveled is first recreated as a LeveledOM with
                        ' RecreateDB(0, True). The number of levels is then set.
                        If _leveled_board Is Nothing Then _leveled_board = CType(State.Extra.RecreateDB(0, True), LeveledOM)

                        _leveled_board._set_number_of_levels(val)

                        State.Container.TreeView._RaiseNeedsEndUndo(undoKey)

                        State.Container._schematics_control._main.is_save()

                    Case "Activate all inactive ways"

                        State.Container.ActivateAllAutoSpares(State.Container._selection)

                    Case "Hide supply source"

                        ' A single source is replaced by its switchboard, and the replacement is
                        ' written to _selection, so it is still there after this call.
                        If TypeOf State.Container._selection Is SingleSourceOM Then
                            State.Container._selection = CType(CType(State.Container._selection, SingleSourceOM).switch_board, CircuitOM)
                        End If

                        ' A selection without a group ends the action before any undo step opens.
                        If State.Container._selection.Group Is Nothing Then Exit Select

                        State.Container.TreeView._RaiseNeedsBeginUndo("Hide supply source", True, undoKey)

                        State.Container._selection._check_undo()

                        If Not State.Container._selection.Group Is Nothing Then
                            State.Container._selection.Group._check_undo()
                        End If

                        ' Side B is hidden inside the undo step, and RefreshMultiSources then runs
                        ' on the main form.
                        State.Container._selection.Internal._hide_powersources_side_b()

                        State.Container.TreeView._RaiseNeedsEndUndo(undoKey)

                        State.Container._schematics_control._main.RefreshMultiSources()

                    Case "Show supply source"

                        If TypeOf State.Container._selection Is SingleSourceOM Then
                            State.Container._selection = CType(CType(State.Container._selection, SingleSourceOM).switch_board, CircuitOM)
                        End If

                        If State.Container._selection.Group Is Nothing Then Exit Select

                        State.Container.TreeView._RaiseNeedsBeginUndo("Show supply source", True, undoKey)

                        State.Container._selection._check_undo()

                        If Not State.Container._selection.Group Is Nothing Then
                            State.Container._selection.Group._check_undo()
                        End If

                        State.Container._selection.Internal._show_powersources_side_b()
                        ' Unlike hiding, showing side B also regrows the board.
                        CType(State.Container._selection, LayoutOM).Regrow()

                        State.Container.TreeView._RaiseNeedsEndUndo(undoKey)

                        State.Container._schematics_control._main.RefreshMultiSources()

                    Case "Activate Circuit"

                        State.Container._activate_circuit(State.Container._selection, Nothing, False)

                    Case "Fix tree nodes (Beta)"

                        ' Needs an explicit confirmation. The selected node's child nodes are then
                        ' rebuilt from the group's circuits.
                        If MessageBox.Show("Please confirm!", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions)) = Windows.Forms.DialogResult.OK Then

                            State.Container.TreeView._RaiseNeedsBeginUndo("Fix tree nodes", True, undoKey)

                            Dim node As TreeNode = State.Container._selection.TreeNode

                            Dim nod As TreeNode
                            Dim _child As Primitives.CircuitOM
                            Dim group As Primitives.GroupOM = CType(State.Container._selection, GroupOM)

                            ' Every child node is first removed together with its circuit.
                            For Each nod In node.Nodes.Nodes
                                If Not nod Is Nothing Then nod.RemoveWithCircuit()
                            Next

                            ' A node is then added back for each circuit in the group's store that
                            ' the node does not already contain.
                            For Each _child In group.Circuits.Store

                                If Not node.Nodes.Contains(_child.TreeNode) Then
                                    node.Nodes.AddWithCircuit(_child.TreeNode)
                                End If

                            Next

                            State.Container.TreeView._RaiseNeedsEndUndo(undoKey)

                            State.Container._schematics_control.ActiveDoc.Redraw(True)
                            State.Container.TreeView._RaiseNeedsUpdateCalcs()

                            State.Container._schematics_control._main.is_save()

                        End If

                End Select

            End If

            ' Shared clean-up that runs whichever branch ran: DisableAutoSave and
            ' SymbolPropertyShape are reset.
            DisableAutoSave = Nothing
            State.Container._schematics_control.SymbolPropertyShape = Nothing


            ' Pairs with the DisableRedraw at entry through the same guid.
            State.Container.EnableRedraw(doc, _redraw_guid, True)

            State.Container._schematics_control._main.Cursor = Cursors.Default

            Return Nothing

        End Function

    End Class

End Class
