' Two Windows Forms grid helpers. The first turns the grid's protected DoubleBuffered property on
' or off through reflection. The second walks a control tree and forces each DataGridView to
' create its top-left header cell.
Imports ElectricalOMCommon.Tree

Public Module DataGridViewControlHelper
    Public Sub DoubleBufferedDG(ByVal dgv As System.Windows.Forms.DataGridView, ByVal setting As Boolean)
        Dim dgvType As Type = dgv.GetType()
        ' DoubleBuffered is not public, so it needs the Instance and NonPublic flags.
        Dim pi As System.Reflection.PropertyInfo = dgvType.GetProperty("DoubleBuffered", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic)
        pi.SetValue(dgv, setting, Nothing)
    End Sub
    Public Sub CreateTopLeftHeaderCells(ByVal root As Control)
        Dim grid As DataGridView = TryCast(root, DataGridView)
        If grid IsNot Nothing Then
            ' reading TopLeftHeaderCell creates the header cell if it does not exist yet
            Dim cell As DataGridViewCell = grid.TopLeftHeaderCell
        Else
            ' The search does not continue into a grid's own child controls.
            For Each child As Control In root.Controls
                DataGridViewControlHelper.CreateTopLeftHeaderCells(child)
            Next child
        End If

    End Sub
End Module
