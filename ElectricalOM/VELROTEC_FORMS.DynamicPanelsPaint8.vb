' Paints one page of a circuit table onto a copy of Panel_999's background image, then installs
' the result as the background of the dynamic panel picked in ListView1. The header draws
' board-wide values of the db chosen through ComboBox1 (voltages, protection, earth impedance, RCD
' data, cable types, voltage-drop limits) at the positions of labels and named child controls. The
' body walks db.Nodes in order and keeps a running circuit number across every node. For each node
' whose page matches the selected page, it draws one row, or three, in each column taken from
' TextBox131 to TextBox152. A licence watermark goes on last, and then the bitmap replaces the
' panel's previous background.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Functions
Imports ElectricalOMCommon.Electrical2OMeditionFunctions
Imports ElectricalOMCommon.Data.FinalCircuits

Partial Public Class VELROTEC_FORMS
    Inherits Form

    ''' <summary>
    ''' Builds the whole page in one pass, so every call starts again from the clean Panel_999
    ''' template. Nothing drawn by an earlier call is kept except the background image it replaces
    ''' at the end. The selection in ListView1 and ComboBox1 must already be set, because both
    ''' choose the panel and the db.
    ''' </summary>
    Private Sub Dynamic_panels_paint8()
        Dim grPanel As Graphics
        ' New Bitmap(image) creates a separate bitmap, so all drawing below lands on the copy and
        ' the Panel_999 template stays unchanged for the next call. The copy is made before the
        ' selection check, which is why the end of the method disposes it when nothing was
        ' selected.
        Dim bmp As New Bitmap(Me.Panel_999.BackgroundImage)
        grPanel = Graphics.FromImage(bmp)
        ' With no selected item, nothing is drawn and no panel is changed. Only the Graphics and
        ' the unused bitmap are released, at the end of the method.
        If ListView1.SelectedIndices.Count <> 0 Then
            ' under_paint stays True for the whole drawing pass and is cleared again just before
            ' the new image is assigned.
            under_paint = True
            Dim w As Panel
            ' The panel index follows the list index, except that with ComboBox1 at index 1 it is
            ' shifted down by one. For example, list item 3 maps to DynamicPanels(2) in that mode
            ' and to DynamicPanels(3) otherwise.
            If ComboBox1.SelectedIndex = 1 Then
                w = Me.DynamicPanels(ListView1.SelectedIndices(0) - 1)
            Else
                w = Me.DynamicPanels(ListView1.SelectedIndices(0))
            End If
            ' The db is always chosen by ComboBox1's index minus one, so index 2 reads DBs(1).
            ' Every header value below and the node walk use this db.
            Dim db As db = DBs(ComboBox1.SelectedIndex - 1)

            ' A description wider than 145 pixels at 7pt bold is split in two at half its
            ' character length. The halves are drawn 5 pixels above and 4 pixels below
            ' TextBox191's top. Length / 2 is a Double that is converted to an Integer, so an odd
            ' length is rounded to even: 41 characters give 20.5, which becomes 20, and the lines
            ' hold 20 and 21 characters.
            If grPanel.MeasureString(db.PremisesSettings.PremisesTypeDescription, New Font("Arial", 7, FontStyle.Bold)).Width > 145 Then
                grPanel.DrawString(db.PremisesSettings.PremisesTypeDescription.Substring(0, db.PremisesSettings.PremisesTypeDescription.Length / 2), New Font("Arial", 7, FontStyle.Bold), Brushes.Black, w.Controls("TextBox191").Left, w.Controls("TextBox191").Top - 5)
                grPanel.DrawString(db.PremisesSettings.PremisesTypeDescription.Substring(db.PremisesSettings.PremisesTypeDescription.Length / 2), New Font("Arial", 7, FontStyle.Bold), Brushes.Black, w.Controls("TextBox191").Left, w.Controls("TextBox191").Top + 4)
            Else
                grPanel.DrawString(db.PremisesSettings.PremisesTypeDescription, New Font("Arial", 7, FontStyle.Bold), Brushes.Black, w.Controls("TextBox191").Left, w.Controls("TextBox191").Top)
            End If

            ' Header values are drawn at the Left/Top of named child controls of the chosen panel,
            ' or of form labels. Those controls only serve as position markers on the bitmap.
            grPanel.DrawString(db.Description, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, w.Controls("TextBox192").Left, w.Controls("TextBox192").Top)
            ' A 3-pixel line is drawn 8 pixels below the top of Label22 when the supply system
            ' index is 0, and of Label21 otherwise, spanning that label's full width. The same
            ' index later picks which impedance and touch-voltage columns get values.
            If Supply.systima_paroxis_index = 0 Then
                grPanel.DrawLine(New Pen(Color.Black, 3), w.Controls("Label22").Left, w.Controls("Label22").Top + 8, w.Controls("Label22").Left + w.Controls("Label22").Width, w.Controls("Label22").Top + 8)
            Else
                grPanel.DrawLine(New Pen(Color.Black, 3), w.Controls("Label21").Left, w.Controls("Label21").Top + 8, w.Controls("Label21").Left + w.Controls("Label21").Width, w.Controls("Label21").Top + 8)
            End If

            ' The Greek suffix is added only when the db does not use its own protective device
            ' (useCPD False).
            grPanel.DrawString(db.protection_description(True, False) & If(db.useCPD = False, " (από παροχή)", ""), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Label37.Left, Label37.Top)
            grPanel.DrawString(db.DeviceInSC.DeviceFamelyType.ToString, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Label36.Left, Label36.Top)

            grPanel.DrawString(db.Inn_VELROTEC, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Label35.Left, Label35.Top)

            ' volts_txt holds the supply voltage line first and is reused further down for the
            ' phase-count text.
            Dim volts_txt As String = ""
            ' For a switchboard of kind "102", voltages come straight from TxVoltsPhaseEffective,
            ' and the line value is the phase value times the square root of 3, rounded to a whole
            ' number. For example, 230 V gives 398.37, which is drawn as 398. Every other db gets
            ' both values from getVolts, with 3 for line and 1 for phase.
            If db.isSwitchboard And db.kind = "102" Then
                If db.type = 3 Then
                    volts_txt = "Φάση " & Math.Round(db.TxVoltsPhaseEffective * Math.Sqrt(3)) & "V, Ν " & db.TxVoltsPhaseEffective & "V"
                Else
                    volts_txt = "Φάση και Ν " & db.TxVoltsPhaseEffective & "V"

                End If
            Else
                If db.type = 3 Then
                    volts_txt = "Φάση " & getVolts(db, 3, False) & "V, Ν " & getVolts(db, 1, False) & "V"
                Else
                    volts_txt = "Φάση και Ν " & getVolts(db, 1, False) & "V"

                End If
            End If
            ' db.type is compared with 3 throughout this method to tell three-phase from the other
            ' case. The raw number itself is drawn next, at Label23.
            grPanel.DrawString(volts_txt, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Label24.Left, Label24.Top)
            grPanel.DrawString(db.type, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Label23.Left, Label23.Top)

            ' Ib is rounded to one decimal by myRound and drawn 2 pixels left of Label29.
            grPanel.DrawString(myRound(db.Ib, 1), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Label29.Left - 2, Label29.Top)


            If db.type = 3 Then
                volts_txt = "Τριφασική και Ν"
            Else
                volts_txt = "Μονοφασική και Ν"
            End If
            grPanel.DrawString(volts_txt, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Label34.Left, Label34.Top)


            ' Only the part of install_method_code before the first "/" is compared, so "22/B" is
            ' treated as "22". Codes 21 to 24 tick and show CheckBox55, and any other code ticks
            ' and shows CheckBox56. Neither box is reset here, so their state comes from the panel
            ' as it was.
            If db.install_method_code.Split("/")(0) = "22" Or db.install_method_code.Split("/")(0) = "21" Or db.install_method_code.Split("/")(0) = "23" Or db.install_method_code.Split("/")(0) = "24" Then
                CType(w.Controls("CheckBox55"), CheckBox).Checked = True
                w.Controls("CheckBox55").Visible = True
            Else
                CType(w.Controls("CheckBox56"), CheckBox).Checked = True
                w.Controls("CheckBox56").Visible = True
            End If
            grPanel.DrawString(db.AHKSIsc, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Label30.Left, Label30.Top)

            ' With supply index 0, the earth impedance is drawn at Label28 as the magnitude of
            ' Re_earth and Xe_earth. For example, Re 0.3 and Xe 0.4 give sqrt(0.09 + 0.16) = 0.5.
            ' Otherwise the same magnitude of Ra_tt_e and Xa_tt_e is drawn at Label25. Each value
            ' is rounded to two decimals.
            If Supply.systima_paroxis_index = 0 Then
                grPanel.DrawString(myRound(Math.Sqrt(db.Re_earth * db.Re_earth + db.Xe_earth * db.Xe_earth), 2), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Label28.Left, Label28.Top)
            Else
                grPanel.DrawString(myRound(Math.Sqrt((db.Ra_tt_e ^ 2) + (db.Xa_tt_e ^ 2)), 2), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Label25.Left, Label25.Top)
            End If

            ' When the db uses a separate RCD, its type, rated residual current and trip time come
            ' from DeviceInRCD. An adjustable RCD shows RCDAdjustableSec times 1000, so 0.3 is
            ' drawn as 300. A fixed one shows getRCDTime for the db's Ief, also times 1000.
            If db.use_rcd Then
                CType(w.Controls("CheckBox54"), CheckBox).Checked = True
                w.Controls("CheckBox54").Visible = True
                grPanel.DrawString(db.DeviceInRCD.RCD_Type.ToString, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Label20.Left, Label20.Top)

                grPanel.DrawString(db.DeviceInRCD.IDn_RCD(db.DeviceSettings), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Label31.Left, Label31.Top)

                If db.DeviceInRCD.RCD_Adjustable Then
                    grPanel.DrawString(db.RCDAdjustableSec * 1000, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Label27.Left, Label27.Top)
                Else
                    Dim time_sec As String = getRCDTime(db.DeviceInRCD, db.Ief, Nothing) * 1000
                    grPanel.DrawString(time_sec, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Label27.Left, Label27.Top)
                End If
            Else
                ' Without a separate RCD, the RCD fields are filled from the short-circuit device
                ' instead. This happens only when that device reports a rated residual current
                ' above zero and the db uses its own protective device. Otherwise Label20, Label31
                ' and Label27 stay blank.
                If db.DeviceInSC.IDn_RCD(db.DeviceSettings) > 0 And db.useCPD = True Then
                    CType(w.Controls("CheckBox54"), CheckBox).Checked = True
                    w.Controls("CheckBox54").Visible = True
                    grPanel.DrawString(db.DeviceInSC.RCD_Type.ToString, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Label20.Left, Label20.Top)

                    grPanel.DrawString(db.DeviceInSC.IDn_RCD(db.DeviceSettings), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Label31.Left, Label31.Top)

                    ' Unlike the separate-RCD branch above, this call passes db.DeviceSettings
                    ' rather than Nothing as the third argument of getRCDTime.
                    Dim time_sec As String = getRCDTime(db.DeviceInSC, db.Ief, db.DeviceSettings) * 1000
                    grPanel.DrawString(time_sec, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Label27.Left, Label27.Top)
                End If
            End If
            grPanel.DrawString(getTypeOFAllCables(db), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Label33.Left, Label33.Top)

            ' Buried installation codes get a fixed Greek description: codes 21 and 23 at 7pt, and
            ' codes 22 and 24 at 6pt, where the text is longer. Any other code is drawn as its raw
            ' prefix before "/".
            If db.install_method_code.Split("/")(0) = "21" Or db.install_method_code.Split("/")(0) = "23" Then
                grPanel.DrawString("Καλώδια θαμμένα στο έδαφος", New Font("Arial", 7, FontStyle.Bold), Brushes.Black, Label32.Left, Label32.Top)
            ElseIf db.install_method_code.Split("/")(0) = "22" Or db.install_method_code.Split("/")(0) = "24" Then
                grPanel.DrawString("Καλώδια σε σωλήνες θαμμένες στο έδαφος", New Font("Arial", 6, FontStyle.Bold), Brushes.Black, Label32.Left, Label32.Top)
            Else
                grPanel.DrawString(db.install_method_code.Split("/")(0), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Label32.Left, Label32.Top)
            End If

            ' The final-circuit limit starts from the supply-wide max_valtage_drop. A positive
            ' vd_transforment_limit replaces it, and for a switchboard of kind "102"
            ' TransformerVoltDrop replaces both, because that check runs last. The board's own
            ' percentage is drawn together with this limit.
            Dim finalCircuitsLimit As Double = Supply.max_valtage_drop
            If db.vd_transforment_limit > 0 Then finalCircuitsLimit = db.vd_transforment_limit
            If db.isSwitchboard And db.kind = "102" Then finalCircuitsLimit = db.TransformerVoltDrop
            grPanel.DrawString("Πίνακα: " & db.vold_drop_percentage & "% , Τελικών κυκλ.: " & finalCircuitsLimit & "%", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Label26.Left, Label26.Top)
            ' i is the running circuit number as a fraction. It advances for every non-RCD node,
            ' whether or not that node is on the selected page, so numbering continues from page
            ' to page.
            Dim i As Double = 0
            Dim j As Integer = 0
            ' firstCable and firstCable5 make sure the O1 and O2 cable legends are each drawn at
            ' most once per page, however many rows use them.
            Dim firstCable As Boolean = True
            Dim firstCable5 As Boolean = True
            ' k1 is the row offset on the page, counted in 15.5-pixel rows. It grows only for
            ' nodes that are actually drawn.
            Dim k1 As Integer = 0


            Dim initialSelectedIndex As Integer = ListView1.SelectedIndices(0)

            ' origin_page is added to each node's HMYpage, minus one, to get the page number that
            ' the node belongs to.
            Dim origin_page As Integer = FindNextPage(db, 21)

            ' The page number is read from the last space-separated word of the selected item's
            ' text. The text must therefore end in an integer, or the conversion throws. For
            ' example, an item ending in "5" selects page 5.
            Dim split_words() As String = Split(ListView1.SelectedItems(0).Text, " ")
            Dim selected_page As Integer = CType(split_words(split_words.Length - 1), Integer)
            grPanel.DrawString(selected_page, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, TextBox154.Left, TextBox154.Top)

            i = 0
            For j = 0 To db.Nodes.Count - 1
                ' Nodes whose name starts with "RCD" are skipped completely: they neither advance
                ' the circuit number nor take a row.
                If db.Nodes(j).Name.StartsWith("RCD") Then Continue For
                Dim can_db As element = CType(db.Nodes(j), element)
                ' Under a switchboard parent, each ordinary child counts as one whole circuit.
                ' Under any other parent, a child adds its own type divided by the parent's type.
                ' Three single-phase children of a three-phase parent therefore add 1/3 each and
                ' share one circuit number.
                If CType(can_db.Parent, db).isSwitchboard Then
                    ' Children that come from a split add type / parentTypeForSplitDB each, except
                    ' the first one of a split. For that first child the next check resets i to
                    ' exactly that fraction, so numbering starts again at each split.
                    If Not can_db.isFromSplit Then
                        i += 1
                    Else
                        If Not can_db.isFirstFromSplit Then
                            i += can_db.type / can_db.parentTypeForSplitDB
                        End If
                    End If
                Else
                    If Not can_db.isFromSplit Then
                        i += can_db.type / CType(can_db.Parent, element).type
                    Else
                        If Not can_db.isFirstFromSplit Then
                            i += can_db.type / can_db.parentTypeForSplitDB
                        End If
                    End If
                End If
                ' This reset replaces whatever the accumulation above produced, so the first child
                ' of a split always starts at type / parentTypeForSplitDB, for example 1/3 for a
                ' single-phase child of a three-phase split. The value shown then rounds to 1.
                If can_db.isFirstFromSplit Then i = can_db.type / can_db.parentTypeForSplitDB
                ' Off-page nodes stop here, after i has been updated, so the numbers drawn on
                ' later pages still count them.
                If origin_page + can_db.HMYpage - 1 <> selected_page Then Continue For

                ' Each k picks one table column: the TextBox with that number supplies the
                ' column's x position, the top-row y position and the width. Each row is placed at
                ' y_location + k1 * 15.5. White rows that span three rows use k1, k1 + 1 and k1 +
                ' 2.
                For k As Integer = 131 To 152
                    Dim text_height As Single = 15.5
                    Dim x_location As Integer = w.Controls("TextBox" & k).Location.X
                    Dim y_location As Integer = w.Controls("TextBox" & k).Location.Y
                    Dim width = w.Controls("TextBox" & k).Width
                    Dim no_cable As Boolean = False

                    ' no_cable is True whenever the node's kind is "1000", whether its type is 3
                    ' or not. That blanks the cable and impedance columns, which check no_cable,
                    ' but not the protection columns.
                    If can_db.type = 3 Then
                        If can_db.kind = "1000" Then

                            no_cable = True
                        End If
                    Else
                        If can_db.kind = "1000" Then

                            no_cable = True
                        End If
                    End If

                    ' The first child of a split draws a 2-pixel separator across the table at its
                    ' row, from x 43 to 1090. It also writes the split parent's text vertically,
                    ' at x 25 or at x 1090, as FromSplitDBParentTextDirectionLeft decides.
                    If can_db.isFirstFromSplit Then
                        grPanel.DrawLine(New Pen(Color.Black, 2), 43, CInt(y_location + (k1 * text_height)) - 2, 1090, CInt(y_location + (k1 * text_height)) - 2)
                        If can_db.FromSplitDBParentTextDirectionLeft Then
                            grPanel.DrawString(can_db.FromSplitDBParentText, New Font("Arial", 10, FontStyle.Bold), Brushes.Black, 25, CInt(y_location + (k1 * text_height)) - 5, New StringFormat(StringFormatFlags.DirectionVertical))
                        Else
                            grPanel.DrawString(can_db.FromSplitDBParentText, New Font("Arial", 10, FontStyle.Bold), Brushes.Black, 1090, CInt(y_location + (k1 * text_height)) - 5, New StringFormat(StringFormatFlags.DirectionVertical))
                        End If
                    ElseIf can_db.isFromSplit And k1 = 0 And Not can_db.isFirstFromSplit Then
                        If can_db.FromSplitDBParentTextDirectionLeft Then
                            grPanel.DrawString(can_db.FromSplitDBParentText, New Font("Arial", 10, FontStyle.Bold), Brushes.Black, 25, CInt(y_location + (k1 * text_height)) - 2, New StringFormat(StringFormatFlags.DirectionVertical))
                            grPanel.DrawString("(Συνέχεια)", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, 15, CInt(y_location + (k1 * text_height)) - 2, New StringFormat(StringFormatFlags.DirectionVertical))
                        Else
                            grPanel.DrawString(can_db.FromSplitDBParentText, New Font("Arial", 10, FontStyle.Bold), Brushes.Black, 1096, CInt(y_location + (k1 * text_height)) - 2, New StringFormat(StringFormatFlags.DirectionVertical))
                            grPanel.DrawString("(Συνέχεια)", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, 1087, CInt(y_location + (k1 * text_height)) - 2, New StringFormat(StringFormatFlags.DirectionVertical))
                        End If
                    End If

                    ' Column 152 holds the description. The font starts at 8pt and shrinks in
                    ' 0.5pt steps until the text measures 170 pixels or less. For example, a text
                    ' 180 pixels wide at 8pt that fits at 7.5pt is drawn at 7.5pt.
                    If k = 152 Then
                        Dim current_font_size As Single = 8

                        While grPanel.MeasureString(can_db.Description, New Font("Arial", current_font_size, FontStyle.Bold)).Width > 170
                            current_font_size -= 0.5
                        End While
                        ' A White node is drawn across three rows unless it is an element set to
                        ' group_three_phase_only_N, which takes one row. The row advance at the
                        ' end of the node applies the same rule.
                        If can_db.Color = Color.White Then
                            If can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element AndAlso can_db.TypeElement.ThreePhaseSetting = FinalCircuitType.EnumThreePhaseSettings.group_three_phase_only_N Then
                                grPanel.DrawString(can_db.Description, New Font("Arial", current_font_size, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                            Else

                                grPanel.DrawString(can_db.Description, New Font("Arial", current_font_size, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                                grPanel.DrawString(can_db.Description, New Font("Arial", current_font_size, FontStyle.Bold), Brushes.Black, x_location, y_location + ((k1 + 1) * text_height))
                                grPanel.DrawString(can_db.Description, New Font("Arial", current_font_size, FontStyle.Bold), Brushes.Black, x_location, y_location + ((k1 + 2) * text_height))
                            End If
                        ElseIf can_db.Name.StartsWith("Spare") Then
                            If printSpare(can_db) Then
                                grPanel.DrawString("Κενό", New Font("Arial", current_font_size, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                            End If
                        Else
                            grPanel.DrawString(can_db.Description, New Font("Arial", current_font_size, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                        End If

                    ElseIf k = 151 Then
                        ' Column 151 shows the circuit number as Math.Ceiling(i - 0.1) followed by
                        ' a phase. The 0.1 keeps whole values from rounding up when small
                        ' floating-point error pushes them just past an integer: 1.0000000002
                        ' still shows 1. Worked example: i values of 1/3, 2/3 and 1 all show 1,
                        ' and 4/3 shows 2.
                        If can_db.Color = Color.White Then
                            If can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element AndAlso can_db.TypeElement.ThreePhaseSetting = FinalCircuitType.EnumThreePhaseSettings.group_three_phase_only_N Then
                                Dim current_font_size As Single = 8
                                ' For a one-row three-phase group, the phase part is TwoPhaseType
                                ' with commas and spaces removed. The font shrinks from 8pt in
                                ' 0.5pt steps until the text is at most 40 pixels wide.
                                Dim numbersLine As String = Math.Ceiling(i - 0.1) & "/" & can_db.TwoPhaseType.Replace(",", "").Replace(" ", "")
                                While grPanel.MeasureString(numbersLine, New Font("Arial", current_font_size, FontStyle.Bold)).Width > 40
                                    current_font_size -= 0.5
                                End While
                                grPanel.DrawString(numbersLine, New Font("Arial", current_font_size, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))

                            Else

                                ' Other White nodes get the same number on three rows, suffixed
                                ' L1, L2 and L3.
                                grPanel.DrawString(Math.Ceiling(i - 0.1) & "/L1", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                                grPanel.DrawString(Math.Ceiling(i - 0.1) & "/L2", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + ((k1 + 1) * text_height))
                                grPanel.DrawString(Math.Ceiling(i - 0.1) & "/L3", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + ((k1 + 2) * text_height))
                            End If
                        Else
                            ' Single-row nodes are labelled by colour: Sienna gives L1, Black
                            ' gives L2 and Gray gives L3. A node of any other colour gets no
                            ' number. Spares follow the same printSpare rule as the description
                            ' column.
                            If can_db.Color = Color.Sienna Then
                                If can_db.Name.StartsWith("Spare") And printSpare(can_db) Then
                                    grPanel.DrawString(Math.Ceiling(i - 0.1) & "/L1", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                                ElseIf Not can_db.Name.StartsWith("Spare") Then
                                    grPanel.DrawString(Math.Ceiling(i - 0.1) & "/L1", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                                End If
                            ElseIf can_db.Color = Color.Black Then
                                If can_db.Name.StartsWith("Spare") And printSpare(can_db) Then
                                    grPanel.DrawString(Math.Ceiling(i - 0.1) & "/L2", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                                ElseIf Not can_db.Name.StartsWith("Spare") Then
                                    grPanel.DrawString(Math.Ceiling(i - 0.1) & "/L2", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                                End If
                            ElseIf can_db.Color = Color.Gray Then
                                If can_db.Name.StartsWith("Spare") And printSpare(can_db) Then
                                    grPanel.DrawString(Math.Ceiling(i - 0.1) & "/L3", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                                ElseIf Not can_db.Name.StartsWith("Spare") Then
                                    grPanel.DrawString(Math.Ceiling(i - 0.1) & "/L3", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                                End If
                            End If

                        End If
                    ElseIf k = 150 And (can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element Or can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.station) And no_cable = False Then
                        ' Column 150 shows the cable type code. The first O1 and the first O2 on
                        ' the page each also draw a fixed legend line at label-derived positions
                        ' near the table.
                        Dim cable_type As String = getTypeOFCable(can_db, False)
                        If cable_type = "O1" Then
                            If firstCable Then
                                grPanel.DrawString("O1-XLPE Μονοπολικό, αθωράκιστο", New Font("Arial", 7, FontStyle.Bold), Brushes.Black, Label42.Location.X, Label52.Location.Y)
                                firstCable = False
                            End If

                        ElseIf cable_type = "O2" Then
                            If firstCable5 Then
                                grPanel.DrawString("O2-XLPE Πολυπολικό, αθωράκιστο", New Font("Arial", 7, FontStyle.Bold), Brushes.Black, Label43.Location.X, Label44.Location.Y)
                                firstCable5 = False
                            End If
                        End If

                        ' The White, one-row and three-row pattern used here repeats in every
                        ' following column: the same value is drawn once for a
                        ' group_three_phase_only_N element and three times for other White nodes.
                        ' Any other colour gets a single row.
                        If can_db.Color = Color.White Then
                            If can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element AndAlso can_db.TypeElement.ThreePhaseSetting = FinalCircuitType.EnumThreePhaseSettings.group_three_phase_only_N Then
                                grPanel.DrawString(cable_type, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                            Else
                                grPanel.DrawString(cable_type, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                                grPanel.DrawString(cable_type, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + ((k1 + 1) * text_height))
                                grPanel.DrawString(cable_type, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + ((k1 + 2) * text_height))
                            End If
                        Else
                            grPanel.DrawString(cable_type, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                        End If


                    ElseIf k = 149 And (can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element Or can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.station) And no_cable = False Then

                        If can_db.Color = Color.White Then
                            If can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element AndAlso can_db.TypeElement.ThreePhaseSetting = FinalCircuitType.EnumThreePhaseSettings.group_three_phase_only_N Then
                                grPanel.DrawString(can_db.install_method_reference, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                            Else
                                grPanel.DrawString(can_db.install_method_reference, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                                grPanel.DrawString(can_db.install_method_reference, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + ((k1 + 1) * text_height))
                                grPanel.DrawString(can_db.install_method_reference, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + ((k1 + 2) * text_height))
                            End If
                        Else
                            grPanel.DrawString(can_db.install_method_reference, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                        End If


                    ElseIf k = 148 And (can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element Or can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.station) And no_cable = False Then

                        If can_db.Color = Color.White Then
                            If can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element AndAlso can_db.TypeElement.ThreePhaseSetting = FinalCircuitType.EnumThreePhaseSettings.group_three_phase_only_N Then
                                grPanel.DrawString(can_db.num, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                            Else

                                grPanel.DrawString(can_db.num, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                                grPanel.DrawString(can_db.num, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + ((k1 + 1) * text_height))
                                grPanel.DrawString(can_db.num, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + ((k1 + 2) * text_height))
                            End If
                        Else
                            grPanel.DrawString(can_db.num, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                        End If
                    ElseIf k = 147 And (can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element Or can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.station) And no_cable = False Then
                        ' Column 147 shows the cross-section s1. With parallel cables it is
                        ' prefixed by the count, for example 2 parallel cables of "95" give
                        ' "2x95".
                        Dim cable_str As String = can_db.s1
                        If can_db.useParallelCables Then
                            cable_str = can_db.ParallelCables & "x" & cable_str
                        End If
                        If can_db.Color = Color.White Then
                            If can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element AndAlso can_db.TypeElement.ThreePhaseSetting = FinalCircuitType.EnumThreePhaseSettings.group_three_phase_only_N Then
                                grPanel.DrawString(cable_str, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                            Else

                                grPanel.DrawString(cable_str, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                                grPanel.DrawString(cable_str, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + ((k1 + 1) * text_height))
                                grPanel.DrawString(cable_str, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + ((k1 + 2) * text_height))
                            End If
                        Else
                            grPanel.DrawString(cable_str, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                        End If
                    ElseIf k = 146 And (can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element Or can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.station) And no_cable = False Then
                        ' Column 146 shows total_s2 rounded to one decimal, replaced by "-" when
                        ' VoltsEarth is 50 or below.
                        Dim cable_str As String = myRound(can_db.total_s2, 1)
                        If can_db.VoltsEarth <= 50 Then cable_str = "-"
                        If can_db.Color = Color.White Then
                            If can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element AndAlso can_db.TypeElement.ThreePhaseSetting = FinalCircuitType.EnumThreePhaseSettings.group_three_phase_only_N Then
                                grPanel.DrawString(cable_str, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                            Else

                                grPanel.DrawString(cable_str, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                                grPanel.DrawString(cable_str, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + ((k1 + 1) * text_height))
                                grPanel.DrawString(cable_str, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + ((k1 + 2) * text_height))
                            End If
                        Else
                            grPanel.DrawString(cable_str, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                        End If
                    ElseIf k = 145 And (can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element Or can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.station) And no_cable = False Then

                        If can_db.Color = Color.White Then
                            If can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element AndAlso can_db.TypeElement.ThreePhaseSetting = FinalCircuitType.EnumThreePhaseSettings.group_three_phase_only_N Then
                                grPanel.DrawString(getBSENMaxTime_VELROTEC16(can_db), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                            Else

                                grPanel.DrawString(getBSENMaxTime_VELROTEC16(can_db), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                                grPanel.DrawString(getBSENMaxTime_VELROTEC16(can_db), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + ((k1 + 1) * text_height))
                                grPanel.DrawString(getBSENMaxTime_VELROTEC16(can_db), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + ((k1 + 2) * text_height))
                            End If
                        Else
                            grPanel.DrawString(getBSENMaxTime_VELROTEC16(can_db), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                        End If
                    ElseIf k = 144 And (can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element Or can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.station) Then
                        ' Columns 144, 142 and 141 stay blank unless the node uses its own
                        ' protective device and is not a spare.
                        If can_db.useCPD Then
                            If Not TypeOf can_db Is spare Then
                                Dim protection As String = getBSENcode(can_db, True, False)
                                If can_db.Color = Color.White Then
                                    If can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element AndAlso can_db.TypeElement.ThreePhaseSetting = FinalCircuitType.EnumThreePhaseSettings.group_three_phase_only_N Then
                                        grPanel.DrawString(protection, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                                    Else
                                        grPanel.DrawString(protection, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                                        grPanel.DrawString(protection, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + ((k1 + 1) * text_height))
                                        grPanel.DrawString(protection, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + ((k1 + 2) * text_height))
                                    End If
                                Else
                                    grPanel.DrawString(protection, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                                End If

                            End If
                        End If
                    ElseIf k = 143 And (can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element Or can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.station) Then
                        ' Column 143 defaults to " - ". For a node with its own protective device
                        ' that is not a spare, it shows the device family, and for MCB or RCBO it
                        ' appends the curve type, for example "MCB C". The three-row White layout
                        ' uses 7pt here.
                        Dim protection As String = " - "
                        If can_db.useCPD Then
                            If Not TypeOf can_db Is spare Then
                                protection = can_db.DeviceInSC.DeviceFamelyType.ToString
                                If protection = "MCB" Or protection = "RCBO" Then
                                    protection &= " " & can_db.DeviceInSC.MCBCurveType
                                End If
                            End If
                        End If
                        If can_db.Color = Color.White Then
                            If can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element AndAlso can_db.TypeElement.ThreePhaseSetting = FinalCircuitType.EnumThreePhaseSettings.group_three_phase_only_N Then
                                grPanel.DrawString(protection, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                            Else

                                grPanel.DrawString(protection, New Font("Arial", 7, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                                grPanel.DrawString(protection, New Font("Arial", 7, FontStyle.Bold), Brushes.Black, x_location, y_location + ((k1 + 1) * text_height))
                                grPanel.DrawString(protection, New Font("Arial", 7, FontStyle.Bold), Brushes.Black, x_location, y_location + ((k1 + 2) * text_height))
                            End If
                        Else

                            grPanel.DrawString(protection, New Font("Arial", 7, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                        End If
                    ElseIf k = 142 And (can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element Or can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.station) Then

                        If can_db.useCPD Then
                            If Not TypeOf can_db Is spare Then
                                If can_db.Color = Color.White Then
                                    If can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element AndAlso can_db.TypeElement.ThreePhaseSetting = FinalCircuitType.EnumThreePhaseSettings.group_three_phase_only_N Then
                                        grPanel.DrawString(can_db.Inn_VELROTEC, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                                    Else

                                        grPanel.DrawString(can_db.Inn_VELROTEC, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                                        grPanel.DrawString(can_db.Inn_VELROTEC, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + ((k1 + 1) * text_height))
                                        grPanel.DrawString(can_db.Inn_VELROTEC, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + ((k1 + 2) * text_height))
                                    End If
                                Else

                                    grPanel.DrawString(can_db.Inn_VELROTEC, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                                End If
                            End If

                        End If
                    ElseIf k = 141 And (can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element Or can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.station) Then

                        If can_db.useCPD Then
                            If Not TypeOf can_db Is spare Then

                                If can_db.Color = Color.White Then
                                    If can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element AndAlso can_db.TypeElement.ThreePhaseSetting = FinalCircuitType.EnumThreePhaseSettings.group_three_phase_only_N Then
                                        grPanel.DrawString(can_db.protection_KA, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                                    Else

                                        grPanel.DrawString(can_db.protection_KA, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                                        grPanel.DrawString(can_db.protection_KA, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + ((k1 + 1) * text_height))
                                        grPanel.DrawString(can_db.protection_KA, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + ((k1 + 2) * text_height))
                                    End If
                                Else

                                    grPanel.DrawString(can_db.protection_KA, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                                End If
                            End If
                        End If
                    ElseIf k = 140 And (can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element Or can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.station) Then

                        ' Columns 140 and 139 draw AHKmA and VELROTECTime for every element or
                        ' station, with no useCPD, spare or no_cable check.
                        Dim protection_mA As String = can_db.AHKmA
                        If can_db.Color = Color.White Then
                            If can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element AndAlso can_db.TypeElement.ThreePhaseSetting = FinalCircuitType.EnumThreePhaseSettings.group_three_phase_only_N Then
                                grPanel.DrawString(protection_mA, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                            Else

                                grPanel.DrawString(protection_mA, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                                grPanel.DrawString(protection_mA, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + ((k1 + 1) * text_height))
                                grPanel.DrawString(protection_mA, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + ((k1 + 2) * text_height))
                            End If
                        Else

                            grPanel.DrawString(protection_mA, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                        End If
                    ElseIf k = 139 And (can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element Or can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.station) Then

                        Dim protection_time As String = can_db.VELROTECTime
                        If can_db.Color = Color.White Then
                            If can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element AndAlso can_db.TypeElement.ThreePhaseSetting = FinalCircuitType.EnumThreePhaseSettings.group_three_phase_only_N Then
                                grPanel.DrawString(protection_time, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                            Else

                                grPanel.DrawString(protection_time, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                                grPanel.DrawString(protection_time, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + ((k1 + 1) * text_height))
                                grPanel.DrawString(protection_time, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + ((k1 + 2) * text_height))
                            End If
                        Else

                            grPanel.DrawString(protection_time, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                        End If
                    ElseIf k = 138 And (can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element Or can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.station) And no_cable = False Then
                        ' Column 138, with supply index 0 only: R1 + R2 when VoltsEarth is above
                        ' 50, otherwise R1 alone, rounded to two decimals. For example, R1 0.42
                        ' and R2 0.70 give 1.12. Any other supply index leaves "  -".
                        Dim Zs As String = "  -"
                        If Supply.systima_paroxis_index = 0 Then
                            If can_db.VoltsEarth > 50 Then Zs = Math.Round(can_db.R1 + can_db.R2, 2) Else Zs = Math.Round(can_db.R1, 2)

                        End If
                        If can_db.Color = Color.White Then
                            If can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element AndAlso can_db.TypeElement.ThreePhaseSetting = FinalCircuitType.EnumThreePhaseSettings.group_three_phase_only_N Then
                                grPanel.DrawString(Zs, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                            Else


                                grPanel.DrawString(Zs, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                                grPanel.DrawString(Zs, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + ((k1 + 1) * text_height))
                                grPanel.DrawString(Zs, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + ((k1 + 2) * text_height))

                            End If
                        Else

                            grPanel.DrawString(Zs, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                        End If
                    ElseIf k = 137 And (can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element Or can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.station) And no_cable = False Then
                        ' Column 137 shows R2 rounded to two decimals, or "-" when VoltsEarth is
                        ' 50 or below.
                        Dim R2 As String = Math.Round(can_db.R2, 2)
                        If can_db.VoltsEarth <= 50 Then R2 = "-"
                        If can_db.Color = Color.White Then
                            If can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element AndAlso can_db.TypeElement.ThreePhaseSetting = FinalCircuitType.EnumThreePhaseSettings.group_three_phase_only_N Then
                                grPanel.DrawString(R2, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                            Else


                                grPanel.DrawString(R2, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                                grPanel.DrawString(R2, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + ((k1 + 1) * text_height))
                                grPanel.DrawString(R2, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + ((k1 + 2) * text_height))

                            End If
                        Else


                            grPanel.DrawString(R2, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                        End If
                    ElseIf k = 136 And (can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element Or can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.station) And no_cable = False Then
                        ' Column 136 shows ZsOnEarthFault to two decimals with supply index 0, and
                        ' "  -" otherwise.
                        Dim Zs As String = "  -"
                        If Supply.systima_paroxis_index = 0 Then
                            Zs = myRound(can_db.ZsOnEarthFault, 2)
                        End If
                        If can_db.Color = Color.White Then
                            If can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element AndAlso can_db.TypeElement.ThreePhaseSetting = FinalCircuitType.EnumThreePhaseSettings.group_three_phase_only_N Then
                                grPanel.DrawString(Zs, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                            Else


                                grPanel.DrawString(Zs, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                                grPanel.DrawString(Zs, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + ((k1 + 1) * text_height))
                                grPanel.DrawString(Zs, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + ((k1 + 2) * text_height))

                            End If
                        Else

                            grPanel.DrawString(Zs, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                        End If
                    ElseIf k = 135 And (can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element Or can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.station) And no_cable = False Then
                        ' Column 135 shows upper_lim_zs divided by 0.95 and rounded to two
                        ' decimals, with supply index 0. For example, 1.90 / 0.95 gives 2.00.
                        Dim Zs As String = "  -"
                        If Supply.systima_paroxis_index = 0 Then
                            Dim lim As Double = myRound(can_db.upper_lim_zs / 0.95, 2)
                            If lim > 0 And Not can_db.VELROTECUseRCDForMAXZs Then
                                Zs = lim
                            Else
                                Zs = myRound(can_db.upper_lim_zs / 0.95, 2)
                            End If
                        End If
                        If can_db.Color = Color.White Then
                            If can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element AndAlso can_db.TypeElement.ThreePhaseSetting = FinalCircuitType.EnumThreePhaseSettings.group_three_phase_only_N Then
                                grPanel.DrawString(Zs, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                            Else


                                grPanel.DrawString(Zs, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                                grPanel.DrawString(Zs, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + ((k1 + 1) * text_height))
                                grPanel.DrawString(Zs, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + ((k1 + 2) * text_height))

                            End If
                        Else


                            grPanel.DrawString(Zs, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                        End If
                    ElseIf k = 134 And (can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element Or can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.station) And no_cable = False Then
                        Dim Zs As String = "  -"
                        ' Column 134, with supply index 1 and VoltsEarth above 50, shows the
                        ' magnitude of the summed resistances and reactances. For example, Ra_tt_e
                        ' 3 with R2 1 and Xa_tt_e 0 with X2 3 give sqrt(16 + 9) = 5.
                        If Supply.systima_paroxis_index = 1 AndAlso can_db.VoltsEarth > 50 Then
                            Zs = myRound(Math.Sqrt(((can_db.Ra_tt_e + can_db.R2) ^ 2) + ((can_db.Xa_tt_e + can_db.X2) ^ 2)), 2)
                        End If
                        If can_db.Color = Color.White Then
                            If can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element AndAlso can_db.TypeElement.ThreePhaseSetting = FinalCircuitType.EnumThreePhaseSettings.group_three_phase_only_N Then
                                grPanel.DrawString(Zs, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                            Else


                                grPanel.DrawString(Zs, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                                grPanel.DrawString(Zs, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + ((k1 + 1) * text_height))
                                grPanel.DrawString(Zs, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + ((k1 + 2) * text_height))

                            End If
                        Else


                            grPanel.DrawString(Zs, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                        End If
                    ElseIf k = 133 And (can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element Or can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.station) And no_cable = False Then
                        ' Column 133 shows TouchV only with supply index 1 and VoltsEarth above
                        ' 50. Column 132 shows touchVolts with supply index 1, whatever the
                        ' voltage.
                        Dim Zs As String = "  -"
                        If Supply.systima_paroxis_index = 1 AndAlso can_db.VoltsEarth > 50 Then
                            Zs = can_db.TouchV
                        End If
                        If can_db.Color = Color.White Then
                            If can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element AndAlso can_db.TypeElement.ThreePhaseSetting = FinalCircuitType.EnumThreePhaseSettings.group_three_phase_only_N Then
                                grPanel.DrawString(Zs, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                            Else


                                grPanel.DrawString(Zs, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                                grPanel.DrawString(Zs, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + ((k1 + 1) * text_height))
                                grPanel.DrawString(Zs, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + ((k1 + 2) * text_height))

                            End If
                        Else


                            grPanel.DrawString(Zs, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                        End If
                    ElseIf k = 132 And (can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element Or can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.station) And no_cable = False Then
                        Dim Zs As String = "  -"
                        If Supply.systima_paroxis_index = 1 Then
                            Zs = can_db.touchVolts
                        End If
                        If can_db.Color = Color.White Then
                            If can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element AndAlso can_db.TypeElement.ThreePhaseSetting = FinalCircuitType.EnumThreePhaseSettings.group_three_phase_only_N Then
                                grPanel.DrawString(Zs, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                            Else


                                grPanel.DrawString(Zs, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                                grPanel.DrawString(Zs, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + ((k1 + 1) * text_height))
                                grPanel.DrawString(Zs, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + ((k1 + 2) * text_height))

                            End If
                        Else


                            grPanel.DrawString(Zs, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                        End If

                    ElseIf k = 131 And (can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element Or can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.station) And no_cable = False Then
                        ' Column 131 shows voltage-drop percentages. A coloured node fills only
                        ' its own phase (Sienna L1, Black L2, Gray L3) and leaves the other two at
                        ' zero. A White node takes all three.
                        Dim vd_L1_per As Double = 0
                        Dim vd_L2_per As Double = 0
                        Dim vd_L3_per As Double = 0
                        If can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element Then
                            If can_db.Color = Color.Sienna Then
                                vd_L1_per = can_db.vd_L1_per
                            ElseIf can_db.Color = Color.Black Then
                                vd_L2_per = can_db.vd_L2_per
                            ElseIf can_db.Color = Color.Gray Then
                                vd_L3_per = can_db.vd_L3_per
                            ElseIf can_db.Color = Color.White Then

                                Dim maxVdrop() As Double = {can_db.vd_L1_per, can_db.vd_L2_per, can_db.vd_L3_per}

                                vd_L1_per = maxVdrop(0)
                                vd_L2_per = maxVdrop(1)
                                vd_L3_per = maxVdrop(2)

                            End If
                        ElseIf can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.station Then
                            If can_db.Color = Color.Sienna Then
                                vd_L1_per = can_db.vd_L1_per
                            ElseIf can_db.Color = Color.Black Then
                                vd_L2_per = can_db.vd_L2_per
                            ElseIf can_db.Color = Color.Gray Then
                                vd_L3_per = can_db.vd_L3_per
                            ElseIf can_db.Color = Color.White Then
                                vd_L1_per = can_db.vd_L1_per
                                vd_L2_per = can_db.vd_L2_per
                                vd_L3_per = can_db.vd_L3_per
                            End If
                        End If
                        ' A one-row three-phase group draws only the largest of the three drops,
                        ' for example 1.2, 1.5 and 0.9 give 1.5. Other White nodes draw L1, L2 and
                        ' L3 on their three rows.
                        If can_db.Color = Color.White Then
                            If can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element AndAlso can_db.TypeElement.ThreePhaseSetting = FinalCircuitType.EnumThreePhaseSettings.group_three_phase_only_N Then

                                Dim maxVdrop As Double = Math.Max(vd_L1_per, Math.Max(vd_L2_per, vd_L3_per))

                                grPanel.DrawString(maxVdrop, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                            Else


                                grPanel.DrawString(vd_L1_per, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                                grPanel.DrawString(vd_L2_per, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + ((k1 + 1) * text_height))
                                grPanel.DrawString(vd_L3_per, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + ((k1 + 2) * text_height))

                            End If
                        Else
                            If can_db.Color = Color.Sienna Then
                                grPanel.DrawString(vd_L1_per, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                            ElseIf can_db.Color = Color.Black Then
                                grPanel.DrawString(vd_L2_per, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                            ElseIf can_db.Color = Color.Gray Then
                                grPanel.DrawString(vd_L3_per, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, x_location, y_location + (k1 * text_height))
                            End If
                        End If

                    End If
                Next
                ' The row offset advances only for rows actually drawn: hidden spares add nothing.
                ' A group_three_phase_only_N three-phase element adds one row, and every other
                ' node adds its type, so 1 for single-phase and 3 for three-phase.
                If Not (can_db.Name.StartsWith("Spare") And printSpare(can_db) = False) Then
                    If can_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element AndAlso can_db.type = 3 AndAlso can_db.TypeElement.ThreePhaseSetting = FinalCircuitType.EnumThreePhaseSettings.group_three_phase_only_N Then
                        k1 += 1
                    Else
                        k1 += can_db.type
                    End If
                End If

            Next
            ' The licence type picks an optional watermark: text at size 50 as a GraphicsPath
            ' centred at half the panel width and at height / 1.65. A panel 800 pixels tall places
            ' it at about y 485. The path is filled with a gray of alpha 180 and outlined in
            ' silver.
            If stateVars("LicenseType").Contains("DEMO") Then
                Dim sf As StringFormat = New StringFormat With {
                .Alignment = StringAlignment.Center,
                    .LineAlignment = StringAlignment.Center
            }
                Dim gp As System.Drawing.Drawing2D.GraphicsPath = New System.Drawing.Drawing2D.GraphicsPath

                ' Fill it with a semi transparent color so that the text is readable, but you can kind of see what's beneath:

                Dim semiTransBrush As SolidBrush = New SolidBrush(Color.FromArgb(180, 180, 180, 180))

                With Panel_999
                    gp.AddString("Δοκιμαστική άδεια χρήσης", Me.Font.FontFamily, Me.Font.Style, 50, New PointF(.Width / 2, .Height / 1.65), sf)
                End With
                grPanel.FillPath(semiTransBrush, gp)
                grPanel.DrawPath(Pens.Silver, gp)
            ElseIf stateVars("LicenseType").Contains("BETA") Then
                Dim sf As StringFormat = New StringFormat With {
                        .Alignment = StringAlignment.Center,
                            .LineAlignment = StringAlignment.Center
                    }
                Dim gp As System.Drawing.Drawing2D.GraphicsPath = New System.Drawing.Drawing2D.GraphicsPath

                ' Fill it with a semi transparent color so that the text is readable, but you can kind of see what's beneath:

                Dim semiTransBrush As SolidBrush = New SolidBrush(Color.FromArgb(180, 180, 180, 180))

                With Panel_999
                    gp.AddString("Beta Testing", Me.Font.FontFamily, Me.Font.Style, 50, New PointF(.Width / 2, .Height / 1.65), sf)
                End With
                grPanel.FillPath(semiTransBrush, gp)
                grPanel.DrawPath(Pens.Silver, gp)
            End If


            ' Drawing is finished, so the flag is cleared before the bitmap is handed to the
            ' panel.
            under_paint = False
            ' The previous background is disposed after the swap so that repeated repaints do not
            ' keep old bitmaps alive. It is kept when it is the Panel_999 template itself, because
            ' every later repaint copies from that image.
            Dim oldImage As Image = w.BackgroundImage
            w.BackgroundImage = bmp
            If oldImage IsNot Nothing AndAlso oldImage IsNot Me.Panel_999.BackgroundImage Then oldImage.Dispose()


        End If
        ' The Graphics is always released. The bitmap is disposed only when nothing was selected,
        ' because otherwise it now belongs to the panel as its background.
        grPanel.Dispose()
        If ListView1.SelectedIndices.Count = 0 Then bmp.Dispose()

    End Sub


End Class
