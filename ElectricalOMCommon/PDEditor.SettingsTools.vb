' Binds the settings tool strips and a few family and device buttons to the XML that the device or
' family selected in `_x` holds. `SettingsOwner` resolves that XML, and each Save button passes it
' to a `SetSettings*` writer and then to the matching `Fill*` reader, so the grid is rebuilt from
' what was actually stored. Clear buttons remove one `Settings` group and then refill its grid.
' Tolerance boxes and Auto buttons change only grid cells, which reach the XML on the next Save.
' Family check boxes write straight to the family binder, and the curve buttons copy XML between
' devices of one family.
Partial Public Class PDEditor

    ' The settings tool strips of the selected device or family: save a grid to the XML, clear a
    ' setting, put one tolerance on every row, set a setting's default step.

    ' The XML of the selected device or family; Nothing when a manufacturer or type is selected.
    Private Function SettingsOwner() As XElement
        ' A device is tested before a family, and any other kind of selection falls through to
        ' Nothing, which every caller here treats as "no owner" and stops on.
        If TypeOf _x Is DeviceInXBinder Then Return CType(_x, DeviceInXBinder).x
        If TypeOf _x Is DeviceFamelyXBinder Then Return CType(_x, DeviceFamelyXBinder).x
        Return Nothing
    End Function

    ''' <summary>
    ''' Callers pass the writer and reader of the same setting, for example `SetSettingsTr` with
    ''' `FillSettingsLT`. A mismatched pair would save one group and redisplay another.
    ''' </summary>
    Private Sub SaveSetting(save As Action(Of XElement), fill As Action(Of XElement))
        Dim x = SettingsOwner()
        If x Is Nothing Then
            MessageBox.Show("Select a device or a family first!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        ' The writers exit without touching the XML when their grid has no rows, so saving an
        ' empty grid keeps the stored setting. Only `ClearSetting` removes it.
        save(x)
        ' Refilling shows the stored result. Rows that the writer skipped because one of their
        ' first four cells was empty disappear from the grid, and after a Tr save the LT grid
        ' selects its first row again.
        fill(x)
    End Sub

    ' Removes Settings/<name> after confirmation and shows the empty grid.
    Private Sub ClearSetting(name As String, fill As Action(Of XElement))
        Dim x = SettingsOwner()
        ' `OrElse` short-circuits, so with nothing selected no confirmation appears and the method
        ' returns silently.
        If x Is Nothing OrElse MessageBox.Show("Please confirm...", "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) <> DialogResult.OK Then Return
        ' A group that is already missing is not an error, and the grid is refilled anyway.
        If x.Element("Settings") IsNot Nothing AndAlso x.Element("Settings").Element(name) IsNot Nothing Then x.Element("Settings").Element(name).Remove()
        ' The fill runs after removal, so the grid is emptied from the XML and not just cleared on
        ' screen.
        fill(x)
    End Sub

    ' Enter in a tolerance box writes its value in the Tmin (column 2) or Tmax (column 3) of every
    ' row of the grid; Save stores them.
    Private Sub ToleranceToRows(e As KeyEventArgs, box As ToolStripTextBox, grid As DataGridView, column As Integer)
        ' Every other key returns at once, so normal typing in the box is unaffected.
        If e.KeyCode <> Keys.Enter Then Return
        Dim t As Double
        ' Text that does not parse, or a negative value, is ignored without a message.
        If Not Double.TryParse(box.Text, t) OrElse t < 0 Then Return
        For Each r As DataGridViewRow In grid.Rows
            ' The grid's new-row line is skipped, so applying a tolerance never creates an extra
            ' row. The cell receives a Double, not the typed text.
            If Not r.IsNewRow Then r.Cells(column).Value = t
        Next
        ' This stops the Enter key from going on to the text box after the rows are updated.
        e.SuppressKeyPress = True
    End Sub

    ' Sets the Default step of a setting element from its box.
    Private Sub SetDefault(setting As XElement, box As ToolStripTextBox)
        If setting Is Nothing Then
            MessageBox.Show("Save the setting first!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        Dim v As Double
        ' Parsing only validates the input. The box text itself is stored, so "4" stays "4" in the
        ' attribute.
        If Not Double.TryParse(box.Text, v) Then Return
        ' `SetAttributeValue` creates `Default` when the element lacks it and overwrites it
        ' otherwise. The change is in memory only.
        setting.SetAttributeValue("Default", box.Text)
    End Sub

    Private Function SettingElement(group As String, item As String) As XElement
        Dim x = SettingsOwner()
        ' Each missing level gives Nothing. Only the first element named `item` under the group is
        ' returned, and that lookup can itself give Nothing.
        If x Is Nothing OrElse x.Element("Settings") Is Nothing OrElse x.Element("Settings").Element(group) Is Nothing Then Return Nothing
        Return x.Element("Settings").Element(group).Element(item)
    End Function

    Private Sub ToolStripButtonSaveIr_Click(sender As Object, e As EventArgs) Handles ToolStripButtonSaveIr.Click
        SaveSetting(AddressOf SetSettingsIr, AddressOf FillSettingsLC)
    End Sub
    Private Sub ToolStripButtonSaveTr_Click(sender As Object, e As EventArgs) Handles ToolStripButtonSaveTr.Click
        SaveSetting(AddressOf SetSettingsTr, AddressOf FillSettingsLT)
    End Sub
    Private Sub ToolStripButtonSaveIsd_Click(sender As Object, e As EventArgs) Handles ToolStripButtonSaveIsd.Click
        SaveSetting(AddressOf SetSettingsIsd, AddressOf FillSettingsSC)
    End Sub
    Private Sub ToolStripButtonSaveTsd_Click(sender As Object, e As EventArgs) Handles ToolStripButtonSaveTsd.Click
        SaveSetting(AddressOf SetSettingsTsd, AddressOf FillSettingsST)
    End Sub
    Private Sub ToolStripButtonSaveIi_Click(sender As Object, e As EventArgs) Handles ToolStripButtonSaveIi.Click
        SaveSetting(AddressOf SetSettingsIi, AddressOf FillSettingsIC)
    End Sub
    Private Sub ToolStripButtonSaveIg_Click(sender As Object, e As EventArgs) Handles ToolStripButtonSaveIg.Click
        SaveSetting(AddressOf SetSettingsIg, AddressOf FillSettingsGC)
    End Sub
    Private Sub ToolStripButtonSavetg_Click(sender As Object, e As EventArgs) Handles ToolStripButtonSavetg.Click
        SaveSetting(AddressOf SetSettingsTg, AddressOf FillSettingsGT)
    End Sub
    Private Sub ToolStripButtonSaveArms_Click(sender As Object, e As EventArgs) Handles ToolStripButtonSaveArms.Click
        SaveSetting(AddressOf SetSettingsARMS, AddressOf FillSettingsARMS)
    End Sub

    Private Sub ToolStripButtonClearIr_Click(sender As Object, e As EventArgs) Handles ToolStripButtonClearIr.Click
        ClearSetting("LCs", AddressOf FillSettingsLC)
    End Sub
    Private Sub ToolStripButtonClearTr_Click(sender As Object, e As EventArgs) Handles ToolStripButtonClearTr.Click
        ClearSetting("LTs", AddressOf FillSettingsLT)
    End Sub
    Private Sub ToolStripButtonClearIsd_Click(sender As Object, e As EventArgs) Handles ToolStripButtonClearIsd.Click
        ClearSetting("SCs", AddressOf FillSettingsSC)
    End Sub
    Private Sub ToolStripButtonClearTsd_Click(sender As Object, e As EventArgs) Handles ToolStripButtonClearTsd.Click
        ClearSetting("STs", AddressOf FillSettingsST)
    End Sub
    Private Sub ToolStripButtonClearIi_Click(sender As Object, e As EventArgs) Handles ToolStripButtonClearIi.Click
        ClearSetting("ICs", AddressOf FillSettingsIC)
    End Sub
    Private Sub ToolStripButtonClearIg_Click(sender As Object, e As EventArgs) Handles ToolStripButtonClearIg.Click
        ClearSetting("GCs", AddressOf FillSettingsGC)
    End Sub
    Private Sub ToolStripButtonCleartg_Click(sender As Object, e As EventArgs) Handles ToolStripButtonCleartg.Click
        ClearSetting("GTs", AddressOf FillSettingsGT)
    End Sub
    Private Sub ToolStripButtonClearArms_Click(sender As Object, e As EventArgs) Handles ToolStripButtonClearArms.Click
        ClearSetting("ARMSs", AddressOf FillSettingsARMS)
    End Sub

    Private Sub ToolStripTextBoxMinIr_KeyDown(sender As Object, e As KeyEventArgs) Handles ToolStripTextBoxMinIr.KeyDown
        ToleranceToRows(e, ToolStripTextBoxMinIr, DataGridViewLCV, 2)
    End Sub
    Private Sub ToolStripTextBoxMaxIr_KeyDown(sender As Object, e As KeyEventArgs) Handles ToolStripTextBoxMaxIr.KeyDown
        ToleranceToRows(e, ToolStripTextBoxMaxIr, DataGridViewLCV, 3)
    End Sub
    Private Sub ToolStripTextMinTr_KeyDown(sender As Object, e As KeyEventArgs) Handles ToolStripTextMinTr.KeyDown
        ToleranceToRows(e, ToolStripTextMinTr, DataGridViewLTV, 2)
    End Sub
    Private Sub ToolStripTextMaxTr_KeyDown(sender As Object, e As KeyEventArgs) Handles ToolStripTextMaxTr.KeyDown
        ToleranceToRows(e, ToolStripTextMaxTr, DataGridViewLTV, 3)
    End Sub
    Private Sub ToolStripTextBoxMinIsd_KeyDown(sender As Object, e As KeyEventArgs) Handles ToolStripTextBoxMinIsd.KeyDown
        ToleranceToRows(e, ToolStripTextBoxMinIsd, DataGridViewSC, 2)
    End Sub
    Private Sub ToolStripTextBoxMaxIsd_KeyDown(sender As Object, e As KeyEventArgs) Handles ToolStripTextBoxMaxIsd.KeyDown
        ToleranceToRows(e, ToolStripTextBoxMaxIsd, DataGridViewSC, 3)
    End Sub
    Private Sub ToolStripTextBoxMinTsd_KeyDown(sender As Object, e As KeyEventArgs) Handles ToolStripTextBoxMinTsd.KeyDown
        ToleranceToRows(e, ToolStripTextBoxMinTsd, DataGridViewST, 2)
    End Sub
    Private Sub ToolStripTextBoxMaxTsd_KeyDown(sender As Object, e As KeyEventArgs) Handles ToolStripTextBoxMaxTsd.KeyDown
        ToleranceToRows(e, ToolStripTextBoxMaxTsd, DataGridViewST, 3)
    End Sub
    Private Sub ToolStripTextBoxMinIi_KeyDown(sender As Object, e As KeyEventArgs) Handles ToolStripTextBoxMinIi.KeyDown
        ToleranceToRows(e, ToolStripTextBoxMinIi, DataGridViewIC, 2)
    End Sub
    Private Sub ToolStripTextBoxMaxIi_KeyDown(sender As Object, e As KeyEventArgs) Handles ToolStripTextBoxMaxIi.KeyDown
        ToleranceToRows(e, ToolStripTextBoxMaxIi, DataGridViewIC, 3)
    End Sub
    Private Sub ToolStripTextBoxMinIg_KeyDown(sender As Object, e As KeyEventArgs) Handles ToolStripTextBoxMinIg.KeyDown
        ToleranceToRows(e, ToolStripTextBoxMinIg, DataGridViewGC, 2)
    End Sub
    Private Sub ToolStripTextBoxMaxIg_KeyDown(sender As Object, e As KeyEventArgs) Handles ToolStripTextBoxMaxIg.KeyDown
        ToleranceToRows(e, ToolStripTextBoxMaxIg, DataGridViewGC, 3)
    End Sub
    Private Sub ToolStripTextBoxMinTg_KeyDown(sender As Object, e As KeyEventArgs) Handles ToolStripTextBoxMinTg.KeyDown
        ToleranceToRows(e, ToolStripTextBoxMinTg, DataGridViewGT, 2)
    End Sub
    Private Sub ToolStripTextBoxMaxTg_KeyDown(sender As Object, e As KeyEventArgs) Handles ToolStripTextBoxMaxTg.KeyDown
        ToleranceToRows(e, ToolStripTextBoxMaxTg, DataGridViewGT, 3)
    End Sub
    Private Sub ToolStripTextBoxARMSMinPer_KeyDown(sender As Object, e As KeyEventArgs) Handles ToolStripTextBoxARMSMinPer.KeyDown
        ToleranceToRows(e, ToolStripTextBoxARMSMinPer, DataGridViewARMS, 2)
    End Sub
    Private Sub ToolStripTextBoxARMSTmaxPer_KeyDown(sender As Object, e As KeyEventArgs) Handles ToolStripTextBoxARMSTmaxPer.KeyDown
        ToleranceToRows(e, ToolStripTextBoxARMSTmaxPer, DataGridViewARMS, 3)
    End Sub

    Private Sub ToolStripButtonSetIiDefault_Click(sender As Object, e As EventArgs) Handles ToolStripButtonSetIiDefault.Click
        SetDefault(SettingElement("ICs", "IC"), ToolStripTextBoxIiDefault)
    End Sub
    Private Sub ToolStripButtonSetIsdDefault_Click(sender As Object, e As EventArgs) Handles ToolStripButtonSetIsdDefault.Click
        SetDefault(SettingElement("SCs", "SC"), ToolStripTextBoxIsdDefault)
    End Sub
    Private Sub ToolStripButtonTsdDefault_Click(sender As Object, e As EventArgs) Handles ToolStripButtonTsdDefault.Click
        SetDefault(SettingElement("STs", "ST"), ToolStripTextBoxTsdDefault)
    End Sub
    ' The default of the LT selected in its grid.
    Private Sub ToolStripButtonSetTrDefault_Click(sender As Object, e As EventArgs) Handles ToolStripButtonSetTrDefault.Click
        ' With no current row the index is -1, and the new-row line has index `LTs.Count`. Both
        ' fall outside the range below, so `SetDefault` gets Nothing and asks for a save first.
        Dim i = If(DataGridViewLT.CurrentRow Is Nothing, -1, DataGridViewLT.CurrentRow.Index)
        SetDefault(If(i >= 0 AndAlso i < LTs.Count, LTs(i), Nothing), ToolStripTextBoxTrDefault)
    End Sub

    ' A fixed SC pick-up ("Fixed" = 1), as FillSettingsSC reads it.
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        ' While `underTreeSelect` is set, the change is not written back to the XML.
        If underTreeSelect Then Return
        Dim sc = SettingElement("SCs", "SC")
        ' An unchecked box writes "0" rather than removing the attribute. `FillSettingsSC` treats
        ' "0" and a missing attribute alike.
        If sc IsNot Nothing Then sc.SetAttributeValue("Fixed", If(CheckBox1.Checked, "1", "0"))
    End Sub

    ' Family flags, written back as the other family check boxes are (not while a selection fills them).
    Private Function SelectedFamily() As DeviceFamelyXBinder
        ' A selected device resolves to its own family, so the family flags can be edited from
        ' either level. Any other selection gives Nothing.
        If TypeOf _x Is DeviceInXBinder Then Return CType(_x, DeviceInXBinder).DeviceFamelyXBinder
        Return TryCast(_x, DeviceFamelyXBinder)
    End Function

    Private Sub CheckBoxUseBreakingTime_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxUseBreakingTime.CheckedChanged
        Dim f = SelectedFamily()
        ' This and the three handlers below write only when a family resolves and no tree
        ' selection is being filled. Otherwise the control changes on screen alone.
        If Not underTreeSelect AndAlso f IsNot Nothing Then f.UseBreakingTime = CheckBoxUseBreakingTime.Checked
    End Sub
    Private Sub NumericUpDownBreakingTime_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownBreakingTime.ValueChanged
        Dim f = SelectedFamily()
        If Not underTreeSelect AndAlso f IsNot Nothing Then f.BreakingTime = NumericUpDownBreakingTime.Value
    End Sub
    Private Sub NumericUpDownNonTrippingTime_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownNonTrippingTime.ValueChanged
        Dim f = SelectedFamily()
        If Not underTreeSelect AndAlso f IsNot Nothing Then f.NonTrippingTime = NumericUpDownNonTrippingTime.Value
    End Sub
    Private Sub CheckBoxMakeSC_I_ForTM_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxMakeSC_I_ForTM.CheckedChanged
        Dim f = SelectedFamily()
        If Not underTreeSelect AndAlso f IsNot Nothing Then f.SCasINST = CheckBoxMakeSC_I_ForTM.Checked
    End Sub

    ' The let-through energy and current-limiting curves of one device given to another.
    Private Shared Sub CopyLTCLTo(src As DeviceInXBinder, dst As DeviceInXBinder)
        ' A device copied onto itself would lose its curves, because the removal below would
        ' delete the very element that is about to be copied.
        If src Is dst OrElse src.x Is dst.x Then Return
        For Each n In {"LTEnergy", "CLimit"}
            ' The old curve is always removed first, so a curve the source lacks is also absent
            ' from the target afterwards.
            If dst.x.Element(n) IsNot Nothing Then dst.x.Element(n).Remove()
            ' The `XElement` copy constructor makes a deep copy, so later edits on one device do
            ' not change the other.
            If src.x.Element(n) IsNot Nothing Then dst.x.Add(New XElement(src.x.Element(n)))
        Next
    End Sub

    ' Copies the selected device's curves to the devices of its family that pass the filter.
    Private Sub CopyLTCLInFamily(pick As Func(Of DeviceInXBinder, DeviceInXBinder, Boolean), question As String)
        Dim d = TryCast(_x, DeviceInXBinder)
        If d Is Nothing Then
            MessageBox.Show("Select a device first!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        If MessageBox.Show(question, "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> DialogResult.OK Then Return
        Dim n = 0
        For Each other In d.DeviceFamelyXBinder.DeviceInXBinders
            ' `n` counts every device the filter accepts, and that count is reported below.
            If pick(d, other) Then CopyLTCLTo(d, other) : n += 1
        Next
        MessageBox.Show("Copied to " & n & " devices.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        ' Every other device of the family is picked by `Id`, so the selected device is left out.
        CopyLTCLInFamily(Function(d, o) o.Id <> d.Id, "Copy the let-through and current-limiting curves to all ratings of the family?")
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        ' Only strictly lower ratings are picked, so devices with an equal rating keep their
        ' curves.
        CopyLTCLInFamily(Function(d, o) o.Rating < d.Rating, "Copy the let-through and current-limiting curves to all lower ratings of the family?")
    End Sub

    ' First step of the copy to another family: the selected device is held; CopyLTCL runs when
    ' the target family or device is picked.
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        If TypeOf _x Is DeviceInXBinder Then
            ' Only the source is stored here, and nothing is copied yet. The flag is set after the
            ' modal message is closed.
            _newTypeToFix = _x
            MessageBox.Show("Select the target family")
            underCopyLTCL = True
        Else
            MessageBox.Show("Select a device first!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ' Auto: the grid gets one row per step from the min to the max value, labelled with its
    ' value, with the tolerances of the Min/Max boxes; Save stores them.
    Private Sub AutoRows(grid As DataGridView, minBox As ToolStripTextBox, maxBox As ToolStripTextBox, stepBox As ToolStripTextBox,
                         tminBox As ToolStripTextBox, tmaxBox As ToolStripTextBox)
        Dim a, b, st As Double
        If Not Double.TryParse(minBox.Text, a) OrElse Not Double.TryParse(maxBox.Text, b) OrElse
           Not Double.TryParse(stepBox.Text, st) OrElse st <= 0 OrElse b < a Then
            MessageBox.Show("Enter the min, max and step values.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        grid.Rows.Clear()
        ' The small epsilon absorbs floating-point error. For min 0, max 0.3 and step 0.1 the
        ' quotient is 2.9999999999999996, and the floor still gives 3, so four rows are made with
        ' 0.3 included.
        Dim n = CInt(Math.Floor((b - a) / st + 0.000001))
        For i = 0 To n
            ' Rounding to six places hides drift such as 0.1*3 = 0.30000000000000004, which
            ' becomes 0.3.
            Dim v = Math.Round(a + i * st, 6)
            ' The first two cells both get the step value, and the tolerance cells copy the
            ' current box text, or stay empty when no box is passed.
            grid.Rows.Add(v.ToString(), v.ToString(), If(tminBox Is Nothing, "", tminBox.Text), If(tmaxBox Is Nothing, "", tmaxBox.Text))
        Next
    End Sub

    Private Sub ToolStripButtonAutoIr_Click(sender As Object, e As EventArgs) Handles ToolStripButtonAutoIr.Click
        AutoRows(DataGridViewLCV, ToolStripTextBoxIrAutoMinValue, ToolStripTextBoxIrAutoMaxValue, ToolStripTextBoxIrAutoStep, ToolStripTextBoxMinIr, ToolStripTextBoxMaxIr)
    End Sub

    Private Sub ToolStripButtonAutoTr_Click(sender As Object, e As EventArgs) Handles ToolStripButtonAutoTr.Click
        ' Tr rows go into `DataGridViewLTV`, which shows only the LT currently selected, so a
        ' later Save writes them under that LT.
        AutoRows(DataGridViewLTV, ToolStripTextBoxTrAutoMinValue, ToolStripTextBoxTrAutoMaxValue, ToolStripTextBoxTrAutoStep, ToolStripTextMinTr, ToolStripTextMaxTr)
    End Sub

    Private Sub ToolStripButtonAutoIi_Click(sender As Object, e As EventArgs) Handles ToolStripButtonAutoIi.Click
        AutoRows(DataGridViewIC, ToolStripTextBoxIiAutoMinValue, ToolStripTextBoxIiAutoMaxValue, ToolStripTextBoxIiAutoStep, ToolStripTextBoxMinIi, ToolStripTextBoxMaxIi)
    End Sub

    ' Removes the Ii (IC) setting from every device of the selected family (or of the selected
    ' device's family).
    Private Sub RemoveFromAllInFamilyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RemoveFromAllInFamilyToolStripMenuItem.Click
        Dim f = SelectedFamily()
        If f Is Nothing Then
            MessageBox.Show("Select a family or a device first!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        If MessageBox.Show("Remove the Ii setting from all devices of the family?", "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) <> DialogResult.OK Then Return
        ' Only the device binders of the family are changed. The family's own XML is not touched
        ' by this loop.
        For Each d In f.DeviceInXBinders
            If d.x.Element("Settings") IsNot Nothing AndAlso d.x.Element("Settings").Element("ICs") IsNot Nothing Then d.x.Element("Settings").Element("ICs").Remove()
        Next
        Dim x = SettingsOwner()
        ' The grid is refilled from whatever owner is selected, so its Ii rows match the XML after
        ' the removal.
        If x IsNot Nothing Then FillSettingsIC(x)
    End Sub

End Class
