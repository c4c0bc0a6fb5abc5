' Lets the user describe how underground ducts or enclosures are grouped, and reports each
' meaningful change through the OnChange event. SetLabels chooses captions from the ASNZS flag,
' the multicore flag and the phase, and stores multicore for the help message. Choosing index 1 in
' ComboboxConfig shows the duct panel. SetCircuitsNo and the duct combo handler keep the chosen
' duct count no higher than CircuitsNo and show circuits per duct in TextBoxNoPerDuct. The
' underInternalChange flag stops the duct handler from reacting while code changes the selection
' itself.
Imports ElectricalOMCommon

Public Class GroundDuctsConfig
    Public Event OnChange()
    Private _multicore As Boolean
    ''' <summary>
    ''' Read by both SetLabels and the help click handler, so set it before calling SetLabels.
    ''' </summary>
    Public ASNZS As Boolean

    Public Sub SetLabels(multicore As Boolean, phase As Integer)
        _multicore = multicore
        If ASNZS Then
            Label1.Text = "No. of enclosures"
            Label2.Text = "Grouped circuits per enclosure"
        Else
            If multicore Then
                Label1.Text = "No. of ducts"
                Label2.Text = "Grouped circuits per duct"
            Else
                ' Both branches set the same captions, so the phase value does not change the
                ' text.
                If phase = 3 Then
                    Label1.Text = "No. ducting arrangments"
                    Label2.Text = "Grouped circuits per ducting arrangment"
                Else
                    Label1.Text = "No. ducting arrangments"
                    Label2.Text = "Grouped circuits per ducting arrangment"
                End If
            End If
        End If
    End Sub

    Private Sub PictureBoxOverwiteIt_Click(sender As Object, e As EventArgs) Handles PictureBoxOverwiteIt.Click
        ' The message is chosen first by ASNZS, then by the multicore value stored by the last
        ' SetLabels call, then by whether GlobalData.CoreRegulation is BSEN.
        If ASNZS Then
            MessageBox.Show("Underground wiring enclosures: each enclosure holds one or more circuits. The grouped enclosures take AS/NZS 3008.1.1 Table 3.42 (single row) or Table 3.43 (multiple rows).

Define the number of enclosures: Choose the number that will be considered in the grouping arrangement. Several circuits in the one enclosure also take Table 3.33, and the two CFs are multiplied.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            If _multicore Then
                If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.BSEN Then
                    MessageBox.Show("Single-way ducts: A separare duct is used for each cable in the group. Values are based on BS7671 table 4C3, IEC 60364-5-52 table B.52.19 or ERA.

Define the number of ducts: Choose the number that will be considered in the grouping arrangement. A combination of BS7671 table 4C1 with the above tables will calculate the final derating factor.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("Single-way ducts: A separare duct is used for each cable in the group. Values are based IEC 60364-5-52 table B.52.19.

Define the number of ducts: Choose the number that will be considered in the grouping arrangement. A combination of table B.52.17 and table B.52.19 in IEC 60364-5-52 will calculate the final derating factor.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.BSEN Then
                    MessageBox.Show("Single-way ducting arrangment: A ducting arrangement is a configuration where a group of ducts is used to separate and contain all three phases of an electrical supply, with each phase housed in an individual duct. Values are based on BS7671 table 4C3, IEC 60364-5-52 table B.52.19 or ERA.

Define the number of ducts: Choose the number that will be considered in the grouping arrangement. A combination of BS7671 table 4C1 with the above tables will calculate the final derating factor.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("Single-way ducting arrangment: A ducting arrangement is a configuration where a group of ducts is used to separate and contain all three phases of an electrical supply, with each phase housed in an individual duct. Values are based IEC 60364-5-52 table B.52.19.

Define the number of ducts: Choose the number that will be considered in the grouping arrangement. A combination of table B.52.17 and table B.52.19 in IEC 60364-5-52 will calculate the final derating factor.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            End If
        End If
    End Sub

    Private Sub ComboboxConfig_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboboxConfig.SelectedIndexChanged
        'PanelDuctsConfig
        PanelDuctsConfig.Visible = (ComboboxConfig.SelectedIndex = 1)
        ' Gives the duct combo a selection when the panel may appear. The flag keeps the duct
        ' handler silent, so OnChange is raised only once, below.
        If ComboboxDucts.SelectedIndex = -1 Then
            underInternalChange = True
            ComboboxDucts.SelectedIndex = 0
            underInternalChange = False
        End If
        RaiseEvent OnChange()
    End Sub

    Friend underInternalChange As Boolean
    Private Sub ComboboxDucts_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboboxDucts.SelectedIndexChanged
        If Not underInternalChange Then
            ' A pick above CircuitsNo is replaced by CircuitsNo as text, which fires this handler
            ' again with a valid value that then raises OnChange. For example, with 4 circuits,
            ' picking 6 becomes "4", and the second pass raises the event.
            If CInt(ComboboxDucts.SelectedItem) > CircuitsNo Then
                ComboboxDucts.SelectedItem = CircuitsNo.ToString
            Else
                RaiseEvent OnChange()
            End If
        End If
    End Sub

    Public CircuitsNo As Integer
    Public Sub SetCircuitsNo(num As Integer)
        CircuitsNo = num
        ' Duct count and per-duct text matter only when the duct arrangement (index 1) is
        ' selected. This method raises no OnChange itself.
        If ComboboxConfig.SelectedIndex = 1 Then
            'check the selected item is valid
            If ComboboxDucts.SelectedItem Is Nothing Then
                underInternalChange = True
                ComboboxDucts.SelectedIndex = 0
                underInternalChange = False
            ElseIf CInt(ComboboxDucts.SelectedItem) > num Then
                underInternalChange = True
                ComboboxDucts.SelectedItem = num.ToString
                underInternalChange = False
            End If
            ' Rounds up so every circuit is counted. For example, 7 circuits over 3 ducts gives
            ' 2.33, which becomes 3. The clamp keeps the shown value at least 1 when CircuitsNo is
            ' zero or negative.
            Dim cableNo As Integer = Math.Ceiling(CircuitsNo / ComboboxDucts.SelectedItem)
            If cableNo <= 0 Then cableNo = 1
            TextBoxNoPerDuct.Text = cableNo
        Else
            ' Without the duct arrangement, all circuits count as one group.
            TextBoxNoPerDuct.Text = num
        End If

    End Sub
End Class
