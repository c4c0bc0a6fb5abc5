' Keeps tree node names unique when nodes are pasted or duplicated, registers elements in a
' supply's Revit lookup tables, remaps busbar ids missing from the global catalogue, and compares
' RCD type strings. The two key-fixing methods walk a subtree recursively. When a node name
' already occurs in TreeView1, they give the node a fresh key from getGUID(False) and rebuild its
' name as a type prefix plus that key. The RCD helpers share one ranking, so the weakest-type and
' coordination checks agree on order.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Undo

Partial Public Class main
    Inherits System.Windows.Forms.Form
    Implements IUndoRedo, IUndoHistoryOwner

    ''' <summary>
    ''' Meant for a subtree not yet in TreeView1, so any match found by the recursive Find means a
    ''' clash. Node types other than element, db, Spare and supply keep their names. Children are
    ''' visited even when the parent did not clash.
    ''' </summary>
    Public Sub FixKeyNodeNameGlobalBeforePaste(ByVal n As ElectricalOMCommon.Tree.TreeNode)

        If TreeView1.Nodes.Find(n.Name, True).Count > 0 Then 'tyxon idio kleidi
            If n.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.element Then
                CType(n, ElectricalOMCommon.element).Key = getGUID(False)
                n.Name = "ELEMENT_" & CType(n, ElectricalOMCommon.element).Key
            ElseIf n.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.db Then
                ' db and Spare nodes are cast to element, so they must be element instances or
                ' CType throws.
                CType(n, ElectricalOMCommon.element).Key = getGUID(False)
                n.Name = "DB_" & CType(n, ElectricalOMCommon.element).Key
            ElseIf n.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Spare Then
                CType(n, ElectricalOMCommon.element).Key = getGUID(False)
                n.Name = "Spare_" & CType(n, ElectricalOMCommon.element).Key
            ElseIf n.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.supply Then
                CType(n, ElectricalOMCommon.supply).Key = getGUID(False)
                n.Name = "Supply_" & CType(n, ElectricalOMCommon.supply).Key
            End If
        End If

        For Each child As ElectricalOMCommon.Tree.TreeNode In n.Nodes
            FixKeyNodeNameGlobalBeforePaste(child)
        Next

    End Sub

    ''' <summary>
    ''' Here the subtree is already in TreeView1, so the node's own entry is one match, and only a
    ''' count above one means another node shares the name.
    ''' </summary>
    Public Sub FixKeyNodeNameInTheSameModel(ByVal n As ElectricalOMCommon.Tree.TreeNode)

        If TreeView1.Nodes.Find(n.Name, True).Count > 1 Then 'tyxon idio kleidi
            If n.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.element Then
                CType(n, ElectricalOMCommon.element).Key = getGUID(False)
                n.Name = "ELEMENT_" & CType(n, ElectricalOMCommon.element).Key
            ElseIf n.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.db Then
                CType(n, ElectricalOMCommon.element).Key = getGUID(False)
                n.Name = "DB_" & CType(n, ElectricalOMCommon.element).Key
            ElseIf n.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Spare Then
                CType(n, ElectricalOMCommon.element).Key = getGUID(False)
                n.Name = "Spare_" & CType(n, ElectricalOMCommon.element).Key
            ElseIf n.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.supply Then
                CType(n, ElectricalOMCommon.supply).Key = getGUID(False)
                n.Name = "Supply_" & CType(n, ElectricalOMCommon.supply).Key
            End If
        End If
        For Each child As ElectricalOMCommon.Tree.TreeNode In n.Nodes
            FixKeyNodeNameInTheSameModel(child)
        Next

    End Sub

    Public Sub setRevit_keys(el As ElectricalOMCommon.element, ByVal supply As ElectricalOMCommon.supply)
        ' Nothing or empty Revit keys are skipped.
        If Not el.Rvt_Key Is Nothing AndAlso Not el.Rvt_Key.Length = 0 Then 'rvt key
            If Not supply.RVT_Keys.ContainsKey(el.Rvt_Key) Then
                supply.RVT_Keys.Add(el.Rvt_Key, el)
            Else
                ' On a clash, the element's own Key becomes its Revit key. It is registered under
                ' that key only if the key is also free; otherwise it stays unregistered.
                el.Rvt_Key = el.Key
                If Not supply.RVT_Keys.ContainsKey(el.Rvt_Key) Then
                    supply.RVT_Keys.Add(el.Rvt_Key, el)
                End If
            End If
        End If
        If Not el.Rvt_FI_Id Is Nothing AndAlso Not el.Rvt_FI_Id.Length = 0 Then
            ' The first element with a given family instance id wins. Later duplicates are not
            ' added, and their id is left unchanged.
            If Not supply.Rvt_FamelyInstIds.ContainsKey(el.Rvt_FI_Id) Then 'rvt key
                supply.Rvt_FamelyInstIds.Add(el.Rvt_FI_Id, el)
            End If
        End If
    End Sub

    Public Sub CheckSetElementText(ByVal el As Object)
        ' The node text is refreshed only while the menu item is unchecked and ForceCalcElements
        ' is False. In any other state, nothing happens.
        If Not ΥπολογισμόςΤελικώνΚυκλωμάτωνToolStripMenuItem.Checked AndAlso Not ForceCalcElements Then
            ElectricalOMCommon.element.SetNodeText(CType(el, ElectricalOMCommon.element), True, getTreeShowOptions(False), False)
        End If
    End Sub

    Public Sub CheckFixBusbar(el As ElectricalOMCommon.element)
        ' Only ids missing from GlobalData.Busbars are remapped. The three If blocks run in turn,
        ' and each replaces at most one id.
        If Not GlobalData.Busbars.ContainsKey(el.BusbarId) Then
            If el.BusbarId = "e87f9e80-faad-4a6f-bf94-d572350d6c98" Then 'from 125 to 40000
                el.BusbarId = "f20570f5-c263-4c20-9bd4-51824486e84c"
            End If
            If el.BusbarId = "8cd9af74-907c-4ca1-b7b7-70bb31f8cf1c" Then 'from 250_gek to 6400_gek
                el.BusbarId = "484096de-0ed5-409f-ac69-1a9a52d6a5fd"
            ElseIf el.BusbarId = "a2aa21ed-49d2-49b3-98d1-2fa27957eaf5" Then  'from 250 to 6400
                el.BusbarId = "3689126d-c337-4fbb-bec1-8bf3dcbd295e"
            ElseIf el.BusbarId = "e87f9e80-faad-4a6f-bf94-d572350d6c98" Then 'from 125 to 40000
                el.BusbarId = "f20570f5-c263-4c20-9bd4-51824486e84c"
            End If
            If el.BusbarId = "e0bd368c-b27a-4d09-9706-e7b316711a7a" Then 'from 3x185_D to 3x630_D
                el.BusbarId = "698a88e9-12a4-4415-91f9-704c0b631e86"
            ElseIf el.BusbarId = "837d13cc-1496-4d4e-9bde-0d9b463b6d93" Then  'from 3x185 to 3x630
                el.BusbarId = "a9c0a81a-4172-4307-bcef-a2274beb2f5b"
            ElseIf el.BusbarId = "434d5706-bb24-47d1-9d26-4b140311a186" Then  'from 2x185 to 2x630
                el.BusbarId = "30f808a5-c911-43d4-95fe-6687c984a2c3"
            ElseIf el.BusbarId = "54c9b08b-cd1f-421a-a428-731004559619" Then  'from 2x185_D to 2x630_D
                el.BusbarId = "5969bd4e-e14b-4d80-afb3-0e554ce58fa4"
            ElseIf el.BusbarId = "cb446370-a0ee-44c0-9bc5-9110a1f23ab9" Then  'from 6x400 to 6x630
                el.BusbarId = "86d8b301-d446-4cd6-9bdf-910d4dbe97c1"
            ElseIf el.BusbarId = "100c0c08-cfca-4066-8237-bb7acafd4947" Then  'from 6x400_Ρ8 to 6x630_Ρ8
                el.BusbarId = "60320617-99ec-4b65-81a3-0edfd000290b"
            ElseIf el.BusbarId = "e32928ac-393a-4fe5-a697-8c181aee81d5" Then  'from 6x400_D to 6x630_D
                el.BusbarId = "67f255d6-f6af-4b3b-96da-11358c63c3ed"
            ElseIf el.BusbarId = "aac16039-90ec-4068-911b-46e3bffa6b3d" Then  'from 2x400 to 2x630
                el.BusbarId = "ff746669-863d-4c87-8b64-3d29fc20ae19"
            End If
        End If
    End Sub

    ' Return a numeric rank for specific RCCB types: AC (0), A (1), F (2).
    ' Anything else, Nothing included, gets rank 3.
    Private Shared Function RCDtypeRank(rcd_t As String) As Integer
        If rcd_t = "AC" Then
            Return 0
        ElseIf rcd_t = "A" Then
            Return 1
        ElseIf rcd_t = "F" Then
            Return 2
        Else
            Return 3
        End If
    End Function


    ''' <summary>
    ''' Returns whichever argument has the lower RCDtypeRank, and ties go to rcd_t1. A Nothing
    ''' argument yields the other argument. Example: "A" (rank 1) and "AC" (rank 0) give "AC". "B"
    ''' and "HP" both rank 3, so the first argument is returned.
    ''' </summary>
    Private Shared Function WeakestRCDtype(rcd_t1 As String, rcd_t2 As String) As String
        If rcd_t1 Is Nothing Then
            Return rcd_t2
        ElseIf rcd_t2 Is Nothing Then
            Return rcd_t1
        Else
            If RCDtypeRank(rcd_t2) < RCDtypeRank(rcd_t1) Then
                Return rcd_t2
            Else
                Return rcd_t1
            End If
        End If
    End Function

    ''' <summary>
    ''' Only downstream types A, F, B, B+ and HP are checked, and the upstream type must rank at
    ''' least as high. Example: rcd_t "A" (rank 1) with rcd_up "AC" (rank 0) fails, but with "F"
    ''' (rank 2) it passes. A downstream "B" ranks 3, so it passes only with an upstream type other
    ''' than AC, A or F. Any other case counts as coordinated.
    ''' </summary>
    Private Shared Function RCDtypeCoordinates(rcd_t As String, rcd_up As String) As Boolean
        Dim coordinated As Boolean
        If rcd_t Is Nothing OrElse rcd_up Is Nothing Then
            coordinated = True
        ElseIf rcd_t = "A" OrElse rcd_t = "F" OrElse rcd_t = "B" OrElse rcd_t = "B+" OrElse rcd_t = "HP" Then
            coordinated = RCDtypeRank(rcd_up) >= RCDtypeRank(rcd_t)
        Else
            coordinated = True
        End If

        Return coordinated
    End Function


    ''' <summary>
    ''' The factor is recomputed on the element first, so the returned value reflects the element
    ''' after SetLengthFactor.
    ''' </summary>
    Friend Function SetLengthFactor(el As ElectricalOMCommon.element) As Double
        el.SetLengthFactor()
        Return el.LengthFactor
    End Function

End Class
