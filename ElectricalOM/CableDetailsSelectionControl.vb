' Filters the shared cables list by phase count, DC use, standard, conductor material, insulation
' and armour, and fills ComboBox3 with the cables that pass, while cableIndexes records which
' cables entry each row came from. init must run first: it sets phase and DC, picks default filter
' values while IsLoad is False so the change handlers do nothing, then turns IsLoad on and filters
' once. After that each filter change goes through FilterCables2, which rebuilds the list and
' tries to keep the chosen cable. The owner-drawn rows and getSelectedCable both read cables
' through cableIndexes, and a row change raises SelectionChange.
Imports ElectricalOMCommon

Public Class CableDetailsSelectionControl
    Public Event SelectionChange()
    ''' <summary>
    ''' Phase count given to init; only the value 3 changes filtering and table choice, and any
    ''' other value is treated as single-phase.
    ''' </summary>
    Dim _phase As Integer = 1
    Dim _IsDC As Boolean = False
    ''' <summary>
    ''' Gate for the handlers: False while init sets defaults, so FilterCables and the change
    ''' handlers return without work.
    ''' </summary>
    Private IsLoad As Boolean = False
    ''' <summary>
    ''' True only while FilterCables rebuilds the list.
    ''' </summary>
    Private UnderFilterCables As Boolean = False
    ''' <summary>
    ''' Row k of ComboBox3 shows cables(cableIndexes(k)); it is cleared and refilled together with
    ''' the items, so both lists keep the same length and order.
    ''' </summary>
    Friend cableIndexes As ArrayList = New ArrayList()

    ''' <summary>
    ''' English texts replace the designer texts only when lang is "_en"; other languages keep what
    ''' the combos already hold.
    ''' </summary>
    Public Sub setLang()
        If lang = "_en" Then
            ComboBoxInsulation.Items(0) = "All insulations"
            GroupBox11.Text = "Filter list"
            ComboBoxArmourKind.Items(0) = "All kinds"
            ComboBoxArmourKind.Items(1) = "Armoured"
            ComboBoxArmourKind.Items(2) = "Non armoured"
        End If
    End Sub

    Public Sub init(ByVal phase As Integer, ByVal IsDC As Boolean)

        IsLoad = False
        _IsDC = IsDC
        _phase = phase

        ' The first entry becomes "IEC" whenever a core regulation is set, and the row drawing
        ' compares against that text to translate table names.
        If GlobalData.CoreRegulation <> GlobalData.EnumCoreRegulation.none Then
            ComboBoxStandard.Items(0) = "IEC"
        End If

        setLang()

        RadioButtonCu.Checked = True

        If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.us Then
            ComboBoxStandard.SelectedIndex = ComboBoxStandard.Items.IndexOf("NEC US")
        ElseIf GlobalData.IsASNZS3000() Then
            ' IndexOf gives -1 when the AS/NZS standard name is not in the list, so Math.Max falls
            ' back to the first entry.
            ComboBoxStandard.SelectedIndex = Math.Max(0, ComboBoxStandard.Items.IndexOf(GlobalData.ASNZSCableStandard()))
        Else
            ComboBoxStandard.SelectedIndex = 0
        End If

        ComboBoxInsulation.SelectedIndex = 0

        ComboBoxArmourKind.SelectedIndex = 0

        ' IsLoad turns on only after all defaults are set, so the change events fired above did
        ' not each start a filter pass or a "No cables found" message.
        IsLoad = True
        FilterCables()

        ' Because IsLoad is now True, selecting row 0 raises SelectionChange for the owner.
        If ComboBox3.Items.Count > 0 Then
            ComboBox3.SelectedIndex = 0
        End If
    End Sub
    Private Sub FilterCables2(sender As Object, e As EventArgs) Handles ComboBoxInsulation.SelectedIndexChanged, ComboBoxArmourKind.SelectedIndexChanged, RadioButtonCu.CheckedChanged, ComboBoxStandard.SelectedIndexChanged

        If IsLoad Then
            If sender Is ComboBoxStandard AndAlso ComboBoxStandard.SelectedItem IsNot Nothing Then
                ' "--Suppliers--" is a separator row; moving to the next entry fires
                ' SelectedIndexChanged again, and that nested call does the filtering, so this
                ' pass exits.
                If ComboBoxStandard.SelectedItem = "--Suppliers--" Then
                    ComboBoxStandard.SelectedIndex += 1
                    Exit Sub
                End If

                ' FleXbus is only offered in aluminium; checking Al unchecks Cu, whose
                ' CheckedChanged re-enters this handler and does the filtering.
                If ComboBoxStandard.SelectedItem = "FleXbus" AndAlso RadioButtonCu.Checked Then
                    RadioButtonAl.Checked = True
                    Exit Sub
                End If
            End If

            ' The cables index is stored rather than the row number because rows shift after
            ' refiltering: if row 2 held cable 15 and cable 15 ends up in row 0, the selection
            ' moves to row 0.
            Dim SelectedVal As Integer = -1
            If ComboBox3.Items.Count > 0 AndAlso ComboBox3.SelectedIndex >= 0 Then
                SelectedVal = cableIndexes(ComboBox3.SelectedIndex)
            End If

            FilterCables()

            If ComboBox3.Items.Count > 0 Then
                If SelectedVal >= 0 AndAlso cableIndexes.Contains(SelectedVal) Then
                    ComboBox3.SelectedIndex = cableIndexes.IndexOf(SelectedVal)
                End If
                ' When the previous cable was filtered out, the cleared combo still has index -1,
                ' so the first row is taken.
                If ComboBox3.SelectedIndex < 0 Then
                    ComboBox3.SelectedIndex = 0
                End If
            Else
                MessageBox.Show("No cables found",
                         "Filter",
                         MessageBoxButtons.OK,
                         MessageBoxIcon.Error)

                ' The filter control that emptied the list is reset; for a combo that means entry
                ' 0, and the new selection re-runs this handler.
                If TypeOf sender Is ComboBox Then
                    sender.SelectedIndex = 0
                ElseIf TypeOf sender Is RadioButton Then
                    ' Only Cu's CheckedChanged is handled. Checking the other button restores the
                    ' previous material, and unchecks this one.
                    If RadioButtonCu.Checked Then
                        RadioButtonAl.Checked = True
                    Else
                        RadioButtonCu.Checked = True
                    End If
                End If

            End If

        End If
    End Sub
    ''' <summary>
    ''' Two stages: phase and DC checks decide IsCableOk, then for those cables each filter may set
    ''' IsCableOkForCb to False and none sets it back, so a cable must pass every filter. The
    ''' survivors are ordered by ArrangeCableList before being added.
    ''' </summary>
    Private Sub FilterCables()
        If Not IsLoad Then Exit Sub

        UnderFilterCables = True

        ComboBox3.Items.Clear()
        cableIndexes.Clear()
        Dim selectedIndexes As New List(Of Integer)

        For i As Integer = 0 To cables.Count - 1
            Dim IsCableOk As Boolean = True

            ' Three-phase use drops the listed single-phase codes and any cable marked Only1ph;
            ' otherwise the listed three-phase codes and cables marked 3POnly are dropped.
            If _phase = 3 Then
                If cables(i).item("code") = "TWINPVC70/M/Cu" OrElse cables(i).item("code") = "APEXEVOIDC/M/Cu" OrElse cables(i).item("code") = "APEXEVOFLEXE/M/Cu" OrElse cables(i).item("code") = "TWINXLPE90/M/Cu" OrElse cables(i).item("code") = "ET_TWINPVC70/M/Cu" OrElse cables(i).item("code") = "TFL-DC/M/Cu" OrElse cables(i).item("code") = "Antenna/M/Cu" OrElse cables(i).item("code") = "ConcentricLSZHBS7870/S/Al" OrElse cables(i).item("code") = "SplitConcentricBS7870/S/Al" OrElse cables(i).ContainsKey("Only1ph") Then
                    IsCableOk = False
                End If
            Else
                If cables(i).item("code") = "3PLUSVFD/M/Cu" OrElse cables(i).item("code") = "WaveformBS7870/M/Al" OrElse cables(i).item("code") = "SplitConcentricBS7870/M/Al" OrElse cables(i).item("code") = "ConcentricLSZHBS7870/M/Al" Then
                    IsCableOk = False
                ElseIf cables(i).ContainsKey("3POnly") Then
                    IsCableOk = False
                End If
            End If

            ' DC_only overrides the phase result: such a cable is kept exactly when _IsDC is True,
            ' even if the phase check rejected it.
            If cables(i).ContainsKey("DC_only") Then
                IsCableOk = _IsDC
            End If


            If IsCableOk Then
                Dim IsCableOkForCb As Boolean = True
                ' A cable with a Standard value passes only when it equals the selected standard;
                ' cables without one pass only under entry 0, except BUSBAR, which also passes
                ' under "BTS".
                If cables(i).Item("Standard") IsNot Nothing AndAlso Not (ComboBoxStandard.SelectedItem = cables(i).Item("Standard")) Then
                    IsCableOkForCb = False
                ElseIf cables(i).Item("Standard") Is Nothing AndAlso ComboBoxStandard.SelectedIndex > 0 Then
                    'αν είναι null και επιλέξει κάποιο μέσα από τα standards κανονικών καλωδίων 
                    If cables(i).Item("code") <> "BUSBAR" OrElse ComboBoxStandard.SelectedItem <> "BTS" Then
                        IsCableOkForCb = False
                    End If
                End If

                If ComboBoxArmourKind.SelectedIndex = 4 Then 'Flexible
                    If Not cables(i).ContainsKey("flexible_cable") Then
                        IsCableOkForCb = False
                    End If
                End If
                If ComboBoxArmourKind.SelectedIndex = 3 Then 'Busbar
                    If Not cables(i).Item("code") = "BUSBAR" Then
                        IsCableOkForCb = False
                    End If
                End If
                ' Non-busbar cables must match the checked material, and an element other than Cu
                ' or Al passes either way; busbars count as copper and drop out when Al is
                ' checked.
                If Not cables(i).Item("code") = "BUSBAR" Then
                    If cables(i).Item("element") = "Cu" And Not RadioButtonCu.Checked Then
                        IsCableOkForCb = False
                    End If
                    If cables(i).Item("element") = "Al" And Not RadioButtonAl.Checked Then
                        IsCableOkForCb = False
                    End If
                Else
                    If RadioButtonAl.Checked Then
                        IsCableOkForCb = False
                    End If
                End If

                ' A specific insulation (1 PVC, 2 XLPE, 3 MIC) drops busbars and any cable whose
                ' insulation text names a different one of these; text naming none of them passes.
                If ComboBoxInsulation.SelectedIndex > 0 Then

                    If cables(i).Item("code") = "BUSBAR" Then
                        IsCableOkForCb = False
                    End If
                    If cables(i).Item("insulation").Contains("PVC") And Not (ComboBoxInsulation.SelectedIndex = 1) Then
                        IsCableOkForCb = False
                    End If
                    If cables(i).Item("insulation").Contains("XLPE") And Not (ComboBoxInsulation.SelectedIndex = 2) Then
                        IsCableOkForCb = False
                    End If
                    If cables(i).Item("insulation").Contains("MIC") And Not (ComboBoxInsulation.SelectedIndex = 3) Then
                        IsCableOkForCb = False
                    End If
                End If

                ' Index 1 keeps cables whose armour_en is not "No" and that are not marked
                ' IsArmourSheath; index 2 keeps the opposite set. Both drop busbars.
                If ComboBoxArmourKind.SelectedIndex = 1 Then
                    If cables(i).Item("code") = "BUSBAR" Then
                        IsCableOkForCb = False
                    ElseIf cables(i).Item("armour_en") = "No" Or cables(i).ContainsKey("IsArmourSheath") Then
                        IsCableOkForCb = False
                    End If
                End If
                If ComboBoxArmourKind.SelectedIndex = 2 Then
                    If cables(i).Item("code") = "BUSBAR" Then
                        IsCableOkForCb = False
                    ElseIf Not (cables(i).Item("armour_en") = "No" Or cables(i).ContainsKey("IsArmourSheath")) Then
                        IsCableOkForCb = False
                    End If
                End If

                ' NOIEC cables are dropped under the IEC family and under US regulation alike;
                ' other regulations keep them.
                If GlobalData.IsIECFamily() Then
                    If cables(i).ContainsKey("NOIEC") Then
                        IsCableOkForCb = False
                    End If
                ElseIf GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.us Then
                    If cables(i).ContainsKey("NOIEC") Then
                        IsCableOkForCb = False
                    End If
                End If


                If IsCableOkForCb Then
                    selectedIndexes.Add(i)
                End If

            End If
        Next

        ' cableIndexes is appended in the same order as the items, so row positions and cable
        ' indexes stay paired.
        For Each i As Integer In ArrangeCableList(selectedIndexes, Nothing)
            ComboBox3.Items.Add(cables(i).Item("element") & " - " & cables(i).Item("description" & lang))
            cableIndexes.Add(i)
        Next

        UnderFilterCables = False
    End Sub
    ''' <summary>
    ''' Draws each row as four columns: table name, material, description and armour text. The count
    ''' check skips drawing while the items and cableIndexes differ in length, as during a refill.
    ''' </summary>
    Private Sub myComboBox_DrawItem(sender As Object, e As System.Windows.Forms.DrawItemEventArgs) Handles ComboBox3.DrawItem

        If e.Index >= 0 AndAlso cableIndexes.Count = ComboBox3.Items.Count Then
            e.DrawBackground()

            Dim index As Integer = cableIndexes(e.Index)

            ' The material column follows the radio button, not the cable's own element.
            Dim element As String = "Cu"
            If RadioButtonAl.Checked Then
                element = "Al"
            End If

            Dim desc As String = cables(index).Item("description_new")
            If cables(index).ContainsKey("description_new" & lang) Then
                desc = cables(index).Item("description_new" & lang)
            End If

            Dim sButtonValue As String = cables(index).Item("table")

            ' Three-phase rows use table3Ph when the cable has one, else table.
            If (_phase = 3) AndAlso cables(index).ContainsKey("table3Ph") Then
                sButtonValue = cables(index).Item("table3Ph")
            End If

            If ComboBoxStandard.SelectedItem = "IEC" Then
                sButtonValue = load_data.getEquivalentTableFromBS(sButtonValue, _phase, RadioButtonCu.Checked, False)
            End If

            ' The table name is cut to 10 characters to fit the first column.
            If sButtonValue.Length > 10 Then
                sButtonValue = sButtonValue.Substring(0, 10)
            End If

            Dim armour As String = ""
            Dim armourDescription As String = cables(index).Item("armour" & lang)
            ' "Όχι" and "No" mean no armour, so the column stays empty; otherwise a sheath,
            ' neutral or armour label is built and busbars get an empty one.
            If Not armourDescription = "Όχι" AndAlso Not armourDescription = "No" Then
                If cables(index).ContainsKey("IsArmourSheath") Then
                    If lang = "_en" Then
                        armour = "Sheath: " & armourDescription
                    Else
                        armour = "Περίβλημα: " & armourDescription
                    End If
                ElseIf cables(index).ContainsKey("IsBusbar") Then
                    If lang = "_en" Then
                        armour = ""
                    Else
                        armour = ""
                    End If
                ElseIf cables(index).ContainsKey("armour_neutral") Then
                    armour = armourDescription & " N,E"
                Else
                    If lang = "_en" Then
                        armour = "Armour: " & armourDescription
                    Else
                        armour = "Θωράκιση:" & armourDescription
                    End If
                End If
            End If

            ' The Font and forground color used to draw the ListBox items.
            Dim fnt As Font = e.Font
            Dim forgrnd As Color = e.ForeColor

            Dim x0 As Integer = e.Bounds.Location.X
            Dim x1 As Integer = x0 + e.Bounds.Width
            ' Columns scale with row width: for width 600, dx1 is 60 and dx2 is 40, so separators
            ' fall at x 62 and 82, the description starts at 85 and the armour column at 13*40-15
            ' = 505.
            Dim dx1 As Integer = (x1 - x0) / 10
            Dim dx2 As Integer = CInt((x1 - x0) / 15)

            Dim y0 As Integer = e.Bounds.Location.Y
            Dim y1 As Integer = y0 + e.Bounds.Height

            TextRenderer.DrawText(e.Graphics, sButtonValue, fnt, New Point(x0, y0), forgrnd)
            e.Graphics.DrawLine(SystemPens.ButtonFace, dx1 + 2, y0, dx1 + 2, y1)

            TextRenderer.DrawText(e.Graphics, element, fnt, New Point(dx1 + 3, y0), forgrnd, TextFormatFlags.Left)
            e.Graphics.DrawLine(SystemPens.ButtonFace, dx1 + 22, y0, dx1 + 22, y1)

            TextRenderer.DrawText(e.Graphics, desc, fnt, New Point(dx1 + 25, y0), forgrnd, TextFormatFlags.Left)
            e.Graphics.DrawLine(SystemPens.ButtonFace, 13 * dx2 - 15, y0, 13 * dx2 - 15, y1)
            TextRenderer.DrawText(e.Graphics, armour, fnt, New Point(13 * dx2 - 15, y0), forgrnd, TextFormatFlags.Left)

            ' Draw a rectangle around the item if it has the focus.
            e.DrawFocusRectangle()
        End If

    End Sub

    Private Sub ComboBoxStandard_DrawItem(sender As Object, e As System.Windows.Forms.DrawItemEventArgs) Handles ComboBoxStandard.DrawItem
        StandardComboList.drawStandardItem(ComboBoxStandard, e)
    End Sub

    Private Sub ComboBoxStandard_DropDown(sender As Object, e As EventArgs) Handles ComboBoxStandard.DropDown
        StandardComboList.fitStandardDropDown(ComboBoxStandard)
    End Sub

    ''' <summary>
    ''' Events fired while init sets defaults are suppressed; after that each row change, including
    ''' ones caused by refiltering, raises SelectionChange.
    ''' </summary>
    Private Sub ComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox3.SelectedIndexChanged
        If Not IsLoad Then Exit Sub

        RaiseEvent SelectionChange()

    End Sub

    ''' <summary>
    ''' A row must be selected, since SelectedIndex is -1 otherwise; the row maps back to its cables
    ''' entry through cableIndexes.
    ''' </summary>
    Public Function getSelectedCable() As Hashtable
        Return CType(cables(cableIndexes(ComboBox3.SelectedIndex)), Hashtable)
    End Function

End Class
