''' <summary>
''' Sizing and placing of list forms on the screen.
''' </summary>
Public Module GeneralFunctions
    ''' <summary>
    ''' The size of a form that lists count rows of rowHeight under minHeight of fixed parts, no
    ''' taller than the screen's working area (the grid then scrolls), and minWidth wide.
    ''' </summary>
    Public Function FormAtScreenHeight(count As Integer, rowHeight As Integer, minHeight As Integer, minWidth As Integer) As Size
        Dim area As Rectangle = Screen.PrimaryScreen.WorkingArea
        Dim height As Integer = Math.Min(minHeight + Math.Max(count, 0) * rowHeight, area.Height)
        Return New Size(minWidth, Math.Max(height, minHeight))
    End Function

    ''' <summary>
    ''' The form width that shows every visible column of the grid: the columns, the row headers,
    ''' a vertical scroll bar and the form borders; at least minWidth, at most the screen's width.
    ''' </summary>
    Public Function GetGridWidthFromTextBoxColumn(grid As DataGridView, minWidth As Integer) As Integer
        Dim width As Integer = If(grid.RowHeadersVisible, grid.RowHeadersWidth, 0)
        For Each column As DataGridViewColumn In grid.Columns
            If column.Visible Then width += column.Width
        Next
        width += SystemInformation.VerticalScrollBarWidth + 2 * SystemInformation.FrameBorderSize.Width + 20
        Return Math.Max(minWidth, Math.Min(width, Screen.PrimaryScreen.WorkingArea.Width))
    End Function

    ''' <summary>
    ''' Centres the form on its parent form and keeps it inside the working area of the parent's
    ''' screen.
    ''' </summary>
    Public Sub PositionFormOnScreen(form As Form, parent As Form)
        Dim area As Rectangle = Screen.FromControl(parent).WorkingArea
        Dim x As Integer = parent.Left + (parent.Width - form.Width) \ 2
        Dim y As Integer = parent.Top + (parent.Height - form.Height) \ 2
        x = Math.Max(area.Left, Math.Min(x, area.Right - form.Width))
        y = Math.Max(area.Top, Math.Min(y, area.Bottom - form.Height))
        form.StartPosition = FormStartPosition.Manual
        form.Location = New Point(x, y)
    End Sub
End Module
