' A user control that lists the drawing's layers in an owner-drawn combo box and makes the chosen
' layer the only editable one. RefreshLayers flattens the Layers dialog's two-level tree into the
' combo items. Each selection change runs EnableLayer, which unfreezes, unlocks and activates that
' layer and freezes and locks the rest. GetPageSize and GetPageName resolve a design layer through
' its parent floor layer. ActiveDoc must be assigned before the selection changes, because
' EnableLayer uses it.
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries

Public Class LayersControl
    Friend ActiveDoc As vdDocument
    Public Layers As New Layers
    Dim prevNode As TreeNode
    ''' <summary>
    ''' True only while the selection-change handler is running.
    ''' </summary>
    Friend UnderComboboxChange As Boolean
    Private Sub ButtonEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEdit.Click
        Layers.SelectedLayer = ComboBox1.SelectedItem
        ' Only an OK result rebuilds the list from the dialog's tree, so edits made there show up
        ' here.
        If (Layers.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            Me.RefreshLayers(Layers.TreeView1)
        End If
    End Sub
    Public Sub RefreshLayers(ByVal tree As TreeView)
        ComboBox1.BeginUpdate()
        ' The selection is kept before clearing so it can be restored by reference; only root
        ' nodes and their direct children are read, and deeper nodes are skipped.
        Dim selected As vdLayer = ComboBox1.SelectedItem
        ComboBox1.Items.Clear()
        For Each n As TreeNode In tree.Nodes
            ComboBox1.Items.Add(n.Tag)
            For Each n2 As TreeNode In n.Nodes
                ComboBox1.Items.Add(n2.Tag)
            Next
        Next
        ComboBox1.EndUpdate()

        ' Clear resets the selection, so restoring it raises SelectedIndexChanged and re-runs
        ' EnableLayer; when the old layer is gone, the first item is chosen.
        If selected IsNot Nothing AndAlso ComboBox1.Items.Contains(selected) Then
            ComboBox1.SelectedItem = selected
        ElseIf ComboBox1.Items.Count > 0 Then
            ComboBox1.SelectedIndex = 0
        End If
    End Sub

    Private Sub ComboBox1_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles ComboBox1.DrawItem
        ' Index is -1 when there is no item to draw.
        If e.Index < 0 Then Exit Sub
        e.DrawBackground()

        If ComboBox1.Items(e.Index) Is Nothing Then Exit Sub
        If Not TypeOf ComboBox1.Items(e.Index) Is vdLayer Then Exit Sub
        Dim l As MiviTro.Professional.vdPrimaries.vdLayer = ComboBox1.Items(e.Index)
        Dim text As String = l.XProperties("Name")
        ' Design layers are indented to sit under their floor, while other layers show their page
        ' description after the name.
        If l.XProperties("Type") = Layers.EnumLayerType.ElectricalDesign Then
            text = "       " + text
        Else
            text &= "    " + Layers.getPagesDescription(l.XProperties("Page"))
        End If
        Dim x As Integer = e.Bounds.Location.X
        Dim y As Integer = e.Bounds.Location.Y
        ' The nine leading spaces leave room for the colour swatch at the left edge. With Height
        ' 20, the outline is 10x10 and the fill is 9x9 at (x+1, y+1).
        TextRenderer.DrawText(e.Graphics, "         " + text, e.Font, New Point(x, y), e.ForeColor)
        e.Graphics.DrawRectangle(Pens.Black, New Rectangle(New Point(x, y), New Drawing.Size(CInt(Me.Height / 2), CInt(Me.Height / 2))))
        Using br As New SolidBrush(l.PenColor.SystemColor)
            e.Graphics.FillRectangle(br, New Rectangle(New Point(x + 1, y + 1), New Drawing.Size(CInt(Me.Height / 2 - 1), CInt(Me.Height / 2 - 1))))
        End Using
    End Sub
    Public Function GetPageSize() As String
        If ComboBox1.SelectedItem IsNot Nothing AndAlso _
           TypeOf (ComboBox1.SelectedItem) Is vdLayer Then
            Dim l As vdLayer = ComboBox1.SelectedItem
            ' A design layer's page size comes from the floor layer whose Name equals its Parent;
            ' if no such floor exists, Nothing is returned.
            If l.XProperties("Type") = Layers.EnumLayerType.ElectricalDesign Then
                For Each item As MiviTro.Professional.vdPrimaries.vdLayer In ComboBox1.Items
                    If item IsNot l AndAlso _
                       item.XProperties("Type") = Layers.EnumLayerType.Floor AndAlso _
                       l.XProperties("Parent") = item.Name Then
                        Return Layers.ComboBoxPageSize.Items(item.XProperties("Page")).ToString
                    End If
                Next
            Else
                ' Page is used as an index into the dialog's page-size items.
                Return Layers.ComboBoxPageSize.Items(ComboBox1.SelectedItem.XProperties("Page")).ToString
            End If
        End If
        Return Nothing
    End Function
    Public Function GetPageName() As String
        If ComboBox1.SelectedItem IsNot Nothing AndAlso _
           TypeOf (ComboBox1.SelectedItem) Is vdLayer Then
            Dim l As vdLayer = ComboBox1.SelectedItem
            If l.XProperties("Type") = Layers.EnumLayerType.ElectricalDesign Then
                For Each item As MiviTro.Professional.vdPrimaries.vdLayer In ComboBox1.Items
                    If item IsNot l AndAlso _
                       item.XProperties("Type") = Layers.EnumLayerType.Floor AndAlso _
                       l.XProperties("Parent") = item.Name Then
                        ' With floor "Ground" and design layer "Power", this gives "Ground -
                        ' Power".
                        Return item.XProperties("Name") & " - " & l.XProperties("Name")
                    End If
                Next
            Else
                Return ComboBox1.SelectedItem.XProperties("Name")
            End If
        End If
        Return Nothing
    End Function
    Public Function SelectedLayerContainsFigures() As Boolean
        If ComboBox1.SelectedItem IsNot Nothing AndAlso _
           TypeOf (ComboBox1.SelectedItem) Is vdLayer AndAlso _
           CType(ComboBox1.SelectedItem, vdLayer).GetReferenceObjects.Count > 0 Then
            Return True
        End If
        Return False
    End Function
    Private Sub EnableLayer(ByVal l As vdLayer)
        ' Redraw and undo recording are switched off so the layer changes neither repaint one by
        ' one nor enter the undo history; PopEnable below restores recording.
        ActiveDoc.DisableRedraw = True
        ActiveDoc.UndoHistory.PushEnable(False)
        ' A failing property set is ignored so the remaining steps still run.
        Try
            l.Frozen = False
        Catch ex As Exception

        End Try
        Try
            l.Lock = False
        Catch ex As Exception

        End Try
        ActiveDoc.ActiveLayer = l
        For Each item As MiviTro.Professional.vdPrimaries.vdLayer In ComboBox1.Items
            If item IsNot l Then
                Dim v As Boolean = True
                ' The parent floor of the chosen layer stays unfrozen but locked; every other
                ' layer is frozen and locked.
                If item.XProperties("Type") = Layers.EnumLayerType.Floor AndAlso _
                   l.XProperties("Parent") = item.Name Then
                    v = False
                End If
                Try : item.Frozen = v : Catch ex As Exception : End Try
                Try : item.Lock = True : Catch ex As Exception : End Try

            End If
        Next
        ActiveDoc.DisableRedraw = False
        ActiveDoc.UndoHistory.PopEnable()
        ' One full redraw shows all the layer changes at once.
        ActiveDoc.Redraw(True)

    End Sub
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        UnderComboboxChange = True
        If ComboBox1.SelectedItem IsNot Nothing AndAlso _
        TypeOf ComboBox1.SelectedItem Is vdLayer Then
            Me.EnableLayer(ComboBox1.SelectedItem)
        End If
        UnderComboboxChange = False
    End Sub
End Class
