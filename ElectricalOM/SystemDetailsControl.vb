''' <summary>
''' Edits one premises-settings object: init copies its values into the controls and Save writes the
''' control state back, so init must run first, because Save reads PremisesSetting and the lists
''' filled there. Every change handler goes through RaiseEventChange, which raises OnChangeValue to
''' the host unless the underInit flag is set while the control fills itself. The diversity combo
''' works in one of two modes. Under the AS/NZS 3000 regime it lists four fixed demand methods that
''' map to the ASNZSDemandMethods keys, and Button1 opens the energy-areas dialog. Otherwise it
''' lists a fixed first entry followed by the shared template library, and a stored template that is
''' missing from the library or has different factors is inserted at the front as the board's own
''' copy.
''' </summary>
Public Class SystemDetailsControl
    Friend PremisesSetting As ElectricalOMCommon.PremisesSettings
    Friend edit_supply As editsupply = Nothing
    Friend edit_DB As Object

    Dim _PremisesSettingEnum As ElectricalOMCommon.PremisesSettings.EnumPremisesType
    ''' <summary>
    ''' Parallel to ComboBoxInstallationType's items, so combo index i means premimisedTypes(i); the
    ''' ASNZS3000 type is left out unless that regime is active.
    ''' </summary>
    Private premimisedTypes As New List(Of ElectricalOMCommon.PremisesSettings.EnumPremisesType)


    ''' <summary>
    ''' Combo index k above 0 maps to _templates(k - 1); index 0 is the fixed table entry and has no
    ''' template.
    ''' </summary>
    Private _templates As New List(Of ElectricalOMCommon.DiversityTemplate)
    ''' <summary>
    ''' Compared by reference (Is) both to tag its combo entry and, in Button1_Click, to decide
    ''' whether the selection should follow the library.
    ''' </summary>
    Private _ownCopy As ElectricalOMCommon.DiversityTemplate 'board's own earlier factor set, kept in the list when the stored template has no genuine counterpart

    ''' <summary>
    ''' While True, RaiseEventChange returns without notifying the host, so changes made by code are
    ''' not reported as user edits.
    ''' </summary>
    Private underInit As Boolean

    ''' <summary>
    ''' The order matches the four combo entries added in LoadDiversityCombo, so a combo index
    ''' indexes this array directly.
    ''' </summary>
    Private ReadOnly ASNZSDemandMethods() As String = {"AS_C1C2", "AS_C3", "AS_C4", "AS_ASSESS"}
    ''' <summary>
    ''' These three arrays hold the values from init until the energy-areas dialog replaces them;
    ''' Save writes them back only under AS/NZS 3000.
    ''' </summary>
    Private EnergyUses() As Integer
    Private EnergyAreas() As Double
    Private EnergyVAPerArea() As Double

    Public Sub init(ps As ElectricalOMCommon.PremisesSettings, dc As Boolean)

        SetLang()

        If ElectricalOMCommon.GlobalData.CoreRegulation <> ElectricalOMCommon.GlobalData.EnumCoreRegulation.EDS_08_51 AndAlso Not ElectricalOMCommon.GlobalData.IsASNZS3000 Then GroupBox3.Visible = False
        Button1.Enabled = Not ElectricalOMCommon.GlobalData.IsASNZS3000
        If ElectricalOMCommon.GlobalData.CoreRegulation = ElectricalOMCommon.GlobalData.EnumCoreRegulation.EDS_08_53_UKEner Then GroupBox2.Visible = False

        ' The combo and premimisedTypes are filled only on the first init, so repeated calls do
        ' not duplicate entries.
        If ComboBoxInstallationType.Items.Count = 0 Then
            For Each rt As ElectricalOMCommon.PremisesSettings.EnumPremisesType In [Enum].GetValues(GetType(ElectricalOMCommon.PremisesSettings.EnumPremisesType))
                If rt = ElectricalOMCommon.PremisesSettings.EnumPremisesType.ASNZS3000 AndAlso Not ElectricalOMCommon.GlobalData.IsASNZS3000 Then Continue For
                ComboBoxInstallationType.Items.Add(ElectricalOMCommon.PremisesSettings.getPremiseTypeDescription(rt))
                premimisedTypes.Add(rt)
            Next
        End If
        ' Setting the controls below fires their change handlers; the flag keeps those from
        ' raising OnChangeValue.
        underInit = True

        PremisesSetting = ps
        _PremisesSettingEnum = ps.PremisesType
        EnergyUses = ps.ASNZSEnergyUses
        EnergyAreas = ps.ASNZSEnergyAreas
        EnergyVAPerArea = ps.ASNZSEnergyVAPerArea
        TextBoxDescription.Text = ps.PremisesTypeDescription
        TextBoxAreaDescription.Text = ps.Area

        ' A stored type missing from the list, such as ASNZS3000 outside that regime, gives -1 and
        ' falls back to Offices.
        Dim r As Integer = premimisedTypes.IndexOf(ps.PremisesType)
        ComboBoxInstallationType.SelectedIndex = If(r >= 0, r, premimisedTypes.IndexOf(ElectricalOMCommon.PremisesSettings.EnumPremisesType.Offices))
        NumericUpDownLevel.Value = PremisesSetting.Level


        If dc Then
            RadioButton50V.Text = "120 V DC"
            RadioButton25V.Text = "60 V DC"
        Else
            RadioButton50V.Text = "50 V AC"
            RadioButton25V.Text = "25 V AC"
        End If

        If ps.TouchVoltageSetting = ElectricalOMCommon.PremisesSettings.EnumTouchVoltage.TV_50 Then
            RadioButton50V.Checked = True
        Else
            RadioButton25V.Checked = True
        End If

        ' followLibrary False keeps a stored template whose factors differ from the library's as
        ' the board's own entry, rather than replacing it with the library version.
        LoadDiversityCombo(ps.DiversityTemplate, False)

        underInit = False
    End Sub

    Public Sub Save()
        PremisesSetting.PremisesTypeDescription = TextBoxDescription.Text
        PremisesSetting.Area = TextBoxAreaDescription.Text
        PremisesSetting.Level = NumericUpDownLevel.Value
        PremisesSetting.PremisesType = premimisedTypes(ComboBoxInstallationType.SelectedIndex)

        If RadioButton50V.Checked Then
            PremisesSetting.TouchVoltageSetting = ElectricalOMCommon.PremisesSettings.EnumTouchVoltage.TV_50
        Else
            PremisesSetting.TouchVoltageSetting = ElectricalOMCommon.PremisesSettings.EnumTouchVoltage.TV_25
        End If

        If ElectricalOMCommon.GlobalData.IsASNZS3000 Then
            ' Math.Max turns an empty selection of -1 into 0, the "AS_C1C2" key.
            PremisesSetting.DiversitySettingsKey = ASNZSDemandMethods(Math.Max(ComboBox1.SelectedIndex, 0))
            PremisesSetting.ASNZSEnergyUses = EnergyUses
            PremisesSetting.ASNZSEnergyAreas = EnergyAreas
            PremisesSetting.ASNZSEnergyVAPerArea = EnergyVAPerArea
        Else
            PremisesSetting.DiversitySettingsKey = "0"
            ' Index 0 stores Nothing for the fixed table; for example, index 2 stores a clone of
            ' _templates(1) rather than the list entry itself.
            PremisesSetting.DiversityTemplate = If(ComboBox1.SelectedIndex <= 0, Nothing, _templates(ComboBox1.SelectedIndex - 1).Clone)
        End If
    End Sub

    ''' <summary>
    ''' Designer texts are replaced only for the "_en" language; any other language keeps them.
    ''' </summary>
    Private Sub SetLang()
        If ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
            Me.Text = "Premises settings"
            GroupBox1.Text = "Premises type"
            GroupBox2.Text = "Maximum touch voltage"
            GroupBox3.Text = "Diversity calculation method"
            GroupBoxDescription.Text = "Location / Description of the installation"
            Label2.Text = "Location"
            Label3.Text = "Description"
            GroupBoxLevel.Text = "Level"

        End If
    End Sub

    Private Sub LoadDiversityCombo(selected As ElectricalOMCommon.DiversityTemplate, followLibrary As Boolean)
        ' The caller's flag is saved and restored, so a call from init leaves it True, while the
        ' clear and reselect here raise no change event.
        Dim previousUnderInit = underInit
        underInit = True

        ComboBox1.Items.Clear()


        If ElectricalOMCommon.GlobalData.IsASNZS3000 Then
            ComboBox1.Items.AddRange(New Object() {"AS/NZS 3000 Appendix C - calculation (Tables C1 / C2)", "AS/NZS 3000 Table C3 - energy demand", "AS/NZS 3000 Table C4 - switchboard diversity", "Assessment - circuit diversity factors"})
            ' A missing or unknown demand method gives IndexOf -1, which Math.Max turns into the
            ' first entry.
            ComboBox1.SelectedIndex = Math.Max(0, Array.IndexOf(ASNZSDemandMethods, If(PremisesSetting Is Nothing, "", PremisesSetting.ASNZSDemandMethod)))
            ' The energy-areas button is enabled only for the Table C3 method, index 1.
            Button1.Enabled = ComboBox1.SelectedIndex = Array.IndexOf(ASNZSDemandMethods, "AS_C3")
            underInit = previousUnderInit
            Return
        End If

        ' the board's template list: the shared library; a template unknown to the library - a board's earlier version - is kept in the list as "its own"
        _templates.Clear()
        _ownCopy = Nothing
        Try
            ' If loading fails, a warning is shown and the list stays empty, leaving the fixed
            ' entry and possibly the stored template.
            _templates.AddRange(ElectricalOMCommon.DiversityTemplate.LoadLibrary())
        Catch ex As Exception
            MessageBox.Show("The diversity templates could not be read:" & vbCrLf & ex.Message, "Diversity templates", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

        Dim current As Integer = 0 'position in the combo - 0 is Table H2
        Dim currentTag As String = ""
        If selected IsNot Nothing Then
            ' Example: a match at library index 2 with the same factors gives current 2, then
            ' combo index 3 after the fixed entry; no match inserts the template at 0, giving
            ' combo index 1 with a tag.
            current = _templates.FindIndex(Function(t) t.IsSameTemplate(selected))

            If current < 0 Then
                currentTag = " (not in your templates)"
            ElseIf Not followLibrary AndAlso Not _templates(current).SameFactors(selected) Then
                ' the library template, but with this board's own factors - keep the stored version in the list as "its own"
                currentTag = " (this board's earlier version)"
                ' -1 sends this case through the same insertion as an unknown template.
                current = -1
            End If
            If current < 0 Then
                _ownCopy = selected
                _templates.Insert(0, selected)
                current = 0
            End If
            ' Shifts past the fixed first combo entry.
            current += 1
        End If
        ComboBox1.Items.Add("Table Η2 IET Guidance Note 1")

        For Each t In _templates
            ' Only the inserted own copy is tagged; with no selected template, _ownCopy is Nothing
            ' and no entry gets a tag.
            ComboBox1.Items.Add(t.Name & If(t Is _ownCopy, currentTag, ""))
        Next
        ComboBox1.SelectedIndex() = current
        underInit = previousUnderInit
    End Sub

    ''' <summary>
    ''' Handles Click, so the warning appears on every click outside init, even when 25 V is already
    ''' checked; the CheckedChanged handler also raises a change.
    ''' </summary>
    Private Sub RadioButton6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton25V.Click
        If underInit Then Return
        RaiseEvent OnChangeValue(Me, New System.EventArgs)
        If ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
            MessageBox.Show("After saving, the touch voltage will be set to " & RadioButton25V.Text & " for all of the sub circuits!", "Warning!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            MessageBox.Show("Με αποθήκευση της αλλαγής η μέγιστη τάση επαφής θα ρυθμιστεί στα " & RadioButton25V.Text & " για όλα τα υποκυκλώματα!", "Προσοχή!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If ElectricalOMCommon.GlobalData.IsASNZS3000 Then
            Using d As New ASNZSEnergyAreasForm(EnergyUses, EnergyAreas, EnergyVAPerArea)
                If d.ShowDialog(Me) = DialogResult.OK Then
                    EnergyUses = d.Uses
                    EnergyAreas = d.Areas
                    EnergyVAPerArea = d.VAPerArea
                    RaiseEventChange()
                End If
            End Using
            Return
        End If

        ' Captured before the dialog because LoadDiversityCombo rebuilds _templates and the combo.
        Dim previous As ElectricalOMCommon.DiversityTemplate = Nothing
        If ComboBox1.SelectedIndex > 0 Then previous = _templates(ComboBox1.SelectedIndex - 1)
        Using d1 As New DiversitySettings
        If d1.ShowDialog(Me) = DialogResult.OK Then
            ' keep the choice; a library template follows a possible update of the library
            LoadDiversityCombo(previous, previous IsNot Nothing AndAlso previous IsNot _ownCopy)
            Dim current = If(ComboBox1.SelectedIndex > 0, _templates(ComboBox1.SelectedIndex - 1), Nothing)
            Dim stored = PremisesSetting.DiversityTemplate
            ' A change is raised only when the reloaded selection differs from the stored one: one
            ' is Nothing and the other is not, or they differ in name or factors. Both Nothing
            ' raises nothing.
            If (current Is Nothing) <> (stored Is Nothing) OrElse (current IsNot Nothing AndAlso (current.Name <> stored.Name OrElse Not current.SameFactors(stored))) Then
                RaiseEventChange()
            End If
        End If
        End Using
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' Setting the text fires TextChanged, which in turn reports the change.
        TextBoxAreaDescription.Text = ElectricalOMCommon.PremisesSettings.getPremiseTypeDescription(premimisedTypes(ComboBoxInstallationType.SelectedIndex))
    End Sub

    Public Event OnChangeValue(sender As Object, e As System.EventArgs)

    Private Sub RaiseEventChange()
        If underInit Then Return
        RaiseEvent OnChangeValue(Me, New System.EventArgs())
    End Sub

    Private Sub TextBoxDescription_TextChanged(sender As Object, e As EventArgs) Handles TextBoxDescription.TextChanged, TextBoxAreaDescription.TextChanged
        RaiseEventChange()
    End Sub

    Private Sub ComboBoxInstallationType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxInstallationType.SelectedIndexChanged
        RaiseEventChange()
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' The same rule as in LoadDiversityCombo: only the C3 method enables the energy-areas
        ' button.
        If ElectricalOMCommon.GlobalData.IsASNZS3000 Then Button1.Enabled = Array.IndexOf(ASNZSDemandMethods, "AS_C3") = ComboBox1.SelectedIndex
        RaiseEventChange()
    End Sub

    Private Sub RadioButton25V_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton25V.CheckedChanged
        RaiseEventChange()
    End Sub

    Private Sub RadioButton50V_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton50V.CheckedChanged
        RaiseEventChange()
    End Sub

    Private Sub NumericUpDown1_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownLevel.ValueChanged
        RaiseEventChange()
    End Sub
End Class
