' This partial RootContainer adds helper types and routines for editing switchboards. They include
' a record of a label picked from a menu, which resolves the drawn text copy that the pick refers
' to. They also include outline and side records used when placing boards, serializable sorted set
' and dictionary subclasses with clone helpers, a BoardInfo view that gathers incomer and way tree
' nodes for schedules and BoQ lists, and a coordinate comparer. The largest routine,
' _paste_replace_tied, swaps a board for a pasted one in a single undo step. It rebuilds every tie
' the old board had, carries over their switching state, removes the old board, moves the new one
' into its place and returns a text report.
Imports System.Math
Imports System.Runtime.Serialization
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Geometry
Imports ElectricalOMCommon
Imports PelmeRa.Elements
Imports PelmeRa.VDFTypes
Imports PelmeRa.Primitives

Partial Public Class RootContainer

    ''' <summary>
    ''' Identifies a menu-picked label by shape, kind and, for FromLabel picks, an index into the
    ''' receiver's labels, with -1 meaning no index. The constructor leaves Circuit and Grip unset.
    ''' </summary>
    Public Class LabelMenuPick
        Public Shape As BaseShape
        Public Kind As LabelMenuKind
        Public FromIndex As Integer = -1
        Public Circuit As CircuitOM
        Public Grip() As Object
        Public Sub New(_shape As BaseShape,
                       _kind As LabelMenuKind,
                       Optional _from_index As Integer = -1)
            Shape = _shape
            Kind = _kind
            FromIndex = _from_index
        End Sub
        ''' <summary>
        ''' Results and DeviceSecond are treated as the second label of a shape. DrawnCopy passes
        ''' this flag on for every kind except FromLabel and BoardArcFlash.
        ''' </summary>
        Public ReadOnly Property IsSecond As Boolean
            Get
                Return Kind = LabelMenuKind.Results OrElse
                    Kind = LabelMenuKind.DeviceSecond
            End Get
        End Property
        ''' <summary>
        ''' Shapes are compared by identity, along with kind and index. Circuit and Grip play no
        ''' part. Two Nothing picks are equal, and one Nothing pick against a real one is unequal.
        ''' </summary>
        Public Shared Function Same(_a As LabelMenuPick, _b As LabelMenuPick) As Boolean
            If _a Is Nothing OrElse _b Is Nothing Then Return _a Is _b
            Return _a.Shape Is _b.Shape AndAlso _a.Kind = _b.Kind AndAlso _a.FromIndex = _b.FromIndex
        End Function
        ''' <summary>
        ''' FromLabel needs a Receiver and BoardArcFlash needs a CustomFeeder. If that cast fails,
        ''' the null-conditional call returns Nothing instead of throwing. Every other kind goes to
        ''' the base shape's own method.
        ''' </summary>
        Public Function DrawnCopy(_document As vdDocument) As vdMText
            If Kind = LabelMenuKind.FromLabel Then
                Dim _receiver = TryCast(Shape, Receiver)
                Return _receiver?._db_label_drawn_copy(FromIndex)
            ElseIf Kind = LabelMenuKind.BoardArcFlash Then
                Dim _comp_feeder = TryCast(Shape, CustomFeeder)
                Return _comp_feeder?._arc_flash_label_drawn_copy(_document)
            End If
            Return Shape._menu_label_drawn_copy(IsSecond, _document)
        End Function
    End Class
    ''' <summary>
    ''' Only the pick's circuit is used here, and its from-label is hidden. The shape and kind are
    ''' ignored.
    ''' </summary>
    Private Sub HandleLabelMenuPick(_p As LabelMenuPick)
        ShowHideFromLabel(_p.Circuit, False)
    End Sub
    ''' <summary>
    ''' An axis-aligned box together with the layer it lies on. The overlap tests are strict and
    ''' subtract a 1e-6 margin, so boxes that only touch do not count. Example: X 0..10 against
    ''' 10..20 gives 0 &lt; 19.999999 true but 10 &lt; 9.999999 false, so there is no overlap.
    ''' </summary>
    Private Class Outline
        Public MinX, MaxX As Double
        Public MinY, MaxY As Double
        Public Layer As Object
        Public Function OverlapsX(o As Outline) As Boolean
            Return MinX < o.MaxX - 0.000001 AndAlso o.MinX < MaxX - 0.000001
        End Function
        Public Function OverlapsY(o As Outline) As Boolean
            Return MinY < o.MaxY - 0.000001 AndAlso o.MinY < MaxY - 0.000001
        End Function
    End Class
    ''' <summary>
    ''' Placement data for a board set beside another: its orientation, whether it stands after, the
    ''' board, section and hanging edges with the hanging gap, and sets of circuits and tree nodes.
    ''' </summary>
    Private Class BesideRecord
        Public Board As SwitchBoardOM
        Public Upright As Boolean
        Public After As Boolean
        Public BoardEdge As Double
        Public SectionEdge As Double
        Public HangingEdge As Double
        Public SectionHangingEdge As Double
        Public HangingGap As Double
        Public Parts As HashSet(Of CircuitOM)
        Public Known As HashSet(Of Windows.Forms.TreeNode)
    End Class
    Public Class TieSectionSide
        Public Upright As Boolean
        Public After As Boolean
    End Class
    ''' <summary>
    ''' Called for each object being saved. A vdObject receives a new handle from the document and
    ''' is registered under it, and handleValueFixed is set so the serializer keeps that handle. Any
    ''' other object, or a missing document, leaves the flag unchanged.
    ''' </summary>
    Private Sub RegisterSavedObjectHandle(sender As Object, previusSavingObject As Object, SavingObject As Object, id As ULong, reason As MiviTro.Serialize.ModifyHandlereason, ByRef handleValueFixed As Boolean)
        Dim _fig As MiviTro.Professional.vdObjects.vdObject = TryCast(SavingObject, MiviTro.Professional.vdObjects.vdObject)
        If _fig IsNot Nothing AndAlso (_doc IsNot Nothing) Then
            Dim _new_handle = New vdHandle(_doc.CreateNewHandle)
            _doc.RegisterObjectHandle(_fig, _new_handle)
            handleValueFixed = True
        End If
    End Sub

#Region "  ExtendedSortedSet/Dictionary  "

    ''' <summary>
    ''' The serialization constructor and GetObjectData only forward to SortedSet, so the elements
    ''' and comparer round-trip exactly as the base class stores them.
    ''' </summary>
    <Serializable()>
    Public Class ExtendedSortedSet(Of T)
        Inherits SortedSet(Of T)
        Protected Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub
        Public Sub New(info As SerializationInfo, context As StreamingContext)
            MyBase.New(info, context)
        End Sub

        Public Sub New()
            MyBase.New()
        End Sub
        Public Sub New(_comparer As IComparer(Of T))
            MyBase.New(_comparer)
        End Sub
        Public Sub New(_ienumerable As IEnumerable(Of T))
            MyBase.New(_ienumerable)
        End Sub
        Public Sub New(_ienumerable As IEnumerable(Of T), _icomparer As IComparer(Of T))
            MyBase.New(_ienumerable, _icomparer)
        End Sub
        ''' <summary>
        ''' The clone holds its own copy of the elements and uses the same comparer as
        ''' this set.
        ''' </summary>
        Public Function _clone() As ExtendedSortedSet(Of T)
            Return New ExtendedSortedSet(Of T)(Me, Comparer)
        End Function
    End Class

    ''' <summary>
    ''' A Dictionary that reports when deserialization has finished. The event is NonSerialized, so
    ''' its handlers are not written out with the data.
    ''' </summary>
    <Serializable>
    Public Class ExtendedDictionary(Of K, V)
        Inherits Dictionary(Of K, V)
        <NonSerialized>
        Public Event _deserialized_event(_who As ExtendedDictionary(Of K, V))
        Public _deserialized As Boolean
        ''' <summary>
        ''' The base call has to come first, because Dictionary rebuilds its entries from the stored
        ''' data in OnDeserialization. Raising the event earlier would hand subscribers an empty
        ''' dictionary.
        ''' </summary>
        Public Overrides Sub OnDeserialization(sender As Object)
            MyBase.OnDeserialization(sender)
            _deserialized = True
            RaiseEvent _deserialized_event(Me)
        End Sub
        Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub
        Public Sub New(info As SerializationInfo, context As StreamingContext)
            MyBase.New(info, context)
        End Sub

        Public Sub New()
            MyBase.New()
        End Sub
        Public Sub New(_ienumerable As IDictionary(Of K, V))
            MyBase.New(_ienumerable)
        End Sub
        ''' <summary>
        ''' The clone copies the entries and the deserialized flag but not the event subscribers. It
        ''' also uses the default key comparer, since the IDictionary constructor it calls takes no
        ''' comparer.
        ''' </summary>
        Public Function _clone() As ExtendedDictionary(Of K, V)
            Dim _copy As New ExtendedDictionary(Of K, V)(Me)
            _copy._deserialized = _deserialized
            Return _copy
        End Function
    End Class
#End Region

    ''' <summary>
    ''' Links a group to the root container and holds its incomer, way and node lists. DB and Supply
    ''' DirectCast the group to CircuitOM, which throws for a group of another type. Each returns
    ''' Nothing when the tree node is not of its type.
    ''' </summary>
    Public Class BoardInfo
        Public Enum EnumSortingTypeForBoards
            None
            TreeLevel
            Name
        End Enum
        Public root As RootContainer
        Public Group As GroupOM
        Public ReadOnly Property DB As DistributionBoard
            Get
                Return TryCast(DirectCast(Group, CircuitOM).TreeNode, DistributionBoard)
            End Get
        End Property

        Public ReadOnly Property Supply As supply
            Get
                Return TryCast(DirectCast(Group, CircuitOM).TreeNode, supply)
            End Get
        End Property
        ''' <summary>
        ''' Throws when the group has no parent.
        ''' </summary>
        Public ReadOnly Property Parent As Tree.TreeNode
            Get
                Return Group.Parent.TreeNode
            End Get
        End Property
        Public Incomers As New List(Of CircuitOM)
        Public Ways As New List(Of CircuitOM)
        Public AllNodes As New List(Of CircuitOM)

        ''' <summary>
        ''' For a board that is not a switchboard, the list comes from DistributionBoard.SetNodes,
        ''' and each node must be an element or the loop cast throws. Otherwise each way is added in
        ''' turn. A way that is a distribution board failing contitionForDBPage has its own schedule
        ''' ways appended right after it, recursively. Example: ways A and B, where B is such a
        ''' board with ways B1 and B2, give A, B, B1, B2.
        ''' </summary>
        Public Function getWaysForSchedule() As List(Of Tree.TreeNode)
            Dim ret As New List(Of Tree.TreeNode)
            If DB IsNot Nothing AndAlso (Not DB.isSwitchboard) Then
                Dim nodes As New List(Of Tree.TreeNode)
                DistributionBoard.SetNodes(DB, nodes, True, Nothing)
                For Each _element As element In nodes
                    ret.Add(_element)
                Next
            Else
                For Each incomer In Ways
                    ret.Add(incomer.TreeNode)
                    If TypeOf incomer.TreeNode Is DistributionBoard AndAlso
                        Not DistributionBoard.contitionForDBPage(CType(incomer.TreeNode, DistributionBoard), True) Then
                        ' The lookup casts the way to GroupOM, so a way that is not a group throws
                        ' here. A group with no BoardInfo entry is listed without its own ways.
                        If root.GroupBoardInfoDic.ContainsKey(CType(incomer, GroupOM)) Then
                            Dim _2ways_for_schedulez As List(Of Tree.TreeNode) =
                                root.GroupBoardInfoDic(CType(incomer, GroupOM)).getWaysForSchedule

                            If _2ways_for_schedulez IsNot Nothing Then
                                ret.AddRange(_2ways_for_schedulez)
                            End If
                        End If
                    End If
                Next
            End If

            Return ret
        End Function
        ''' <summary>
        ''' The BoQ lists take ways and incomers as they stand, with no nesting or filtering.
        ''' </summary>
        Public Function getWaysForBoQ() As List(Of Tree.TreeNode)
            Dim ret As New List(Of Tree.TreeNode)
            For Each incomer In Ways
                ret.Add(incomer.TreeNode)
            Next
            Return ret
        End Function
        Public Function getIncomersForBoQ() As List(Of Tree.TreeNode)
            Dim ret As New List(Of Tree.TreeNode)
            For Each incomer In Incomers
                ret.Add(incomer.TreeNode)
            Next
            Return ret
        End Function

        ''' <summary>
        ''' An incomer is left out only when it is an element whose schedule parent is a
        ''' distribution board that is not a switchboard. Non-elements and every other parent are
        ''' kept.
        ''' </summary>
        Public Function getIncomersForSchedule() As List(Of Tree.TreeNode)
            Dim ret As New List(Of Tree.TreeNode)
            For Each incomer In Incomers
                If Not (TypeOf incomer.TreeNode Is element) OrElse
                    Not (TypeOf CType(incomer.TreeNode, element).ParentForSchedules Is DistributionBoard) OrElse
                    CType(CType(incomer.TreeNode, element).ParentForSchedules, DistributionBoard).isSwitchboard Then ret.Add(incomer.TreeNode)
            Next
            Return ret
        End Function
        ''' <summary>
        ''' Falls back to the default type name when there is no DB or it has no description.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return If(DB?.Description, MyBase.ToString())
        End Function
    End Class
    ''' <summary>
    ''' Walks the child slots from last to first and removes the supply of each untied slot that is
    ''' not the active child. Going backwards keeps lower indices valid. current is re-read after
    ''' each removal. The supply position is the slot index plus the atom count, so slot 2 with 5
    ''' atoms gives 7.
    ''' </summary>
    Private Sub _remove_own_supplies(_board As SwitchBoardOM)
        Dim current As SwitchBoardOM = _board.ActiveSwitchboard
        For i As Integer = current.Switchboards.Length - 1 To 0 Step -1
            Dim child As SwitchBoardOM = TryCast(current.Switchboards(i), SwitchBoardOM)
            If child Is Nothing OrElse child Is current.ActiveSwitchboard Then Continue For
            If Not current.Supplies(i) Is Nothing AndAlso TieOfSlot(child) Is Nothing Then
                Dim _target As Object = current
                RemoveSupplyFromSwitchboad(_target, i + CInt(_target.Atoms.Length), False, False)
                current = _board.ActiveSwitchboard
            End If
        Next
    End Sub
    ''' <summary>
    ''' DEBUG-only because of Conditional, so calls disappear from release builds. It finds the
    ''' board's index among the parent's atoms and builds an "index:state" string per conductor (no
    ''' figure, deleted or drawn). Any exception is swallowed.
    ''' </summary>
    <Conditional("DEBUG")> _
    Private Sub _trace_removed_board(_board As SwitchBoardOM, _parent_node As ElectricalOMCommon.Tree.TreeNode, _when As String)
        Try
            Dim _active As Object = TryCast(_parent_node.Tag, SwitchBoardOM)?.ActiveSwitchboard
            Dim index As Integer
            If _active IsNot Nothing Then
                index = CInt(_active.Atoms.IndexOf(_board))
            End If
            Dim _conds = _board.ConductorArray
            If _conds IsNot Nothing Then
                Dim _stat = String.Join(", ", _conds.Select(
                    Function(_c As ConductorOM, _i As Integer)
                        Dim _f = TryCast(_c?.Internal, vdFigure)
                        Return _i & ":" & If(_f Is Nothing, "no figure", If(_f.Deleted, "deleted", "drawn"))
                    End Function))
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Orders by coord length first, shorter before longer, and then element by element. Example:
    ''' (1,2) comes before (1,2,0) by length, and (1,3) comes after (1,2) at index 1. Equal arrays
    ''' give 0.
    ''' </summary>
    Public Class _coord_comparer
        Implements IComparer(Of ComparableBaseOM)
        Public Function Compare(x As ComparableBaseOM, y As ComparableBaseOM) As Integer Implements IComparer(Of ComparableBaseOM).Compare
            Dim _x_array = x.coord
            Dim _y_array = y.coord
            If x.coord.Length < y.coord.Length Then
                Return -1
            ElseIf y.coord.Length < x.coord.Length Then
                Return 1
            End If
            For _i As Integer = 0 To x.coord.Length - 1
                If _x_array(_i) < _y_array(_i) Then
                    Return -1
                ElseIf _y_array(_i) < _x_array(_i) Then
                    Return 1
                End If
            Next
            Return 0
        End Function
    End Class

    ''' <summary>
    ''' Finalizes the current _trunking_section as a TrunkingOM, which throws for another type. The
    ''' helper always returns Nothing.
    ''' </summary>
    Private Sub FinalizeTrunkingSection()
        FinalizeTrunkingExtension()
    End Sub
    Private Function FinalizeTrunkingExtension() As Object
        CType(_trunking_section, TrunkingOM)._finalize_extension(Nothing)
        Return Nothing
    End Function

    ''' <summary>
    ''' An object that is not a SwitchBoardOM reaches TieOfSlot as Nothing.
    ''' </summary>
    Private Function HasTieOfSlot(s As Object) As Boolean
        Return TieOfSlot(TryCast(s, SwitchBoardOM)) IsNot Nothing
    End Function

    ''' <summary>
    ''' Returns Nothing early when the old board's node is not a distribution board with a parent.
    ''' Returns Nothing after the undo step when _paste yields no board. Otherwise it returns a
    ''' report naming each neighbour and how its tie was carried over.
    ''' </summary>
    Public Function _paste_replace_tied(_replaced As SwitchBoardOM, _paste As Func(Of SwitchBoardOM)) As String
        Dim _a_in = _replaced.ActiveSwitchboard
        Dim _db = TryCast(_a_in.TreeNode, DistributionBoard)
        If _db Is Nothing OrElse _db.Parent Is Nothing Then Return Nothing
        Dim _ancestor = _db.Parent
        ' The old board's text, its ties, its feeding tie, its position and its orientation are
        ' all captured before pasting, since the paste and the removals below change the tree.
        Dim _text = _board_text(_a_in)
        Dim _affected = (From _t In _ties Where _end_at(_t, _a_in) IsNot Nothing).ToList
        Dim _feeding_tie = _tie_feeding(_a_in)
        Dim _location As New gPoint(_a_in(False))
        Dim _upright As Boolean = _is_upright(_a_in)
        Dim _last_redraw = DisableRedraw()
        _schematics_control._main.Cursor = Cursors.WaitCursor
        Dim _event_index As Integer
        ' The undo step opens here and closes exactly once: in Finally on failure, or after the
        ' Try on success or Exit Try.
        TreeView._RaiseNeedsBeginUndo("Paste Replace", True, _event_index)
        _copy_for_undo()
        _check_undo_ties()
        Dim _new_board As SwitchBoardOM = Nothing
        Dim _new_ties As New List(Of TieConnection)
        Dim _ignores As New List(Of String)
        Dim _failed As Boolean
        ' The chain edit is closed in Finally, so it ends even when the paste throws.
        _begin_chain_edit()
        Try
            Dim _result = _paste()
            _new_board = If(_result Is Nothing, Nothing, _result.ActiveSwitchboard)
            If _new_board Is Nothing Then Exit Try

            _make_manual_for_tie(_new_board, "Paste replace of " + _text)

            ' For each old tie, a new tie is installed from the new board to the same neighbour
            ' and given the old tie's cable. _their_end is the end at the old board and _my_end is
            ' the neighbour's end.
            For Each _tie In _affected
                Dim _their_end = _end_at(_tie, _a_in)
                Dim _my_end = _tie.OtherEnd(_their_end)
                Dim _my_board = _my_end.ActiveSwitchboard
                Dim _fed = _tie.FedEnd
                Dim _dead = _tie.DeadEnd
                Dim _ring = _tie.Ring
                Dim _closed = _tie.Conducts
                Dim _hidden = _tie.SwitchesHidden
                Dim _new_tie = _install_tie(_new_board.ActiveSwitchboard, _my_board)
                ' A tie that cannot be made is reported and skipped. Its old tie is still dropped
                ' below.
                If _new_tie Is Nothing Then
                    _ignores.Add("not tied to " + _board_text(_my_board) + " (the tie could not be made)")
                    Continue For
                End If
                _new_ties.Add(_new_tie)
                _copy_tie_cable(_tie, _new_tie)
                Dim _new_this_end = _end_at(_new_tie, _new_board.ActiveSwitchboard)
                Dim _new_their_end = _end_at(_new_tie, _my_board)
                ' A ring is recreated closed at both ends. A closed tie that fed the neighbour is
                ' opened and the neighbour is fed over the new tie. A closed tie that fed the old
                ' board instead feeds the new board.
                If _ring Then
                    _new_tie.ClosedA = True
                    _new_tie.ClosedB = True
                    _new_tie.Ring = True
                    _ignores.Add("to " + _board_text(_my_board) + " (a closed ring)")
                ElseIf _closed AndAlso _fed Is _my_end Then
                    _quiet_open(_tie)
                    _feed_on(_new_tie, _new_their_end)
                    _ignores.Add("to " + _board_text(_my_board) + " (it feeds " + _board_text(_my_board) + ")")
                ElseIf _closed AndAlso _fed Is _their_end Then
                    _feed_on(_new_tie, _new_this_end)
                    _ignores.Add("to " + _board_text(_my_board) + " (fed from " + _board_text(_my_board) + ")")
                ElseIf _dead Is _my_end Then
                    _tie.ClosedA = True
                    _tie.ClosedB = True
                    _re_energise(_tie, _my_end)
                    _quiet_open(_tie)
                    _feed_on(_new_tie, _new_their_end)
                    _open_de_energising(_new_tie, _new_their_end)
                    _ignores.Add("to " + _board_text(_my_board) + " (open, " + _board_text(_my_board) + " de-energised)")
                Else
                    _ignores.Add("to " + _board_text(_my_board) + " (open)")
                End If
                ' Hidden switches carry over only when the new tie conducts.
                _new_tie.SwitchesHidden = _hidden AndAlso _new_tie.Conducts
            Next
            ' Only when the old board was fed through a tie does _remove_own_supplies strip the
            ' new board's supplies on its untied slots.
            If _feeding_tie IsNot Nothing Then
                _remove_own_supplies(_new_board.ActiveSwitchboard)
            End If
            ' Every old tie except the feeding one is opened quietly before it is dropped. The
            ' feeding tie is dropped in its current state.
            For Each _tie In _affected
                If _tie IsNot _feeding_tie Then _quiet_open(_tie)
                _drop_tie(_tie)
            Next
            ' The old board is disposed, with normal disposal turned off, only when the parent's
            ' active switchboard does not list it among its atoms. If the parent has no
            ' switchboard tag, it is never disposed.
            Dim _other As Object = TryCast(_ancestor.Tag, SwitchBoardOM)?.ActiveSwitchboard
            Dim _removing_itself As Boolean
            If _other IsNot Nothing Then
                _removing_itself = CInt(_other.Atoms.IndexOf(_a_in)) < 0
            End If
            _ancestor.Nodes.Remove(_db)
            If _removing_itself Then
                If Not _a_in.Disposed Then
                    _a_in._disable_normal_disposal = True
                    _a_in.Dispose()
                End If
            End If
            Dim _current As SwitchBoardOM = _new_board.ActiveSwitchboard
            ' The shift is the old position minus the new one. Example: old (100,50) and new
            ' (100,40) give (0,10). Shifts within 0.001 on both axes are skipped.
            Dim _shift As gPoint = _location - _current(False)
            If Abs(_shift.x) > 0.001 OrElse Abs(_shift.y) > 0.001 Then _move_board(_current, _shift)

            Dim _out_line = _outline_of(_new_board.ActiveSwitchboard)
            ' Only valid new ties are checked. When the neighbour's outline shares a layer with
            ' the new board, the board is moved past it on the side given by _stands_after.
            ' Overlap is not tested here.
            For Each _tie In _new_ties.Where(Function(_t) _t.IsValid).ToList
                Dim _beside As SwitchBoardOM = _tie.OtherEnd(_end_at(_tie, _new_board.ActiveSwitchboard)).ActiveSwitchboard
                Dim _in_way As Outline = _outline_of(_beside)
                If _out_line IsNot Nothing AndAlso _in_way IsNot Nothing AndAlso _in_way.Layer Is _out_line.Layer Then
                    _move_on_beyond(_new_board, _new_board, _beside, _upright, _stands_after(_in_way, _out_line, _upright))
                End If
            Next
            _settle_new_ties(_new_ties, False)
            _clear_rows_under(_new_board.ActiveSwitchboard)
        Catch
            _failed = True
            Throw
        Finally
            _end_chain_edit()
            If _failed Then
                TreeView._RaiseNeedsEndUndo(_event_index)
                EnableRedraw(_last_redraw, True)
                _schematics_control._main.Cursor = Cursors.Default
            End If
        End Try
        ' The new board is selected only when its node is inside a tree view.
        Dim _new_node = _new_board?.ActiveSwitchboard.TreeNode
        If _new_node IsNot Nothing AndAlso _new_node.TreeView IsNot Nothing Then
            TreeView.SelectedNode = _new_node
        End If
        ' On success, the undo step is closed and redraw restored, then supplies and calculations
        ' are refreshed, the save state is updated and the document redrawn.
        TreeView._RaiseNeedsEndUndo(_event_index)
        EnableRedraw(_last_redraw, True)
        _schematics_control._main.Cursor = Cursors.Default
        _schematics_control._main.RecalculateAllSupplies()
        TreeView._RaiseNeedsUpdateCalcs()
        _schematics_control._main.is_save()
        _doc.Redraw(True)

        ' The report is a header line followed by one note per line, each indented two spaces,
        ' e.g. "  to B2 (open)".
        If _new_board Is Nothing Then Return Nothing
        Return _board_text(_new_board) + " replaced " + _text + " and is tied as it was:" + vbNewLine +
        String.Join(vbNewLine, _ignores.Select(Function(_s) "  " + _s))
    End Function

End Class
