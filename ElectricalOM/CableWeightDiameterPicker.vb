''' <summary>
''' Shows a picker dialog that lists the cable types of a shared lookup table in a combo box. Once a
''' type is chosen, it fills a grid with one row per key of that type. The table is built lazily by
''' the load_cable_weight_diameter module. A caller may set SelectedCable before showing the form so
''' Load reselects that entry, which raises SelectedIndexChanged and fills the grid. Double-clicking
''' a row or pressing OK closes with DialogResult.OK, and Cancel closes with DialogResult.Cancel.
''' </summary>
Public Class CableWeightDiameterPicker
    Friend SelectedCable As String
    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub CableWeightDiameterPicker_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim dic As Dictionary(Of String, Dictionary(Of Double, Double())) = load_cable_weight_diameter.get_cable_diameter_weight
        For Each key As String In dic.Keys
            ComboBox1.Items.Add(key)
        Next

        'set  selection in case of cable change
        If (SelectedCable IsNot Nothing) Then
            ' IndexOf returns -1 when SelectedCable is not a key of the table, so nothing is
            ' preselected and the grid stays empty.
            Dim n As Integer = ComboBox1.Items.IndexOf(SelectedCable)
            If n >= 0 Then
                ComboBox1.SelectedIndex = n
            End If
        End If
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        If Not ComboBox1.SelectedItem Is Nothing Then
            Dim dic As Dictionary(Of String, Dictionary(Of Double, Double())) = load_cable_weight_diameter.get_cable_diameter_weight
            For Each key As Double In dic.Item(ComboBox1.SelectedItem.ToString).Keys
                ' Each row shows the key, then element 1, then element 0 of the stored pair, so
                ' for "PVC/S" the key 2.5 gives the row 2.5, 3.65, 35.
                DataGridView1.Rows.Add(key, dic.Item(ComboBox1.SelectedItem.ToString)(key)(1), dic.Item(ComboBox1.SelectedItem.ToString)(key)(0))
            Next
        End If
    End Sub

    Private Sub DataGridView1_CellDoubleClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        ' close winodw with a DialogResult OK
        If Not ComboBox1.SelectedItem Is Nothing Then
            If DataGridView1.SelectedRows.Count > 0 Then
                OK_Button.PerformClick()
            End If
        End If
    End Sub

End Class

Module load_cable_weight_diameter
    Public Cable_Diameter_Weight As Dictionary(Of String, Dictionary(Of Double, Double()))
    Public Function get_cable_diameter_weight() As Dictionary(Of String, Dictionary(Of Double, Double()))
        ' The table is built only on the first call, and later calls return the same instance held
        ' in the public module field.
        If Cable_Diameter_Weight Is Nothing Then
            ' fill it once put on moduler level
            Cable_Diameter_Weight = New Dictionary(Of String, Dictionary(Of Double, Double()))

            Dim dic As New Dictionary(Of Double, Double())
            ' The inner dictionary is registered before it is filled, and the entries below still
            ' land in the table because the outer dictionary holds the same reference.
            Cable_Diameter_Weight.Add("PVC/S", dic)
            dic.Add(1, {17, 2})
            dic.Add(1.5, {22, 3})
            dic.Add(2.5, {35, 3.65})
            dic.Add(4, {53, 4.2})
            dic.Add(6, {74, 4.75})
            dic.Add(10, {120, 6.3})
            dic.Add(16, {180, 7.1})
            dic.Add(25, {280, 8.9})
            dic.Add(35, {380, 9.95})
            dic.Add(50, {510, 11.7})
            dic.Add(70, {720, 13.35})
            dic.Add(95, {990, 15.6})
            dic.Add(120, {1200, 17.2})
            dic.Add(150, {1500, 19.1})
            dic.Add(185, {1900, 21.3})
            dic.Add(240, {2500, 24.3})
            dic.Add(300, {3049, 27.05})
            dic.Add(400, {3950, 30.35})
            dic.Add(500, {4950, 33})
            dic.Add(630, {6350, 38.1})
        End If
        Return Cable_Diameter_Weight
    End Function
End Module
