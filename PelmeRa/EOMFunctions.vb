' Repairs an electrical distribution board's way list: it pads the end of the node list with spare
' ways, renumbers the nodes' ways, assigns phase colours and drops spares past the board's way
' count. FixDBEmpties runs these in order, so spares added at the end are numbered and coloured by
' the colour pass, which may in turn remove them; it then hands the board to db._FixDBWays. Nodes
' are read as element instances throughout.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Elements
Imports PelmeRa.Primitives

Public Module EOMFunctions

Public Sub FixDBEmpties(db As ElectricalOMCommon.db)
    FixDBWaysEnd(db)
    FixDbColors(db)
    db._FixDBWays(False)
End Sub

Public Sub FixDBWaysEnd(db As ElectricalOMCommon.db, Optional from_revit As Boolean = False)
    Try
        ' Only a plain three-phase board with at least one node is padded to a full triplet;
        ' FixDbColors cycles single-phase colours Sienna, Black, Gray, so the last single-phase
        ' node's colour tells how many ways the triplet still lacks.
        If db.isSwitchboard = False AndAlso
            db.BusBarTrunkingSection = False AndAlso
            db.BusBarTrunkingSystem = False AndAlso
            db.type = Electrical.TypeMeasurement.ThreeP AndAlso db.Nodes.Count > 0 Then
            Dim last_way = CType(db.Nodes(db.Nodes.Count - 1), element)
            ' A Black last way is second in its triplet, so one Gray spare, numbered one past the
            ' last way, completes it.
            If last_way.type = Electrical.TypeMeasurement.SingleP AndAlso last_way.Color = Drawing.Color.Black Then
                Dim last_spare As New spare
                last_spare._color = Drawing.Color.Gray
                last_spare.next_way = last_way.next_way + 1
                db.Nodes.Insert(db.Nodes.Count, last_spare)
                last_spare.RefreshNote(False)
                element.SetNodeText(last_spare, False, Nothing, False)
            ElseIf last_way.type = Electrical.TypeMeasurement.SingleP AndAlso last_way.Color = Drawing.Color.Sienna Then
                Dim last_spare As New spare
                last_spare._color = Drawing.Color.Black
                last_spare.next_way = last_way.next_way + 1
                db.Nodes.Insert(db.Nodes.Count, last_spare)
                last_spare.RefreshNote(False)
                element.SetNodeText(last_spare, False, Nothing, False)
                Dim second_last_spare As New spare
                second_last_spare._color = Drawing.Color.Gray
                second_last_spare.next_way = last_way.next_way + 2
                db.Nodes.Insert(db.Nodes.Count, second_last_spare)
                second_last_spare.RefreshNote(False)
                element.SetNodeText(second_last_spare, False, Nothing, False)
            End If
        Else
            'we need to add spares in the situation that revit sent
            If from_revit AndAlso
               db.type = Electrical.TypeMeasurement.SingleP AndAlso
               db.isSwitchboard = False AndAlso
               db.BusBarTrunkingSection = False AndAlso
               db.BusBarTrunkingSystem = False AndAlso
               db.Nodes.Count > 0 AndAlso
               db.ways_value > db.Nodes.Count Then
                ' The loop bound is fixed on entry while each spare is numbered from the growing
                ' count: with ways_value 6 and 4 nodes, spares 5 and 6 are appended in the board's
                ' colour.
                For i = 0 To db.ways_value - db.Nodes.Count - 1
                    Dim spare_to_add As New spare
                    spare_to_add._color = db.Color
                    spare_to_add.next_way = db.Nodes.Count + 1
                    db.Nodes.Add(spare_to_add)
                Next
            End If
        End If
    Catch ex As Exception

    End Try
End Sub

Public Sub FixDbColors(db As ElectricalOMCommon.db, Optional no_removal As Boolean = False)
    If db.isSwitchboard = True Then Exit Sub
    ' Running way position: each node adds its type divided by its parent's type, so nodes of a
    ' smaller type than the board share a way fractionally.
    Dim next_way As Double = 0
    Dim next_color As Drawing.Color
    If db.type = Electrical.TypeMeasurement.SingleP Then next_color = db.Color Else next_color = Drawing.Color.Sienna
    Dim _spare_to_remove As New List(Of spare)
    For Each [single] As element In db.Nodes
        next_way += ([single].type) / CType([single].Parent, element).type
        ' Subtracting 0.1 before the ceiling absorbs small overshoots: an accumulator of 2.0 or
        ' 2.05 gives way 2, while 2.5 gives 3.
        [single].next_way = Math.Ceiling(next_way - 0.1)
        ' A three-phase node snaps the accumulator to its whole way number, dropping any fraction
        ' collected before it.
        If [single].type = Electrical.TypeMeasurement.ThreeP Then
            next_way = [single].next_way
        End If
        ' Three-phase nodes are White and do not advance the colour cycle; other nodes take the
        ' current colour, which in a single-phase board stays the board colour.
        If [single].type = Electrical.TypeMeasurement.ThreeP Then
            If [single].Color <> Drawing.Color.White Then
                [single].Color = Drawing.Color.White
            End If
        ElseIf [single].type <> Electrical.TypeMeasurement.ThreeP Then
            If [single].Color <> next_color Then [single].Color = next_color
            ' In a three-phase board the colour rotates Sienna, Black, Gray; any colour other than
            ' Sienna or Black wraps to Sienna.
            If db.type = Electrical.TypeMeasurement.ThreeP Then
                If next_color = Drawing.Color.Sienna Then
                    next_color = Drawing.Color.Black
                ElseIf next_color = Drawing.Color.Black Then
                    next_color = Drawing.Color.Gray
                Else
                    next_color = Drawing.Color.Sienna
                End If
            End If
        End If
        ' A split distribution board re-applies its phase through the object in its Tag, used both
        ' as the layout and as the circuit argument.
        If TypeOf [single] Is DistributionBoard AndAlso CType([single], DistributionBoard).isSplitDB Then
            If [single].Tag IsNot Nothing Then
                CType([single].Tag, LayoutOM)._apply_phase(CType([single].Tag, CircuitOM), [single])
            End If
        End If
        ' Spares numbered past the board's way count are only collected here, unless a switchboard
        ' occupies them; removing them after the loop keeps db.Nodes unchanged while it is
        ' enumerated.
        If TypeOf [single] Is spare AndAlso [single].next_way > db.ways_value AndAlso CType([single], spare).OccupiedBySwitchboard = False Then
            _spare_to_remove.Add(CType([single], spare))
        End If
    Next

    ' With no_removal set, out-of-range spares stay in the list, still renumbered and recoloured.
    If no_removal = False Then
        For Each spare_to_remove As spare In _spare_to_remove
            db.Nodes.Remove(spare_to_remove)
        Next
    End If
End Sub

End Module ' module EOMFunctions
