' Lets the user choose one colour per equipment tag and applies it to every element that carries
' that tag. On load it walks each database in _main.MultiThreadDbs, along with its nodes that are
' not spares, and groups the elements by tag in Dic. It also records one colour per tag in
' DicColors. It then adds one grid row per tag, showing the tag and a painted swatch. Clicking a
' swatch only changes DicColors and repaints that cell; elements are changed only when OK writes
' the colours back. _main must be set before the form loads, and it is cleared when the form
' closes.
Imports System.ComponentModel
Imports ElectricalOMCommon

Public Class EquipmentTagColors
    Friend _main As main
    ''' <summary>
    ''' Dic and DicColors always get the same keys, because OK looks up DicColors for every Dic key.
    ''' </summary>
    Friend Dic As New Dictionary(Of String, List(Of element))
    Dim DicColors As New Dictionary(Of String, Integer)

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' One BeginUndo/EndUndo pair around every write means a single undo restores all the tag
        ' colours together.
        Dim id = _main.BeginUndo("Equipment type colours", False, False)
        For Each key In Dic.Keys
            For Each el In Dic(key)
                el.EqTagColor = DicColors(key)
            Next
        Next
        _main.EndUndo(id)
        _main.isSave = "*"
        _main._schematics_control.ActiveDoc.Redraw(True)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Public Sub SetElement(d As element)
        ' Elements with a null or empty tag are skipped, so they get no row and keep their colour.
        If d._EqTag IsNot Nothing AndAlso d._EqTag.Length > 0 Then
            If Not Dic.ContainsKey(d.EqTag) Then
                Dic.Add(d.EqTag, New List(Of element))
                DicColors.Add(d.EqTag, d.EqTagColor)
            End If
            Dic(d.EqTag).Add(d)
            ' When several elements share a tag, the last one added sets the tag's starting
            ' colour: for "P1" with colours A then B, the row starts at B.
            DicColors(d.EqTag) = d.EqTagColor
        End If
    End Sub

    Private Sub EquipmentTagColors_Load(sender As Object, e As EventArgs) Handles Me.Load
        DataGridView1.AllowUserToResizeRows = False
        For Each db In _main.MultiThreadDbs
            ' The database object itself is grouped as well as its nodes.
            SetElement(db)
            For Each d As element In db.Nodes
                If TypeOf (d) IsNot spare Then
                    SetElement(d)
                End If
            Next
        Next
        For Each k In DicColors.Keys
            Dim swatch As Drawing.Bitmap
            Dim g As Drawing.Graphics
            Dim brush As Drawing.SolidBrush
            ' The swatch is as wide as column 1 was at load time and 20 pixels tall.
            swatch = New Drawing.Bitmap(DataGridView1.Columns(1).Width, 20)
            g = Drawing.Graphics.FromImage(swatch)
            brush = New Drawing.SolidBrush(Drawing.Color.FromArgb(DicColors(k)))
            g.FillRectangle(brush, New Drawing.RectangleF(0, 0, DataGridView1.Columns(1).Width, 20))
            brush.Dispose()
            g.Dispose()
            DataGridView1.Rows.Add(k, swatch, Nothing)
        Next
    End Sub

    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseClick
        If e.RowIndex >= 0 AndAlso e.ColumnIndex = 1 Then
            Dim col As New ColorDialog()
            If col.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Cell 0 holds the tag text, which is the key into DicColors.
                Dim key As String = DataGridView1.Rows(e.RowIndex).Cells(0).Value
                DicColors(key) = col.Color.ToArgb
                Dim swatch As Drawing.Bitmap
                Dim g As Drawing.Graphics
                Dim brush As Drawing.SolidBrush
                swatch = New Drawing.Bitmap(DataGridView1.Columns(1).Width, 20)
                g = Drawing.Graphics.FromImage(swatch)
                brush = New Drawing.SolidBrush(Drawing.Color.FromArgb(DicColors(key)))
                g.FillRectangle(brush, New Drawing.RectangleF(0, 0, DataGridView1.Columns(1).Width, 20))
                brush.Dispose()
                g.Dispose()
                ' The previous bitmap is disposed only after the new one replaces it, so the grid
                ' never holds a disposed image.
                Dim oldIma = TryCast(DataGridView1.Rows(e.RowIndex).Cells(1).Value, Drawing.Image)
                DataGridView1.Rows(e.RowIndex).Cells(1).Value = swatch
                If oldIma IsNot Nothing Then oldIma.Dispose()
            End If
            col.Dispose()
        End If
    End Sub

    Private Sub DataGridView1_CellMouseEnter(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellMouseEnter
        ' Row index -1 is the header, so only data cells in the swatch column show the hand
        ' cursor.
        If e.RowIndex >= 0 AndAlso e.ColumnIndex = 1 Then
            DataGridView1.Cursor = Cursors.Hand
        Else
            DataGridView1.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub EquipmentTagColors_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        _main = Nothing
    End Sub
End Class
