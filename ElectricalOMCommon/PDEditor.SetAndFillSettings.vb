' Moves protection-curve settings between the form's grids and an XML device element. Each
' SetSettings method copies one grid into a section under the element's Settings child, and each
' Fill method reads a section back into the grids. A SetSettings call first commits any pending
' cell edit and returns at once when its grid has no rows. Otherwise it creates the section with
' default attributes if missing, drops the section's existing point elements and rebuilds them
' from rows whose first four cells all hold values. The LT and LC loaders keep the loaded elements
' in the LTs and LCs lists in grid-row order, and a guard flag stops the LT selection handler from
' running while rows are being added.
Imports ElectricalOMCommon.Common
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraRichEdit.Commands

Partial Public Class PDEditor
    Inherits System.Windows.Forms.Form

    Public Sub SetSettingsIr(ByVal x As XElement)
        ' Commits a cell still being edited, so its typed value is in Cell.Value before the rows
        ' are read.
        DataGridViewLCV.EndEdit()
        ' With an empty grid the element is left exactly as it was, and not even a Settings child
        ' is created.
        If DataGridViewLCV.Rows.Count = 0 Then Exit Sub
        If (x.Element("Settings") Is Nothing) Then
            x.Add(New XElement("Settings"))
        End If

        ' The setting name depends on the root of the tree selection: walking Parent up to the top
        ' node, a root whose text contains the marker string switches the name from Ir to I1.
        Dim Setting As String = "Ir"
        If TreeView1.SelectedNode IsNot Nothing Then
            Dim parent = TreeView1.SelectedNode
            While parent.Parent IsNot Nothing
                parent = parent.Parent
            End While
            If parent.Text.Contains("ABB") Then
                Setting = "I1"
            End If
        End If

        ' A new LCs section gets one LC with Type 0 and one LCP with Standard plug and Default 1,
        ' so the lookups below always find an LC and an LCP when the section was just created.
        If x.Element("Settings").Element("LCs") Is Nothing Then
            Dim e1 As New XElement("LC", _
                                  New XAttribute("Setting", Setting),
                                  New XAttribute("Type", "0"))
            Dim e2 As New XElement("LCP",
                                              New XAttribute("Plug", "Standard"),
                                              New XAttribute("Default", "1"))

            Dim e3 = New XElement("LCs")
            e1.Add(e2)
            e3.Add(e1)
            x.Element("Settings").Add(e3)
        End If


        ' Element returns the first match, so only the first LC and its first LCP are written
        ' here, even though FillSettingsLC loads every LC.
        Dim lcp = x.Element("Settings").Element("LCs").Element("LC").Element("LCP")
        x.Element("Settings").Element("LCs").Element("LC").Attribute("Setting").Value = Setting
        ' RemoveNodes drops only the child LCV elements; the LCP's Plug and Default attributes
        ' stay as they were.
        lcp.RemoveNodes()


        For Each row As DataGridViewRow In DataGridViewLCV.Rows
            ' Rows with any of the four cells empty are skipped, so a partly typed row writes
            ' nothing.
            If row.Cells(0).Value IsNot Nothing AndAlso
                row.Cells(1).Value IsNot Nothing AndAlso
                row.Cells(2).Value IsNot Nothing AndAlso
                row.Cells(3).Value IsNot Nothing Then
                lcp.Add(New XElement("LCV",
                                              New XAttribute("L", row.Cells(0).Value),
                                              New XAttribute("V", row.Cells(1).Value),
                                              New XAttribute("Tmin", row.Cells(2).Value),
                                              New XAttribute("Tmax", row.Cells(3).Value)))
            End If
        Next


    End Sub
    Public Sub SetSettingsTr(ByVal x As XElement)
        DataGridViewLTV.EndEdit()

        If DataGridViewLTV.Rows.Count = 0 Then
            Exit Sub
        End If

        If (x.Element("Settings") Is Nothing) Then
            x.Add(New XElement("Settings"))
        End If

        ' The default LT carries RatingMultiplier, Track and Slope, which FillSettingsLT later
        ' reads without null checks.
        If x.Element("Settings").Element("LTs") Is Nothing Then
            Dim settingEntry As New XElement("LT",
                                   New XAttribute("Setting", "tr"),
                                   New XAttribute("Type", "0"),
                                   New XAttribute("RatingMultiplier", "6"),
                                   New XAttribute("Track", "1"),
                                   New XAttribute("Slope", "-2"),
                                   New XAttribute("Default", "15"))
            Dim settingList = New XElement("LTs")

            settingList.Add(settingEntry)

            x.Element("Settings").Add(settingList)
        End If

        Dim refLTs As XElement = Nothing

        Dim dev = New DeviceInXBinder(x)
        ' LTs holds the LT elements FillSettingsLT loaded, in grid-row order, so the selected row
        ' index picks the matching element and the points are written into it in place. The bound
        ' check keeps an index past the loaded list, such as a fresh row, from being used.
        If DataGridViewLT.SelectedCells.Count > 0 AndAlso DataGridViewLT.SelectedCells(0).RowIndex < LTs.Count Then
            refLTs = LTs(DataGridViewLT.SelectedCells(0).RowIndex)
        End If
        ' With no usable selection the first LT under x receives the points.
        If refLTs Is Nothing Then refLTs = x.Element("Settings").Element("LTs").Element("LT")



        ' Clears the old LTV points but keeps the LT's own attributes such as Setting and Slope.
        refLTs.RemoveNodes()

        For Each row As DataGridViewRow In DataGridViewLTV.Rows
            If row.Cells(0).Value IsNot Nothing AndAlso
                row.Cells(1).Value IsNot Nothing AndAlso
                row.Cells(2).Value IsNot Nothing AndAlso
                row.Cells(3).Value IsNot Nothing Then
                ' RM is written only for a real multiplier: a cell of "2" gives RM="2", while an
                ' empty cell or "0" leaves the attribute out. The selection handler shows the
                ' fifth column only when RM exists.
                If row.Cells(4).Value IsNot Nothing AndAlso row.Cells(4).Value <> "0" Then
                    refLTs.Add(New XElement("LTV",
                                New XAttribute("L", row.Cells(0).Value),
                                New XAttribute("V", row.Cells(1).Value),
                                New XAttribute("Tmin", row.Cells(2).Value),
                                New XAttribute("Tmax", row.Cells(3).Value),
                                New XAttribute("RM", row.Cells(4).Value)))

                Else
                    refLTs.Add(New XElement("LTV",
                                New XAttribute("L", row.Cells(0).Value),
                                New XAttribute("V", row.Cells(1).Value),
                                New XAttribute("Tmin", row.Cells(2).Value),
                                New XAttribute("Tmax", row.Cells(3).Value)))

                End If
            End If
        Next

    End Sub

    Public Sub SetSettingsIsd(ByVal x As XElement)
        DataGridViewSC.EndEdit()

        If DataGridViewSC.Rows.Count = 0 Then
            Exit Sub
        End If

        If (x.Element("Settings") Is Nothing) Then
            x.Add(New XElement("Settings"))
        End If

        If x.Element("Settings").Element("SCs") Is Nothing Then
            ' The name typed in the text box is used for a new SC, with Isd when the box is empty.
            Dim settingEntry As New XElement("SC",
                                   New XAttribute("Setting", If(TextBoxSCSettingName.Text.Length > 0, TextBoxSCSettingName.Text, "Isd")),
                                   New XAttribute("HasOff", "false"),
                                   New XAttribute("Default", "4"))

            Dim settingList = New XElement("SCs")

            settingList.Add(settingEntry)

            x.Element("Settings").Add(settingList)
        End If

        Dim refLTs = x.Element("Settings").Element("SCs").Element("SC")
        ' An empty text box keeps the existing name instead of blanking it; a non-empty one
        ' renames the SC, also when it already existed.
        If TextBoxSCSettingName.Text.Length > 0 Then
            refLTs.Attribute("Setting").Value = TextBoxSCSettingName.Text
        End If


        ' Only the SCV children are cleared; the Setting, HasOff and Default attributes remain.
        refLTs.RemoveNodes()

        For Each row As DataGridViewRow In DataGridViewSC.Rows
            If row.Cells(0).Value IsNot Nothing AndAlso
                row.Cells(1).Value IsNot Nothing AndAlso
                row.Cells(2).Value IsNot Nothing AndAlso
                row.Cells(3).Value IsNot Nothing Then
                refLTs.Add(New XElement("SCV",
                                         New XAttribute("L", row.Cells(0).Value),
                                         New XAttribute("V", row.Cells(1).Value),
                                         New XAttribute("Tmin", row.Cells(2).Value),
                                         New XAttribute("Tmax", row.Cells(3).Value)))


            End If
        Next

    End Sub

    Public Sub SetSettingsTsd(ByVal x As XElement)
        DataGridViewST.EndEdit()

        If DataGridViewST.Rows.Count = 0 Then
            Exit Sub
        End If

        If (x.Element("Settings") Is Nothing) Then
            x.Add(New XElement("Settings"))
        End If

        If x.Element("Settings").Element("STs") Is Nothing Then
            ' A new ST is named tsd and gets I2t on with a multiplier of 10. The text box name is
            ' applied just after, so a typed name replaces tsd at once.
            Dim settingEntry As New XElement("ST",
                                   New XAttribute("Setting", "tsd"),
                                   New XAttribute("HasOff", "false"),
                                   New XAttribute("I2t", "1"),
                                   New XAttribute("I2t_multiplier", "10"),
                                   New XAttribute("Default", "0.1"))

            Dim settingList = New XElement("STs")

            settingList.Add(settingEntry)

            x.Element("Settings").Add(settingList)
        End If

        Dim refLTs = x.Element("Settings").Element("STs").Element("ST")
        ' As with SC, an empty text box leaves the stored Setting name unchanged.
        If TextBoxSTSettingName.Text.Length > 0 Then
            refLTs.Attribute("Setting").Value = TextBoxSTSettingName.Text
        End If


        refLTs.RemoveNodes()

        For Each row As DataGridViewRow In DataGridViewST.Rows
            If row.Cells(0).Value IsNot Nothing AndAlso
                row.Cells(1).Value IsNot Nothing AndAlso
                row.Cells(2).Value IsNot Nothing AndAlso
                row.Cells(3).Value IsNot Nothing Then
                refLTs.Add(New XElement("STV",
                                         New XAttribute("L", row.Cells(0).Value),
                                         New XAttribute("V", row.Cells(1).Value),
                                         New XAttribute("Tmin", row.Cells(2).Value),
                                         New XAttribute("Tmax", row.Cells(3).Value)))


            End If
        Next

    End Sub

    Public Sub SetSettingsIi(ByVal x As XElement)
        DataGridViewIC.EndEdit()

        If DataGridViewIC.Rows.Count = 0 Then
            Exit Sub
        End If

        If (x.Element("Settings") Is Nothing) Then
            x.Add(New XElement("Settings"))
        End If

        If x.Element("Settings").Element("ICs") Is Nothing Then
            ' A new IC is named Ii by default, and the text box name below overrides it when
            ' filled in.
            Dim settingEntry As New XElement("IC",
                                   New XAttribute("Setting", "Ii"),
                                   New XAttribute("HasOff", "false"),
                                   New XAttribute("Default", "10"))

            Dim settingList = New XElement("ICs")

            settingList.Add(settingEntry)

            x.Element("Settings").Add(settingList)
        End If

        Dim refLTs = x.Element("Settings").Element("ICs").Element("IC")
        If TextBoxICSettingName.Text.Length > 0 Then
            refLTs.Attribute("Setting").Value = TextBoxICSettingName.Text
        End If


        refLTs.RemoveNodes()

        For Each row As DataGridViewRow In DataGridViewIC.Rows
            If row.Cells(0).Value IsNot Nothing AndAlso
                row.Cells(1).Value IsNot Nothing AndAlso
                row.Cells(2).Value IsNot Nothing AndAlso
                row.Cells(3).Value IsNot Nothing Then
                ' Points under IC use the SCV element name, the same name the SC points use.
                refLTs.Add(New XElement("SCV",
                                         New XAttribute("L", row.Cells(0).Value),
                                         New XAttribute("V", row.Cells(1).Value),
                                         New XAttribute("Tmin", row.Cells(2).Value),
                                         New XAttribute("Tmax", row.Cells(3).Value)))


            End If
        Next

    End Sub
    Public Sub SetSettingsIg(ByVal x As XElement)
        DataGridViewGC.EndEdit()

        If DataGridViewGC.Rows.Count = 0 Then
            Exit Sub
        End If

        If (x.Element("Settings") Is Nothing) Then
            x.Add(New XElement("Settings"))
        End If

        ' Ground pickup points sit directly under GCs with no intermediate setting element, so the
        ' list element itself is the container.
        If x.Element("Settings").Element("GCs") Is Nothing Then
            Dim settingList = New XElement("GCs")

            x.Element("Settings").Add(settingList)
        End If

        Dim refLTs = x.Element("Settings").Element("GCs")



        ' Because GCs has no attributes here, RemoveNodes leaves it as an empty element before the
        ' rows are added.
        refLTs.RemoveNodes()

        For Each row As DataGridViewRow In DataGridViewGC.Rows
            If row.Cells(0).Value IsNot Nothing AndAlso
                row.Cells(1).Value IsNot Nothing AndAlso
                row.Cells(2).Value IsNot Nothing AndAlso
                row.Cells(3).Value IsNot Nothing Then
                refLTs.Add(New XElement("GC",
                                         New XAttribute("L", row.Cells(0).Value),
                                         New XAttribute("V", row.Cells(1).Value),
                                         New XAttribute("Tmin", row.Cells(2).Value),
                                         New XAttribute("Tmax", row.Cells(3).Value)))



            End If
        Next

    End Sub

    Public Sub SetSettingsTg(ByVal x As XElement)
        DataGridViewGT.EndEdit()

        If DataGridViewGT.Rows.Count = 0 Then
            Exit Sub
        End If

        If (x.Element("Settings") Is Nothing) Then
            x.Add(New XElement("Settings"))
        End If

        If x.Element("Settings").Element("GTs") Is Nothing Then
            ' The I2t attributes sit on the GTs list element itself, and RemoveNodes below keeps
            ' them while replacing the GT children.
            Dim settingList = New XElement("GTs", New XAttribute("I2t", "1"), New XAttribute("I2t_multiplier", "1"))

            x.Element("Settings").Add(settingList)
        End If

        Dim refLTs = x.Element("Settings").Element("GTs")



        refLTs.RemoveNodes()

        For Each row As DataGridViewRow In DataGridViewGT.Rows
            If row.Cells(0).Value IsNot Nothing AndAlso
                row.Cells(1).Value IsNot Nothing AndAlso
                row.Cells(2).Value IsNot Nothing AndAlso
                row.Cells(3).Value IsNot Nothing Then
                refLTs.Add(New XElement("GT",
                                         New XAttribute("L", row.Cells(0).Value),
                                         New XAttribute("V", row.Cells(1).Value),
                                         New XAttribute("Tmin", row.Cells(2).Value),
                                         New XAttribute("Tmax", row.Cells(3).Value)))


            End If
        Next

    End Sub


    Public Sub FillSettingsST(ByVal x As XElement)
        ' Clearing first means a device with no ST section shows an empty grid. The name box and
        ' I2t controls keep whatever they held before.
        DataGridViewST.Rows.Clear()

        If x.Element("Settings") Is Nothing OrElse x.Element("Settings").Element("STs") Is Nothing Then
            Exit Sub
        End If

        Dim y = x.Element("Settings").Element("STs").Element("ST")

        TextBoxSTSettingName.Text = y.Attribute("Setting").Value

        If y.Attribute("I2t") IsNot Nothing Then
            ' CBool accepts the stored text, so "1" checks the box and "0" clears it.
            CheckBoxI2t.Checked = CBool(y.Attribute("I2t").Value)
            If CheckBoxI2t.Checked Then
                ' The multiplier and the I2tAlways flag are read only when I2t is on, so their
                ' controls keep earlier values when it is off. The attribute text is converted
                ' implicitly to the control's value type.
                NumericUpDownI2tMultiplier.Value = y.Attribute("I2t_multiplier").Value
                If y.Attribute("I2tAlways") IsNot Nothing Then
                    CheckBoxi2tAlways.Checked = y.Attribute("I2tAlways").Value
                End If
            End If
        End If


        ' Each child of the ST becomes one row and must carry L, V, Tmin and Tmax attributes.
        For Each pointElement In x.Element("Settings").Element("STs").Element("ST").Elements
            DataGridViewST.Rows.Add(New Object() {pointElement.Attribute("L").Value, pointElement.Attribute("V").Value, pointElement.Attribute("Tmin").Value, pointElement.Attribute("Tmax").Value})
        Next

    End Sub

    Public Sub FillSettingsSC(ByVal x As XElement)
        DataGridViewSC.Rows.Clear()

        If x.Element("Settings") Is Nothing OrElse x.Element("Settings").Element("SCs") Is Nothing Then
            Exit Sub
        End If

        TextBoxSCSettingName.Text = x.Element("Settings").Element("SCs").Element("SC").Attribute("Setting").Value
        ' The box is checked only for Fixed="1"; a missing attribute or any other value leaves it
        ' unchecked.
        CheckBox1.Checked = x.Element("Settings").Element("SCs").Element("SC").Attribute("Fixed") IsNot Nothing AndAlso x.Element("Settings").Element("SCs").Element("SC").Attribute("Fixed").Value = "1"

        For Each pointElement In x.Element("Settings").Element("SCs").Element("SC").Elements
            DataGridViewSC.Rows.Add(New Object() {pointElement.Attribute("L").Value, pointElement.Attribute("V").Value, pointElement.Attribute("Tmin").Value, pointElement.Attribute("Tmax").Value})
        Next

    End Sub

    Public Sub FillSettingsLT(ByVal x As XElement)
        ' Set before any row is added, so SelectionChanged events raised by Rows.Clear and
        ' Rows.Add do not try to read LTs while it is being rebuilt.
        UnderFillSettingsLT = True

        LTs.Clear()

        DataGridViewLT.Rows.Clear()
        DataGridViewLTV.Rows.Clear()
        If x.Element("Settings") IsNot Nothing AndAlso x.Element("Settings").Element("LTs") IsNot Nothing Then
            For Each xLT In x.Element("Settings").Element("LTs").Elements
                ' Type is an index into the type column's item list, so Type "0" shows its first
                ' entry. Track is converted with CBool so the grid gets a Boolean.
                DataGridViewLT.Rows.Add(New Object() {xLT.Attribute("Setting").Value, Me.DataGridViewTextBoxColumnLTType.Items(CInt(xLT.Attribute("Type").Value)),
                                                      xLT.Attribute("RatingMultiplier").Value,
                                                      CBool(xLT.Attribute("Track").Value), xLT.Attribute("Slope").Value})
                ' Appending in the same loop as the row keeps grid row i matched to LTs(i), which
                ' the selection handler and SetSettingsTr rely on.
                LTs.Add(xLT)
            Next

            ' The flag is cleared before selecting the first row so the selection handler can fill
            ' the point grid.
            UnderFillSettingsLT = False
            If DataGridViewLT.Rows.Count > 0 Then
                DataGridViewLT.Rows.Item(0).Selected = True
            End If
        End If

        ' Also clears the flag on the path where the device has no LT section.
        UnderFillSettingsLT = False

    End Sub

    Private Sub DataGridViewLT_SelectionChanged(sender As Object, e As EventArgs) Handles DataGridViewLT.SelectionChanged
        ' Skipped while FillSettingsLT is adding rows, when LTs and the grid rows do not yet
        ' match.
        If Not UnderFillSettingsLT Then
            Dim dgv = CType(sender, DataGridView)
            If Not dgv.CurrentRow Is Nothing Then
                Dim idex = dgv.CurrentRow.Index
                ' The range check ignores rows without a loaded LT. For example, with two LTs
                ' loaded, a current row index of 2 changes nothing.
                If idex >= 0 AndAlso idex < LTs.Count Then
                    ' The point grid is replaced, not merged, so it always shows just the current
                    ' LT's points.
                    DataGridViewLTV.Rows.Clear()
                    For Each xLTV In LTs.Item(idex).Elements
                        ' Points with an RM attribute fill the fifth column. Points without it get
                        ' four values, leaving that cell empty, which SetSettingsTr reads back as
                        ' no RM.
                        If Not xLTV.Attribute("RM") Is Nothing Then
                            DataGridViewLTV.Rows.Add(New Object() {xLTV.Attribute("L").Value, xLTV.Attribute("V").Value, xLTV.Attribute("Tmin").Value, xLTV.Attribute("Tmax").Value, xLTV.Attribute("RM").Value})
                        Else
                            DataGridViewLTV.Rows.Add(New Object() {xLTV.Attribute("L").Value, xLTV.Attribute("V").Value, xLTV.Attribute("Tmin").Value, xLTV.Attribute("Tmax").Value})

                        End If
                    Next
                End If
            End If
        End If
    End Sub


    Public Sub FillSettingsLC(ByVal x As XElement)
        ' Works like FillSettingsLT: the flag is raised while rows are added and LCs is kept in
        ' grid-row order.
        UnderFillSettingsLC = True

        LCs.Clear()
        ' The plug list and the plug and point grids are emptied too, so nothing from a previous
        ' device remains when the new one has no LC section.
        LCPlugs.Clear()

        DataGridViewLC.Rows.Clear()
        DataGridViewLCP.Rows.Clear()
        DataGridViewLCV.Rows.Clear()
        If x.Element("Settings") IsNot Nothing AndAlso x.Element("Settings").Element("LCs") IsNot Nothing Then
            For Each xLC In x.Element("Settings").Element("LCs").Elements
                ' Type is used as an index into the type column's items, like the LT loader.
                DataGridViewLC.Rows.Add(New Object() {xLC.Attribute("Setting").Value, Me.DataGridViewTextBoxColumnLCType.Items(CInt(xLC.Attribute("Type").Value))})
                LCs.Add(xLC)

            Next

            ' Cleared before selecting the first row so selection handling runs normally.
            UnderFillSettingsLC = False
            If DataGridViewLC.Rows.Count > 0 Then
                DataGridViewLC.Rows.Item(0).Selected = True
            End If
        End If

        ' Covers the path where the LC section is missing and the block above was skipped.
        UnderFillSettingsLC = False

    End Sub


End Class
