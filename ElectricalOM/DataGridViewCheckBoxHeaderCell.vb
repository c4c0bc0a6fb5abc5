''' <summary>
''' Declares the handler signature for the header check box event and a header cell that draws its
''' check box and caption itself. Paint records where the box landed, and clicks are tested against
''' that rectangle, so clicks do nothing until the header has been painted once. A click, Space, and
''' SetFromCell each raise the event first. They store the new state afterwards only if no handler
''' set Cancel.
''' </summary>
Public Delegate Sub DataGridViewCheckBoxHeaderCellEvenHandler(ByVal sender As Object, ByVal e As DataGridViewCheckBoxHeaderCellEventArgs)

''' <summary>
''' A column header cell with a check box beside its caption (Text). Clicking the box, or Space on
''' the header, offers the opposite state through CheckBoxCheckedChanged; the state changes unless a
''' handler cancels. Setting Checked only shows a state (e.g. that of the selected rows) and raises
''' nothing.
''' </summary>
Public Class DataGridViewColumnHeaderCheckBoxCell
    Inherits DataGridViewColumnHeaderCell

    Public Event CheckBoxCheckedChanged As DataGridViewCheckBoxHeaderCellEvenHandler

    Private _Checked As Boolean = False
    Private _Text As String = ""
    ''' <summary>
    ''' The check box rectangle in grid coordinates, saved by the last Paint; it stays empty before
    ''' the first paint.
    ''' </summary>
    Private _CheckBoxBounds As Rectangle
    ''' <summary>
    ''' The cell's top-left corner from the last Paint, used to turn cell-relative mouse positions
    ''' into grid coordinates.
    ''' </summary>
    Private _CellLocation As Point

    Public Property Text As String
        Get
            Return _Text
        End Get
        Set(value As String)
            _Text = value
            If DataGridView IsNot Nothing Then DataGridView.InvalidateCell(Me)
        End Set
    End Property

    Public Property [Checked] As Boolean
        Get
            Return _Checked
        End Get
        Set(value As Boolean)
            ' Skipping an unchanged value avoids a needless repaint.
            If _Checked = value Then Return
            _Checked = value
            If DataGridView IsNot Nothing Then DataGridView.InvalidateCell(Me)
        End Set
    End Property

    Protected Overridable Sub OnCheckBoxCheckedChanged(ByVal e As DataGridViewCheckBoxHeaderCellEventArgs)
        RaiseEvent CheckBoxCheckedChanged(Me, e)
    End Sub

    ''' <summary>Sets the state from a value chosen for the selected cells, as a click would.</summary>
    Friend Sub SetFromCell(ByVal [checked] As Boolean)
        Dim e As New DataGridViewCheckBoxHeaderCellEventArgs([checked])
        OnCheckBoxCheckedChanged(e)
        ' This stores the requested value, not e.Checked, so a handler's change to e.Checked has
        ' no effect here.
        If Not e.Cancel Then Me.Checked = [checked]
    End Sub

    Private Sub RaiseCheckBoxCheckedChanged()
        Dim e As New DataGridViewCheckBoxHeaderCellEventArgs(Not _Checked)
        OnCheckBoxCheckedChanged(e)
        If Not e.Cancel Then Me.Checked = e.Checked
    End Sub

    Protected Overrides Sub Paint(ByVal graphics As Graphics, ByVal clipBounds As Rectangle, ByVal cellBounds As Rectangle, ByVal rowIndex As Integer, ByVal dataGridViewElementState As DataGridViewElementStates, ByVal value As Object, ByVal formattedValue As Object, ByVal errorText As String, ByVal cellStyle As DataGridViewCellStyle, ByVal advancedBorderStyle As DataGridViewAdvancedBorderStyle, ByVal paintParts As DataGridViewPaintParts)
        _CellLocation = cellBounds.Location
        ' Removing ContentForeground keeps the base from drawing its own caption, because this
        ' method draws Text beside the box.
        MyBase.Paint(graphics, clipBounds, cellBounds, rowIndex, dataGridViewElementState, value, formattedValue, errorText, cellStyle, advancedBorderStyle, paintParts And Not DataGridViewPaintParts.ContentForeground)
        Dim state As VisualStyles.CheckBoxState = If(_Checked, VisualStyles.CheckBoxState.CheckedNormal, VisualStyles.CheckBoxState.UncheckedNormal)
        Dim boxSize As Size = CheckBoxRenderer.GetGlyphSize(graphics, state)
        ' The box sits 4 px in from the left edge and is centred vertically: a 24 px cell with a
        ' 13 px glyph gives a top offset of (24-13)\2 = 5.
        Dim location As New Point(cellBounds.X + 4, cellBounds.Y + (cellBounds.Height - boxSize.Height) \ 2)
        _CheckBoxBounds = New Rectangle(location, boxSize)
        CheckBoxRenderer.DrawCheckBox(graphics, location, state)
        ' For a cell at X 0, 100 px wide, with a 13 px box, the text starts at 20 and is 78 px
        ' wide, ending 2 px short of the edge. Max keeps the width from going negative in narrow
        ' columns.
        Dim textBounds As New Rectangle(location.X + boxSize.Width + 3, cellBounds.Y, Math.Max(0, cellBounds.Right - location.X - boxSize.Width - 5), cellBounds.Height)
        TextRenderer.DrawText(graphics, _Text, cellStyle.Font, textBounds, cellStyle.ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.WordBreak Or TextFormatFlags.Left)
    End Sub

    Protected Overrides Sub OnMouseClick(ByVal e As DataGridViewCellMouseEventArgs)
        ' e.X and e.Y are relative to the cell, so the saved cell location is added before testing
        ' them against the grid-based bounds.
        If e.Button = MouseButtons.Left AndAlso _CheckBoxBounds.Contains(New Point(_CellLocation.X + e.X, _CellLocation.Y + e.Y)) Then
            RaiseCheckBoxCheckedChanged()
        End If
        MyBase.OnMouseClick(e)
    End Sub

    Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs, ByVal rowIndex As Integer)
        ' Space toggles only when the column is not read-only. The base key handling runs either
        ' way.
        If e.KeyCode = Keys.Space AndAlso Not OwningColumn.ReadOnly Then RaiseCheckBoxCheckedChanged()
        MyBase.OnKeyDown(e, rowIndex)
    End Sub
End Class
