' These nested helper classes each hold a few public fields that the caller fills in, plus
' instance methods that read those fields and can be passed as delegates: predicates over
' TieConnection, comparers over CircuitOM, and mouse and menu event handlers. Each copy
' constructor copies only the fields it lists from the source and leaves every field at its
' default when the source is Nothing, so the other fields must be assigned before the methods run.
' Board and tie tests compare object identity with Is, not value equality.
Imports PelmeRa.Primitives
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdPrimaries

Partial Class RootContainer
    Implements System.Runtime.Serialization.ISerializable, ElectricalOMCommon.Undo.IUndoRedo, ElectricalOMCommon.Undo.IUndoHistoryOwner


#Disable Warning BC42353

    Partial Friend NotInheritable Class SiblingTieFilter

        ''' <summary>
        ''' True only when the tie conducts, is not part of a ring, has a fed end, and that fed end
        ''' is not the end at Board7. That means power reaches this board from the far side. AndAlso
        ''' stops at the first failing test, so FedEnd is not compared when it is Nothing.
        ''' </summary>
        Friend Function IsBackfeedCandidate(_t As TieConnection) As Boolean
            Return _t.Conducts() AndAlso Not _t.Ring AndAlso _t.FedEnd() IsNot Nothing AndAlso Not (_t.FedEnd() Is RootContainer._end_at(_t, Board7))
        End Function

        ''' <summary>
        ''' A tie with no fed end returns False here and also from IsBackfeedCandidate. The two
        ''' checks are not exact opposites.
        ''' </summary>
        Friend Function IsFedAtThisEnd(_t As TieConnection) As Boolean
            Return _t.FedEnd() IsNot Nothing AndAlso _t.FedEnd() Is RootContainer._end_at(_t, Board7)
        End Function

        ''' <summary>
        ''' True when the far end, seen from Board7, is the dead end. Otherwise it is true when the
        ''' tie is in ConnectedTies and the far board has no other supply slots. OrElse skips the
        ''' supply lookup whenever the first test already holds.
        ''' </summary>
        Friend Function IsDeadEndOrIsolated(_t As TieConnection) As Boolean
            Return _t.DeadEnd() Is _t.OtherEnd(RootContainer._end_at(_t, Board7)) OrElse
                (ConnectedTies.Contains(_t) AndAlso Container._other_supply_slots(_t.OtherEnd(RootContainer._end_at(_t, Board7))).Count = 0)
        End Function

        ''' <summary>
        ''' Same supply test as the second branch of IsDeadEndOrIsolated, but it skips the
        ''' ConnectedTies membership check.
        ''' </summary>
        Friend Function HasNoOtherSupply(_o As TieConnection) As Boolean
            Return Container._other_supply_slots(_o.OtherEnd(RootContainer._end_at(_o, Board7))).Count = 0
        End Function

        Friend Function IsNotExcluded(_t As TieConnection) As Boolean
            Return Not ExcludedTies.Contains(_t)
        End Function

        Friend Function GetOtherEnd(_t As TieConnection) As SwitchBoardOM
            Return _t.OtherEnd(RootContainer._end_at(_t, Board7))
        End Function

        ''' <summary>
        ''' Gives the same result as IsNotExcluded for every tie.
        ''' </summary>
        Friend Function IsAvailableTie(_y As TieConnection) As Boolean
            Return Not ExcludedTies.Contains(_y)
        End Function
    End Class

    ''' <summary>
    ''' Filter is not copied by the constructor and must be set before IsUnsuppliedOther is called,
    ''' because that method reads Filter.Container and Filter.Board7.
    ''' </summary>
    Friend NotInheritable Class ExcludeTieContext
        Public ExceptTie As TieConnection
        Public Filter As SiblingTieFilter

        Public Sub New(source As ExcludeTieContext)
            If source IsNot Nothing Then
                ExceptTie = source.ExceptTie
            End If
        End Sub

        ''' <summary>
        ''' The excepted tie is rejected first, and AndAlso then skips its supply lookup. Any other
        ''' tie passes only if its far end, seen from Filter.Board7, has zero other supply slots.
        ''' </summary>
        Friend Function IsUnsuppliedOther(_o As TieConnection) As Boolean
            Return _o IsNot ExceptTie AndAlso Filter.Container._other_supply_slots(_o.OtherEnd(RootContainer._end_at(_o, Filter.Board7))).Count = 0
        End Function
    End Class

    ''' <summary>
    ''' Exclusion is not copied by the constructor and must be assigned before IsValidTieExcept
    ''' runs, because that method reads Exclusion.ExcludedTie.
    ''' </summary>
    Friend NotInheritable Class BoardTieContext
        Public Board8 As SwitchBoardOM
        Public Exclusion As ExcludedTieHolder

        Public Sub New(source As BoardTieContext)
            If source IsNot Nothing Then
                Board8 = source.Board8
            End If
        End Sub

        ''' <summary>
        ''' When ExcludedTie is Nothing, the identity test rejects no non-null tie, so only validity
        ''' and touching Board8 decide the result.
        ''' </summary>
        Friend Function IsValidTieExcept(_t As TieConnection) As Boolean
            Return _t.IsValid() AndAlso _t.Ties(Board8) AndAlso Not (_t Is Exclusion.ExcludedTie)
        End Function
    End Class

    Friend NotInheritable Class ExcludedTieHolder
        Public ExcludedTie As TieConnection

        Public Sub New(source As ExcludedTieHolder)
            If source IsNot Nothing Then
                ExcludedTie = source.ExcludedTie
            End If
        End Sub
    End Class

    Friend NotInheritable Class BoardTieFilter
        Public Board9 As SwitchBoardOM

        Public Sub New(source As BoardTieFilter)
            If source IsNot Nothing Then
                Board9 = source.Board9
            End If
        End Sub

        Friend Function IsValidTieOnBoard(_t As TieConnection) As Boolean
            Return _t.IsValid() AndAlso _t.Ties(Board9)
        End Function
    End Class

    Friend NotInheritable Class DbLabelMoveHandler
        Public Receiver As VDFTypes.Receiver
        Public LabelIndex As Integer
        Public Container As RootContainer

        ''' <summary>
        ''' The mouse position is in control coordinates, so CursorPos converts it into document
        ''' coordinates before the label moves. The receiver is updated before the document redraws,
        ''' so the redraw shows the label at its new place.
        ''' </summary>
        Friend Sub OnLabelMouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs)
            Receiver._move_db_label(LabelIndex, Container._doc.CursorPos(e.Location))
            Receiver.Update()
            Container._doc.Redraw(True)
        End Sub
    End Class

    Friend NotInheritable Class BoxSerializer
        Public Builder As System.Text.StringBuilder

        Public Sub New(source As BoxSerializer)
            If source IsNot Nothing Then
                Builder = source.Builder
            End If
        End Sub

        ''' <summary>
        ''' Writes one entry ending in ';' for each box, so a reader can split the entries on ';'. A
        ''' missing box becomes "-;", which keeps the count and order of entries intact.
        ''' </summary>
        Friend Sub AppendBox(b As Box)
            If b Is Nothing Then
                Builder.Append("-;")
                Return
            End If
            ' The four numbers go in the order min x, min y, max x, max y, using the "R"
            ' round-trip format so they parse back to the same values. For example, a box from
            ' (0,0) to (2.5,1) writes "0,0,2.5,1;".
            Builder.Append(b.Min.x.ToString("R")).Append(","c).Append(b.Min.y.ToString("R")).Append(","c).Append(b.Max.x.ToString("R")).Append(","c).Append(b.Max.y.ToString("R")).Append(";"c)
        End Sub
    End Class

    Friend NotInheritable Class ManualModeCollector
        Public Seen As HashSet(Of CircuitOM)
        Public Warnings As List(Of String)

        Public Sub New(source As ManualModeCollector)
            If source IsNot Nothing Then
                Seen = source.Seen
                Warnings = source.Warnings
            End If
        End Sub

        ''' <summary>
        ''' Seen.Add returns False for a circuit already visited, so each circuit is reported at
        ''' most once, however often Collect is called. Seen and Warnings must both be set before
        ''' the first call.
        ''' </summary>
        Friend Sub Collect(c As CircuitOM)
            If c IsNot Nothing AndAlso Seen.Add(c) AndAlso c.ConductorArray IsNot Nothing Then
                For index As Integer = 0 To c.ConductorArray.Length - 1
                    ' A null conductor slot, or one whose Internal is not a PolyLine, yields
                    ' Nothing and is skipped.
                    Dim line As VDFTypes.PolyLine = If(c.ConductorArray(index) Is Nothing, Nothing, TryCast(c.ConductorArray(index).Internal, VDFTypes.PolyLine))
                    If line IsNot Nothing AndAlso line.ManualMode Then
                        ' The warning text is the tree node text followed by the conductor index,
                        ' for example "C1 (2)". It uses "?" when the circuit has no tree node.
                        Warnings.Add(If(c.TreeNode Is Nothing, "?", c.TreeNode.Text) & " (" & CStr(index) & ")")
                    End If
                Next
            End If
        End Sub
    End Class

    Friend NotInheritable Class CircuitOrderComparer
        Public Circuits As List(Of CircuitOM)

        Public Sub New(source As CircuitOrderComparer)
            If source IsNot Nothing Then
                Circuits = source.Circuits
            End If
        End Sub

        ''' <summary>
        ''' When both circuits are supply nodes with a SortIndex of zero or more, they are ordered
        ''' by SortIndex. Otherwise they are ordered by their position in Circuits. Both circuits
        ''' must have a TreeNode.
        ''' </summary>
        Friend Function Compare2(x As CircuitOM, y As CircuitOM) As Integer
            Dim result As Integer
            If x.TreeNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Supply AndAlso DirectCast(x.TreeNode, ElectricalOMCommon.supply).SortIndex >= 0 AndAlso
               y.TreeNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Supply AndAlso DirectCast(y.TreeNode, ElectricalOMCommon.supply).SortIndex >= 0 Then
                Dim xSort As Integer = DirectCast(x.TreeNode, ElectricalOMCommon.supply).SortIndex
                Dim ySort As Integer = DirectCast(y.TreeNode, ElectricalOMCommon.supply).SortIndex
                If xSort < ySort Then
                    result = -1
                ElseIf xSort > ySort Then
                    result = 1
                Else
                    result = 0
                End If
            Else
                ' IndexOf returns -1 for a circuit that is not in Circuits, so such circuits sort
                ' before every listed one. Two unlisted circuits compare as equal.
                Dim xIndex As Integer = Circuits.IndexOf(x)
                Dim yIndex As Integer = Circuits.IndexOf(y)
                If xIndex < yIndex Then
                    result = -1
                ElseIf xIndex > yIndex Then
                    result = 1
                Else
                    result = 0
                End If
            End If
            Return result
        End Function
    End Class

    Friend NotInheritable Class GarbageCollectionState
        Public Worker As Object
        Public Container As RootContainer

        Public Sub New(source As GarbageCollectionState)
            If source IsNot Nothing Then
                Worker = source.Worker
            End If
        End Sub

        ''' <summary>
        ''' Worker must hold a BackgroundWorker, or DirectCast throws. Container is not copied by
        ''' the constructor and must be set separately. Returning Nothing lets this method serve
        ''' where a function returning Object is expected.
        ''' </summary>
        Friend Function RunReport() As Object
            Container._report_progress(DirectCast(Worker, System.ComponentModel.BackgroundWorker))
            Return Nothing
        End Function
    End Class

    Friend NotInheritable Class LabelMenuContext
        Public Pick As LabelMenuPick
        Public Menu As System.Windows.Forms.ContextMenuStrip
        Public Container As RootContainer
        Public CloseAction As Action

        Public Sub New(source As LabelMenuContext)
            If source IsNot Nothing Then
                Pick = source.Pick
                Menu = source.Menu
            End If
        End Sub

        Friend Sub OnMoveClick(sender As Object, e As EventArgs)
            MoveLabel2()
        End Sub

        ''' <summary>
        ''' Each menu action goes through _label_menu_do with the picked label, so every action
        ''' shares the same handling there.
        ''' </summary>
        Friend Sub MoveLabel2()
            Container._label_menu_do(AddressOf Container._label_menu_move, Pick)
        End Sub

        Friend Sub OnResetClick(sender As Object, e As EventArgs)
            ResetLabel()
        End Sub

        Friend Sub ResetLabel()
            Container._label_menu_do(AddressOf Container._label_menu_reset, Pick)
        End Sub

        Friend Sub OnRotateClick(sender As Object, e As EventArgs)
            RotateLabel()
        End Sub

        Friend Sub RotateLabel()
            Container._label_menu_do(AddressOf Container._label_menu_rotate, Pick)
        End Sub

        Friend Sub OnShowHideClick(sender As Object, e As EventArgs)
            ShowHideLabel()
        End Sub

        Friend Sub ShowHideLabel()
            Container._label_menu_do(Sub(_p As LabelMenuPick) Container.ShowHideFromLabel(_p.Circuit, False), Pick)
        End Sub

        Friend Sub OnMenuClosed(sender As Object, e As System.Windows.Forms.ToolStripDropDownClosedEventArgs)
            CloseMenu()
        End Sub

        ''' <summary>
        ''' Turns autosave back on when the menu closes. BeginInvoke places the disposal on the
        ''' control's message queue, so the menu is disposed only after its Closed event has
        ''' finished rather than inside it. The close delegate is built once and reused on later
        ''' closes.
        ''' </summary>
        Friend Sub CloseMenu()
            ElectricalOMCommon.Functions.DisableAutoSave = False
            Dim control As SchematicsControl = Container._schematics_control
            If CloseAction Is Nothing Then
                CloseAction = Sub() Menu.Dispose()
            End If
            control.BeginInvoke(CloseAction)
        End Sub
    End Class

    Friend NotInheritable Class BoundsHolder
        Public Bounds As Box

        Public Sub New(source As BoundsHolder)
            If source IsNot Nothing Then
                Bounds = source.Bounds
            End If
        End Sub
    End Class

    Friend NotInheritable Class PlacementContext
        Public Algorithm As Layouts.Algo.Relative
        Public Target As BoundsHolder

        Public Sub New(source As PlacementContext)
            If source IsNot Nothing Then
                Algorithm = source.Algorithm
            End If
        End Sub

        ''' <summary>
        ''' In VB, And binds tighter than Or, so this is the overlap test or any one of the four
        ''' direction tests. Plain And and Or evaluate every operand, so Target.Bounds and Algorithm
        ''' must be non-null even when the overlap test succeeds.
        ''' </summary>
        Friend Function IntersectsInDirection(_box As Box) As Boolean
            ' The overlap test excludes a box whose Min.x equals the target's Max.x, but it
            ' includes a box whose Max.x equals the target's Min.x. The same holds for y.
            Return _box.Min.x < Target.Bounds.Max.x And Not (_box.Max.x < Target.Bounds.Min.x) And _box.Min.y < Target.Bounds.Max.y And Not (_box.Max.y < Target.Bounds.Min.y) Or
                Algorithm.GetType() = GetType(Layouts.Algo.Bottom) And _box.Max.y > Target.Bounds.Min.y Or
                Algorithm.GetType() = GetType(Layouts.Algo.Top) And _box.Min.y < Target.Bounds.Max.y Or
                Algorithm.GetType() = GetType(Layouts.Algo.Left) And _box.Max.x > Target.Bounds.Min.x Or
                Algorithm.GetType() = GetType(Layouts.Algo.Right) And _box.Min.x < Target.Bounds.Max.x
        End Function
    End Class

    Friend NotInheritable Class ArcFlashLabelMoveContext
        Public Feeder2 As VDFTypes.CustomFeeder
        Public Container As RootContainer

        ''' <summary>
        ''' Follows the same move, update and redraw sequence as DbLabelMoveHandler, but it moves
        ''' the feeder's arc-flash label.
        ''' </summary>
        Friend Sub OnArcFlashLabelMouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs)
            Feeder2._move_arc_flash_label(Container._doc.CursorPos(e.Location))
            Feeder2.Update()
            Container._doc.Redraw(True)
        End Sub
    End Class

    Friend NotInheritable Class NameMatchFilter
        Public Index As Integer
        Public MatchByIndex As Func(Of String(), Boolean)
        Public MatchByIndexCopy As Func(Of String(), Boolean)
        Public MatchPairByIndex As Func(Of KeyValuePair(Of String, String()), Boolean)

        Public Sub New(source As NameMatchFilter)
            If source IsNot Nothing Then
                Index = source.Index
            End If
        End Sub

        ''' <summary>
        ''' Matches arrays whose second element is Index as text. With Index 3, {"a","3"} matches,
        ''' while {"3"} is rejected by the length check before it is indexed.
        ''' </summary>
        Friend Function MatchesIndex(arr As String()) As Boolean
            Return arr.Length > 1 AndAlso arr(1) = Index.ToString()
        End Function

        Friend Function MatchesIndexAlt(arr As String()) As Boolean
            Return arr.Length > 1 AndAlso arr(1) = Index.ToString()
        End Function

        ''' <summary>
        ''' Applies the same test to the value array of a key-value pair. The key is ignored.
        ''' </summary>
        Friend Function MatchesPairIndex(kvp As KeyValuePair(Of String, String())) As Boolean
            Return kvp.Value.Length > 1 AndAlso kvp.Value(1) = Index.ToString()
        End Function
    End Class

    Friend NotInheritable Class ScaleContext
        Public ScaleFlags As Integer

        Public Sub New(source As ScaleContext)
            If source IsNot Nothing Then
                ScaleFlags = source.ScaleFlags
            End If
        End Sub

        ''' <summary>
        ''' ScaleFlags is a bitmask, and a figure qualifies when its own flag shares at least one
        ''' bit with it. For example, with ScaleFlags 2, a flag of 3 gives 3 And 2 = 2, so it
        ''' qualifies, while a flag of 1 gives 0, so it does not. Deleted figures and BaseShape
        ''' figures are always excluded.
        ''' </summary>
        Friend Function IsScalable(f As vdFigure) As Boolean
            Return f IsNot Nothing AndAlso Not f.Deleted AndAlso Not TypeOf f Is VDFTypes.BaseShape AndAlso (Frame.ScaleWithFlagOf(f) And ScaleFlags) <> 0
        End Function
    End Class

    Friend NotInheritable Class CircuitLabelProvider
        Public Selector As CandidateEvaluator(Of CircuitOM, String)

        ''' <summary>
        ''' Selector must be assigned before use, or Invoke fails on Nothing.
        ''' </summary>
        Friend Function [Select](c As CircuitOM) As String
            Return Selector.Invoke(c)
        End Function
    End Class

    Friend NotInheritable Class BoardInfoSortContext
        Public SortingType As BoardInfo.EnumSortingTypeForBoards

        Public Sub New(source As BoardInfoSortContext)
            If source IsNot Nothing Then
                SortingType = source.SortingType
            End If
        End Sub

        ''' <summary>
        ''' With TreeLevel, shallower nodes come first because Level is compared in ascending order.
        ''' Any other sorting type negates CompareTo, which reverses the circuits' own ordering into
        ''' descending order.
        ''' </summary>
        Friend Function Compare3(x As CircuitOM, y As CircuitOM) As Integer
            Dim result As Integer
            If SortingType = BoardInfo.EnumSortingTypeForBoards.TreeLevel Then
                If x.TreeNode.Level > y.TreeNode.Level Then
                    result = 1
                ElseIf x.TreeNode.Level < y.TreeNode.Level Then
                    result = -1
                Else
                    result = 0
                End If
            Else
                result = x.CompareTo(DirectCast(y, ComparableBaseOM)) * -1
            End If
            Return result
        End Function
    End Class

    Friend NotInheritable Class CopyItemFilter
        Public Item As SwitchesConfigurationItem
        Public Predicate As Func(Of SwitchesConfigurationItem, Boolean)

        Public Sub New(source As CopyItemFilter)
            If source IsNot Nothing Then
                Item = source.Item
            End If
        End Sub

        ''' <summary>
        ''' Item must be set before use. The method only asks whether Item was copied from the given
        ''' item.
        ''' </summary>
        Friend Function IsCopyOf(_item As SwitchesConfigurationItem) As Boolean
            Return Item._copy_of(_item)
        End Function
    End Class

    Friend NotInheritable Class BoardPairTieFilter
        Public First As SwitchBoardOM
        Public Second As SwitchBoardOM

        Public Sub New(source As BoardPairTieFilter)
            If source IsNot Nothing Then
                First = source.First
                Second = source.Second
            End If
        End Sub

        ''' <summary>
        ''' TiesFirst and TiesSecond each require a valid tie that touches their own board, so they
        ''' can filter the tie list once for each end of the pair.
        ''' </summary>
        Friend Function TiesFirst(_t As TieConnection) As Boolean
            Return _t.IsValid() AndAlso _t.Ties(First)
        End Function

        Friend Function TiesSecond(_t As TieConnection) As Boolean
            Return _t.IsValid() AndAlso _t.Ties(Second)
        End Function
    End Class

    Friend NotInheritable Class ClickContext
        Public Circuit3 As CircuitOM
        Public Tag As Object
        Public Arguments As Object()
        Public Extra As Object
        Public Selection As GripSelection
        Public Container As RootContainer

        ''' <summary>
        ''' Every field except Container is copied, so a copied context must have its Container
        ''' assigned again.
        ''' </summary>
        Public Sub New(source As ClickContext)
            If source IsNot Nothing Then
                Circuit3 = source.Circuit3
                Tag = source.Tag
                Arguments = source.Arguments
                Extra = source.Extra
                Selection = source.Selection
            End If
        End Sub
    End Class

    Partial Friend NotInheritable Class ActionRouter
        Public Circuit4 As CircuitOM
        Public State As ClickContext

        Public Sub New(source As ActionRouter)
            If source IsNot Nothing Then
                Circuit4 = source.Circuit4
            End If
        End Sub
    End Class

#Enable Warning BC42353
End Class
