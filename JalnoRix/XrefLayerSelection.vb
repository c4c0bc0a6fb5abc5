' This form lists the layers of a referenced drawing in a grid and lets the user recolour them and
' switch them between shown and frozen, applying each change to the layers at once and redrawing
' the plan's active document. Column 0 holds the layer name, column 1 a colour swatch and column 2
' a shown flag. On load, a per-layer colour map is filled from colours already stored on the
' reference figure, and each colour pick adds to it. On closing, every layer's frozen state and
' colour are written back onto the reference figure with undo recording suspended, and the plan's
' pending reference is then cleared.
Imports System.Windows.Forms
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Public Class XrefLayerSelection

    ''' <summary>
    ''' Document whose layers are listed. Every handler resolves the name in column 0 against this
    ''' document's layers.
    ''' </summary>
    Friend Doc As MiviTro.Professional.vdObjects.vdDocument
    Friend isLoad As Boolean = False

    ''' <summary>
    ''' Supplies the active document that is redrawn after changes. It also supplies
    ''' _underXrefLayers, which is wrapped in a ReferenceFigure on load and on closing and is
    ''' cleared when the form closes.
    ''' </summary>
    Friend _Plan As PlanDesign
    ''' <summary>
    ''' Keyed by layer. Each value is an ArrayList whose item 1 is the frozen state that
    ''' Button2_Click restores.
    ''' </summary>
    Friend Hash As Hashtable
    Private Sub DataGridView1_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellValueChanged
        If isLoad Then

        End If

    End Sub

    ''' <summary>
    ''' Selects the first row whose name matches and moves the current cell to that row's shown
    ''' column. If no row matches, the selection is left unchanged.
    ''' </summary>
    Friend Sub SelectLayer(ByVal lname As String)
        For Each r As DataGridViewRow In Me.DataGridView1.Rows
            If r.Cells(0).Value = lname Then
                r.Selected = True
                Me.DataGridView1.CurrentCell = r.Cells(2)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Holds the colours chosen for layers, keyed by layer object. On closing, an entry here takes
    ''' precedence over the layer's own pen colour.
    ''' </summary>
    Private ColorsLayersDic As New Dictionary(Of MiviTro.Professional.vdPrimaries.vdLayer, Drawing.Color)
    ''' <summary>
    ''' Once set, the "all layers" question is never asked again for this form. Later picks then
    ''' apply only to the clicked row.
    ''' </summary>
    Private asked As Boolean = False

    ''' <summary>
    ''' Clicks on the header row have index -1 and are ignored. Column 1 opens a colour dialog
    ''' preset to the layer's pen colour.
    ''' </summary>
    Private Sub DataGridView1_CellClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        If e.RowIndex < 0 Then Exit Sub
        If e.ColumnIndex = 1 Then
            Dim l As MiviTro.Professional.vdPrimaries.vdLayer = Doc.Layers.FindName(DataGridView1.Rows(e.RowIndex).Cells(0).Value)
            Dim f2 As New ColorDialog
            f2.Color = l.PenColor.SystemColor
            If f2.ShowDialog = DialogResult.OK Then
                Dim yesToAll = False
                If Not asked Then
                    Dim result = MessageBox.Show("Apply colour change to all layers", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If result = System.Windows.Forms.DialogResult.Yes Then
                        yesToAll = True
                    End If
                End If
                asked = True
                If yesToAll Then


                    ' Every row gets the chosen colour. Each row receives its own 20x20 swatch
                    ' bitmap, its layer is recoloured, and the map entry is added or overwritten.
                    For cc = 0 To DataGridView1.Rows.Count - 1
                        l = Doc.Layers.FindName(DataGridView1.Rows(cc).Cells(0).Value)
                        Dim bmp2 As New Bitmap(20, 20)
                        Dim g2 As Graphics = Graphics.FromImage(bmp2)
                        Dim SolidBrush As New SolidBrush(f2.Color)
                        g2.FillRectangle(SolidBrush, New RectangleF(0, 0, 20, 20))
                        SolidBrush.Dispose()
                        g2.Dispose()
                        ColorLayer(l, f2.Color)
                        If ColorsLayersDic.ContainsKey(l) = False Then
                            ColorsLayersDic.Add(l, f2.Color)
                        Else
                            ColorsLayersDic(l) = f2.Color
                        End If
                        DataGridView1.Rows(cc).Cells(e.ColumnIndex).Value = bmp2

                    Next
                Else
                    Dim bmp2 As New Bitmap(20, 20)
                    Dim g2 As Graphics = Graphics.FromImage(bmp2)
                    Dim SolidBrush As New SolidBrush(f2.Color)
                    g2.FillRectangle(SolidBrush, New RectangleF(0, 0, 20, 20))
                    SolidBrush.Dispose()
                    g2.Dispose()
                    ColorLayer(l, f2.Color)
                    If ColorsLayersDic.ContainsKey(l) = False Then
                        ColorsLayersDic.Add(l, f2.Color)
                    Else
                        ColorsLayersDic(l) = f2.Color
                    End If
                    DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = bmp2
                End If
                ' Redraws once, after all the affected layers have been updated.
                Me._Plan.ActiveDoc.Redraw(True)
            End If
        ElseIf e.ColumnIndex = 2 Then
            Dim l2 As MiviTro.Professional.vdPrimaries.vdLayer = Doc.Layers.FindName(DataGridView1.Rows(e.RowIndex).Cells(0).Value)
            ' The cell is read before it is flipped. For example, a row showing True gets
            ' Frozen=True and On=False, and its cell then becomes False, so True in the cell means
            ' the layer is shown.
            l2.Frozen = DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
            l2.On = Not DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
            DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = Not DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
            Me._Plan.ActiveDoc.Redraw(True)
        End If
    End Sub


    ''' <summary>
    ''' Calls XrefColours.KeepColours on the layer's document first. It then unlocks the layer,
    ''' which stays unlocked afterwards, sets its pen colour and makes every figure that references
    ''' the layer follow the layer colour.
    ''' </summary>
    Public Shared Sub ColorLayer(ByVal l As MiviTro.Professional.vdPrimaries.vdLayer, ByVal c As Drawing.Color)
        Call XrefColours.KeepColours(l.Document)
        l.Lock = False
        l.PenColor.SystemColor = c
        l.Update()

        Dim el As MiviTro.Professional.vdCollections.vdEntities = l.GetReferenceObjects()
        For Each f As MiviTro.Professional.vdPrimaries.vdFigure In el
            FixColor(f, c)
        Next
    End Sub

    ''' <summary>
    ''' The colour c is never applied directly; it is only passed on through recursion. The figure's
    ''' pen is set to follow its layer, and for the listed hatchable shapes the fill is set to
    ''' follow it too when hatch properties exist.
    ''' </summary>
    Public Shared Sub FixColor(ByVal f As MiviTro.Professional.vdPrimaries.vdFigure, ByVal c As Drawing.Color)
        f.PenColor.ByLayer = True


        If TypeOf f Is MiviTro.Professional.vdFigures.vdPolyline Then
            Dim p As MiviTro.Professional.vdFigures.vdPolyline = f
            If p.HatchProperties IsNot Nothing Then
                p.HatchProperties.FillColor.ByLayer = True
            End If
        ElseIf TypeOf f Is MiviTro.Professional.vdFigures.vdPolyhatch Then
            Dim p As MiviTro.Professional.vdFigures.vdPolyhatch = f
            If p.HatchProperties IsNot Nothing Then
                p.HatchProperties.FillColor.ByLayer = True
            End If


        ElseIf TypeOf f Is MiviTro.Professional.vdFigures.vdRect Then
            Dim p As MiviTro.Professional.vdFigures.vdRect = f
            If p.HatchProperties IsNot Nothing Then
                p.HatchProperties.FillColor.ByLayer = True
            End If


        ElseIf TypeOf f Is MiviTro.Professional.vdFigures.vdCircle Then
            Dim p As MiviTro.Professional.vdFigures.vdCircle = f
            If p.HatchProperties IsNot Nothing Then
                p.HatchProperties.FillColor.ByLayer = True
            End If


        ElseIf TypeOf f Is MiviTro.Professional.vdFigures.vdArc Then
            Dim p As MiviTro.Professional.vdFigures.vdArc = f
            If p.HatchProperties IsNot Nothing Then
                p.HatchProperties.FillColor.ByLayer = True
            End If


        ElseIf TypeOf f Is MiviTro.Professional.vdFigures.vdEllipse Then
            Dim p As MiviTro.Professional.vdFigures.vdEllipse = f
            If p.HatchProperties IsNot Nothing Then
                p.HatchProperties.FillColor.ByLayer = True
            End If


        ElseIf TypeOf f Is MiviTro.Professional.vdFigures.vdInsert Then
            Dim p As MiviTro.Professional.vdFigures.vdInsert = f
            If p.Block IsNot Nothing Then
                ' This recurses into the block definition, including nested inserts. The change
                ' therefore affects every insert of the same block, and the block is updated after
                ' all of its entities are changed.
                For Each e As MiviTro.Professional.vdPrimaries.vdFigure In p.Block.Entities
                    FixColor(e, c)
                Next
                p.Block.Update()
            End If
        End If
        ' Updates the figure only after all of its colour flags have been set.
        f.Update()
    End Sub


    ''' <summary>
    ''' Closing with OK leads to FormClosing, which saves the layer states and colours.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Restores each listed layer's frozen state from item 1 of its Hash entry and shows the layer
    ''' only when it is not frozen. Every listed layer needs an entry, otherwise the indexing fails.
    ''' The pending reference is cleared before the form closes.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs)
        Me._Plan._underXrefLayers = Nothing
        For Each r As DataGridViewRow In Me.DataGridView1.Rows
            Dim l As MiviTro.Professional.vdPrimaries.vdLayer = Doc.Layers.FindName(r.Cells(0).Value)
            Dim a As ArrayList = Hash(l)
            l.Frozen = a(1)
            l.On = Not a(1)
        Next
        Me._Plan.ActiveDoc.Redraw(True)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Hides all rows: each cell becomes False, so its layer is frozen and switched off. Redraw is
    ''' disabled only for the duration of the loop.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Doc.DisableRedraw = True
        For Each r As DataGridViewRow In Me.DataGridView1.Rows
            r.Cells(2).Value = False
            Dim l As MiviTro.Professional.vdPrimaries.vdLayer = Doc.Layers.FindName(r.Cells(0).Value)
            l.Frozen = Not r.Cells(2).Value
            l.On = r.Cells(2).Value
        Next
        Doc.DisableRedraw = False
    End Sub
    ''' <summary>
    ''' Same as hiding all rows, but only for the selected rows.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Doc.DisableRedraw = True
        For Each r As DataGridViewRow In Me.DataGridView1.SelectedRows
            r.Cells(2).Value = False
            Dim l As MiviTro.Professional.vdPrimaries.vdLayer = Doc.Layers.FindName(r.Cells(0).Value)
            l.Frozen = Not r.Cells(2).Value
            l.On = r.Cells(2).Value
        Next
        Doc.DisableRedraw = False
    End Sub
    ''' <summary>
    ''' Shows all rows: each cell becomes True, so its layer is unfrozen and switched on.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Doc.DisableRedraw = True
        For Each r As DataGridViewRow In Me.DataGridView1.Rows
            r.Cells(2).Value = True
            Dim l As MiviTro.Professional.vdPrimaries.vdLayer = Doc.Layers.FindName(r.Cells(0).Value)
            l.Frozen = Not r.Cells(2).Value
            l.On = r.Cells(2).Value

        Next
        Doc.DisableRedraw = False
    End Sub
    ''' <summary>
    ''' Shows only the selected rows.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Doc.DisableRedraw = True
        For Each r As DataGridViewRow In Me.DataGridView1.SelectedRows

            r.Cells(2).Value = True
            Dim l As MiviTro.Professional.vdPrimaries.vdLayer = Doc.Layers.FindName(r.Cells(0).Value)
            l.Frozen = Not r.Cells(2).Value
            l.On = r.Cells(2).Value
        Next
        Doc.DisableRedraw = False
    End Sub

    ''' <summary>
    ''' Runs after FormClosing has already used the reference, so clearing it here does not affect
    ''' the save.
    ''' </summary>
    Private Sub XrefLayerSelection_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me._Plan._underXrefLayers = Nothing
    End Sub

    ''' <summary>
    ''' Only stored colours whose name matches a layer in the insert's block document are loaded.
    ''' Unmatched names are skipped.
    ''' </summary>
    Private Sub XrefLayerSelection_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim refFig As New ReferenceFigure(_Plan._underXrefLayers)
        If refFig.LayersColor IsNot Nothing Then
            For Each xprop As MiviTro.Professional.vdObjects.vdXProperty In refFig.LayersColor
                If refFig.insert.Block.Document.Layers.FindName(xprop.Name) IsNot Nothing Then
                    Me.ColorsLayersDic.Add(refFig.insert.Block.Document.Layers.FindName(xprop.Name), (xprop.PropValue.SystemColor))
                End If
            Next
        End If
    End Sub

    Private Sub XrefLayerSelection_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Saving happens only when the document, the plan, the map and the active document are all
        ' set.
        If Me.Doc IsNot Nothing AndAlso Me._Plan IsNot Nothing AndAlso Me.ColorsLayersDic IsNot Nothing AndAlso Me._Plan.ActiveDoc IsNot Nothing Then
            Try
                Dim layersvisibility = New MiviTro.Professional.vdCollections.vdXProperties()
                ' The frozen flag is recorded for every layer in Doc, not only for the layers
                ' shown in the grid.
                For Each l As MiviTro.Professional.vdPrimaries.vdLayer In Doc.Layers
                    layersvisibility.Item(l.Name) = l.Frozen
                Next
                Dim layerscolor = New MiviTro.Professional.vdCollections.vdXProperties()
                For Each l As MiviTro.Professional.vdPrimaries.vdLayer In Doc.Layers
                    ' A picked colour is stored when one exists. For example, a layer recoloured
                    ' to red is saved as red even if its pen colour changed later, while an
                    ' untouched layer is saved with its current pen colour.
                    If ColorsLayersDic.ContainsKey(l) Then
                        layerscolor.Item(l.Name) = New MiviTro.Professional.vdObjects.vdColor(ColorsLayersDic(l))
                    Else
                        layerscolor.Item(l.Name) = New MiviTro.Professional.vdObjects.vdColor(l.PenColor.SystemColor)
                    End If
                Next
                Dim refFig As New ReferenceFigure(_Plan._underXrefLayers)
                ' Undo recording is off while the properties are assigned. PopEnable in Finally
                ' restores it even if an assignment throws.
                _Plan.ActiveDoc.UndoHistory.PushEnable(False)
                Try
                    refFig.LayersVisibility = layersvisibility
                    refFig.LayersColor = layerscolor
                Finally
                    _Plan.ActiveDoc.UndoHistory.PopEnable()
                End Try
                ' The reference is cleared and the drawing redrawn. Any exception in this block is
                ' swallowed, so the form still closes.
                Me._Plan._underXrefLayers = Nothing
                _Plan.ActiveDoc.Redraw(True)
            Catch ex As Exception

            End Try
        End If
    End Sub
End Class
