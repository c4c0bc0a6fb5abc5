' Works out which layers a page shows in the layers tree and changes layer Frozen and On states.
' FindPageNode searches the tree for the node tagged with a page, which LayerShownWithPage and
' GetPageNameOf use to reach parent nodes. The quick setters wrap a reflective SetValue in before
' and after modify events plus history, then _psAfterLayerShownChanged refreshes figures and
' entity bounds.
Imports System.Reflection
Imports ElectricalOMCommon
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries

Partial Public Class LayersTree
    Inherits System.Windows.Forms.UserControl

    Friend Function FindPageNode(page As vdLayer) As TreeNode
        If page Is Nothing Then Return Nothing
        Dim FoundNode As TreeNode = Nothing
        ' The action is declared before it is assigned so the lambda can call itself. The walk
        ' visits every node without stopping early, so if several nodes carry the page, the last
        ' one visited is returned.
        Dim VisitChildren As Action(Of TreeNodeCollection) = Nothing
        VisitChildren = Sub(nodes As TreeNodeCollection)
                            For Each n As TreeNode In nodes
                                If n.Tag Is page Then FoundNode = n
                                VisitChildren(n.Nodes)
                            Next
                        End Sub
        VisitChildren(Me.TreeView1.Nodes)
        Return FoundNode
    End Function

    Friend Function LayerShownWithPage(page As vdLayer, layer As vdLayer) As Boolean
        If layer Is Nothing Then Return False
        ' Layer "0" and the page itself always show. Without a page, or with auto-freeze off, the
        ' layer's own Frozen flag decides.
        If layer Is page OrElse layer.Name = "0" Then Return True
        If page Is Nothing Then Return Not layer.Frozen
        If Not ToolStripButtonAutoFreeze.Checked Then Return Not layer.Frozen

        Dim HideLayer As Boolean
        If LayerInSubLayers(page, layer) Then
            HideLayer = False
        Else
            HideLayer = Not layer.XProperties("VisibleAlways")
        End If
        ' When the page has no live sub-layer list, a layer tagged on any ancestor node of the
        ' page also shows.
        If Not (page.XProperties("SubLayers") IsNot Nothing AndAlso page.XProperties("SubLayers").Count > 0 AndAlso Not page.XProperties.FindName("SubLayers").Deleted) Then
            Dim pageNode = FindPageNode(page)
            Dim tP = If(pageNode Is Nothing, Nothing, pageNode.Parent)
            While tP IsNot Nothing
                If tP.Tag Is layer Then HideLayer = False
                tP = tP.Parent
            End While
        End If
        Return Not HideLayer
    End Function


    Private Sub SetLayerFrozenQuick(l As vdLayer, value As Boolean)
        If l Is Nothing Then Return
        If l.Frozen = value Then Return
        Dim d As vdDocument = l.Document
        ' Uses the plain Frozen setter when _psFrozen is Nothing, the layer has no document, or
        ' the active layer would be frozen while the document doesn't allow that.
        If _psFrozen Is Nothing OrElse d Is Nothing OrElse (value AndAlso Not d.EnableActiveLayerFrozen AndAlso l Is d.ActiveLayer) Then
            l.Frozen = value
            Return
        End If
        ' If the before-modify event returns False, the change is cancelled before any history is
        ' recorded.
        If Not l.RaiseOnBeforeModify("Frozen", value) Then Return
        l.AddHistory("Frozen", value)
        _psFrozen.SetValue(l, value)
        l.RaiseOnAfterModify("Frozen")
        _psAfterLayerShownChanged(l, d)
    End Sub

    Private Sub SetLayerOnQuick(l As vdLayer, value As Boolean)
        If l Is Nothing Then Return
        If l.On = value Then Return
        Dim d As vdDocument = l.Document
        If _psOn Is Nothing OrElse d Is Nothing Then
            l.On = value
            Return
        End If
        If Not l.RaiseOnBeforeModify("On", value) Then Return
        l.AddHistory("On", value)
        _psOn.SetValue(l, value)
        l.RaiseOnAfterModify("On")
        _psAfterLayerShownChanged(l, d)
    End Sub

    Private Shared Sub _psAfterLayerShownChanged(l As vdLayer, doc As vdDocument)
        For Each f As vdFigure In l.GetReferenceObjects()
            If f Is Nothing Then Continue For
            If TypeOf f Is vdShape OrElse _psInBlock(f) Then f.Update()
        Next
        For Each layout As vdLayout In doc.LayOuts
            layout.Entities?.UpdateBounds()
        Next
        doc.Model.Entities?.UpdateBounds()
    End Sub

    ''' <summary>
    ''' Climbs the owner chain. A block found before a layout gives True, and a layout found first
    ''' gives False. A chain that ends without either also gives True.
    ''' </summary>
    Private Shared Function _psInBlock(f As vdFigure) As Boolean
        Dim o As vdBaseObject = f.Owner
        While o IsNot Nothing
            If TypeOf o Is vdBlock Then Return True
            If TypeOf o Is vdLayout Then Return False
            o = o.Owner
        End While
        Return True
    End Function

    Friend Function GetPageNameOf(page As vdLayer) As String
        Dim node As TreeNode = FindPageNode(page)
        ' A page with no node in the tree falls back to GetPageName().
        If node Is Nothing Then Return GetPageName()
        Dim l As vdLayer = CType(node.Tag, vdLayer)
        ' A nested electrical design page is named "Parent - Page", followed by the frame scale
        ' text.
        If l.XProperties("Type") = Layers.EnumLayerType.ElectricalDesign AndAlso node.Parent IsNot Nothing Then
            Return node.Parent.Tag.XProperties("Name") & " - " & l.XProperties("Name") & "   " & getFrameScaleString(l)
        Else
            Return l.XProperties("Name") & "   " & getFrameScaleString(l)
        End If
    End Function
End Class
