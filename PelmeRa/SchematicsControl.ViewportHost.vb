' Handles point-driven selection on the schematic canvas and implements the page-preview side of
' IViewportHost. A click point is turned into the figures under it. Those figures are merged into
' or replace the current multi-selection, which is then split into derived lists for copy/paste,
' transformation, resize and page creation. The tree node behind each figure is used to drop items
' already covered by a selected ancestor. For viewports, ViewportShowPage temporarily isolates one
' page by hiding other figures and unfreezing layers, and returns a state object that must later
' be given to ViewportRestorePage to put visibility and frozen flags back.
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports ElectricalOMCommon
Imports PelmeRa.Primitives
Imports PelmeRa.Text
Imports PelmeRa.VDFTypes
Imports MiviTro.Actions
Imports MiviTro.Geometry
Imports MiviTro.Professional
Imports MiviTro.Professional.ActionUtilities
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.Control
Imports MiviTro.Professional.dSelection
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.TrueType
Imports MiviTro.Serialize


Partial Public Class SchematicsControl
    Inherits System.Windows.Forms.UserControl
    Implements IViewportHost

#Region "Var"

#End Region


    Public Sub ListeningToSelections(startpoint As gPoint)
        If DrawingMode Then Exit Sub

        ' Presses are ignored while a polyline, a symbol function or a description move is in
        ' progress, so those operations keep control of mouse input.
        If Root Is Nothing OrElse Root._ActivePolyline IsNot Nothing OrElse underSymbolFunction OrElse Root._performing_move_description_action Then
            Exit Sub
        End If

        ' _multi_select stays True while the lists are rebuilt and is cleared only after the
        ' redraw further down. Pending document actions are removed before the new selection is
        ' computed.
        _ptr_root._multi_select = True

        ActiveDoc.ActionRemoveAll(True)

        _tmp_multi_selections = New List(Of vdFigure)

        ' The fresh list holds the figures under the press point. It either becomes the selection
        ' or toggles entries of the existing one.
        FilterMultiSelectionsByPoint(_tmp_multi_selections, startpoint)

        ' An empty hit means the press landed on blank canvas. Without Shift, the old selection
        ' and every derived list are cleared, and in both cases a user rectangle pick is started
        ' from the same point.
        If _tmp_multi_selections.Count = 0 Then
            If Not Root._shift_for_multi_press AndAlso HasMultiSelections() Then

                _multi_selections = New List(Of vdFigure)
                _multi_selections_for_transformation = New List(Of vdFigure)
                _multi_selections_for_resize = New List(Of vdFigure)
                _multi_selections_for_create_page = New List(Of vdFigure)
                _multi_selections_for_copy_paste = New List(Of vdFigure)
                ActiveDoc.Redraw(True)
            End If
            ActiveDoc.CommandAction.CmdRect(startpoint, "USER")
        End If

        Dim b_reset As Boolean = False

        ' With Shift held, each hit figure flips its membership, so Shift-clicking an already
        ' selected figure removes it. Without Shift, the hits replace the selection and b_reset
        ' marks that the copy/paste list should be sorted below.
        If Root._shift_for_multi_press Then
            For Each fig In _tmp_multi_selections
                If _multi_selections.Contains(fig) Then
                    _multi_selections.Remove(fig)
                Else
                    _multi_selections.Add(fig)
                End If
            Next
        Else
            b_reset = True
            _multi_selections = _tmp_multi_selections
        End If

        ' Derived lists are rebuilt from scratch from _multi_selections, so they carry no entries
        ' from a previous selection.
        _multi_selections_for_transformation = New List(Of vdFigure)
        _multi_selections_for_resize = New List(Of vdFigure)
        _multi_selections_for_create_page = New List(Of vdFigure)
        _multi_selections_for_copy_paste = New List(Of vdFigure)


        ' Descendants are gathered only when more than one figure is selected. A figure whose node
        ' lies under another selected node is then left out of copy/paste and transformation, so
        ' selecting a board together with its child keeps only the board in those lists.
        Dim downstreams As New List(Of Tree.TreeNode)
        If _multi_selections.Count > 1 Then
            For Each fig In _multi_selections
                GetAllDownstreams(downstreams, CType(fig, BaseShape).ref.TreeNode)
            Next
        End If

        For Each fig In _multi_selections
            ' Supply nodes are never added to copy/paste or transformation. Motor starter boards,
            ' and boards whose group is acting as an extension, are copied but not transformed.
            If Not TypeOf CType(fig, BaseShape).ref.TreeNode Is supply AndAlso Not downstreams.Contains(CType(fig, BaseShape).ref.TreeNode) Then
                _multi_selections_for_copy_paste.Add(fig)
                Dim b As Boolean = True
                If TypeOf CType(fig, BaseShape).ref.TreeNode Is DistributionBoard AndAlso CType(CType(fig, BaseShape).ref.TreeNode, DistributionBoard).IsMotorStarter Then
                    b = False
                ElseIf TypeOf CType(fig, BaseShape).ref.TreeNode Is DistributionBoard AndAlso CType(CType(fig, BaseShape).ref.Group, LayoutOM)._acting_extension Then
                    b = False
                End If

                If b Then
                    _multi_selections_for_transformation.Add(fig)
                End If

            End If
            ' Page creation is offered for distribution boards that are neither a supply nor
            ' directly under one, carry a LayoutOM in ExtendedTag, and are not acting extensions
            ' or motor starters. This check does not depend on the downstream filter above.
            If TypeOf CType(fig, BaseShape).ref.TreeNode Is DistributionBoard AndAlso Not TypeOf CType(fig, BaseShape).ref.TreeNode Is supply AndAlso Not TypeOf CType(fig, BaseShape).ref.TreeNode.Parent Is supply Then
                Dim t As DistributionBoard = CType(fig, BaseShape).ref.TreeNode
                Dim o As LayoutOM = CType(t.ExtendedTag, LayoutOM)

                If o IsNot Nothing Then
                    If Not o._acting_extension AndAlso Not t.IsMotorStarter Then
                        _multi_selections_for_create_page.Add(fig)
                    End If
                End If
            End If

            ' Only CustomFeeder figures go into the resize list.
            If TypeOf fig Is CustomFeeder Then
                _multi_selections_for_resize.Add(fig)
            End If
        Next

        ' A single selection is mirrored into the tree view. ZoomToNodeAllow is switched off
        ' around the assignment so selecting the node does not move the view, then set back to its
        ' previous value; errors from the assignment are ignored.
        If _multi_selections.Count = 1 Then
            Dim b As Boolean = TreeView.ZoomToNodeAllow
            TreeView.ZoomToNodeAllow = False
            Try
                TreeView.SelectedNode = CType(_multi_selections(0), BaseShape).ref.TreeNode
            Catch ex As Exception
            End Try
            TreeView.ZoomToNodeAllow = b
        End If


        ActiveDoc.Redraw(True)

        _ptr_root._multi_select = False


        ' Menu items are only enabled here; nothing in this method disables them when the
        ' selection becomes empty.
        If HasMultiSelections() Then
            _main.CutToolStripMenuItem.Enabled = True
            _main.CopyToolStripMenuItem.Enabled = True
            _main.DeleteToolStripMenuItem.Enabled = True
        End If


        ' Sorting happens only when the selection was replaced rather than toggled with shift.
        ' Pairs of elements sort by ascending Index (Index 2 before 5); an element sorts before
        ' a non-element, other allowed pairs compare as equal, and pairs failing
        ' AllowInSelection compare as equal.
        If b_reset AndAlso _multi_selections_for_copy_paste IsNot Nothing AndAlso _multi_selections_for_copy_paste.Count > 1 Then
            ' List.Sort is not a stable sort, so entries that compare as equal may change their
            ' relative order.
            _multi_selections_for_copy_paste.Sort(
                                            Function(xf As vdFigure, yf As vdFigure) As Integer
                                                Dim o As Integer

                                                If AllowInSelection(xf) AndAlso AllowInSelection(yf) Then
                                                    Dim xtn As Tree.TreeNode = CType(xf, BaseShape).ref.TreeNode
                                                    Dim ytn As Tree.TreeNode = CType(yf, BaseShape).ref.TreeNode

                                                    If TypeOf xtn Is element AndAlso TypeOf ytn Is element Then
                                                        Dim xe As element = CType(xtn, element)
                                                        Dim ye As element = CType(ytn, element)

                                                        If xe.Index < ye.Index Then
                                                            o = -1
                                                        ElseIf xe.Index > ye.Index Then
                                                            o = 1
                                                        Else
                                                            o = 0
                                                        End If
                                                    Else
                                                        o = If(TypeOf xtn Is element, -1, If(TypeOf ytn Is element, 1, 0))
                                                    End If
                                                Else
                                                    o = 0
                                                End If

                                                Return o
                                            End Function
                                            )
        End If
    End Sub

    ''' <summary>
    ''' Appends every descendant of t to list_to_exc in depth-first order, excluding t itself. A
    ''' spare node is skipped together with its whole subtree, because Continue For also bypasses
    ''' the recursive call. An untethered distribution board is not added, but its children still
    ''' are. Example: board A with spare S (child X) and untethered board U (child Y) yields only Y.
    ''' </summary>
    Public Sub GetAllDownstreams(ByRef list_to_exc As List(Of Tree.TreeNode), t As Tree.TreeNode)
        For Each n As Tree.TreeNode In t.Nodes

            If TypeOf n Is ElectricalOMCommon.spare Then
                'no spares here
                Continue For
            End If

            Dim add_to As Boolean = True
            If TypeOf n Is DistributionBoard AndAlso n.ExtendedTag IsNot Nothing AndAlso n.ExtendedTag.Untethered Then
                add_to = False
            End If

            If add_to Then
                list_to_exc.Add(n)
            End If

            GetAllDownstreams(list_to_exc, n)
        Next
    End Sub

    Private Sub BaseControl_vdKeyDown(e As KeyEventArgs, ByRef cancel As Boolean) Handles BaseControl.vdKeyDown
        If DrawingMode Then Exit Sub
        If Root Is Nothing Then Exit Sub

        ' _alt_pressed is true only when Control is the single modifier held.
        Dim _alt_pressed As Boolean = (ModifierKeys = Keys.Control)

        ' Holding Control puts the root into orthogonal move mode, and the key event is marked
        ' handled.
        If e.KeyCode = Keys.ControlKey OrElse (e.Control) = Keys.Control OrElse _alt_pressed Then
            Root._UnderOrthogonalMove = True
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' In drawing mode, figures on locked layers are filtered out of jobs. The job is cancelled
    ''' whenever the model has at most one action. Otherwise it is cancelled for every job except
    ''' erase and mirror, so only those two reach locked figures, and only once more than one action
    ''' exists.
    ''' </summary>
    Private Sub ActiveDoc_OnFilterFigure(ByVal sender As Object, ByVal JobId As VdConstFilterFig, ByVal fig As vdFigure, ByRef cancel As Boolean)
        If DrawingMode Then
            If fig IsNot Nothing AndAlso fig.Layer.Lock Then
                cancel = (ActiveDoc.Model.Actions.Count <= 1 OrElse (JobId <> VdConstFilterFig.vdConstFilterFigEraseFig AndAlso JobId <> VdConstFilterFig.vdConstFilterFigMirror))
            End If
        End If
    End Sub

#Region "IViewportHost"

    Partial Private Class _VpPickState
    End Class

    ''' <summary>
    ''' Lists pages from the root's layer box as display-text and layer pairs. Items whose Tag is
    ''' not a live vdLayer are skipped; Tag is read late-bound, so errors from it are swallowed.
    ''' Blank text falls back to the layer name and is trimmed. Returns an empty list when there is
    ''' no root or layer box.
    ''' </summary>
    Private Function ViewportPages() As List(Of KeyValuePair(Of String, vdLayer)) Implements IViewportHost.ViewportPages

        Dim l As New List(Of KeyValuePair(Of String, vdLayer))

        If Root Is Nothing OrElse Root._layers_box Is Nothing Then Return l

        For Each i As Object In Root._layers_box.Items
            Dim ly As vdLayer = Nothing
            Try
                ly = TryCast(i.Tag, vdLayer)
            Catch ex As Exception
            End Try
            If ly Is Nothing OrElse ly.Deleted Then Continue For
            Dim text As String = Nothing
            Try : text = i.ToString : Catch ex As Exception : End Try
            If String.IsNullOrWhiteSpace(text) Then text = ly.Name
            l.Add(New KeyValuePair(Of String, vdLayer)(text.Trim, ly))
        Next

        Return l
    End Function

    ''' <summary>
    ''' The open page comes from the root's own active-layer field, not from the document's
    ''' ActiveLayer that ViewportTargetLayer returns.
    ''' </summary>
    Private Function ViewportOpenPage() As vdLayer Implements IViewportHost.ViewportOpenPage
        If Root Is Nothing Then Return Nothing
        Return Root._active_layer
    End Function

    Private Function ViewportTargetLayer() As vdLayer Implements IViewportHost.ViewportTargetLayer
        Return ActiveDoc.ActiveLayer
    End Function

    ''' <summary>
    ''' Returns the page layer followed by its drawing layer. The backgrounds dictionary is checked
    ''' first; if it has no entry, a layer named with the _draw suffix is looked up, so page P1
    ''' pairs with P1_draw. A null page yields an empty list, and a drawing layer identical to the
    ''' page is not added twice.
    ''' </summary>
    Private Function _vpPageLayers(page As vdLayer) As List(Of vdLayer)
        Dim f As New List(Of vdLayer)
        If page Is Nothing Then Return f

        f.Add(page)

        Dim draw As vdLayer = Nothing
        Try
            If Root IsNot Nothing AndAlso Root._layers_backgrounds_dictionary.ContainsKey(page) Then
                draw = Root._layers_backgrounds_dictionary(page)
            End If
        Catch ex As Exception
        End Try

        If draw Is Nothing Then
            draw = ActiveDoc.Layers.FindName(page.Name & "_draw")
        End If

        If draw IsNot Nothing AndAlso draw IsNot page Then
            f.Add(draw)
        End If

        Return f
    End Function

    ''' <summary>
    ''' Returns Nothing when the page is null or already open, which ViewportRestorePage treats as
    ''' nothing to undo. Otherwise the returned state records each change made here, and the caller
    ''' must pass it to ViewportRestorePage to return the document to its prior look.
    ''' </summary>
    Private Function ViewportShowPage(page As vdLayer) As Object Implements IViewportHost.ViewportShowPage
        Dim open As vdLayer = ViewportOpenPage()
        If page Is Nothing OrElse page Is open Then Return Nothing
        Dim state As New _VpPickState With {.Page = page}

        Dim post As List(Of vdLayer) = _vpPageLayers(page)

        If ActiveDoc IsNot Nothing Then
            ' Undo recording is suspended so hiding figures and thawing layers leave no undo
            ' entries. PopEnable in the Finally block re-enables recording even when a step
            ' throws.
            ActiveDoc.UndoHistory.PushEnable(False)
            Try
                For Each fig As vdFigure In ActiveDoc.Model.Entities
                    ' Each visible figure that is not on the page's layers and not on layer 0 is
                    ' hidden, and its previous visibility is stored. Already invisible figures are
                    ' not recorded, since restore would have nothing to change for them.
                    If fig Is Nothing OrElse fig.Deleted OrElse fig.Layer Is Nothing OrElse post.Contains(fig.Layer) OrElse fig.Layer.Name = "0" OrElse fig.visibility = vdFigure.VisibilityEnum.Invisible Then Continue For
                    state.Visibility.Add(New KeyValuePair(Of vdFigure, vdFigure.VisibilityEnum)(fig, fig.visibility))
                    fig.visibility = vdFigure.VisibilityEnum.Invisible
                Next
                Try
                    Dim fr As Frame = Nothing
                    If Root._layers_frames_dictionary.ContainsKey(page) Then fr = Root._layers_frames_dictionary(page)
                    ' The page's frame figure is forced visible when the frame is meant to be
                    ' shown, and its old visibility is stored as well.
                    If fr IsNot Nothing AndAlso fr._frame_figure IsNot Nothing AndAlso fr._show_frame AndAlso fr._frame_figure.visibility <> vdFigure.VisibilityEnum.Visible Then
                        state.Visibility.Add(New KeyValuePair(Of vdFigure, vdFigure.VisibilityEnum)(fr._frame_figure, fr._frame_figure.visibility))
                        fr._frame_figure.visibility = vdFigure.VisibilityEnum.Visible
                    End If
                Catch ex As Exception
                End Try
                ' All layers are unfrozen, but the original Frozen flag of each layer is stored,
                ' including layers that were not frozen.
                For Each ly As vdLayer In ActiveDoc.Layers
                    If ly Is Nothing Then Continue For
                    state.Frozen.Add(New KeyValuePair(Of vdLayer, Boolean)(ly, ly.Frozen))
                    If ly.Frozen Then ly.Frozen = False
                Next
                ' after_defreeze runs only after all layers are thawed. ViewportRestorePage calls
                ' before_freeze before refreezing, keeping the two hooks paired.
                Try : Root.after_defreeze(page) : Catch ex As Exception : End Try
            Finally
                ActiveDoc.UndoHistory.PopEnable()
            End Try
        End If

        ' Zooms to the union of the page layers' reference bounding boxes, skipping empty or
        ' zero-width/height boxes, then enlarges the view by 5%. For example, a fitted view size
        ' of 200 becomes 210, leaving a margin around the page.
        Try
            Dim be As New MiviTro.Geometry.Box
            For Each ly As vdLayer In _vpPageLayers(page)
                Dim lyb As MiviTro.Geometry.Box = ly.GetReferenceObjects().GetBoundingBox(True, False)
                If lyb IsNot Nothing AndAlso lyb.Width > 0 AndAlso lyb.Height > 0 Then be.AddBox(lyb)
            Next
            If be.Width > 0 AndAlso be.Height > 0 Then
                ActiveDoc.ZoomWindow(be.Min, be.Max)
                ActiveDoc.ViewSize *= 1.05
            End If
        Catch ex As Exception
        End Try

        Return state
    End Function

    ''' <summary>
    ''' The Conditional attribute removes calls to this routine from non-DEBUG builds. Per layer, it
    ''' tallies total figures, visible figures, figures with a non-empty bounding box, their
    ''' combined box and a count per figure type name.
    ''' </summary>
    <Conditional("DEBUG")>
    Private Sub _vpTraceShown(open As vdLayer, page As vdLayer)
        Try
            If page Is Nothing Then Return
            Dim sb As New System.Text.StringBuilder("pick on page " & ViewportPageKey(page) & " (" & page.Name & ") from " & ViewportPageKey(open) & ":")
            For Each ly As vdLayer In ActiveDoc.Layers
                If ly Is Nothing Then Continue For
                Dim n As Integer = 0
                Dim vn As Integer = 0
                Dim bn As Integer = 0
                Dim ty As New Dictionary(Of String, Integer)
                Dim bx As New MiviTro.Geometry.Box
                For Each fig As vdFigure In ActiveDoc.Model.Entities
                    If fig Is Nothing OrElse fig.Layer IsNot ly Then Continue For
                    n += 1
                    If fig.IsVisible Then vn += 1
                    Dim fb As MiviTro.Geometry.Box = fig.BoundingBox
                    If fb IsNot Nothing AndAlso Not fb.IsEmpty Then
                        bn += 1
                        bx.AddBox(fb)
                    End If
                    Dim k As String = fig.GetType.Name
                    ty(k) = If(ty.ContainsKey(k), ty(k), 0) + 1
                Next
                sb.Append(" | " & ly.Name & If(ly.Frozen, " frozen", "") & If(ly.On, "", " off") & " figures " & n & " visible " & vn & " boxed " & bn)
                If bn > 0 Then
                    sb.Append(" box " & bx.Min.x.ToString("0.#") & "," & bx.Min.y.ToString("0.#") & "-" & bx.Max.x.ToString("0.#") & "," & bx.Max.y.ToString("0.#"))
                End If
                If n > 0 Then
                    sb.Append(" [" & String.Join(",", (From t In ty Select t.Key & "=" & t.Value).ToList) & "]")
                End If
            Next
            sb.Append(" | entities " & ActiveDoc.Model.Entities.Count)
            sb.Append(" | view " & ActiveDoc.ViewCenter.x.ToString("0.#") & "," & ActiveDoc.ViewCenter.y.ToString("0.#") & " size " & ActiveDoc.ViewSize.ToString("0.#"))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Reverses ViewportShowPage using the state it returned. Anything that is not a _VpPickState,
    ''' including Nothing, is ignored. Only properties that differ from the stored value are written
    ''' back.
    ''' </summary>
    Private Sub ViewportRestorePage(state As Object) Implements IViewportHost.ViewportRestorePage
        Dim s As _VpPickState = TryCast(state, _VpPickState)
        If s Is Nothing Then Return
        ActiveDoc.UndoHistory.PushEnable(False)
        Try
            For Each pair As KeyValuePair(Of vdFigure, vdFigure.VisibilityEnum) In s.Visibility
                If pair.Key.visibility = pair.Value Then Continue For
                pair.Key.visibility = pair.Value
            Next
            ' Visibility is restored first. Then before_freeze runs with the page, before the
            ' layers are refrozen, mirroring the order used when showing.
            Try : Root.before_freeze(s.Page) : Catch ex As Exception : End Try
            For Each pair As KeyValuePair(Of vdLayer, Boolean) In s.Frozen
                If pair.Key.Frozen = pair.Value Then Continue For
                pair.Key.Frozen = pair.Value
            Next
        Finally
            ActiveDoc.UndoHistory.PopEnable()
        End Try
    End Sub

    ''' <summary>
    ''' Names the layers whose figures stay visible while a page is shown: the page, its drawing
    ''' layer, and layer 0, which ViewportShowPage never hides.
    ''' </summary>
    Private Function ViewportShownLayers(page As vdLayer) As IEnumerable(Of String) Implements IViewportHost.ViewportShownLayers
        Dim l As New List(Of String)
        For Each ly As vdLayer In _vpPageLayers(page) : l.Add(ly.Name) : Next
        l.Add("0")
        Return l
    End Function

#End Region

End Class
