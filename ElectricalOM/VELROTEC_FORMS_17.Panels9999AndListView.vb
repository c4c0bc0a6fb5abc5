' Draws one page of a board's circuit schedule onto a bitmap, and swaps the form's visible
' document panel when the list selection changes. The selection handler picks a panel from
' RadioButton1, the ComboBox1 index and the ListView1 index. Schedule and summary panels are
' painted once into a copy of a template bitmap, with each panel's Tag acting as a painted flag (0
' not yet, 1 done). Panels_9999 draws the header texts, the highest breaking capacity, every
' circuit on the selected page and an optional licence watermark, then installs the bitmap as the
' panel background. The handler then centres the chosen panel in SplitContainer1.Panel2 and hides
' every other panel there.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree

Partial Public Class VELROTEC_FORMS_17
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Needs a selected ListView1 item whose text ends in a page number after a space, or the index
    ''' and CInt calls below throw. gr is expected to draw into newBmp, which becomes p's background
    ''' only at the end. MoveUp is passed on to SetCircuits as a vertical offset.
    ''' </summary>
    Private Sub Panels_9999(ByVal p As Panel, ByRef gr As Graphics, Optional ByVal newBmp As Bitmap = Nothing, Optional ByVal MoveUp As Double = 0)
        ' under_paint stays True while drawing and is cleared just before the background is
        ' assigned.
        under_paint = True

        Dim p1 = p

        Dim db As db
        Dim firstpage As Boolean = False
        ' Panels named "MainDyn..." show the main board: the first node of the active supply, with
        ' the circuits taken from MainsInFirstPage and page numbering starting at 1.
        If p.Name.StartsWith("MainDyn") Then
            db = DirectCast(new_main.ActiveSupply.Nodes.Item(0), db)


            firstpage = True

        Else
            ' Every other board is looked up by the combo box position, so DbsIndexes must line up
            ' with ComboBox1's items.
            db = DbsIndexes.Item(ComboBox1.SelectedIndex)
        End If

        Dim current_circuit As Double = 0
        Dim current_line As Integer = 0
        With TextBox128
            gr.DrawString(db.PrefixOrDescription, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, .Left, .Top)
        End With

        With TextBox127
            gr.DrawString(new_main.ProjectData.EACCertificatesData.ConsultandFullname, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, .Left, .Top)

        End With
        With TextBox126
            gr.DrawString(new_main.ProjectData.EACCertificatesData.CondructorFullname, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, .Left, .Top)
        End With


        Dim update_tree As Boolean = True
        Dim load_protection_text As Boolean = True
        Dim current_table As Integer = 0


        Dim current_index As Integer = ListView1.SelectedIndices.Item(0)

        Dim page_starts As Integer

        If firstpage Then
            page_starts = 1
        Else
            ' For other boards, the page where this board's schedule begins comes from
            ' FindNextPage using the page limit settings.
            page_starts = FindNextPage(db, page_limits_other, page_limits_extra)
        End If
        Dim words As String() = Split(ListView1.SelectedItems.Item(0).Text, " ")
        ' The page number is the last space-separated word of the item text, so "Page 3" gives 3.
        Dim current_selected_page As Integer = CInt(words(words.Length - 1))

        gr.DrawString(current_selected_page, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, TextBox129.Left, TextBox129.Top)

        '*********Protection******************
        current_circuit = 0
        Dim current_circuit_min As Double = 0
        Dim Max_Icn As Double = 0

        ' Max_Icn ends as the largest protection_KA among non-spare elements that use a CPD and
        ' are not SPDs. For example, 6 and 10 give 10. Boards with no positive rating fall back to
        ' their incomer ultimate kA when useIncomerSC is set and the value is positive.
        If firstpage Then
            For Each element As element In MainsInFirstPage
                If TypeOf element Is spare Then
                    Continue For
                End If
                If element.useCPD Then
                    If element.SPD Then
                        Continue For
                    End If

                    If element.protection_KA > 0 Then

                        If Max_Icn = 0 Then
                            Max_Icn = element.protection_KA
                        Else
                            If element.protection_KA > Max_Icn Then
                                Max_Icn = element.protection_KA
                            End If
                        End If
                    Else
                        If element.TreeNodeType = TreeNode.EnumTreeNodeType.Db Then
                            If CType(element, db).useIncomerSC Then
                                If CType(element, db).IncomerSCUltimeate_kA > Max_Icn OrElse
                 Max_Icn = 0 Then
                                    If CType(element, db).IncomerSCUltimeate_kA > 0 Then
                                        Max_Icn = CType(element, db).IncomerSCUltimeate_kA
                                    End If
                                End If
                            End If
                        End If
                    End If

                End If
            Next

            ' If no element supplied a value, the supply's EAC device is used: Ics415 for a supply
            ' of type 3, otherwise Ics240.
            If Max_Icn = 0 AndAlso Supply.UseEACProtection Then
                If Supply.type = 3 Then
                    Max_Icn = Supply.EACProtectionDeviceIn.Ics415
                Else
                    Max_Icn = Supply.EACProtectionDeviceIn.Ics240
                End If
            End If


        Else

            ' Nodes named "RCD...", spares and SPDs are skipped. Unlike the main-board branch,
            ' protection_KA is taken here even when it is zero.
            For i = 0 To db.Nodes.Count - 1
                If CType(db.Nodes.Item(i), TreeNode).Name.StartsWith("RCD") Then
                    Continue For
                End If
                Dim cir As element = db.Nodes.Item(i)
                If TypeOf cir Is spare Then
                    Continue For
                End If

                If cir.useCPD Then
                    If cir.SPD Then
                        Continue For
                    End If
                    If Max_Icn = 0 Then
                        Max_Icn = cir.protection_KA
                    Else
                        If cir.protection_KA > Max_Icn Then
                            Max_Icn = cir.protection_KA
                        End If
                    End If
                End If
            Next


            ' If no circuit gave a rating, the board's own incomer ultimate kA or its
            ' protection_KA is used instead.
            If Max_Icn = 0 Then
                If db.useIncomerSC Then
                    Max_Icn = db.IncomerSCUltimeate_kA
                Else
                    Max_Icn = db.protection_KA
                End If
            End If

        End If


        ' The numbering counts every element, including those on other pages, so numbers keep
        ' running across pages.
        If firstpage Then
            For Each element As element In MainsInFirstPage
                ' On switchboards not using the DB-way style, each non-split element is one
                ' circuit. Otherwise the number advances by element type over board type, so an
                ' element of type 1 on a board of type 3 adds 1/3. Split elements add to
                ' current_circuit_min as a fraction of parentTypeForSplitDB instead, and the next
                ' non-split element resets it to zero.
                If db.isSwitchboard = True AndAlso db.SwitchboardDBWayStyle = False Then
                    If Not element.isFromSplit Then
                        current_circuit += 1
                        current_circuit_min = 0

                    Else
                        current_circuit_min += element.type / element.parentTypeForSplitDB
                    End If
                Else
                    If Not element.isFromSplit Then
                        current_circuit += element.type / db.type
                        current_circuit_min = 0
                    Else
                        current_circuit_min += element.type / element.parentTypeForSplitDB
                    End If
                End If

                ' Only elements on the selected page are drawn. For example, page_starts 4 and
                ' HMYpage 2 give page 5.
                If page_starts + element.HMYpage - 1 = current_selected_page Then

                    Dim MoveUp_ As Double = 0
                    ' From the 24th line on, rows are raised by a further 2 units on top of the
                    ' fixed 1.25 offset.
                    If current_line >= 24 Then
                        MoveUp_ = 2
                    End If
                    SetCircuits(current_circuit, current_circuit_min, current_line, MoveUp - 1.25 - MoveUp_, p1, 501, gr, element, update_tree, load_protection_text)
                    If element.type = 3 Then
                        ' After a type 3 element, the running number is rounded up with a 0.1
                        ' tolerance, so 2.333 becomes 3 and 3.05 stays 3.
                        current_circuit = CInt(Math.Ceiling(current_circuit - 0.1))
                    End If

                    ' Spares that printSpare rejects take no line. Because And is used, printSpare
                    ' is called for every drawn element.
                    If Not (CType(element, TreeNode).Name.StartsWith("Spare") And printSpare(element) = False) Then
                        ' A type 3 element with the Type2 three-phase setting takes one line; any
                        ' other element takes as many lines as its type value.
                        If element.TreeNodeType = TreeNode.EnumTreeNodeType.Element AndAlso element.type = 3 AndAlso element.TypeElement.ThreePhaseSetting = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.Type2 Then
                            current_line += 1
                        Else
                            current_line += element.type
                        End If


                    End If
                End If

            Next

        Else

            For i = 0 To db.Nodes.Count - 1
                If CType(db.Nodes.Item(i), TreeNode).Name.StartsWith("RCD") Then
                    Continue For
                End If
                Dim cir As element = db.Nodes.Item(i)
                ' Same numbering as above, but the switchboard test and the divisor use each
                ' node's own parent.
                If CType(DirectCast(cir, TreeNode).Parent, db).isSwitchboard = True AndAlso CType(DirectCast(cir, TreeNode).Parent, db).SwitchboardDBWayStyle = False Then
                    If Not cir.isFromSplit Then
                        current_circuit += 1
                        current_circuit_min = 0

                    Else
                        current_circuit_min += cir.type / cir.parentTypeForSplitDB
                    End If
                Else
                    If Not cir.isFromSplit Then
                        current_circuit += cir.type / CType(CType(cir, TreeNode).Parent, element).type
                        current_circuit_min = 0
                    Else
                        current_circuit_min += cir.type / cir.parentTypeForSplitDB
                    End If
                End If

                If page_starts + cir.HMYpage - 1 = current_selected_page Then
                    Dim MoveUp_ As Double = 0
                    If current_line >= 24 Then
                        MoveUp_ = 2
                    End If
                    SetCircuits(current_circuit, current_circuit_min, current_line, MoveUp - 1.25 - MoveUp_, p1, 501, gr, cir, update_tree, load_protection_text)
                    If cir.type = 3 Then
                        current_circuit = CInt(Math.Ceiling(current_circuit - 0.1))
                    End If

                    If Not (CType(cir, TreeNode).Name.StartsWith("Spare") And printSpare(cir) = False) Then
                        If cir.TreeNodeType = TreeNode.EnumTreeNodeType.Element AndAlso cir.type = 3 AndAlso cir.TypeElement.ThreePhaseSetting = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.Type2 Then
                            current_line += 1
                        Else
                            current_line += cir.type
                        End If


                    End If
                End If

            Next

        End If


        ' The value is drawn as formatted by the implicit conversion, so a board with no rating
        ' prints 0.
        gr.DrawString(Max_Icn, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Label8.Left, Label8.Top)
        ' The watermark is sized and centred on Panel_9999's dimensions, at half its width and
        ' 1/1.65 of its height, whichever panel p is. It uses translucent grey (alpha 180).
        If stateVars.Item("LicenseType").Contains("DEMO") Then
            Dim fonthht As New StringFormat
            fonthht.Alignment = StringAlignment.Center
            fonthht.LineAlignment = StringAlignment.Center
            Dim textPath As New Drawing2D.GraphicsPath
            Dim fillBrush As New SolidBrush(Color.FromArgb(180, 180, 180, 180))
            With Panel_9999
                textPath.AddString("Δοκιμαστική άδεια χρήσης", Me.Font.FontFamily, Me.Font.Style,
                    50, New PointF(.Width / 2, .Height / 1.65), fonthht)
            End With

            gr.FillPath(fillBrush, textPath)
            gr.DrawPath(Pens.Silver, textPath)
        ElseIf stateVars.Item("LicenseType").Contains("BETA") Then
            Dim fonthht As New StringFormat
            fonthht.Alignment = StringAlignment.Center
            fonthht.LineAlignment = StringAlignment.Center
            Dim textPath As New Drawing2D.GraphicsPath
            Dim fillBrush As New SolidBrush(Color.FromArgb(180, 180, 180, 180))
            With Panel_9999
                textPath.AddString("Beta Testing", Me.Font.FontFamily, Me.Font.Style,
                    50, New PointF(.Width / 2, .Height / 1.65), fonthht)
            End With

            gr.FillPath(fillBrush, textPath)
            gr.DrawPath(Pens.Silver, textPath)
        End If

        under_paint = False
        ' Without newBmp, the drawing stays only on gr and p's background is left unchanged.
        If newBmp IsNot Nothing Then
            p.BackgroundImage = newBmp
        End If
    End Sub

    ''' <summary>
    ''' The menu is disabled on every mouse-up and re-enabled only for a right click while an item
    ''' is selected.
    ''' </summary>
    Private Sub ListView1_rightClick(sender As Object, e As MouseEventArgs) Handles ListView1.MouseUp
        ContextMenuStrip1.Enabled = False
        If e.Button = MouseButtons.Right Then
            If ListView1.SelectedItems.Count > 0 Then ContextMenuStrip1.Enabled = True

        End If
    End Sub

    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView1.SelectedIndexChanged
        If ListView1.SelectedItems.Count = 0 Then Exit Sub
        If ListView1.SelectedIndices.Count = 0 Then Exit Sub

        '*************Releave from all Data Entry panels*****************
        Dim update_panel As Panel = Nothing

        GroupBox1.Visible = False
        GroupBox2.Visible = False
        ' Portrait is the default; only the schedule branch below switches to landscape.
        PageSetupDialog1.PageSettings.Landscape = False
        Dim current_index As Integer = ListView1.SelectedIndices.Item(0)

        ' RadioButton1 selects the document pages; otherwise the electrical test pages are shown.
        If RadioButton1.Checked Then
            If ComboBox1.SelectedIndex = 0 Then
                If EICR Then
                    If current_index = 0 Then
                        GroupBox2.Visible = True
                        update_panel = Panel3_eicr
                    ElseIf current_index = 1 Then
                        GroupBox2.Visible = True
                        update_panel = Panel2_eicr
                    ElseIf current_index = 2 Then
                        GroupBox2.Visible = True
                        update_panel = Panel6_eicr
                    End If
                Else

                    If current_index = 0 Then
                        GroupBox2.Visible = True
                        update_panel = Panel_3
                    ElseIf current_index = 1 Then
                        GroupBox2.Visible = True
                        update_panel = Panel_6
                    End If
                End If
            ElseIf EICR AndAlso ComboBox1.SelectedIndex = ComboBox1.Items.Count - 2 Then
                update_panel = Panel7_eicr

            ElseIf ComboBox1.SelectedIndex = ComboBox1.Items.Count - 1 Then
                'Summary
                If EICR Then
                    update_panel = Panel11_eicr
                    ' The summary is painted only once: the current background is copied, painted
                    ' and stored back, and Tag = 1 prevents painting it again.
                    If Not Panel11_eicr.Tag = 1 Then
                        Dim bmp = New Bitmap(update_panel.BackgroundImage)
                        Dim gr = Graphics.FromImage(bmp)
                        Panel11_eicr_Paint(gr)
                        Panel11_eicr.BackgroundImage = bmp
                        Panel11_eicr.Tag = 1


                    End If

                Else
                    update_panel = Panel_7
                End If
            ElseIf ComboBox1.SelectedIndex >= 1 AndAlso ComboBox1.SelectedIndex <> ComboBox1.Items.Count - 1 Then
                'MAIN PHASES
                If ComboBox1.SelectedIndex = 1 Then
                    ' For the main board, list index 0 is Panel_99 and higher indices come from
                    ' DynamicPanelsMain. Distribution boards index DynamicPanels directly.
                    If current_index > 0 Then
                        'ΚΥΡΙΟΣ ΠΙΝΑΚΑΣ
                        update_panel = DynamicPanelsMain.Item(current_index)
                    Else
                        update_panel = Panel_99

                    End If

                Else
                    'ΠΙΝΑΚΕΣ ΔΙΑΝΟΜΗΣ
                    update_panel = DynamicPanels.Item(current_index)
                End If

                ' Each schedule panel is painted lazily on its first selection. Setting Tag to 1
                ' before painting stops later selections from redrawing over the finished bitmap.
                If update_panel Is Panel_99 Then
                    If Panel_99.Tag = 0 Then
                        Panel_99.Tag = 1
                        Dim BMP = New Bitmap(panel99_backroundImage)
                        Dim gr = Graphics.FromImage(BMP)
                        Panel99_Paint(update_panel, gr, BMP, 0)

                    End If
                Else
                    If update_panel.Tag = 0 Then
                        update_panel.Tag = 1


                        ' Index 0 is painted by Panels_999 on a copy of panel999_backroundImage.
                        ' Later pages use Panels_9999 on a copy of Panel_9999's background, with
                        ' MoveUp left at 0.
                        If current_index = 0 Then

                            Dim BMP = New Bitmap(panel999_backroundImage)
                            Dim gr = Graphics.FromImage(BMP)
                            Panels_999(update_panel, gr, BMP, 0)

                        Else

                            Dim BMP = New Bitmap(Panel_9999.BackgroundImage)
                            Dim gr = Graphics.FromImage(BMP)
                            Panels_9999(update_panel, gr, BMP)

                        End If
                    End If
                End If
                PageSetupDialog1.PageSettings.Landscape = True

            End If
        Else
            'ΗΛΕΚΤΡΙΚΕΣ ΔΟΚΙΜΕΣ
            If ComboBox1.SelectedIndex = 0 Then 'ΚΥΡΙΟΣ ΠΙΝΑΚΑΣ
                If current_index = 0 Then
                    GroupBox2.Visible = True

                    ' The group box caption follows lang: "_en" selects English, and any other
                    ' value selects Greek.
                    If lang = "_en" Then
                        GroupBox1.Text = "Fill the total connected electric load"
                    Else
                        GroupBox1.Text = "Φόρτωση συνολικής εγκατεστημένης ισχύς"
                    End If
                    GroupBox1.Visible = True
                    update_panel = Panel_4
                ElseIf current_index = 1 Then
                    GroupBox2.Visible = True
                    If lang = "_en" Then
                            GroupBox1.Text = "Fill the electric load to the document"
                    Else
                        GroupBox1.Text = "Φόρτωση ηλεκτρικών φορτίων στο έντυπο"
                    End If
                    GroupBox1.Visible = True
                    update_panel = Panel_5
                End If
            ElseIf ComboBox1.SelectedIndex = 1 Then 'ΠΙΝΑΚΕΣ ΔΙΑΝΟΜΗΣ
                GroupBox2.Visible = True
                update_panel = Panel_8
            End If
        End If

        '*******************Make Panel Visible**

        If update_panel IsNot Nothing Then
            Dim x = 1
            Dim y = 1

            ' The scroll position is reset before centring, so the location is measured from the
            ' unscrolled origin.
            SplitContainer1.Panel2.AutoScrollPosition = New Point(0, 0)
            ' Centring halves the spare space; a 1000-wide container and an 800-wide panel give x
            ' = 100. When the panel is larger than the container, it is pinned at 1 so its
            ' top-left stays reachable.
            If (SplitContainer1.Panel2.Width / 2) - (update_panel.Width / 2) > 0 Then
                x = (SplitContainer1.Panel2.Width / 2) - (update_panel.Width / 2)
            Else
                x = 1
            End If

            If (SplitContainer1.Panel2.Height / 2) - (update_panel.Height / 2) > 0 Then
                y = (SplitContainer1.Panel2.Height / 2) - (update_panel.Height / 2)
            Else
                y = 1
            End If
            update_panel.Location = New System.Drawing.Point(x, y)

        End If

        ' The match is on the control's ToString text, so any control whose string contains
        ' "Panel" is hidden. When no panel was chosen, all of them are hidden.
        For Each ctl In SplitContainer1.Panel2.Controls
            If ctl.ToString.Contains("Panel") AndAlso ctl IsNot update_panel Then
                ctl.Visible = False
            End If
        Next

        ' The chosen panel is shown last, after the others are hidden.
        If update_panel IsNot Nothing AndAlso update_panel.Visible = False Then
            update_panel.Visible = True
        End If

    End Sub

End Class
