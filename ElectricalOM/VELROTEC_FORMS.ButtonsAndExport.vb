' Fills, checks and exports a multi-page certificate form whose pages are panels, of which the
' code treats the first visible one as the current page. Button3 copies values from
' new_main.ProjectData, the global Supply object and the first cable section DBs(0) into the text
' boxes and check boxes of that page. Button5 steps ComboBox1, the radio buttons and ListView1
' through every page and clicks Button3 (and Button1 where kVA loads apply) on each, then restores
' the user's selection. Shared flags coordinate the handlers: isLoad keeps change handlers idle
' until loading ends, toBmp is raised only around a direct call to the print routine, and
' underMultiblePrint is raised while the print selector is open.
Imports CustomVDFObjects
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Cable_Sections
Imports JalnoRix.Setting
Imports ElectricalOMCommon.Tree
Imports DevExpress.Docs.Extensions
Imports System.Runtime.Intrinsics.X86
Imports System.Windows.Forms.ListViewItem
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports MiviTro.Geometry.StreamEntity
Imports MiviTro.Render.Layout

Partial Public Class VELROTEC_FORMS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only the fourth and fifth pages load kVA values, with argument 0 here. On any other page the
    ''' button hides GroupBox1 instead.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If Panel_5.Visible Or Panel_4.Visible Then
            loadkVA(0)
        Else
            GroupBox1.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Same as Button1 except that it passes 1 to loadkVA.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If Panel_5.Visible Or Panel_4.Visible Then
            loadkVA(1)
        Else
            GroupBox1.Visible = False
        End If
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click

        ' The first cable section is read before any page is checked, although only the third page
        ' and Panel_999999 use it.
        Dim sc As db = DBs(0)
        ' The branches are tested in order and only the first visible panel is filled, so one
        ' click fills one page.
        If Panel_3.Visible Then
            TextBox194.Text = new_main.ProjectData.EACCertificatesData.customerFullaname
            TextBox195.Text = new_main.ProjectData.EACCertificatesData.customerAddress
            ' Postcode and telephone share one box, separated by spaces.
            TextBox196.Text = "T.K: " & new_main.ProjectData.EACCertificatesData.customerTK
            TextBox196.Text += "     Τηλ.: " & new_main.ProjectData.EACCertificatesData.customerTEL

            TextBox197.Text = new_main.ProjectData.EACCertificatesData.projectAddress
            TextBox198.Text = "T.K: " & new_main.ProjectData.EACCertificatesData.projectTK
            ' projectType 0, 1 and 2 tick CheckBox1, 2 and 3. Any other value ticks nothing, and
            ' nothing here clears a box that was ticked earlier.
            If new_main.ProjectData.EACCertificatesData.projectType = 0 Then
                CheckBox1.Checked = True
            ElseIf new_main.ProjectData.EACCertificatesData.projectType = 1 Then
                CheckBox2.Checked = True
            ElseIf new_main.ProjectData.EACCertificatesData.projectType = 2 Then
                CheckBox3.Checked = True
            End If
            TextBox16.Text = new_main.ProjectData.EACCertificatesData.consultandHMY
            TextBox24.Text = new_main.ProjectData.EACCertificatesData.condructorHMY
            TextBox22.Text = new_main.ProjectData.ProjectInfo.DesignDate
            If new_main.ProjectData.EACCertificatesData.condructorFullname IsNot Nothing Then
                TextBox21.Text = new_main.ProjectData.EACCertificatesData.condructorFullname.ToUpper
            End If

            ' With EAC protection the field shows the supply type and the maximum demand, so type
            ' 3 and a demand of 60 give "3x60". Otherwise it shows the section's Ib rounded to one
            ' decimal.
            If Supply.UseEACProtection Then
                TextBox7.Text = Supply.type & "x" & Supply.maxDemandEAC
            Else
                TextBox7.Text = (myRound(sc.Ib, 1))
            End If
            Dim s As String = sc.s1
            ' The parallel count is appended only when parallel cables are used, so a size of "16"
            ' with 2 parallel cables shows "16x2".
            If sc.useParallelCables Then
                s += ("x" & sc.ParallelCables)
            End If
            TextBox6.Text = s
            ' Shows the largest of the three per-phase values, e.g. 1.2, 2.5 and 0.8 give 2.5.
            TextBox5.Text = Math.Max(sc.vd_L1_per, Math.Max(sc.vd_L2_per, sc.vd_L3_per))
            ' cable_element 0 means copper and any other value means aluminium.
            If sc.cable_element = 0 Then
                TextBox4.Text = "Χαλκός(Cu)"
            Else
                TextBox4.Text = "Αλουμίνιο(Al)"
            End If
            Dim c As String = getBSENcode(sc, True, True)
            TextBox8.Text = c

            ' Only section type 3 passes 3 to getVolts; every other type passes 1.
            If sc.type = 3 Then
                TextBox11.Text = getVolts(sc, 3, False)
            Else
                TextBox11.Text = getVolts(sc, 1, False)
            End If
            TextBox12.Text = sc.Inn_VELROTEC
            TextBox13.Text = sc.protection_KA
            ' The residual-current fields come from one of three sources: a separate RCD device,
            ' or a protective device with its own residual rating above zero while useCPD is set,
            ' or nothing, which blanks all three boxes. Times are multiplied by 1000, so 0.04 is
            ' shown as 40.
            If sc.use_rcd Then
                TextBox9.Text = sc.IDn_RCD
                If sc.DeviceInRCD.RCD_Adjustable Then
                    TextBox10.Text = sc.RCDAdjustableSec * 1000
                Else
                    TextBox10.Text = getRCDTime(sc.DeviceInRCD, sc.Ief, Nothing) * 1000
                End If

                TextBox14.Text = sc.DeviceInRCD.RCD_Type.ToString
            ElseIf sc.DeviceInSC.IDn_RCD(sc.DeviceSettings) > 0 And sc.useCPD Then
                TextBox9.Text = sc.DeviceInSC.IDn_RCD(sc.DeviceSettings)
                TextBox10.Text = getRCDTime(sc.DeviceInSC, sc.Ief, sc.DeviceSettings) * 1000
                TextBox14.Text = sc.DeviceInSC.RCD_Type
            Else
                TextBox9.Text = ""
                TextBox10.Text = ""
                TextBox14.Text = ""
            End If
            If new_main.ProjectData.EACCertificatesData.consultandFullname IsNot Nothing Then
                TextBox19.Text = new_main.ProjectData.EACCertificatesData.consultandFullname.ToUpper
            End If
#Disable Warning BC42016
            ' VB names are case-insensitive, so designDate is the same member as DesignDate used
            ' above.
            TextBox18.Text = new_main.ProjectData.ProjectInfo.designDate
#Enable Warning BC42016
            TextBox17.Text = new_main.ProjectData.EACCertificatesData.consultandLimit
            TextBox23.Text = new_main.ProjectData.EACCertificatesData.condructorLimit
        ElseIf Panel_4.Visible Then
            If new_main.ProjectData.EACCertificatesData.consultandFullname IsNot Nothing Then
                TextBox37.Text = new_main.ProjectData.EACCertificatesData.consultandFullname
            End If

            TextBox32.Text = new_main.ProjectData.EACCertificatesData.projectAddress
            TextBox33.Text = "T.K: " & new_main.ProjectData.EACCertificatesData.projectTK
            TextBox26.Text = new_main.ProjectData.ProjectInfo.DesignDate
            TextBox28.Text = new_main.ProjectData.EACCertificatesData.customerFullaname
            TextBox29.Text = new_main.ProjectData.EACCertificatesData.customerTEL
            TextBox38.Text = new_main.ProjectData.EACCertificatesData.consultandHMY
            TextBox40.Text = new_main.ProjectData.EACCertificatesData.condructorFullname
            TextBox41.Text = new_main.ProjectData.EACCertificatesData.condructorHMY
            TextBox48.Text = new_main.ProjectData.EACCertificatesData.consultandTEL
            TextBox49.Text = new_main.ProjectData.EACCertificatesData.consultandAddress
            TextBox50.Text = "T.K: " & new_main.ProjectData.EACCertificatesData.consultandTK
            TextBox53.Text = new_main.ProjectData.EACCertificatesData.condructorTEL
            TextBox55.Text = new_main.ProjectData.EACCertificatesData.condructorAddress
            TextBox54.Text = "T.K: " & new_main.ProjectData.EACCertificatesData.condructorTK
            ' A missing territory is written back into the project data as the Greek default, so
            ' the change persists beyond this form.
            If new_main.ProjectData.EACCertificatesData.projectTeretory Is Nothing Then
                new_main.ProjectData.EACCertificatesData.projectTeretory = "Λευκωσίας - Κερύνειας - Μόρφου"
            End If
            ' English territory names are matched by prefix and shown in Greek. Any other value,
            ' including the Greek default set above, is shown unchanged.
            If new_main.ProjectData.EACCertificatesData.projectTeretory.StartsWith("Nicosia - Kyrenia - Morphou") Then
                TextBox25.Text = "Λευκωσίας - Κερύνειας - Μόρφου"
            ElseIf new_main.ProjectData.EACCertificatesData.projectTeretory.StartsWith("Limassol") Then
                TextBox25.Text = "Λεμεσού"
            ElseIf new_main.ProjectData.EACCertificatesData.projectTeretory.StartsWith("Famagusta - Larnaca") Then
                TextBox25.Text = "Αμμοχώστου - Λάρνακας"
            ElseIf new_main.ProjectData.EACCertificatesData.projectTeretory.StartsWith("Paphos") Then
                TextBox25.Text = "Πάφου"
            Else
                TextBox25.Text = new_main.ProjectData.EACCertificatesData.projectTeretory
            End If
            ' Both validity dates are the last day of the current year, e.g. "31/12/" followed by
            ' the year of Now.
            TextBox39.Text = "31/12/" & Now().Year
            TextBox42.Text = "31/12/" & Now().Year
            TextBox43.Text = new_main.ProjectData.EACCertificatesData.consultandLimit
            TextBox46.Text = new_main.ProjectData.EACCertificatesData.condructorLimit
            TextBox47.Text = new_main.ProjectData.EACCertificatesData.condructorLimit
            TextBox27.Text = new_main.ProjectData.EACCertificatesData.projectID
            TextBox36.Text = Supply.SystemDetailDescriptionVELROTEC
        ElseIf Panel_5.Visible Then
            If new_main.ProjectData.EACCertificatesData.projectType = 0 Then
                CheckBox6.Checked = True
            ElseIf new_main.ProjectData.EACCertificatesData.projectType = 1 Then
                CheckBox7.Checked = True
            ElseIf new_main.ProjectData.EACCertificatesData.projectType = 2 Then
                CheckBox8.Checked = True
            End If
            ' Supply system index 0 ticks CheckBox5 and index 1 ticks CheckBox4. Other values
            ' leave both boxes as they were.
            If Supply.systima_paroxis_index = 0 Then
                CheckBox5.Checked = True
            ElseIf Supply.systima_paroxis_index = 1 Then
                CheckBox4.Checked = True
            End If
#Disable Warning BC42016
            TextBox74.Text = new_main.ProjectData.ProjectInfo.designDate
#Enable Warning BC42016
#Disable Warning BC42016
            TextBox75.Text = new_main.ProjectData.ProjectInfo.designDate
#Enable Warning BC42016

        ElseIf Panel_6.Visible Then
            TextBox80.Text = new_main.ProjectData.EACCertificatesData.consultandOrganisation
            TextBox81.Text = new_main.ProjectData.EACCertificatesData.consultandAddress
            TextBox82.Text = new_main.ProjectData.EACCertificatesData.consultandTK
            TextBox83.Text = new_main.ProjectData.EACCertificatesData.consultandTEL

            TextBox84.Text = new_main.ProjectData.EACCertificatesData.condructorOrganisation
            TextBox87.Text = new_main.ProjectData.EACCertificatesData.condructorAddress
            TextBox86.Text = new_main.ProjectData.EACCertificatesData.condructorTK
            TextBox85.Text = new_main.ProjectData.EACCertificatesData.condructorTEL
            TextBox106.Text = Supply.CableSelectionEartingConductor.S
            TextBox107.Text = Supply.BondingConductor_CSA
            TextBox104.Text = "Χαλκός(Cu)"
            TextBox105.Text = "Χαλκός(Cu)"
            ' Ticking one of these boxes runs its CheckedChanged handler below, which unticks the
            ' other.
            If Supply.systima_paroxis_index = 0 Then
                CheckBox10.Checked = True
            ElseIf Supply.systima_paroxis_index = 1 Then
                CheckBox9.Checked = True
            End If
            ' Only supply system 0 shows the earth impedance, as the magnitude sqrt(Re² + Xe²), so
            ' 0.3 and 0.4 give 0.5. Project types 1 and 2 repeat it in a second box.
            If Supply.systima_paroxis_index = 0 Then
                TextBox91.Text = myRound(Math.Sqrt(Supply.Re_earth * Supply.Re_earth + Supply.Xe_earth * Supply.Xe_earth), 2)
                If new_main.ProjectData.EACCertificatesData.projectType = 1 Or new_main.ProjectData.EACCertificatesData.projectType = 2 Then
                    TextBox92.Text = TextBox91.Text
                End If
            End If

            ' A zero or negative Ra counts as absent and both fields show "-". Otherwise
            ' SystemDetailTTelectrode 0 selects the tape/cable label and any other value the
            ' rod/pipe label.
            If Supply.Ra > 0 Then
                TextBox93.Text = myRound(Supply.Ra, 2)
                If Supply.SystemDetailTTelectrode = 0 Then
                    TextBox94.Text = "Ταιν./καλ."
                Else
                    TextBox94.Text = "Ράβδ./σωλ."
                End If
            Else
                TextBox93.Text = "-"
                TextBox94.Text = "-"
            End If
            TextBox98.Text = "ΝΑΙ"
            TextBox97.Text = "ΝΑΙ"
        ElseIf Panel_8.Visible Then
            TextBox180.Text = new_main.ProjectData.EACCertificatesData.condructorFullname
            TextBox212.Text = new_main.ProjectData.EACCertificatesData.condructorHMY
            TextBox213.Text = new_main.ProjectData.ProjectInfo.DesignDate
        ElseIf Panel_999999.Visible Then
            TextBox155.Text = new_main.ProjectData.EACCertificatesData.condructorFullname
            TextBox170.Text = new_main.ProjectData.EACCertificatesData.condructorFullname

            TextBox171.Text = new_main.ProjectData.ProjectInfo.DesignDate
            TextBox159.Text = Supply.SystemDetailDescriptionVELROTEC
            ' This page describes the protection of the first cable section only.
            TextBox162.Text = sc.getProtectionDescriptionAll(True, False)


        End If

    End Sub

    ''' <summary>
    ''' Keeps exactly one of CheckBox9 and CheckBox10 ticked. Ticking one unticks the other.
    ''' Unticking one while the other is also unticked ticks it again. Example: ticking CheckBox9
    ''' unticks CheckBox10, whose handler then sees CheckBox9 ticked and changes nothing.
    ''' </summary>
    Private Sub CheckBox10_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox10.CheckedChanged
        If CheckBox10.Checked Then
            CheckBox9.Checked = False
        Else
            If (Not CheckBox10.Checked) AndAlso (Not CheckBox9.Checked) Then
                CheckBox10.Checked = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the CheckBox10 handler, with the roles swapped.
    ''' </summary>
    Private Sub CheckBox9_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox9.CheckedChanged
        If CheckBox9.Checked Then
            CheckBox10.Checked = False
        Else
            If (Not CheckBox9.Checked) AndAlso (Not CheckBox10.Checked) Then
                CheckBox9.Checked = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Explains how the EAC circuit loads are computed. lang "_en" selects English and any other
    ''' value selects Greek.
    ''' </summary>
    Private Sub PictureBox21_Click(sender As Object, e As EventArgs) Handles PictureBox21.Click
        If lang = "_en" Then
            MessageBox.Show("The circuit loads are calculated as fallows: " & vbCrLf & vbCrLf & _
                            "Lighting circuit: number of lighting points x 0,1 kVA" & vbCrLf & _
                            "Circuit with devices with protection up to 6Α: 1,5kVA" & vbCrLf & _
                            "Circuit with devices with protection up to 16Α: 3kVA" & vbCrLf & _
                            "Circuit with devices with protection up to 20Α: 4kVA" & vbCrLf & _
                            "Circuit with devices with protection up to 30/32Α: 6kVA" & vbCrLf & _
                            "Any electromechanical equipment or fixed device as defined in the study", _
                            "Circuit load calculation according to E.A.C", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("Τα φορτία των κυκλωμάτων υπολογίζονται ως εξής: " & vbCrLf & vbCrLf & _
                            "Κυκλώματα φωτισμού: αρ. φωτιστικών σημείων x 0,1 kVA" & vbCrLf & _
                            "Κύκλωμα με συσκευές προστασία μέχρι και 6Α: 1,5kVA" & vbCrLf & _
                            "Κύκλωμα με συσκευές προστασία μέχρι και 16Α: 3kVA" & vbCrLf & _
                            "Κύκλωμα με συσκευές προστασία μέχρι και 20Α: 4kVA" & vbCrLf & _
                            "Κύκλωμα με συσκευές προστασία μέχρι και 30/32Α: 6kVA" & vbCrLf & _
                            "Κυκλώματα με ηλεκτομηχανολογικό εξοπλισμό ή σταθερή συσκευή όπως έχουν οριστεί στη μελέτη", _
                            "Υπολογισμός φορτίου σύμφωνα με Α.Η.Κ", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Renders the current page into a bitmap by calling the print routine directly, with no sender
    ''' and no arguments. toBmp is raised only for that call.
    ''' </summary>
    Private Sub ΕξαγωγήΣεΕικόναToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Try
            SaveFileDialog1.Filter = "Bitmap Files (*.bmp)|*.bmp"
            SaveFileDialog1.FileName = "File.bmp"
            Dim r As DialogResult = SaveFileDialog1.ShowDialog()
            If r = DialogResult.OK Then
                Me.Cursor = Cursors.WaitCursor
                toBmp = True
                PrintDocument1_PrintPage(Nothing, Nothing)
                toBmp = False
                If lang = "_en" Then
                    MessageBox.Show("Successful extraction!")
                Else
                    MessageBox.Show("Η εξαγωγή ολοκληρώθηκε με επιτυχία!")
                End If
            End If
        Catch ex As Exception
            ' The flag is lowered here too, so a failed export does not leave later printing in
            ' bitmap mode.
            toBmp = False
            If lang = "_en" Then
                MessageBox.Show("Extraction error (" & ex.Message & ")")
            Else
                MessageBox.Show("Σφάλμα κατά την εξαγωγή (" & ex.Message & ")")
            End If
        End Try
        ' The cursor is restored after both the success path and the error path.
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Clicking the picture selects the option it illustrates.
    ''' </summary>
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        RadioButton1.Checked = True
    End Sub

    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click
        RadioButton2.Checked = True
    End Sub


    ''' <summary>
    ''' Opens the multi-page print selector. It receives this form, every ComboBox1 entry and the
    ''' chosen orientation's label and picture. Panel1 is stretched over the whole form while the
    ''' dialog is modal.
    ''' </summary>
    Private Sub ΠεριβάλλονΕκτυπωτήToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ΠεριβάλλονΕκτυπωτήToolStripMenuItem.Click
        Dim ps As New PrintSelector
        ps.Velrotec = Me
        Panel1.Size = Me.Size
        Panel1.Location = New Point(0, 0)
        For Each i In ComboBox1.Items
            ps.ListBox1.Items.Add(i)
        Next
        Panel1.Visible = True
        If RadioButton1.Checked Then
            ps.Label1.Text = RadioButton1.Text
            ps.PictureBox1.Visible = True
            ps.PictureBox2.Visible = False
        Else
            ps.Label1.Text = RadioButton2.Text
            ps.PictureBox2.Visible = True
            ps.PictureBox1.Visible = False
        End If
        ' The flag stays raised only while the modal dialog is open. After it closes,
        ' RadioButton1_CheckedChanged runs again to rebuild the display and the multi-page state
        ' is reset.
        underMultiblePrint = True
        ps.ShowDialog()
        ps.Dispose()
        underMultiblePrint = False
        RadioButton1_CheckedChanged(Nothing, Nothing)
        Panel1.Visible = False
        multiplePages = False
    End Sub

    ''' <summary>
    ''' Adds the four boxes, skipping any that are empty or not numeric, so "2", "3", "" and "x"
    ''' give 5. A negative total leaves TextBox193 unchanged.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim tot As Double = 0
        If TextBox67.Text.Length > 0 Then
            If IsNumeric(TextBox67.Text) Then tot += TextBox67.Text
        End If
        If TextBox68.Text.Length > 0 Then
            If IsNumeric(TextBox68.Text) Then tot += TextBox68.Text
        End If
        If TextBox69.Text.Length > 0 Then
            If IsNumeric(TextBox69.Text) Then tot += TextBox69.Text
        End If
        If TextBox70.Text.Length > 0 Then
            If IsNumeric(TextBox70.Text) Then tot += TextBox70.Text
        End If

        If tot >= 0 Then
            TextBox193.Text = tot
        End If

    End Sub

    ''' <summary>
    ''' Centres the visible page inside the right split panel whenever the form is resized or the
    ''' splitter moves.
    ''' </summary>
    Private Sub VELROTEC_FORMS_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged, SplitContainer1.SplitterMoved

        Try
            For Each i In SplitContainer1.Panel2.Controls
                ' Controls are picked by their ToString text, and any control that fails the cast
                ' to Panel raises an error that the empty Catch absorbs.
                If i.ToString.Contains("Panel") Then
                    If DirectCast(i, Panel).Visible Then
                        Dim x As Integer = 1
                        Dim y As Integer = 1

                        ' Scrolling back to the origin first means the computed location is in
                        ' unscrolled coordinates.
                        CType(SplitContainer1.Panel2, ScrollableControl).AutoScrollPosition = New Point(0, 0)
                        ' Half the spare space is the offset, so a 1000-wide area and a 600-wide
                        ' page give x = 200. A page larger than the area is pinned at 1.
                        If (SplitContainer1.Panel2.Width / 2 - i.Width / 2) > 0 Then
                            x = SplitContainer1.Panel2.Width / 2 - i.Width / 2
                        Else
                            x = 1
                        End If

                        If (SplitContainer1.Panel2.Height / 2 - i.Height / 2) > 0 Then
                            y = SplitContainer1.Panel2.Height / 2 - i.Height / 2
                        Else
                            y = 1
                        End If

                        i.Location = New Point(x, y)

                    End If

                End If
            Next
            SplitContainer1.Panel1.Refresh()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' After loading finishes, changing one of these options recomputes the extra pages and resets
    ''' the page tags to 0. It then reselects the current ComboBox1 entry so that the page is
    ''' rebuilt.
    ''' </summary>
    Private Sub CheckBox66_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton5.CheckedChanged, RadioButton4.CheckedChanged, RadioButton3.CheckedChanged
        If isLoad Then
            Dim s As Integer = ComboBox1.SelectedIndex
            calculateExtraPages()
            Panel_999999.Tag = 0
            Panel_9999.Tag = 0
            Panel_99.Tag = 0
            If RadioButton1.Checked Then
                ' Setting SelectedIndex to its current value does not raise SelectedIndexChanged.
                ' So when index 1 (or 2 below) is already selected, the list handler is called
                ' directly. Otherwise the code jumps to that index and back to the saved one, and
                ' an invalid saved index is ignored.
                If ComboBox1.SelectedIndex = 1 Then
                    ListView1_SelectedIndexChanged(Nothing, Nothing)
                Else
                    ComboBox1.SelectedIndex = 1
                    Try
                        ComboBox1.SelectedIndex = s
                    Catch ex As Exception

                    End Try
                End If
            Else
                If ComboBox1.SelectedIndex = 2 Then
                    ListView1_SelectedIndexChanged(Nothing, Nothing)
                Else
                    ComboBox1.SelectedIndex = 2
                    Try
                        ComboBox1.SelectedIndex = s
                    Catch ex As Exception

                    End Try
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Any edit made after loading marks the data unsaved: isSave becomes "*" and " *" is appended
    ''' to the title once.
    ''' </summary>
    Private Sub TextBox155_TextChanged(sender As Object, e As EventArgs) Handles _
    TextBox155.TextChanged, TextBox157.TextChanged, TextBox158.TextChanged, TextBox159.TextChanged, TextBox160.TextChanged, TextBox161.TextChanged, TextBox162.TextChanged, TextBox163.TextChanged, TextBox164.TextChanged, TextBox165.TextChanged, TextBox166.TextChanged, TextBox167.TextChanged, TextBox168.TextChanged, TextBox170.TextChanged, TextBox171.TextChanged
        If isLoad Then
            isSave = "*"
            If Not Me.Text.EndsWith(" *") Then
                Me.Text = Me.Text & " *"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads every page in a fixed sequence. The first part covers both orientations of combo entry
    ''' 0 and both list items, with kVA loads for the second orientation. Combo entries 1 and 2
    ''' follow.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Dim r0 As Boolean
        Dim cmb As Integer
        r0 = RadioButton1.Checked
        cmb = ComboBox1.SelectedIndex

        Try

            ComboBox1.SelectedIndex = 0

            RadioButton1.Checked = True
            ' ListView1 must hold at least two items. Otherwise an exception jumps to the error
            ' message and the saved selection is not restored.
            ListView1.Items(0).Selected = True
            Button3.PerformClick()
            ListView1.Items(1).Selected = True
            Button3.PerformClick()


            RadioButton2.Checked = True
            ListView1.Items(0).Selected = True
            Button3.PerformClick()
            Button1.PerformClick()

            ListView1.Items(1).Selected = True
            Button3.PerformClick()
            Button1.PerformClick()


            ComboBox1.SelectedIndex = 1
            Button3.PerformClick()

            ComboBox1.SelectedIndex = 2
            ListView1.Items(0).Selected = True
            Button3.PerformClick()

            ' Restores the orientation and combo entry the user had before the sequence.
            RadioButton1.Checked = r0
            ComboBox1.SelectedIndex = cmb
            If lang = "_en" Then
                MessageBox.Show("Load completed!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Η φόρτωση όλων έγινε!", "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show("Error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    ''' <summary>
    ''' Drops the form's reference to the main data object when the form closes.
    ''' </summary>
    Private Sub VELROTEC_FORMS_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        new_main = Nothing
    End Sub

End Class
