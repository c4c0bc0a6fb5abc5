Partial Public Class PDEditor

    ' Absolute (Ir tool strip): the labels of the Ir rows are currents in amperes; each row's
    ' value becomes that current as a multiple of the device's rating, as the settings hold it
    ' (V = L / Rating, rounded to 4 decimals as the "V:" values are read). Save stores them.
    Private Sub ToolStripButtonIrAbsolute_Click(sender As Object, e As EventArgs) Handles ToolStripButtonIrAbsolute.Click
        Dim d = TryCast(_x, DeviceInXBinder)
        If d Is Nothing OrElse d.Rating <= 0 Then
            MessageBox.Show("Select a device first!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        DataGridViewLCV.EndEdit()
        For Each r As DataGridViewRow In DataGridViewLCV.Rows
            Dim amps As Double
            If Not r.IsNewRow AndAlso Double.TryParse(CStr(r.Cells(0).Value), amps) Then r.Cells(1).Value = Math.Round(amps / d.Rating, 4).ToString()
        Next
    End Sub

    ' Fix first point (let-through tool strip): the let-through curve starts where the device's
    ' time-current curve ends, as DeviceIn.addLtToTC joins them: its point of lowest current
    ' becomes the current of the curve's shortest time t, with I²t = I² * t. Save stores it. A
    ' fuse's first point holds its pre-arcing and total energies instead (CreateLTCurve), so it
    ' is left alone.
    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        If TypeOf _x IsNot DeviceInXBinder Then
            MessageBox.Show("Select a device first!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        If CType(_x, DeviceInXBinder).Type = DeviceType.EnumDeviceInType.Fuse Then
            MessageBox.Show("A fuse's first point holds its pre-arcing and total energies!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        DataGridViewLetThrougAmps.EndEdit()
        Dim tc = Points(DataGridViewTimeAmpearsMax)
        Dim lt = Points(DataGridViewLetThrougAmps)
        If tc.Count = 0 OrElse lt.Count = 0 Then
            MessageBox.Show("The device needs its time-current curve and let-through points first!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        Dim tEnd = tc.OrderBy(Function(p) p.Item3).First()
        Dim first = lt.OrderBy(Function(p) p.Item2).First().Item1
        first.Cells(0).Value = tEnd.Item2.ToString()
        first.Cells(1).Value = Math.Round(tEnd.Item2 * tEnd.Item2 * tEnd.Item3, 4).ToString()
    End Sub

    ' The rows of a curve grid with a number in both cells, with their x (current) and y.
    Private Shared Function Points(grid As DataGridView) As List(Of (DataGridViewRow, Double, Double))
        Dim l As New List(Of (DataGridViewRow, Double, Double))
        For Each r As DataGridViewRow In grid.Rows
            Dim x, y As Double
            If Not r.IsNewRow AndAlso Double.TryParse(CStr(r.Cells(0).Value), x) AndAlso Double.TryParse(CStr(r.Cells(1).Value), y) Then l.Add((r, x, y))
        Next
        Return l
    End Function

    ' MaxZs: the maximum earth-loop impedance of the selected device, or of each device of the
    ' selected family, from its time-current curve at 230 V for the 0.4 s and 5 s disconnection
    ' times, as the calculation takes it (getMaxZsofDeviceByCurve).
    Private Sub ToolStripButtonMaxZs_Click(sender As Object, e As EventArgs) Handles ToolStripButtonMaxZs.Click
        Dim devices As New List(Of TreeNode)
        If TypeOf _x Is DeviceInXBinder Then
            devices.Add(TreeView1.SelectedNode)
        ElseIf TypeOf _x Is DeviceFamelyXBinder Then
            devices.AddRange(TreeView1.SelectedNode.Nodes.Cast(Of TreeNode))
        Else
            MessageBox.Show("Select a device or a family first!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        Dim s As String = ""
        For Each node In devices
            Dim din As New DeviceIn(node.Tag, New DeviceFamely(node.Parent.Tag, New DeviceType(node.Parent.Parent.Tag, New Manufacture(node.Parent.Parent.Parent.Tag))))
            Dim curve As New TimeAmparesCurve(din, Nothing, 0, 1, False, 1, Nothing, False)
            s &= din.Rating & " A:"
            For Each t In {0.4, 5.0}
                Dim zs = getMaxZsofDeviceByCurve(t, 230, 1, curve, din, Nothing)
                s &= "  " & t & " s " & If(zs > 0, Math.Round(zs, 2) & " Ω", "-")
            Next
            s &= vbNewLine
        Next
        MessageBox.Show(s, "Max Zs", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

End Class
