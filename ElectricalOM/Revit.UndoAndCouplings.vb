' Supports a Revit sync pass over the electrical tree. It records which circuits existed
' beforehand, so that only those get undo records. It detaches switchboard couplings and later
' reattaches them by Revit key or FI id, returns boards to their recorded schematic pages, and
' maps imported XML attributes to element kinds and phase counts. Module state links the steps:
' RVT_CircuitsBefore, filled by RVT_CollectCircuits, is read by the undo helpers, and
' RVT_Couplings, written by RVT_TakeCouplingsOff, is read by RVT_PutCouplingsBack. So the take-off
' must run before boards are replaced and the put-back after. Tree searches are depth-first
' recursions over Nodes.
Imports ElectricalOM.db
Imports ElectricalOM.main
Imports ElectricalOMCommon.Data.FinalCircuits
Imports PelmeRa
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries

Partial Public Module Revit

#Region "UNDO"
    ''' <summary>
    ''' Walks the whole subtree depth-first and adds every non-null ExtendedTag to
    ''' RVT_CircuitsBefore, giving the undo helpers a snapshot of the circuits that existed before
    ''' the sync.
    ''' </summary>
    Public Sub RVT_CollectCircuits(nodes As IEnumerable)
        For Each node As ElectricalOMCommon.Tree.TreeNode In nodes
            If node.ExtendedTag IsNot Nothing Then
                RVT_CircuitsBefore.Add(node.ExtendedTag)
            End If
            ' Recursion runs for every node, including ones without a tag, so circuits nested
            ' under plain container nodes are still collected.
            RVT_CollectCircuits(node.Nodes)
        Next
    End Sub
    ''' <summary>
    ''' Turns off per-circuit undo tracking for a circuit whenever undo recording is off, no
    ''' snapshot was taken, or the circuit is missing from the snapshot, i.e. it appeared during the
    ''' sync. Circuits present in the snapshot keep their current flag.
    ''' </summary>
    Public Sub RVT_UndoInactive(circuit As Object)
        If circuit IsNot Nothing AndAlso
           (Not RVT_RecordUndo OrElse
            RVT_CircuitsBefore Is Nothing OrElse
            Not RVT_CircuitsBefore.Contains(circuit)) Then
            circuit._undo_active = False
        End If
    End Sub
    ''' <summary>
    ''' With the Conditional attribute, calls to this routine are dropped from builds where DEBUG is
    ''' not defined.
    ''' </summary>
    <Conditional("DEBUG")>
    Sub RVT_TraceBoardOrigins(_main As main, stage As String)

        Try
            Dim origins As New System.Text.StringBuilder
            ' The delegate variable is declared first and assigned afterwards so the lambda body
            ' can call itself through it.
            Dim Trace As Action(Of IEnumerable) = Nothing
            Trace = New Action(Of IEnumerable)(
                Sub(_nodes)
                    For Each node As ElectricalOMCommon.Tree.TreeNode In _nodes
                        Dim db As ElectricalOMCommon.db = TryCast(node, ElectricalOMCommon.db)
                        If db IsNot Nothing AndAlso
                           TypeOf node.ExtendedTag Is SwitchBoardOM Then
                            Trace.Invoke(db.Nodes)
                        End If
                    Next
                End Sub)
            Trace.Invoke(_main.TreeView1.Nodes)
        Catch
        End Try

    End Sub
    ''' <summary>
    ''' Adds one ReplacePropertiesUndoAction per node, and only for nodes whose circuit was in the
    ''' pre-sync snapshot. Tab pages and untagged nodes are skipped. The AndAlso chain
    ''' short-circuits, so RVT_PropertiesRecorded.Add runs last, only after every other test has
    ''' passed. Its Boolean result keeps a node that was already recorded from getting a second undo
    ''' item.
    ''' </summary>
    Public Sub RVT_RecordProperties(node As ElectricalOMCommon.Tree.TreeNode)
        If RVT_RecordUndo AndAlso
           node IsNot Nothing AndAlso
           RVT_PropertiesRecorded IsNot Nothing AndAlso
           node.TreeNodeType <> ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.TabPage AndAlso
           node.ExtendedTag IsNot Nothing AndAlso
           RVT_CircuitsBefore.Contains(node.ExtendedTag) AndAlso
           RVT_PropertiesRecorded.Add(node) Then

            ' The same node is passed as both arguments.
            rvt_main.AddUndoItem(New main.ReplacePropertiesUndoAction(rvt_main, node, node))

        End If
    End Sub
#End Region
#Region "COUPLINGS"
    'Connected-portion walk from each coupling-start board.
    Public Sub RVT_TakeCouplingsOff()
        ' Resetting the list here discards couplings left from an earlier pass, so
        ' RVT_PutCouplingsBack only sees this take-off.
        RVT_Couplings = New List(Of RVT_Coupling)
        Dim starts As New List(Of SwitchBoardOM)
        ' The seen set uses reference equality, so two distinct boards that compare equal by value
        ' are still treated as separate starts.
        RVT_CollectCouplingStarts(rvt_main.TreeView1.Nodes, starts, New HashSet(Of Object)(ReferenceEqualityComparer.Instance))
        Dim seen As New HashSet(Of Object)(ReferenceEqualityComparer.Instance)
        For Each start In starts
            Dim current As SwitchBoardOM = start
            ' seen.Add returns False for a board already visited, which ends the walk on a loop
            ' and stops a board shared by two starts from being recorded twice.
            Do While current IsNot Nothing AndAlso seen.Add(current)
                Dim nxt As SwitchBoardOM = current._get_next_switchboard
                If nxt Is Nothing Then Exit Do
                Dim db_left As ElectricalOMCommon.db = TryCast(current.TreeNode, ElectricalOMCommon.db)
                Dim db_right As ElectricalOMCommon.db = TryCast(nxt.TreeNode, ElectricalOMCommon.db)
                ' Each link records both ends by Revit key and FI id, so it can be found again
                ' after the sync replaces board objects. Closed keeps the left switch state, and
                ' LeftFeeds notes whether the right board is supplied by the left one.
                Dim cpl As New RVT_Coupling() With {
                    .LeftKey = RVT_KeyOf(current),
                    .RightKey = RVT_KeyOf(nxt),
                    .LeftFI = If(db_left Is Nothing, Nothing, db_left.Rvt_FI_Id),
                    .RightFI = If(db_right Is Nothing, Nothing, db_right.Rvt_FI_Id),
                    .LeftNode = db_left,
                    .Closed = Not current._right_switch_open,
                    .LeftFeeds = (nxt.ActiveSupply Is current)
                }
                ' Links whose left node is not a db, or where either end has neither key nor FI
                ' id, are dropped, because RVT_SyncedSwitchboard could not resolve them later.
                If db_left IsNot Nothing AndAlso
                   RVT_Known(cpl.LeftKey, cpl.LeftFI) AndAlso RVT_Known(cpl.RightKey, cpl.RightFI) Then
                    RVT_Couplings.Add(cpl)
                End If
                ' Example chain A→B→C: the first pass records A-B and moves to B's active board,
                ' the second records B-C, and at C the next board is Nothing, so the loop exits.
                current = nxt.ActiveSwitchboard
            Loop
        Next
        If RVT_Couplings.Count = 0 Then Return
        ' From here each recorded link is detached; the list of couplings itself is kept for the
        ' put-back.
        Dim root_ As RootContainer = rvt_main._schematics_control._ptr_root
        'close/uninstall from the last coupling to the first
        For i As Integer = RVT_Couplings.Count - 1 To 0 Step -1
            Dim cpl As RVT_Coupling = RVT_Couplings(i)
            Dim sb As SwitchBoardOM = RVT_SwitchboardOf(cpl.LeftNode)
            If sb Is Nothing Then Continue For
            ' A closed coupler switch is passed through the coupler switch action before the next
            ' board is removed. Any exception is swallowed so the remaining links are still
            ' processed.
            Try
                If Not sb._right_switch_open Then root_._close_coupler_switch_action(sb, {GripSelection.NextCoupledDevice})
                RVT_SwitchboardOf(cpl.LeftNode)._remove_next_switchboard(True)
            Catch ex As Exception

            End Try
        Next
    End Sub
    ''' <summary>
    ''' Depth-first search that collects the active switchboard of each chain head, meaning a board
    ''' with a next board but no previous one. Each active board is tested once thanks to seen, so
    ''' several nodes pointing at the same active board add it only once.
    ''' </summary>
    Public Sub RVT_CollectCouplingStarts(nodes As IEnumerable, starts As List(Of SwitchBoardOM), seen As HashSet(Of Object))
        For Each node As ElectricalOMCommon.Tree.TreeNode In nodes
            Dim sb As SwitchBoardOM = TryCast(node.ExtendedTag, SwitchBoardOM)
            If sb IsNot Nothing Then
                sb = sb.ActiveSwitchboard
                If sb IsNot Nothing AndAlso seen.Add(sb) AndAlso
                   sb._get_next_switchboard IsNot Nothing AndAlso sb._get_previous_switchboard Is Nothing Then
                    starts.Add(sb)
                End If
            End If
            RVT_CollectCouplingStarts(node.Nodes, starts, seen)
        Next
    End Sub
    ''' <summary>
    ''' Normalises a missing or empty key to Nothing; a board whose TreeNode is not a db also yields
    ''' Nothing.
    ''' </summary>
    Public Function RVT_KeyOf(sb As SwitchBoardOM) As String
        Dim db As ElectricalOMCommon.db = TryCast(sb.TreeNode, ElectricalOMCommon.db)
        If db Is Nothing OrElse String.IsNullOrEmpty(db.Rvt_Key) Then Return Nothing
        Return db.Rvt_Key
    End Function
    ''' <summary>
    ''' Maps a tree node to the active board of its SwitchBoardOM tag, returning Nothing for a null
    ''' node or a tag of another type.
    ''' </summary>
    Public Function RVT_SwitchboardOf(node As ElectricalOMCommon.Tree.TreeNode) As SwitchBoardOM
        Dim sb As SwitchBoardOM = If(node Is Nothing, Nothing, TryCast(node.ExtendedTag, SwitchBoardOM))
        If sb IsNot Nothing Then Return sb.ActiveSwitchboard
        Return Nothing
    End Function
    ''' <summary>
    ''' The first pass resolves each recorded end in the rebuilt tree and installs the link only
    ''' when both boards exist, differ, and are still unlinked on the joining side. Links that fail
    ''' or do not qualify are skipped without notice. Only links installed here go on to the
    ''' switch-closing pass.
    ''' </summary>
    Public Sub RVT_PutCouplingsBack()
        If RVT_Couplings Is Nothing OrElse RVT_Couplings.Count = 0 Then Return
        Dim installed As New List(Of RVT_Coupling)
        For Each cpl In RVT_Couplings
            Dim sb_left As SwitchBoardOM = RVT_SyncedSwitchboard(cpl.LeftKey, cpl.LeftFI)
            Dim sb_right As SwitchBoardOM = RVT_SyncedSwitchboard(cpl.RightKey, cpl.RightFI)
            If sb_left IsNot Nothing AndAlso sb_right IsNot Nothing AndAlso
               sb_left IsNot sb_right AndAlso
               sb_left._get_next_switchboard Is Nothing AndAlso sb_right._get_previous_switchboard Is Nothing Then
                Try
                    sb_left._install_next_switchboard(sb_right)
                    installed.Add(cpl)
                Catch ex As Exception

                End Try
            End If
        Next
        'close the tie-in switches last
        For Each cpl In installed
            ' Only links that were closed at take-off and whose left switch is now open are closed
            ' again, with the recorded feed direction.
            If cpl.Closed Then
                Dim sb_left As SwitchBoardOM = RVT_SyncedSwitchboard(cpl.LeftKey, cpl.LeftFI)
                If sb_left IsNot Nothing AndAlso sb_left._right_switch_open Then
                    Try
                        RVT_CloseCoupler(sb_left, cpl.LeftFeeds, Nothing)
                    Catch ex As Exception

                    End Try
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' True when at least one of the two ids is non-empty, i.e. the board can be looked up again
    ''' later.
    ''' </summary>
    Public Function RVT_Known(key As String, fi As String) As Boolean
        Return Not String.IsNullOrEmpty(key) OrElse Not String.IsNullOrEmpty(fi)
    End Function
    ''' <summary>
    ''' The key takes priority: first the rvtkeys dictionary, then a tree search. If a key is given
    ''' but not found, the FI id is not tried as a fallback. Both ids empty gives Nothing.
    ''' </summary>
    Public Function RVT_SyncedSwitchboard(key As String, fi As String) As SwitchBoardOM
        If Not String.IsNullOrEmpty(key) Then
            If rvtkeys IsNot Nothing AndAlso rvtkeys.ContainsKey(key) Then
                Return RVT_SwitchboardOf(rvtkeys(key))
            End If
            Return RVT_SwitchboardOf(RVT_FindBoard(rvt_main.TreeView1.Nodes, key, Nothing))
        ElseIf Not String.IsNullOrEmpty(fi) Then
            Return RVT_SwitchboardOf(RVT_FindBoard(rvt_main.TreeView1.Nodes, Nothing, fi))
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' Pre-order depth-first search returning the first db tagged as a switchboard that matches.
    ''' Children of every node are searched, not only those of boards. Passing Nothing for key or fi
    ''' turns that kind of match off.
    ''' </summary>
    Public Function RVT_FindBoard(nodes As IEnumerable, key As String, fi As String) As ElectricalOMCommon.db
        For Each node As ElectricalOMCommon.Tree.TreeNode In nodes
            Dim db As ElectricalOMCommon.db = TryCast(node, ElectricalOMCommon.db)
            If db IsNot Nothing AndAlso TypeOf db.ExtendedTag Is SwitchBoardOM Then
                If key IsNot Nothing AndAlso db.Rvt_Key = key Then Return db
                'a board with a key never answers for its free-floating peer
                If fi IsNot Nothing AndAlso String.IsNullOrEmpty(db.Rvt_Key) AndAlso db.Rvt_FI_Id = fi Then Return db
            End If
            Dim found As ElectricalOMCommon.db = RVT_FindBoard(node.Nodes, key, fi)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function
#End Region
#Region "REVIT TO EOM"
    ''' <summary>
    ''' The board re-processed after closing is left itself when left_feeds is True, otherwise its
    ''' next board. That choice is made before the switch call, which may change the links.
    ''' </summary>
    Public Sub RVT_CloseCoupler(left As SwitchBoardOM, left_feeds As Boolean, Optional _main As main = Nothing)
        If _main Is Nothing Then _main = rvt_main
        Dim right As SwitchBoardOM = If(left_feeds, left, left._get_next_switchboard)
        ' The static flag is set only for the duration of _close_next_switch. The Finally block
        ' clears it even when the call throws, so later switch operations do not see it left on.
        RootContainer.UnderClosingNextSwitch = True
        Try
            left._close_next_switch(left_feeds)
        Finally
            RootContainer.UnderClosingNextSwitch = False
        End Try
        If right IsNot Nothing Then
            ' Only boards with more than one module get their active supply module forced closed
            ' and regrown. An ActiveSupplyIndex below zero skips the forcing but still regrows.
            If right.Switchboards._ModulesCount() > 1 Then
                Dim m_index As Integer = right.ActiveSupplyIndex
                If m_index >= 0 Then right.Internal._force_make_closed(m_index)
                right.Regrow()
            End If
            right.ActiveSwitchboard.RaiseDrawConductor
            _main._schematics_control._ptr_root.CheckCloseSwitchForCouplerParallel(right)
        End If
    End Sub

    ''' <summary>
    ''' Builds a display name: the key when present, otherwise the FI id with a prefix, e.g. empty
    ''' key and fi "12" give "family instance 12".
    ''' </summary>
    Public Function RVT_Name(key As String, fi As String) As String
        If Not String.IsNullOrEmpty(key) Then Return key
        Return "family instance " & fi
    End Function

#End Region
#Region "EOM TO REVIT"
    ''' <summary>
    ''' Each top-level node is handed to the overload, which checks only its descendants. The
    ''' Finally block makes _release_pages run even if a move throws out of the walk.
    ''' </summary>
    Public Sub RVT_ReturnBoardsToTheirPages()
        Try
            For Each node As ElectricalOMCommon.Tree.TreeNode In rvt_main.TreeView1.Nodes
                RVT_ReturnBoardsToTheirPages(node)
            Next
        Finally
            rvt_main._schematics_control._ptr_root._release_pages()
        End Try
    End Sub
    Public Sub RVT_ReturnBoardsToTheirPages(node As ElectricalOMCommon.Tree.TreeNode)
        Dim schmc As RootContainer = rvt_main._schematics_control._ptr_root
        For Each n As ElectricalOMCommon.Tree.TreeNode In node.Nodes
            Dim db As ElectricalOMCommon.db = TryCast(n, ElectricalOMCommon.db)
            If db IsNot Nothing Then

                ' A board replaced during the sync is looked up under the key stored for it in
                ' RVT_KeysOfReplacedBoards. Otherwise its own Rvt_Key is used.
                Dim _key As String = Nothing
                ' Comparing the Boolean result to Nothing means comparing it to False, so the
                ' fallback runs only when the board is absent from the map.
                If RVT_KeysOfReplacedBoards.TryGetValue(
                        db, _key) = Nothing Then

                    _key = db.Rvt_Key
                End If
                Dim _page As vdLayer = Nothing

                Dim ci As CircuitOM = TryCast(db.ExtendedTag, CircuitOM)

                If Not String.IsNullOrEmpty(_key) AndAlso
                   RVT_PagesOfBoards.TryGetValue(_key, _page) AndAlso ci IsNot Nothing Then

                    ' The page entry is removed once used, so each recorded key moves at most one
                    ' board.
                    RVT_PagesOfBoards.Remove(_key)
                    ' The move is skipped when the circuit is already on the page or the page no
                    ' longer exists in the root's layer dictionary. A failed move is ignored.
                    If ci.Layer(False) IsNot _page AndAlso
                       schmc._layers_items_dictionary.ContainsKey(_page) Then
                        Try
                            schmc._move_to_existing_page(ci, _page)
                        Catch ex As Exception

                        End Try
                    End If
                End If
                ' Recursion runs only for db children, so boards nested inside boards are handled,
                ' but nodes under a non-db node are not searched.
                RVT_ReturnBoardsToTheirPages(n)

            End If
        Next
    End Sub

#End Region
    ''' <summary>
    ''' Returns the non-deleted figures in the user group of the element's custom figure. It returns
    ''' Nothing when there is no element, no custom figure or no user group. It can return an empty
    ''' list when every figure is deleted.
    ''' </summary>
    Public Function RVT_UserFiguresOf(d As ElectricalOMCommon.element) As List(Of vdFigure)
        If d Is Nothing Then Return Nothing
        Dim sw As CircuitOM = TryCast(d.ExtendedTag, CircuitOM)
        Dim cf As VDFTypes.CustomFigure = If(sw Is Nothing, Nothing, TryCast(sw.Internal, VDFTypes.CustomFigure))
        If cf Is Nothing OrElse cf._user_group Is Nothing Then Return Nothing
        Dim _figures As New List(Of vdFigure)
        For Each f As vdFigure In cf._user_group
            If f IsNot Nothing AndAlso Not f.Deleted Then _figures.Add(f)
        Next
        Return _figures
    End Function

    ''' <summary>
    ''' Copies figures only onto a custom figure that has no user figures yet, so existing user
    ''' drawing is never overwritten or merged. Each figure is cloned, so the passed list stays with
    ''' its original owner, and Update runs after the new group is assigned.
    ''' </summary>
    Public Sub RVT_GiveUserFigures(d As ElectricalOMCommon.element, figures As List(Of vdFigure))
        Dim sw As CircuitOM = TryCast(d.ExtendedTag, CircuitOM)
        Dim cf As VDFTypes.CustomFigure = If(sw Is Nothing, Nothing, TryCast(sw.Internal, VDFTypes.CustomFigure))
        Dim count As Integer = If(figures Is Nothing, 0, figures.Count)
        Dim current As Integer = If(cf Is Nothing OrElse cf._user_group Is Nothing, 0, cf._user_group.Count)
        If count <> 0 AndAlso cf IsNot Nothing AndAlso current <= 0 Then
            Dim usr_grp As vdGroup = cf.CreateUserGroup
            For Each f In figures
                usr_grp.AddItem(f.Clone(Nothing))
            Next
            cf.User_Figures = usr_grp
            cf.Update
        End If
    End Sub

    'passes pointers to emoty spares to the rem list
    Public Sub RemoveAllRevitEmpty(db As ElectricalOMCommon.db, ByRef spares_to_rem As Dictionary(Of ElectricalOMCommon.db, List(Of ElectricalOMCommon.element)))
        ' Spares are only collected per parent db, not removed. This lets the caller delete them
        ' after the enumeration of Nodes has finished.
        For Each d As ElectricalOMCommon.element In db.Nodes
            If TypeOf d Is ElectricalOMCommon.db Then
                RemoveAllRevitEmpty(d, spares_to_rem)
            ElseIf d.Rvt_Type = ElectricalOMCommon.element.EnumRevitType.Spare Then
                If Not spares_to_rem.ContainsKey(db) Then
                    spares_to_rem.Add(db, New List(Of ElectricalOMCommon.element))
                End If
                spares_to_rem(db).Add(d)
            End If
        Next
    End Sub

    'returns the DB with the given RVT id
    Public Function getDBWithRvtID(parent As ElectricalOMCommon.db, RvtID As String) As ElectricalOMCommon.db
        ' Only db nodes are compared; a matching db is returned without searching inside it, and
        ' the first match in depth-first order wins.
        For Each d As ElectricalOMCommon.element In parent.Nodes
            If TypeOf d Is ElectricalOMCommon.db Then
                If d.Rvt_Key = RvtID Then
                    Return d
                Else
                    Dim found As ElectricalOMCommon.db = getDBWithRvtID(d, RvtID)
                    If found IsNot Nothing Then Return found
                End If
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Indexes every element of the XML subtree by its rvt_id, in document order. An id already
    ''' present is not added again, so the first element carrying it is kept.
    ''' </summary>
    Public Sub GetXMLIds(x As XElement, ByRef Ids As Dictionary(Of String, System.Xml.Linq.XElement))
        If x.Attribute("rvt_id") IsNot Nothing AndAlso
            Not Ids.ContainsKey(x.Attribute("rvt_id")) Then Ids.Add(x.Attribute("rvt_id").Value, x)
        For Each c In x.Elements
            GetXMLIds(c, Ids)
        Next
    End Sub

    ''' <summary>
    ''' Collects, without removing, non-db elements whose key is still known to rvt_main and also
    ''' appears in the XML id index. Db nodes are searched but never collected.
    ''' </summary>
    Public Sub RemoveAllWithID(db As ElectricalOMCommon.db, ByRef toRem As List(Of ElectricalOMCommon.element), Ids As Dictionary(Of String, System.Xml.Linq.XElement))
        For Each d As ElectricalOMCommon.element In db.Nodes
            If TypeOf d Is ElectricalOMCommon.db Then
                RemoveAllWithID(d, toRem, Ids)
            ElseIf d.Rvt_Key IsNot Nothing AndAlso d.Rvt_Key.Length > 0 Then
                If rvt_main.getRVT_KeyNode(d.Rvt_Key) IsNot Nothing AndAlso
                    Ids.ContainsKey(d.Rvt_Key) Then
                    toRem.Add(d)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' An explicit prof_KIND_ID on a new element sets the kind directly and skips the load-class
    ''' mapping.
    ''' </summary>
    Public Sub rvt_setKind(xe As XElement, element As ElectricalOMCommon.element, isNew As Boolean)
        If isNew AndAlso xe.Attribute("prof_KIND_ID") IsNot Nothing Then
            element._kind = xe.Attribute("prof_KIND_ID").Value
            mapValvanixKind(element)
            Exit Sub
        End If
        ' Exclusion is decided by the element's own rvt_opt when it has one (ExcLoadKind), and by
        ' the project-wide Revit_ExcludeLoadKind only when it has none. Existing elements are
        ' never changed here.
        If isNew AndAlso (element.rvt_opt Is Nothing OrElse
           Not element.rvt_opt.ExcLoadKind) AndAlso (element.rvt_opt IsNot Nothing OrElse
           Not rvt_main.ProjectData.Revit_ExcludeLoadKind) Then
            If xe.Attribute("load_class") IsNot Nothing Then
                Dim st As String = xe.Attribute("load_class").Value
                ' Matching is case-insensitive through ToLower. A load class containing "other"
                ' but neither "hvac" nor "light" leaves _kind unchanged, although the mapping
                ' below still runs.
                If st.ToLower.Contains("other") Then
                    If st.ToLower.Contains("hvac") Then
                        If element.type = ElectricalOMCommon.element.EnumType.SinglePhase Then
                            element._kind = "25"
                        Else
                            element._kind = "7"
                        End If
                    ElseIf st.ToLower.Contains("light") Then
                        If element.type = ElectricalOMCommon.element.EnumType.SinglePhase Then
                            element._kind = "0"
                        Else
                            element._kind = "7"
                        End If
                    End If
                ElseIf st.ToLower.Contains("other") OrElse st.ToLower.Contains("hvac") Then
                    If element.type = ElectricalOMCommon.element.EnumType.SinglePhase Then
                        element._kind = "25"
                    Else
                        element._kind = "7"
                    End If
                ElseIf st.ToLower.Contains("socket") OrElse st.ToLower.Contains("receptacle") Then
                    If element.type = ElectricalOMCommon.element.EnumType.SinglePhase Then
                        ' Only a rating of exactly "32" gives "1" for single-phase sockets; any
                        ' other or missing rating gives "2", and multi-phase sockets get "9".
                        If xe.Attribute("rating") IsNot Nothing AndAlso xe.Attribute("rating").Value = "32" Then
                            element._kind = "1"
                        Else
                            element._kind = "2"
                        End If
                    Else
                        element._kind = "9"
                    End If
                ElseIf st.ToLower.Contains("light") Then
                    If element.type = ElectricalOMCommon.element.EnumType.SinglePhase Then
                        element._kind = "0"
                    Else
                        element._kind = "7"
                    End If
                ElseIf element.type = ElectricalOMCommon.element.EnumType.SinglePhase Then
                    element._kind = "25"
                Else
                    element._kind = "7"
                End If
                mapValvanixKind(element)

            End If
        End If

    End Sub

    ''' <summary>
    ''' Picks the single- or three-phase table by element type and writes the ID of the entry whose
    ''' EOM equals _kind. The loop does not stop early, so with duplicate EOM values the last match
    ''' wins. With no match, ID_Load is left unchanged.
    ''' </summary>
    Public Sub mapValvanixKind(element As ElectricalOMCommon.element)
        If valvanix_load_types IsNot Nothing AndAlso element.valvanix_row IsNot Nothing Then
            If element.type = ElectricalOMCommon.element.EnumType.SinglePhase Then
                For Each d As ElectricalOMCommon.VALVANIXLoadType In valvanix_load_types.SinglePhaseVALVANIXLoadTypes
                    If d.EOM = element._kind Then
                        element.valvanix_row.ID_Load = d.ID
                    End If
                Next
            Else
                For Each d As ElectricalOMCommon.VALVANIXLoadType In valvanix_load_types.ThreePhaseVALVANIXLoadTypes
                    If d.EOM = element._kind Then
                        element.valvanix_row.ID_Load = d.ID
                    End If
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Three tests are applied in order: a wire size with "3-#" or "4-#", an id with a comma, then
    ''' the per-phase currents. A missing apparent_current attribute also counts as three-phase.
    ''' </summary>
    Public Function rvt_Is3Ph(xe As XElement) As Boolean
        If xe.Attribute("wire_size") IsNot Nothing Then
            If xe.Attribute("wire_size").Value.Contains("3-#") OrElse
                   xe.Attribute("wire_size").Value.Contains("4-#") Then
                Return True
            End If
        End If
        If xe.Attribute("id") IsNot Nothing Then
            If xe.Attribute("id").Value.Contains(",") Then
                Return True
            End If
        End If
        If xe.Attribute("apparent_current") IsNot Nothing Then
            ' AndAlso binds tighter than OrElse, so the element is single-phase when at least two
            ' of the three phase currents are "0". For example, a="5", b="0", c="0" returns False,
            ' while a="5", b="5", c="0" returns True.
            If xe.Attribute("apparent_current_b").Value = "0" AndAlso
                          xe.Attribute("apparent_current_c").Value = "0" OrElse
                          xe.Attribute("apparent_current_a").Value = "0" AndAlso
                          xe.Attribute("apparent_current_c").Value = "0" OrElse
                          xe.Attribute("apparent_current_a").Value = "0" AndAlso
                          xe.Attribute("apparent_current_b").Value = "0" Then
            Else
                Return True
            End If
        Else
            Return True
        End If

        Return False
    End Function
End Module
