' Sets a saved diversity factor on each low-voltage line directly under db. Lines are grouped into
' lists keyed by diversity category plus a flag, and each list is ranked by descending Ib. Factors
' then come from the table that pfdivs returns for that key. Motors and Lighting get a second,
' True-flagged list that takes group-of-specific-motors circuits, or all lighting when
' db.StreetLight is set.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType

Partial Module PDimportFunctions


    Public Sub setDiversityToBoard(ByVal db As db, ByVal divs As Dictionary(Of String, Double()))
        ' Each category gets a False key. Only Motors and Lighting also get a True key.
        Dim eltLists As New Dictionary(Of KeyValuePair(Of ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories, Boolean), List(Of element))
        For Each ee As EnumDiversityCategories In [Enum].GetValues(GetType(EnumDiversityCategories))
            Dim kp As New KeyValuePair(Of ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories, Boolean)(ee, False)
            eltLists.Add(kp, New List(Of element))

            If ee = EnumDiversityCategories.Motors Or ee = EnumDiversityCategories.Lighting Then
                kp = New KeyValuePair(Of ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories, Boolean)(ee, True)
                eltLists.Add(kp, New List(Of element))
            End If

        Next

        ' Only the direct child nodes of db are scanned, not deeper descendants.
        For Each elt As element In CType(db, ElectricalOMCommon.Tree.TreeNode).Nodes
            If elt.TreeNodeType = element.EnumTreeNodeType.LvLine Then

                For Each kp In eltLists.Keys
                    Dim ok As Boolean = (elt.TypeElement.DiversityCategory = kp.Key)
                    If ok Then
                        ' étape importante pour certaines natures il faut ajouter une condition si l'abonnées ne veut pas compter dans le foisonnement
                        If kp.Key = EnumDiversityCategories.Motors Then
                            ' A group-of-specific-motors circuit is refused by the False key, so
                            ' it can only land in the True motors list.
                            If elt.MotorUseType = element.EnumMotorUseType.GroupOfSpecificMotors Then
                                If kp.Value = False Then
                                    ok = False
                                End If
                            End If

                        ElseIf kp.Key = EnumDiversityCategories.Lighting Then

                            ' When db.StreetLight is set, lighting circuits are refused by the
                            ' False key, so they can only land in the True list.
                            If db.StreetLight Then
                                If Not kp.Value Then
                                    ok = False
                                End If
                            End If

                        End If

                        If ok Then
                            eltLists(kp).Add(elt)
                            ' The first key that takes the circuit ends the search, so a circuit
                            ' is added to at most one list.
                            Exit For
                        End If

                    End If

                Next

            End If
        Next

        For Each kp In eltLists.Keys
            Dim lst = eltLists(kp)
            ' This sorts by descending Ib, so the largest current takes position 0.
            lst.Sort(Function(x, y)
                         If x.Ib > y.Ib Then
                             Return -1
                         ElseIf x.Ib < y.Ib Then
                             Return 1
                         Else
                             Return 0
                         End If
                     End Function)

            Dim divss = pfdivs(divs, kp.Key, kp.Value)
            For i As Integer = 0 To eltLists(kp).Count - 1
                ' The first two circuits use their own table entries, and every later circuit
                ' shares entry 2. For example, four circuits read entries 0, 1, 2 and 2.
                Dim index = 2
                If i < 2 Then index = i

                If divss IsNot Nothing Then
                    eltLists(kp)(i)._dfSaved = divss(index)
                Else
                    ' When no table exists for the key, the factor is 1.
                    eltLists(kp)(i)._dfSaved = 1
                End If


            Next
        Next

    End Sub

End Module
