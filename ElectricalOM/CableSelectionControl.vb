' Lets the user pick a cable type, installation method, cross-section, parallel count and length,
' and writes the resulting electrical data into a shared CableSelection object. init fills the
' cable list and runs the cable handler, which rebuilds the installation list. Choosing an
' installation rebuilds the cross-section list with its current ratings and per-size R and X
' values. Changing size, parallel count or length recomputes R, X and Z, then calc copies the
' selections into CableSelection and raises OnCalcsUpdated. Each combo box is kept index-aligned
' with lookup lists (MTCableCodes, _Methods, Mrefs, Its, VdR, VdX), and the flags isLoad,
' underMethod and s1Stop keep handlers from running on half-built lists.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Electrical2OMeditionFunctions

Public Class CableSelectionControl

    ''' <summary>
    ''' Set only by init; calc and every handler read and write through it, so they need init to
    ''' have run first.
    ''' </summary>
    Public ReadOnly Property CableSelection As CableSelection

    Public Event OnCalcsUpdated(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' Copies the current control state into CableSelection and notifies listeners; it is called at
    ''' the end of the R/X recalculation and can also be called from outside.
    ''' </summary>
    Public Sub calc()
        ' An empty or non-numeric length is replaced by 1; because this sets TextBox5.Text,
        ' TextChanged can re-enter the recalculation handler (once loading has finished), which
        ' calls calc again with the corrected text before this call continues.
        If TextBox5.Text.Length = 0 Then
            TextBox5.Text = 1
        ElseIf Not IsNumeric(TextBox5.Text) Then
            TextBox5.Text = 1
        End If

        ' The combo position is mapped to a cable code, and the code to its index in the cables
        ' list.
        _CableSelection.CableCode = cables(MTCableRealIndexes(MTCableCodes(ComboBox5.SelectedIndex))).item("code")

        ' A zero or negative length is stored as 0.
        If TextBox5.Text.Length > 0 AndAlso IsNumeric(TextBox5.Text) AndAlso CType(TextBox5.Text, Double) > 0 Then
            _CableSelection.Length = CType(TextBox5.Text, Double)
        Else
            _CableSelection.Length = 0
        End If

        _CableSelection.S = ComboBox6.SelectedItem

        ' The fault factor depends on size: for example S = 240 takes k1_PhaseFault, while S = 400
        ' takes k2_PhaseFault.
        If _CableSelection.S <= 300 Then
            _CableSelection.cableK = cables(MTCableRealIndexes(MTCableCodes(ComboBox5.SelectedIndex))).item("k1_PhaseFault")
        Else
            _CableSelection.cableK = cables(MTCableRealIndexes(MTCableCodes(ComboBox5.SelectedIndex))).item("k2_PhaseFault")
        End If

        _CableSelection.Method = ComboBox9.SelectedIndex

        ' Mrefs shares ComboBox9's indexes, so this is the method reference of the chosen
        ' installation.
        _CableSelection.Mref = Mrefs(ComboBox9.SelectedIndex)

        _CableSelection.Parallel = NumericUpDown1.Value

        ' Iz holds the rating for a single conductor; the parallel count is shown only as an "Nx"
        ' prefix in the text box, e.g. 2 parallel at 100 displays "2x100".
        _CableSelection.Iz = CType(Its(ComboBox6.SelectedIndex), Double)
        If NumericUpDown1.Value > 1 Then
            TextBoxIt.Text = NumericUpDown1.Value & "x" & _CableSelection.Iz
        Else
            TextBoxIt.Text = _CableSelection.Iz
        End If

        _CableSelection.InstallationSetting = ComboBox9.SelectedItem

        RaiseEvent OnCalcsUpdated(Me, New EventArgs)
    End Sub

    ''' <summary>
    ''' Stored by init; defaults apply until init is called.
    ''' </summary>
    Dim _voltageLineNeutral As Double = 230

    Dim _phase As Integer = 3

    ''' <summary>
    ''' Smallest cross-section offered; sizes below it are left out of ComboBox6.
    ''' </summary>
    Dim _minS As Double = 2.5

    ''' <summary>
    ''' Combo position in ComboBox5 to cable code.
    ''' </summary>
    Friend MTCableCodes As New Hashtable
    ''' <summary>
    ''' Cable code to combo position, the reverse of MTCableCodes; init uses it to reselect the
    ''' saved cable.
    ''' </summary>
    Friend MTCableCodesIndexes As New Hashtable
    ''' <summary>
    ''' Cable code to its index in the cables list, which is what every table lookup needs.
    ''' </summary>
    Friend MTCableRealIndexes As New Hashtable

    ''' <summary>
    ''' Cable code whose methods also apply to the listed cable codes.
    ''' </summary>
    Private Identical_cables As Dictionary(Of String, String())
    ''' <summary>
    ''' Keyed by "&lt;cable_code&gt;_&lt;method key&gt;": that single method also applies to the
    ''' listed cable codes.
    ''' </summary>
    Private Idential_cables_methods As Dictionary(Of String, String())

    Private Sub SetLang()
        If lang = "_en" Then
            Label1.Text = "Cable"
            Label12.Text = "Installation"
            Label6.Text = "C.S.A (mm²)"
            Label2.Text = "Parallel"
            Label8.Text = "Length (m)"
        End If
    End Sub

    Private _DC As Boolean
    ''' <summary>
    ''' Resets all lookup lists and rebuilds the cable list, then reselects the saved cable,
    ''' parallel count and length before handing over to the cable handler.
    ''' </summary>
    Public Sub init(ByVal cs As CableSelection, ByVal phase As Integer, ByVal voltageLineN As Double, Optional ByVal minS As Double = 2.5, Optional ByVal DC As Boolean = False)
        SetLang()

        _CableSelection = cs
        _voltageLineNeutral = voltageLineN
        _phase = phase

        _minS = minS

        _DC = DC

        ' DC cables get a reactance of 0, so the X/Z panel is hidden.
        PanelXZ.Visible = Not DC

        MTCableCodes.Clear()
        MTCableCodesIndexes.Clear()
        ComboBox5.Items.Clear()
        MTCableRealIndexes.Clear()

        Mrefs.Clear()

        Identical_cables = New Dictionary(Of String, String())
        Idential_cables_methods = New Dictionary(Of String, String())
        Identical_cables.Add("PVC70/S/Cu", {"6181Y/S/Cu"})
        Idential_cables_methods.Add("XLPE90/M/Cu_V22_1", {"AWAPVC70/S/Cu", "AWAXLPE90/S/Cu"})
        Idential_cables_methods.Add("XLPE90/M/Cu_V22_2", {"AWAPVC70/S/Cu", "AWAXLPE90/S/Cu"})

        ' Indexes into cables, listed in the order the cables appear in the combo box.
        Dim cableOrder As Integer() = {0, 94, 1, 2, 3, 4, 5, 6, 10, 11, 7, 8, 60}
        Dim comboPosition As Integer = 0
        For Each cableIndex As Integer In cableOrder
            ' The twin cable is not offered for three-phase circuits, and in DC mode only cables
            ' that have a table_DC entry are offered.
            If (Not (_phase = 3 And cables(cableIndex).item("code") = "TWINPVC70/M/Cu")) Then
                Dim shouldAdd As Boolean = True
                If DC AndAlso Not cables(cableIndex).ContainsKey("table_DC") Then
                    shouldAdd = False
                End If

                If shouldAdd Then
                    ComboBox5.Items.Add(cables(cableIndex).Item("element") & " - " & cables(cableIndex).Item("description" & lang))
                    ' Hashtable.Add throws on a duplicate key, so cableOrder must not name the
                    ' same cable code twice.
                    MTCableCodes.Add(comboPosition, cables(cableIndex).item("code"))
                    MTCableCodesIndexes.Add(cables(cableIndex).item("code"), comboPosition)
                    comboPosition += 1
                End If
            End If
            ' Recorded for every cable in the order, including ones not shown in the combo box.
            MTCableRealIndexes.Add(
              cables(cableIndex).item("code"), cableIndex)
        Next
        If ComboBox5.Items.Count > 0 Then
            ' Setting an index fires the cable handler while isLoad is still False, so any
            ' previous installation text is ignored.
            ComboBox5.SelectedIndex = 0
        End If

        ' Reselects the cable held by the CableSelection passed in; this relies on that code being
        ' one of the cables shown.
        ComboBox5.SelectedIndex = MTCableCodesIndexes(_CableSelection.CableCode)

        NumericUpDown1.Value = _CableSelection.Parallel
        TextBox5.Text = _CableSelection.Length

        isLoad = True

        ' Run explicitly with isLoad True, because the line above raises no event when the saved
        ' cable is already at index 0.
        ComboBox5_SelectedIndexChanged(Nothing, Nothing)
    End Sub

    Dim VdR As New ArrayList
    Dim VdX As New ArrayList
    Dim Its As New ArrayList

    Dim _Methods As New ArrayList

    Dim isLoad As Boolean = False

    Dim cable_temp_factor1 As Double = 0.004
    Dim NORMALTEMP1 As Double
    Dim cable_temp_factor2 As Double = 0.004
    Dim NORMALTEMP2 As Double
    Dim cable_temp_factor3 As Double = 0.004
    Dim NORMALTEMP3 As Double
    Dim Mrefs As New List(Of String)

    Private editSupplyForm As editsupply

    Dim underMethod As Boolean = False
    Dim s1Stop As Boolean = True
    ''' <summary>
    ''' Rebuilds the installation list for the chosen cable, keeping ComboBox9, _Methods and Mrefs
    ''' aligned item by item, then restores a selection.
    ''' </summary>
    Private Sub ComboBox5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox5.SelectedIndexChanged

        Me.Cursor = Cursors.WaitCursor
        ' Keeps the installation handler from running on each item while the list is being
        ' refilled.
        underMethod = True

        Dim prev_method As String = ComboBox9.SelectedItem

        If Not isLoad Then
            prev_method = Nothing
        End If

        ComboBox9.Items.Clear()
        _Methods.Clear()

        Mrefs.Clear()

        Dim defaultSelectedIndex As Integer = 0
        ' Walks the methods in their fixed order, so when several methods share an installation
        ' group, the first one that matches decides that group's entry.
        For Each _mkey As String In load_data.MethodKeysInOrder
            Dim _method As Hashtable = Electrical2OMeditionFunctions.methods(_mkey)
            If Not _method Is Nothing AndAlso _method.Count > 0 Then

                Dim m_key As String = _method("cable_code") & "_" & _mkey
                Dim ident_cab_m_key As Boolean = False
                ' For example, a method keyed "XLPE90/M/Cu_V22_1" is accepted for cable
                ' "AWAPVC70/S/Cu" even though its own cable code differs.
                If Idential_cables_methods.ContainsKey(m_key) AndAlso Idential_cables_methods(m_key).Contains(MTCableCodes(ComboBox5.SelectedIndex)) Then
                    ident_cab_m_key = True
                End If

                Dim _cable As Hashtable = cables(MTCableRealIndexes(MTCableCodes(ComboBox5.SelectedIndex)))

                Dim method_index As Integer = -1
                Dim found_cable_code_index As Boolean = False
                Dim found_table_methods As Boolean = False

                ' A method matches directly through its own cable code, a per-method alias or a
                ' cable alias, but only when its phase count equals this control's.
                If ident_cab_m_key OrElse
                        _method("cable_code") = MTCableCodes(ComboBox5.SelectedIndex) OrElse
                        (Identical_cables.ContainsKey(_method("cable_code")) AndAlso
                    Identical_cables(_method("cable_code")).Contains(MTCableCodes(ComboBox5.SelectedIndex))) Then

                    If _method("phase") = _phase Then
                        found_cable_code_index = True
                        GoTo IsMethodOk
                    End If
                End If

                ' Otherwise a cable with its own methods_table accepts any method whose key is in
                ' its "methods" array; method_index records where, since methods_table is read at
                ' the same position.
                If _cable.ContainsKey("methods_table") AndAlso _method("phase") = _phase Then
                    Dim cableMethods As String() = _cable("methods")
                    If cableMethods.Contains(_mkey) Then
                        method_index = cableMethods.ToList.IndexOf(_mkey)

                        found_table_methods = True
                    End If
                End If
IsMethodOk:
                If found_cable_code_index OrElse found_table_methods Then
                    Dim isAdded As Boolean = False

                    ' References are grouped into at most five installation entries; references 12
                    ' and 13 share one entry, and an entry is added only the first time its group
                    ' is met.
                    If _method("reference").ToString = "Υπογ" Then
                        If Not (ComboBox9.Items.Contains("Στο έδαφος") Or ComboBox9.Items.Contains("Under ground")) Then
                            If lang = "_en" Then
                                ComboBox9.Items.Add("Under ground")
                            Else
                                ComboBox9.Items.Add("Στο έδαφος")
                            End If

                            isAdded = True
                        End If
                    ElseIf (_method("reference").ToString = "12" Or _method("reference").ToString = "13") And Not (ComboBox9.Items.Contains("Στον αέρα") Or ComboBox9.Items.Contains("In air")) Then
                        If lang = "_en" Then
                            ComboBox9.Items.Add("In air")
                        Else
                            ComboBox9.Items.Add("Στον αέρα")
                        End If
                        isAdded = True
                    ElseIf _method("reference").ToString = "1" And Not (ComboBox9.Items.Contains("Επιφανιακά") Or ComboBox9.Items.Contains("On a surface")) Then
                        If lang = "_en" Then
                            ComboBox9.Items.Add("On a surface")
                        Else
                            ComboBox9.Items.Add("Επιφανιακά")
                        End If
                        isAdded = True

                        ' Reference "1" is the fallback selection when nothing saved can be
                        ' restored.
                        defaultSelectedIndex = ComboBox9.Items.Count - 1
                    ElseIf _method("reference").ToString = "11" And Not (ComboBox9.Items.Contains("Σε διάτρητη σχάρα") Or ComboBox9.Items.Contains("On a perforated tray")) Then
                        If lang = "_en" Then
                            ComboBox9.Items.Add("On a perforated tray")
                        Else
                            ComboBox9.Items.Add("Σε διάτρητη σχάρα")
                        End If
                        isAdded = True
                    ElseIf _method("reference").ToString = "3" And Not (ComboBox9.Items.Contains("Σε σωλήνα/trunking") Or ComboBox9.Items.Contains("In conduit/trunking")) Then
                        If lang = "_en" Then
                            ComboBox9.Items.Add("In conduit/trunking")
                        Else
                            ComboBox9.Items.Add("Σε σωλήνα/trunking")
                        End If
                        isAdded = True
                    End If

                    If isAdded Then
                        ' The table key stored in _Methods is later split on "/" and its first two
                        ' fields are read as method and submethod.
                        If found_table_methods AndAlso _cable.ContainsKey("methods_table") Then
                            Dim methodsTable As String() = _cable("methods_table")
                            _Methods.Add(methodsTable(method_index))

                            Mrefs.Add(_method("reference"))
                        Else
                            Dim cableCodeKey As String = _method("cable_code")
                            If _method.ContainsKey("table_values_codes") Then
                                If _method("table_values_codes")(cableCodeKey) IsNot Nothing Then
                                    _Methods.Add(_method("table_values_codes")(cableCodeKey))

                                    Mrefs.Add(_method("reference"))
                                Else
                                    ' No table exists for this cable code, so the entry just added
                                    ' is removed again to keep ComboBox9, _Methods and Mrefs the
                                    ' same length.
                                    ComboBox9.Items.Remove(ComboBox9.Items(ComboBox9.Items.Count - 1))
                                End If
                            Else
                                _Methods.Add(_method("method") & "/" & _method("submethod") & "/" & _phase)

                                Mrefs.Add(_method("reference"))
                            End If
                        End If

                        ' Normal operating temperature, used later to scale the resistance to 20
                        ' degrees.
                        NORMALTEMP3 = cables(MTCableRealIndexes(MTCableCodes(ComboBox5.SelectedIndex))).item("normal_temperature")
                    End If
                End If
            End If
        Next

        ' Cleared before selecting, so the selection below fires the installation handler and
        ' rebuilds the size list.
        underMethod = False

        Try
            ' Tries, in order, the previously shown installation text (only after loading), the
            ' saved method reference, and then the saved combo index; any failure is swallowed.
            If prev_method IsNot Nothing AndAlso ComboBox9.Items.Contains(prev_method) Then
                ComboBox9.SelectedItem = prev_method
            ElseIf _CableSelection.Mref IsNot Nothing AndAlso Mrefs.IndexOf(_CableSelection.Mref) >= 0 AndAlso Mrefs.IndexOf(_CableSelection.Mref) < ComboBox9.Items.Count Then
                ComboBox9.SelectedIndex = Mrefs.IndexOf(_CableSelection.Mref)
            Else
                ComboBox9.SelectedIndex = _CableSelection.Method
            End If
        Catch ex As Exception

        End Try

        ' If nothing is selected yet, the default is chosen, or else the first entry.
        If ComboBox9.SelectedIndex < 0 AndAlso ComboBox9.Items.Count > 0 Then
            Try
                ComboBox9.SelectedIndex = defaultSelectedIndex
            Catch ex As Exception
                ComboBox9.SelectedIndex = 0
            End Try
        End If

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Recomputes the resistance, reactance and impedance whenever size, parallel count or length
    ''' changes, then hands over to calc.
    ''' </summary>
    Private Sub ComboBox4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox6.SelectedIndexChanged, NumericUpDown1.ValueChanged, TextBox5.TextChanged
        ' Does nothing during init or while the size list is being rebuilt.
        If Not isLoad Or s1Stop Then
            Exit Sub
        End If

        _CableSelection.Length = 0

        If TextBox5.Text.Length > 0 AndAlso IsNumeric(TextBox5.Text) AndAlso CType(TextBox5.Text, Double) > 0 Then
            _CableSelection.Length = CType(TextBox5.Text, Double)
        End If

        _CableSelection.Method = ComboBox9.SelectedIndex
        _CableSelection.Mref = Mrefs(ComboBox9.SelectedIndex)

        Dim _r As Double
        If _phase = 3 Then
            ' Three-phase divides by 1000·√3 and single-phase by 2000, each then divided by the
            ' parallel count; e.g. VdR 10 and length 100 m give 1000/1732 ≈ 0.577, or 0.289 with 2
            ' in parallel; single-phase gives 0.5, or 0.25.
            _r = ((VdR(ComboBox6.SelectedIndex) * _CableSelection.Length) / (1000 * Math.Sqrt(3))) / NumericUpDown1.Value
            _CableSelection.X = ((VdX(ComboBox6.SelectedIndex) * _CableSelection.Length) / (1000 * Math.Sqrt(3))) / NumericUpDown1.Value
        Else
            _r = ((VdR(ComboBox6.SelectedIndex) * _CableSelection.Length) / 2000) / NumericUpDown1.Value
            _CableSelection.X = ((VdX(ComboBox6.SelectedIndex) * _CableSelection.Length) / 2000) / NumericUpDown1.Value
        End If

        _CableSelection.R_min = _r
        ' R_min keeps the table value; R is scaled down by 1 + (T − 20)·0.004, e.g. T = 70 gives a
        ' factor of 1.2, so 0.6 becomes 0.5.
        _CableSelection.R = _r / (1 + ((NORMALTEMP3 - 20) * cable_temp_factor3))

        TextBoxR.Text = myRound(_r, 4)
        TextBoxX.Text = myRound(_CableSelection.X, 4)
        TextBoxZ.Text = myRound(Math.Sqrt(_r * _r + _CableSelection.X * _CableSelection.X), 4)

        If NumericUpDown1.Value > 1 Then
            TextBoxIt.Text = NumericUpDown1.Value & "x" & Its(ComboBox6.SelectedIndex)
        Else
            TextBoxIt.Text = Its(ComboBox6.SelectedIndex)
        End If

        calc()
    End Sub
    ''' <summary>
    ''' Rebuilds the size list for the chosen installation, filling Its, VdR and VdX index-aligned
    ''' with ComboBox6, then restores the saved size and runs the recalculation.
    ''' </summary>
    Private Sub ComboBox9_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox9.SelectedIndexChanged
        If underMethod Then
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor

        ComboBox6.Items.Clear()
        VdR.Clear()
        VdX.Clear()
        Its.Clear()

        ' The table key is rebuilt from the method and submethod, using this control's phase
        ' count.
        Dim _method_num As Integer = _Methods(ComboBox9.SelectedIndex).ToString.Split("/")(0)
        Dim _submethod As Integer = _Methods(ComboBox9.SelectedIndex).ToString.Split("/")(1)

        Dim _key_table_A As String = cables(MTCableRealIndexes(MTCableCodes(ComboBox5.SelectedIndex))).item("table_A")
        Dim _key_table_V As String = cables(MTCableRealIndexes(MTCableCodes(ComboBox5.SelectedIndex))).item("table_V")

        Dim _key_table_A_value As String = _method_num & "/" & _submethod & "/" & _phase

        ' Blocks the recalculation handler while sizes are added and selected.
        s1Stop = True
        ' Makes sure the current-rating table for this cable is loaded into tables before it is
        ' read.
        load_data_tables.getTableOfCable(_key_table_A)

        Dim _IntScopes As Double

        Dim S As Double

        ' Each entry of the key's list is a cross-section; its rating and R/X values are found
        ' under the key extended with "/<size>".
        For I As Integer = 0 To tables(_key_table_A).Item(_key_table_A_value).count - 1
            _IntScopes = tables(_key_table_A).Item(_key_table_A_value).item(I)
            S = tables(_key_table_A).Item(_key_table_A_value).item(I)

            If S >= _minS Then
                ComboBox6.Items.Add(CDbl(tables(_key_table_A).Item(_key_table_A_value).item(I)))

                Its.Add(tables(_key_table_A).Item(_key_table_A_value & "/" & tables(_key_table_A).Item(_key_table_A_value).item(I)))

                ' In DC mode the reactance is always 0; resistance comes from the same entry when
                ' the DC table is the voltage table itself, and otherwise from the DC table looked
                ' up by size.
                If _DC AndAlso cables(MTCableRealIndexes(MTCableCodes(ComboBox5.SelectedIndex))).ContainsKey("table_DC") Then
                    Dim _key_table_V_DC As String = cables(MTCableRealIndexes(MTCableCodes(ComboBox5.SelectedIndex))).Item("table_DC")

                    If _key_table_V_DC = _key_table_V Then
                        VdR.Add(tables(_key_table_V).Item(_key_table_A_value & "/" & tables(_key_table_A).Item(_key_table_A_value).item(I)).Item(0))
                        VdX.Add(0)
                    Else
                        VdR.Add(tables(_key_table_V_DC).Item(_IntScopes))
                        VdX.Add(0)
                    End If
                Else
                    VdR.Add(tables(_key_table_V).Item(_key_table_A_value & "/" & tables(_key_table_A).Item(_key_table_A_value).item(I)).Item(0))
                    VdX.Add(tables(_key_table_V).Item(_key_table_A_value & "/" & tables(_key_table_A).Item(_key_table_A_value).item(I)).Item(1))
                End If
            End If
        Next
        ' With no sizes left after the minimum-size filter, nothing is selected and the
        ' recalculation does not run.
        If ComboBox6.Items.Count > 0 Then
            Try
                ' A saved size that is not in the list gives index −1, which the check below turns
                ' into the first size.
                ComboBox6.SelectedIndex = ComboBox6.Items.IndexOf(_CableSelection.S)
            Catch ex As Exception
                ComboBox6.SelectedIndex = 0
            End Try

            If ComboBox6.SelectedIndex < 0 Then
                ComboBox6.SelectedIndex = 0
            End If
            ' Unblocked just before the explicit call, so the recalculation runs once with the
            ' final size.
            s1Stop = False
            ComboBox4_SelectedIndexChanged(Nothing, Nothing)
        End If
        Me.Cursor = Cursors.Default
    End Sub

End Class
