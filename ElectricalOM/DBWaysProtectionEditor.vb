' Edits a board's predefined way-protection rules: a grid with one row per way rule (protective
' device and RCD), incomer short-circuit, earth-fault and isolator settings, and an Icu value.
' init takes a db.PredefinedWays into _predefined: a mirror of _db._PredefWays when rules are
' enabled, otherwise a new one with defaults for the board type. It then fills the controls from
' it. Every handler then reads and writes _predefined, and most user edits mark the editor unsaved
' by setting _editor.isSave to "*". Grid row n always stands for _predefined._way_rules(n), so
' rows must be built by SetDg in list order after FixWayRulePossition has trimmed the list.
Imports ElectricalOMCommon

Public Class DBWaysProtectionEditor
    ''' <summary>
    ''' Board data taken from editor.this; its Nodes supply way positions and types, and its
    ''' voltages and DC flag feed the device selectors.
    ''' </summary>
    Friend _db As db
    Friend _editor As DBCircuitEditor
    ''' <summary>
    ''' Stays False while init sets controls, so the CheckBoxEnable, import and Icu handlers ignore
    ''' those changes. The incomer checkbox handlers do not test it and still run during init.
    ''' </summary>
    Private isInit As Boolean = False
    ''' <summary>
    ''' Working rule set edited by this control; handlers change this object, not _db._PredefWays.
    ''' </summary>
    Friend _predefined As db.PredefinedWays
    Public Sub init(ByVal editor As DBCircuitEditor)
        isInit = False
        _editor = editor
        _db = editor.this
        ' Rows are cleared before the enable check, so a board with rules disabled never shows
        ' rows left from an earlier init.
        dg.SuspendLayout()
        dg.Rows.Clear()
        dg.ResumeLayout()
        If (_db.EnableWayRules) Then
            'create a new instance of db.PredefinedWays from the db value
            _predefined = New db.PredefinedWays
            _predefined._mirror(_db._PredefWays)
        Else
            'create a default db.PredefinedWays
            _predefined = db.PredefinedWays._get_new_with_defs(_db.type)
        End If
        ' FixWayRulePossition must run before SetDg: it fills blank positions and drops surplus
        ' rules, so the rows built next line up one-to-one with _way_rules.
        If (_predefined._enable_way_rules) Then
            CheckBoxEnable.Checked = _predefined._enable_way_rules
            FixWayRulePossition()
            SetDg()
            ' An Icu of zero or less shows as an empty box; TextBoxIcu_TextChanged turns empty or
            ' invalid text back into 0.
            If (_predefined._Icu > 0) Then
                Me.TextBoxIcu.Text = _predefined._Icu.ToString
            Else
                Me.TextBoxIcu.Text = ""
            End If
            CheckBoxIncomerSC.Checked = _predefined._way_rule_in_sc
            CheckBoxIncomerEF.Checked = _predefined._way_rule_in_ef
            CheckBoxIncomerIsol.Checked = _predefined._way_rule_in_isol
            SetIncomerLabelsSC()
            SetIncomerLabelsEF()
            SetIncomerLabelIsol()
        Else
            Me.TextBoxIcu.Text = ""
            CheckBoxEnable.Checked = False
            LinkLabelSC.Tag = Nothing
            LinkLabelEF.Tag = Nothing
            LinkLabelIsol.Tag = Nothing
            CheckBoxEnable.Checked = False
            CheckBoxIncomerSC.Checked = False
            CheckBoxIncomerEF.Checked = False
            CheckBoxIncomerIsol.Checked = False
        End If
        ' Repeats the enable-state wiring of CheckBoxEnable_CheckedChanged, because that handler
        ' is skipped while isInit is False.
        dg.Enabled = CheckBoxEnable.Checked
        dg.Visible = CheckBoxEnable.Checked
        GroupBox1.Enabled = CheckBoxEnable.Checked
        ButtonApplyWayRules.Enabled = CheckBoxEnable.Checked
        ButtonImportFromSchematics.Enabled = CheckBoxEnable.Checked
        isInit = True
    End Sub

    ''' <summary>
    ''' The label reads "N/A" when the checkbox is off, the stored flag is off, or no device matches
    ''' the stored id. Otherwise it reads description, " | ", rating and "A", e.g.
    ''' "&lt;description&gt; | 63A" for a 63 A device.
    ''' </summary>
    Public Sub SetIncomerLabelsSC()
        If (CheckBoxIncomerSC.Checked) Then
            If (Not _predefined._way_rule_in_sc) Then
                LinkLabelSC.Text = "N/A"
            Else
                Dim din = ProjectData.getDeviceIn(_predefined._way_rule_in_sc_id, False)
                If (din IsNot Nothing) Then
                    LinkLabelSC.Text = din.DescriptionWithManufacturer & " | " & din.Rating & "A"
                Else
                    LinkLabelSC.Text = "N/A"
                End If
            End If
        Else
            LinkLabelSC.Text = "N/A"
        End If
    End Sub

    ''' <summary>
    ''' Same rules as the short-circuit label, except that an adjustable RCD shows only its
    ''' description, because its current comes from separately stored adjustment values.
    ''' </summary>
    Public Sub SetIncomerLabelsEF()
        If (CheckBoxIncomerEF.Checked) Then
            If (Not _predefined._way_rule_in_ef) Then
                LinkLabelEF.Text = "N/A"
            Else
                Dim din = ProjectData.getDeviceIn(_predefined._way_rule_in_ef_id, False)
                If (din IsNot Nothing) Then
                    If din.RCD_Adjustable Then
                        LinkLabelEF.Text = din.DescriptionWithManufacturer
                    Else
                        LinkLabelEF.Text = din.DescriptionWithManufacturer & " | " & din.Rating & "A"
                    End If

                Else
                    LinkLabelEF.Text = "N/A"
                End If
            End If
        Else
            LinkLabelEF.Text = "N/A"
        End If
    End Sub

    ''' <summary>
    ''' The stored id is the combined "item:value" string built in LinkLabelIsol_LinkClicked, shown
    ''' whole with "A" appended.
    ''' </summary>
    Public Sub SetIncomerLabelIsol()
        If (CheckBoxIncomerIsol.Checked) Then
            If (Not _predefined._way_rule_in_isol) Then
                LinkLabelIsol.Text = "N/A"
            Else
                LinkLabelIsol.Text = _predefined._way_rule_in_isol_id & "A"
            End If
        Else
            LinkLabelIsol.Text = "N/A"
        End If
    End Sub

    ''' <summary>
    ''' Builds five columns per rule: position, protect flag, device text, RCD flag and RCD text;
    ''' unchecked device columns show "N/A". An adjustable device with settings gets "
    ''' (Adj:&lt;Ir&gt;A)" added, with Ir computed by getIr from the stored settings.
    ''' </summary>
    Public Sub SetDg()
        dg.SuspendLayout()
        dg.Rows.Clear()
        If (CheckBoxEnable.Checked AndAlso _predefined IsNot Nothing AndAlso _predefined._way_rules IsNot Nothing) Then
            Dim i As Integer = 0
            For Each w In _predefined._way_rules
                ' A rule with no position borrows the position of the node at the same index, for
                ' display only; the rule itself is not changed here.
                dg.Rows.Add(If(w.WaysPosition Is Nothing AndAlso _db.Nodes.Count > i, CType(_db.Nodes.Item(i), element).WaysPosition, w.WaysPosition), w.Protect, If(w.Protect, w.DeviceIn.DescriptionWithManufacturer & " | " & w.DeviceIn.Rating & "A" & If(w.DeviceIn.IsAdjustable AndAlso w.DeviceSettings IsNot Nothing, " (Adj:" & w.DeviceIn.getIr(w.DeviceSettings, False, False).ToString & "A)", ""), "N/A"), w.HasRCD, If(w.HasRCD, w.RCDDeviceIn.DescriptionWithManufacturer & If(w.RCDDeviceIn.RCD_Adjustable, "", " | " & w.RCDDeviceIn.Rating & "A"), "N/A"))
                i += 1
            Next
        End If
        dg.ResumeLayout()
    End Sub

    ''' <summary>
    ''' A rule whose position is blank or "N/A" takes the position and type of the node at the same
    ''' index. Such a rule with no matching node is removed. Example: 5 rules and 3 nodes with rules
    ''' 3 and 4 blank removes both, while a rule 4 with a position would stay.
    ''' </summary>
    Public Sub FixWayRulePossition()
        If (_predefined IsNot Nothing AndAlso _predefined._way_rules IsNot Nothing) Then
            Dim todel As New List(Of db.WayRule)
            Dim i As Integer = 0
            For Each r In _predefined._way_rules
                If (String.IsNullOrWhiteSpace(r.WaysPosition) OrElse r.WaysPosition = "N/A") Then
                    If (i < _db.Nodes.Count) Then
                        Dim e = CType(_db.Nodes.Item(i), element)
                        r.WaysPosition = e.WaysPosition
                        r.WayType = e.type
                    Else
                        todel.Add(r)
                    End If
                End If
                i += 1
            Next
            ' Removal waits until after the loop, because removing from _way_rules inside its own
            ' For Each would break the enumeration.
            For Each r In todel
                _predefined._way_rules.Remove(r)
            Next
        End If
    End Sub

    Private Sub CheckBoxEnable_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxEnable.CheckedChanged
        If isInit Then
            dg.Enabled = CheckBoxEnable.Checked
            dg.Visible = CheckBoxEnable.Checked
            GroupBox1.Enabled = CheckBoxEnable.Checked
            ButtonApplyWayRules.Enabled = CheckBoxEnable.Checked
            ButtonImportFromSchematics.Enabled = CheckBoxEnable.Checked
            _predefined._enable_way_rules = CheckBoxEnable.Checked
            ' Switching rules on with an empty rule list imports straight away; the import then
            ' skips its confirmation because the count is 0.
            If CheckBoxEnable.Checked AndAlso _predefined IsNot Nothing AndAlso _predefined._way_rules IsNot Nothing AndAlso _predefined._way_rules.Count = 0 Then
                ButtonImportFromSchematics_Click(sender, e)
            End If
            _editor.isSave = "*"
        End If
    End Sub

    ''' <summary>
    ''' Columns are 1 protect checkbox, 2 device link, 3 RCD checkbox and 4 RCD link.
    ''' EditedFormattedValue is read because at CellContentClick time a checkbox cell's new state is
    ''' not yet committed to Value.
    ''' </summary>
    Private Sub dg_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dg.CellContentClick
        If (e.RowIndex >= 0 AndAlso e.ColumnIndex = 2) Then
            ' "N/A" in the device column means protection is off, so a device can be chosen only
            ' after ticking column 1.
            If (dg.Rows(e.RowIndex).Cells(2).EditedFormattedValue = "N/A") Then
                MessageBox.Show("Please check the protection first!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            Dim wr = _predefined._way_rules(e.RowIndex)
            Dim f As New CircuitDetailsPDSelection
            ' The selector opens on the rule's current device, settings, poles and RCBO type;
            ' three-phase ways use the board's three-phase voltage, all others the phase voltage.
            f.ProtectiveDeviceSelectorControl1.Init(_editor.new_main, wr.WayType, _db.DC, If(wr.WayType = db.EnumType.ThreePhase, _db.VoltsThreePhase, _db.VoltsPhase), wr.Poles, wr.DeviceIn, wr.DeviceSettings, pdselector2.EnumSelectionType.PDSelection, 1, 1, 1, wr.RCBO_Type, 1, 1, 1, False, False)
            f.CheckBoxUse.Checked = True
            f.CheckBoxUse.Visible = False
            f.ProtectiveDeviceSelectorControl1.CheckBoxCurrentLimiting.Visible = False

            If (f.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                wr.Protect = True
                wr.DeviceId = f.ProtectiveDeviceSelectorControl1._DeviceIn.Id
                ' Settings are copied from the selector's chosen device rather than kept as the
                ' dialog's own object.
                wr.DeviceSettings = DeviceIn.CopySettings(f.ProtectiveDeviceSelectorControl1._DeviceIn, f.ProtectiveDeviceSelectorControl1._DeviceSettings, True)
                wr.RCBO_Type = f.ProtectiveDeviceSelectorControl1._rcbo_type
                wr.Poles = f.ProtectiveDeviceSelectorControl1.ComboBoxPoles.SelectedItem
                ' Same text format as SetDg, so a refreshed cell matches a rebuilt grid.
                dg.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = wr.DeviceIn.DescriptionWithManufacturer & " | " & wr.DeviceIn.Rating & "A" & If(wr.DeviceIn.IsAdjustable AndAlso wr.DeviceSettings IsNot Nothing, " (Adj:" & wr.DeviceIn.getIr(wr.DeviceSettings, False, False).ToString & "A)", "")
                _editor.isSave = "*"
            End If
        ElseIf e.RowIndex >= 0 AndAlso e.ColumnIndex = 1 Then
            Dim wr = _predefined._way_rules(e.RowIndex)
            ' Unticking keeps the stored device, so ticking again restores its text without
            ' reopening the selector.
            wr.Protect = CType(dg.Rows(e.RowIndex).Cells(e.ColumnIndex).EditedFormattedValue, Boolean)
            If wr.Protect Then
                dg.Rows(e.RowIndex).Cells(2).Value = wr.DeviceIn.DescriptionWithManufacturer & " | " & wr.DeviceIn.Rating & "A" & If(wr.DeviceIn.IsAdjustable AndAlso wr.DeviceSettings IsNot Nothing, " (Adj:" & wr.DeviceIn.getIr(wr.DeviceSettings, False, False).ToString & "A)", "")
            Else
                dg.Rows(e.RowIndex).Cells(2).Value = "N/A"
            End If
            _editor.isSave = "*"
        ElseIf e.RowIndex >= 0 AndAlso e.ColumnIndex = 4 Then
            If (dg.Rows(e.RowIndex).Cells(4).EditedFormattedValue = "N/A") Then
                MessageBox.Show("Please check the RCD first!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            Dim wr = _predefined._way_rules(e.RowIndex)
            Dim f As New CircuitDetailsPDSelection
            ' The RCD selector opens with the rule's stored adjustment values (In, IΔn, seconds),
            ' so an adjustable RCD shows its current settings.
            f.ProtectiveDeviceSelectorControl1.Init(_editor.new_main, wr.WayType, _db.DC, If(wr.WayType = db.EnumType.ThreePhase, _db.VoltsThreePhase, _db.VoltsPhase), wr.RCD_Type, wr.RCDDeviceIn, Nothing, pdselector2.EnumSelectionType.RCD, 1, 1, 1, wr.RCD_Type, wr.RCD_AdjIn, wr.RCD_AdjIDn, wr.RCD_AdjSec, False, False)
            f.CheckBoxUse.Checked = True
            f.CheckBoxUse.Visible = False
            f.ProtectiveDeviceSelectorControl1.CheckBoxCurrentLimiting.Visible = False

            If (f.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                wr.HasRCD = True
                wr.RCDId = f.ProtectiveDeviceSelectorControl1._DeviceIn.Id
                wr.RCD_Type = f.ProtectiveDeviceSelectorControl1.ComboBoxRCD_TYPE.SelectedItem
                ' Adjustment values are stored only for an adjustable RCD; choosing a fixed one
                ' leaves the earlier values on the rule.
                If f.ProtectiveDeviceSelectorControl1._DeviceIn.RCD_Adjustable Then
                    wr.RCD_AdjIn = f.ProtectiveDeviceSelectorControl1.NumericUpDownRCDAdjIn.Value
                    wr.RCD_AdjIDn = f.ProtectiveDeviceSelectorControl1.NumericUpDownRCDAdjIDn.Value
                    wr.RCD_AdjSec = f.ProtectiveDeviceSelectorControl1.NumericUpDownRCDAdj_Sec.Value
                End If
                dg.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = wr.RCDDeviceIn.DescriptionWithManufacturer & If(wr.RCDDeviceIn.RCD_Adjustable, "", " | " & wr.RCDDeviceIn.Rating & "A")
                _editor.isSave = "*"
            End If
        ElseIf e.RowIndex >= 0 AndAlso e.ColumnIndex = 3 Then
            Dim wr = _predefined._way_rules(e.RowIndex)
            ' As with protection, unticking keeps the stored RCD for later re-ticking.
            wr.HasRCD = CType(dg.Rows(e.RowIndex).Cells(e.ColumnIndex).EditedFormattedValue, Boolean)
            If wr.HasRCD Then
                dg.Rows(e.RowIndex).Cells(4).Value = wr.RCDDeviceIn.DescriptionWithManufacturer & If(wr.RCDDeviceIn.RCD_Adjustable, "", " | " & wr.RCDDeviceIn.Rating & "A")
            Else
                dg.Rows(e.RowIndex).Cells(4).Value = "N/A"
            End If
            _editor.isSave = "*"
        End If
    End Sub

    ''' <summary>
    ''' Runs only when the editor's Button1 is enabled. applyWayRules is set around PerformClick,
    ''' which runs the click handler at once, so that handler can tell this request apart from a
    ''' normal click; the flag is cleared afterwards.
    ''' </summary>
    Private Sub ButtonApplyWayRules_Click(sender As Object, e As EventArgs) Handles ButtonApplyWayRules.Click
        If (_editor.Button1.Enabled) Then
            _editor.applyWayRules = True
            _editor.Button1.PerformClick()
            _editor.applyWayRules = False
        End If
    End Sub

    ''' <summary>
    ''' The stored flag follows the checkbox even while no device is chosen; the label then stays
    ''' "N/A".
    ''' </summary>
    Private Sub CheckBoxIncomerSC_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxIncomerSC.CheckedChanged
        LinkLabelSC.Enabled = CheckBoxIncomerSC.Checked
        _predefined._way_rule_in_sc = CheckBoxIncomerSC.Checked
        SetIncomerLabelsSC()
        _editor.isSave = "*"
    End Sub

    Private Sub CheckBoxIncomerEF_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxIncomerEF.CheckedChanged
        LinkLabelEF.Enabled = CheckBoxIncomerEF.Checked
        _predefined._way_rule_in_ef = CheckBoxIncomerEF.Checked
        SetIncomerLabelsEF()
        _editor.isSave = "*"
    End Sub

    Private Sub CheckBoxIncomerIsol_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxIncomerIsol.CheckedChanged
        LinkLabelIsol.Enabled = CheckBoxIncomerIsol.Checked
        _predefined._way_rule_in_isol = CheckBoxIncomerIsol.Checked
        SetIncomerLabelIsol()
        _editor.isSave = "*"
    End Sub

    ''' <summary>
    ''' The stored id is split on ":"; part 0 selects the combo item and part 1 sets the numeric
    ''' value. If no item ends up selected, because there is no id or the stored text is not in the
    ''' list, the first item is used. On OK the same "item:value" form is written back.
    ''' </summary>
    Private Sub LinkLabelIsol_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabelIsol.LinkClicked
        Dim f As New IsolatorEdit
        If _predefined._way_rule_in_isol_id IsNot Nothing Then
            f.IsolatorEditorControl1.NumericUpDown1.Value = _predefined._way_rule_in_isol_id.ToString.Split(":")(1)
            f.IsolatorEditorControl1.ComboBox12.SelectedItem = _predefined._way_rule_in_isol_id.ToString.Split(":")(0)
        End If
        If f.IsolatorEditorControl1.ComboBox12.SelectedItem Is Nothing Then
            f.IsolatorEditorControl1.ComboBox12.SelectedIndex = 0
        End If
        If (f.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            _predefined._way_rule_in_isol_id = f.IsolatorEditorControl1.ComboBox12.SelectedItem & ":" & f.IsolatorEditorControl1.NumericUpDown1.Value
            SetIncomerLabelIsol()
            _editor.isSave = "*"
        End If
    End Sub

    ''' <summary>
    ''' The short-circuit incomer uses the board's own type and getVoltsForPDSelection voltage, not
    ''' a way's type. On OK it stores device id, copied settings, RCBO type and poles, and sets the
    ''' flag.
    ''' </summary>
    Private Sub LinkLabelSC_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabelSC.LinkClicked
        Dim f As New CircuitDetailsPDSelection
        f.ProtectiveDeviceSelectorControl1.Init(_editor.new_main, _db.type, _db.DC, _db.getVoltsForPDSelection, _predefined._in_poles, ProjectData.getDeviceIn(_predefined._way_rule_in_sc_id, False), _predefined._in_device_settings, pdselector2.EnumSelectionType.PDSelection, 1, 1, 1, _predefined._in_rcbo_type, 1, 1, 1, False, False)
        f.CheckBoxUse.Checked = True
        f.CheckBoxUse.Visible = False
        f.ProtectiveDeviceSelectorControl1.CheckBoxCurrentLimiting.Visible = False
        If (f.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            _predefined._way_rule_in_sc = True
            _predefined._way_rule_in_sc_id = f.ProtectiveDeviceSelectorControl1._DeviceIn.Id
            _predefined._in_device_settings = DeviceIn.CopySettings(f.ProtectiveDeviceSelectorControl1._DeviceIn, f.ProtectiveDeviceSelectorControl1._DeviceSettings, True)
            _predefined._in_rcbo_type = f.ProtectiveDeviceSelectorControl1._rcbo_type
            _predefined._in_poles = f.ProtectiveDeviceSelectorControl1.ComboBoxPoles.SelectedItem
            SetIncomerLabelsSC()
            _editor.isSave = "*"
        End If
    End Sub

    ''' <summary>
    ''' The RCD type is passed both as the selector's poles value and as its RCD type. On OK the
    ''' adjustment values are kept only for an adjustable RCD, as with way RCDs.
    ''' </summary>
    Private Sub LinkLabelEF_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabelEF.LinkClicked
        Dim f As New CircuitDetailsPDSelection
        f.ProtectiveDeviceSelectorControl1.Init(_editor.new_main, _db.type, _db.DC, _db.getVoltsForPDSelection, _predefined._in_rcd_type, ProjectData.getDeviceIn(_predefined._way_rule_in_ef_id, False), Nothing, pdselector2.EnumSelectionType.RCD, 1, 1, 1, _predefined._in_rcd_type, _predefined._in_rcd_In, _predefined._in_rcd_IDN, _predefined._in_rcd_adj_sec, False, False)
        f.CheckBoxUse.Checked = True
        f.CheckBoxUse.Visible = False
        f.ProtectiveDeviceSelectorControl1.CheckBoxCurrentLimiting.Visible = False
        If (f.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            _predefined._way_rule_in_ef = True
            _predefined._way_rule_in_ef_id = f.ProtectiveDeviceSelectorControl1._DeviceIn.Id
            _predefined._in_rcd_type = f.ProtectiveDeviceSelectorControl1.ComboBoxRCD_TYPE.SelectedItem
            If f.ProtectiveDeviceSelectorControl1._DeviceIn.RCD_Adjustable Then
                _predefined._in_rcd_In = f.ProtectiveDeviceSelectorControl1.NumericUpDownRCDAdjIn.Value
                _predefined._in_rcd_IDN = f.ProtectiveDeviceSelectorControl1.NumericUpDownRCDAdjIDn.Value
                _predefined._in_rcd_adj_sec = f.ProtectiveDeviceSelectorControl1.NumericUpDownRCDAdj_Sec.Value
            End If
            SetIncomerLabelsEF()
            _editor.isSave = "*"
        End If
    End Sub

    ''' <summary>
    ''' Confirmation is asked only when rules already exist; any answer but No goes ahead. The grid
    ''' is then rebuilt from the imported list. The isInit guard keeps the call from
    ''' CheckBoxEnable_CheckedChanged from firing during init.
    ''' </summary>
    Private Sub ButtonImportFromSchematics_Click(sender As Object, e As EventArgs) Handles ButtonImportFromSchematics.Click
        If Me.isInit Then
            If (_predefined Is Nothing OrElse _predefined._way_rules Is Nothing OrElse _predefined._way_rules.Count <= 0 OrElse MessageBox.Show("The import operation will overwtite the existing predefined ways with the ways settings from the Schematics area. Are you sure you want to proceed?", "Confirm Import", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.No) Then
                ImportWayRulesFromSchematics(_db)
                SetDg()
                _editor.isSave = "*"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Any text that does not parse, or parses to zero or less, stores 0, which init later shows as
    ''' an empty box. Example: "25" stores 25; "-3" or "abc" store 0.
    ''' </summary>
    Private Sub TextBoxIcu_TextChanged(sender As Object, e As EventArgs) Handles TextBoxIcu.TextChanged
        If Me.isInit Then
            Dim d As Double
            If Double.TryParse(Me.TextBoxIcu.Text, d) AndAlso d > 0 Then
                _predefined._Icu = d
            Else
                _predefined._Icu = 0
            End If
            _editor.isSave = "*"
        End If
    End Sub
End Class
