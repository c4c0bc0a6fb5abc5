' Draws the printed contents of two certificate layouts onto a supplied Graphics, and offers a
' menu command that prints an empty form. Panel99_Paint fills the first page for the mains in
' MainsInFirstPage, and Panels_999 fills a continuation page for the board picked in ComboBox1.
' Both set under_paint while drawing, take project data from new_main, and place header values at
' the Left/Top of designer controls used as anchors. Both then walk circuits with a fractional row
' counter that is handed to SetCircuits, draw a computed maximum kA value, and overlay a DEMO or
' BETA watermark. An optional bitmap becomes the panel background once drawing ends.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Data.FinalCircuits

Partial Public Class VELROTEC_FORMS_17
    Inherits Form

#Region ">>>>>>>>>>>>>>>>>>>>>>>>>>>>Δ Ι Α Τ Α Ξ Ε Ι Σ ΜΟΝΟ ΤΥΠΩΣΗΣ ΤΟΥ Α2<<<<<<<<<<<<<<<<<<<<<<<<<<<<"
    ''' <summary>
    ''' Draws the first-page layout. Each value is drawn at the position of a form control rather
    ''' than into the control, so the controls act only as coordinates on the target Graphics.
    ''' </summary>
    Private Sub Panel99_Paint(ByVal p As Panel, ByRef graphics As Drawing.Graphics, Optional ByVal newBmp As Bitmap = Nothing, Optional ByVal MoveUp As Double = 0)

        ' Set for the whole drawing pass. It is cleared at the end and also on the early exit
        ' below.
        under_paint = True
        graphics.DrawString(ExtraPageHMY, New Font("Arial", 10, FontStyle.Bold), Brushes.Black, TextBox153.Left, TextBox153.Top)

        With p
            Dim active_db As element = Nothing
            ' If DBs is empty, indexing throws. The routine then returns after drawing only the
            ' header string above.
            Try
                active_db = DBs(0)
            Catch ex As Exception
                Me.under_paint = False
                Exit Sub
            End Try


            ' With more than one main on the page, the active board becomes the first child of the
            ' active supply and its prefix or description is printed. Otherwise the label is the
            ' text of the parent node of DBs(0).
            If MainsInFirstPage.Count > 1 Then
                active_db = CType(new_main.ActiveSupply, Tree.TreeNode).Nodes.Item(0)
                graphics.DrawString(active_db.PrefixOrDescription, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, TextBox189.Left, TextBox189.Top)
            Else
                graphics.DrawString("Κεντρική παροχή: " & CType(active_db, Tree.TreeNode).Parent.Text, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, TextBox189.Left, TextBox189.Top)
            End If


            With Label9
                graphics.DrawString(CType(new_main.ProjectData.EACCertificatesData.ConsultandFullname, String), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, .Left, .Top)
            End With

            With Label12
                graphics.DrawString(CType(new_main.ProjectData.EACCertificatesData.CondructorFullname, String), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, .Left, .Top)
            End With

            ' Surge text precedence: the typed VELROTECSurge, then the incomer SPD when enabled and
            ' configured, then any SPD child.
            Dim surge As String = CType(CType(new_main.ActiveSupply, Tree.TreeNode).Nodes.Item(0), db).VELROTECSurge
            ' Every surge lookup here reads the first child of ActiveSupply, not active_db, so the
            ' two can refer to different boards.
            If surge Is Nothing OrElse surge.Length = 0 Then
                If CType(CType(new_main.ActiveSupply, Tree.TreeNode).Nodes.Item(0), db).useIncomerSPD AndAlso CType(CType(new_main.ActiveSupply, Tree.TreeNode).Nodes.Item(0), db).SPDSettings IsNot Nothing Then
                    surge = CType(CType(new_main.ActiveSupply, Tree.TreeNode).Nodes.Item(0), db).SPDSettings.Description(False, True, False, False)
                End If
            End If

            If surge Is Nothing OrElse surge.Length = 0 Then
                ' The loop keeps overwriting surge, so when several children are SPDs the last one
                ' in node order is printed.
                For Each el As element In CType(CType(new_main.ActiveSupply, Tree.TreeNode).Nodes.Item(0), db).Nodes
                    If el.SPD Then surge = el.SPDSettings.Description(False, True, False, False)
                Next
            End If

            ' Earth resistance and surge text are drawn only when the active element is a db.
            ' Other element kinds leave these fields blank.
            If TypeOf active_db Is db Then
                With Label5 ' Ωμικη αντισταση γειωσης Διανομης 
                    graphics.DrawString(CType(active_db, db).AHKMOhms17, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, .Left, .Top)
                End With
                With TextBox190
                    graphics.DrawString(surge, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, .Left, .Top)
                End With
            End If
            Dim volts As String = ""


            If TypeOf active_db Is db Then
                Dim db As db = CType(active_db, db)

                ' Uses non-short-circuit And, so both operands are evaluated. A kind "102"
                ' switchboard takes its voltages from the transformer phase value: 230 V phase
                ' gives Round(230 × √3) = 398 V line. Other boards ask getVolts for the
                ' three-phase and single-phase values.
                If db.isSwitchboard And active_db.kind = "102" Then


                    If active_db.type = 3 Then
                        volts = "3 / Φάση " & Math.Round(db.TxVoltsPhaseEffective * Math.Sqrt(3)) & "V, Ν " & db.TxVoltsPhaseEffective & "V"
                    Else
                        volts = "1 / Φάση και Ν " & db.TxVoltsPhaseEffective & "V"
                    End If
                Else
                    If active_db.type = 3 Then
                        volts = "3 / Φάση " & getVolts(CType(active_db, Tree.TreeNode), 3, False) & "V, Ν " & getVolts(CType(active_db, Tree.TreeNode), 1, False) & "V"
                    Else
                        volts = "1 / Φάση και Ν " & getVolts(CType(active_db, Tree.TreeNode), 1, False) & "V"
                    End If
                End If

                With Label3
                    graphics.DrawString(volts, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, .Left, .Top)
                End With

                If TextBoxOtherCable.Text.Length > 0 Then
                    'υποψη ειναι 2 γραμμες το αποτέλεσμα
                    graphics.DrawString(TextBoxOtherCable.Text, New Font("Arial", 7, FontStyle.Bold), Brushes.Black, Label42.Location.X, Label42.Location.Y)
                End If

                With Label10
                    ' The limit starts at Supply.max_valtage_drop. A positive
                    ' vd_transforment_limit replaces it, and a kind "102" switchboard's
                    ' TransformerVoltDrop replaces both. The remaining margin is limit minus
                    ' VD_SUPPLY_REPORT: for example 4 − 1.2 = 2.8.
                    Dim drop_limit As Double = Supply.max_valtage_drop
                    If active_db.vd_transforment_limit > 0 Then drop_limit = active_db.vd_transforment_limit

                    If db.isSwitchboard And active_db.kind = "102" Then
                        drop_limit = db.TransformerVoltDrop
                    End If


                    graphics.DrawString(drop_limit - CType(db, element).VD_SUPPLY_REPORT, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, .Left, .Top)
                End With

                With Label13
                    ' The same margin is measured against a fixed 3 instead of the configured
                    ' limit.
                    graphics.DrawString(3 - CType(db, element).VD_SUPPLY_REPORT, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, .Left, .Top)
                End With

                With Label11
                    ' Prints the board's own protective device when useCPD is set. Otherwise it
                    ' prints the incomer description, and only if useIncomerSC is set, so the
                    ' field can stay empty.
                    If active_db.useCPD Then
                        graphics.DrawString(active_db.getProtectionDescriptionAll(True, False), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, .Left, .Top)
                    Else
                        If db.useIncomerSC Then graphics.DrawString(db.getIncomerProtectionDescriptionAll(True, False, True), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, .Left, .Top)
                    End If
                End With
                With Label4
                    graphics.DrawString(db.AHKSIsc, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, .Left, .Top)
                End With
            End If


            Dim Number_of_lines_row As Double = 0
            Dim EnoLine As Boolean = True

            Dim ThreePhaseCorrectnessON As Boolean = True

            Dim countdbs As Integer = 0

            ' Requires a selected item in ListView1, otherwise Item(0) throws.
            Dim index As Integer = ListView1.SelectedIndices.Item(0)
            Dim Max_KA As Double = 0
            Dim Sum_KA As Double = 0
            Dim countpages As Integer = 0

            ' Takes the largest protection_KA among non-spare, non-SPD mains that have a
            ' protective device. The first qualifying value is taken as-is, even zero, and later
            ' values replace it only when larger and positive: 6, 10, 0 gives 10.
            For Each el As element In MainsInFirstPage
                If Not TypeOf el Is spare AndAlso el.useCPD AndAlso Not el.SPD Then
                    If Max_KA = 0 Then
                        Max_KA = el.protection_KA
                    ElseIf Max_KA < el.protection_KA AndAlso el.protection_KA > 0 Then
                        Max_KA = el.protection_KA
                    End If
                End If
            Next

            ' Fallback when no main supplied a value. It applies only if the active board has no
            ' own device and its parent is a Supply node using EAC protection. In that case Icu240
            ' is used for a single-phase supply (type 1) and Icu415 otherwise.
            If Max_KA = 0 Then
                If Not active_db.useCPD AndAlso active_db.Parent IsNot Nothing AndAlso CType(active_db, Tree.TreeNode).Parent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Supply Then

                    Dim s As supply = CType(active_db, Tree.TreeNode).Parent

                    If s.UseEACProtection Then
                        If s.type = 1 Then
                            Max_KA = s.EACProtectionDeviceIn.Icu240
                        Else
                            Max_KA = s.EACProtectionDeviceIn.Icu415
                        End If

                    End If
                End If
            End If


            ' active_db is reassigned to each main, so anything after this loop that reads it sees
            ' the last main visited.
            For Each el As element In MainsInFirstPage
                active_db = el

                countpages += el.type

                ' countpages grows by each element's type, so a three-phase main uses three line
                ' slots. With page_limits 12, four three-phase mains reach 12 and a fifth (15)
                ' ends the loop before it is drawn.
                If countpages > page_limits Then Exit For

                ' Row accounting: in a switchboard not using DB-way style, each non-split element
                ' is one full row. Otherwise a non-split element adds its share of the parent's
                ' phases, so a single-phase circuit in a three-phase board adds 1/3 and three of
                ' them fill one row. Split elements add to Sum_KA instead of the row counter.
                If TypeOf CType(el, Tree.TreeNode).Parent Is db Then


                    If CType(CType(el, Tree.TreeNode).Parent, db).isSwitchboard AndAlso Not CType(CType(el, Tree.TreeNode).Parent, db).SwitchboardDBWayStyle Then
                        If Not el.isFromSplit Then
                            Number_of_lines_row += 1
                            Sum_KA = 0
                        Else
                            Sum_KA += el.type / el.parentTypeForSplitDB
                        End If


                    Else

                        If Not el.isFromSplit Then
                            Number_of_lines_row += el.type / CType(CType(el, Tree.TreeNode).Parent, element).type
                            Sum_KA = 0
                        Else
                            Sum_KA += el.type / el.parentTypeForSplitDB
                        End If

                    End If


                Else
                    ' Elements whose parent is not a db are divided by the supply's phase count.
                    Number_of_lines_row += el.type / Supply.type
                End If

                Dim also_print As Boolean = True


                ' Spares are skipped unless printSpare approves them. Skipped spares still advance
                ' the row counter above but not countdbs.
                If CType(el, Tree.TreeNode).Name.StartsWith("Spare") Then

                    also_print = False
                    If printSpare(el) Then
                        also_print = True
                    End If

                End If

                If also_print Then
                    SetCircuits(Number_of_lines_row, Sum_KA, countdbs, MoveUp, p, 109, graphics, el, EnoLine, ThreePhaseCorrectnessON)

                    ' After a three-phase element the row is rounded up to a whole number.
                    ' Subtracting 0.1 first stops floating-point residue from adding a row: 1.3333
                    ' becomes Ceiling(1.2333) = 2, while 2.0000001 stays 2 instead of 3.
                    If el.type = 3 Then
                        Number_of_lines_row = CInt(Math.Ceiling(Number_of_lines_row - 0.1))
                    End If

                    ' countdbs counts drawn line slots, one per phase of each printed element.
                    countdbs += el.type
                End If

            Next

            ' Max_KA is drawn after the loops, so it reflects both the scan and the supply
            ' fallback.
            graphics.DrawString(CType(Max_KA, String), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Label7.Left, Label7.Top)


            ' Matches any licence type containing DEMO or BETA. The text is drawn with the form's
            ' font at size 50 in a translucent grey, centred at half the width and 1/1.65 of the
            ' height of Panel_99, not of the panel passed in.
            If stateVars("LicenseType").Contains("DEMO") Then
                ' Draw Demo 
                Dim stringformat As New StringFormat()
                stringformat.Alignment = StringAlignment.Center
                stringformat.LineAlignment = StringAlignment.Center
                Dim gp As New GraphicsPath
                Dim myBrush As New SolidBrush(Color.FromArgb(180, 180, 180, 180))
                With Panel_99
                    gp.AddString("Δοκιμαστική άδεια χρήσης",
                                 Font.FontFamily, Font.Style, 50,
                                 New PointF(.Width / 2, .Height / 1.65), stringformat)
                End With
                graphics.FillPath(myBrush, gp)
                graphics.DrawPath(Pens.Silver, gp)

            ElseIf stateVars("LicenseType").Contains("BETA") Then


                ' Draw Beta 
                Dim stringformat As New StringFormat()
                stringformat.Alignment = StringAlignment.Center
                stringformat.LineAlignment = StringAlignment.Center
                Dim gp As New GraphicsPath
                Dim myBrush As New SolidBrush(Color.FromArgb(180, 180, 180, 180))
                With Panel_99
                    gp.AddString("Beta Testing",
                                 Font.FontFamily, Font.Style, 50,
                                 New PointF(.Width / 2, .Height / 1.65), stringformat)
                End With
                graphics.FillPath(myBrush, gp)
                graphics.DrawPath(Pens.Silver, gp)

            End If
        End With

        Me.under_paint = False
        ' The background is replaced only after all drawing onto graphics has finished.
        If newBmp IsNot Nothing Then p.BackgroundImage = newBmp
    End Sub

    ''' <summary>
    ''' Prints an empty form after the user confirms the print dialog.
    ''' </summary>
    Private Sub ΚενήΕκτύπωσηToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ΚενήΕκτύπωσηToolStripMenuItem.Click

        If PrintDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

            ' VOID_PRINT is set before the licence check, so it is already True when printing is
            ' refused.
            VOID_PRINT = True
            ' Requires the licence type to equal DEMO or BETA exactly, unlike the Contains checks
            ' used for the watermarks.
            If stateVars("LicenseType") = "DEMO" Or stateVars("LicenseType") = "BETA" Then
                MessageBox.Show("Η εκτύπωση είναι απενεργοποιημένη", "Δοκιμαστική άδεια χρήσης", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If


            ' Clears multiplePages before starting the print job on PrintDocument1.
            multiplePages = False
            PrintDocument1.Print()
        End If

    End Sub

    ''' <summary>
    ''' Draws one continuation page for the board selected in ComboBox1. It prints that board's
    ''' header data, then its circuits that fall on the page number taken from the ListView
    ''' selection.
    ''' </summary>
    Private Sub Panels_999(ByVal p As Panel, ByRef graphics As Drawing.Graphics, Optional ByVal newBmp As Bitmap = Nothing, Optional ByVal MoveUp As Double = 0)

        under_paint = True
        With p

            ' Needs a valid ComboBox1 selection, because a negative SelectedIndex cannot index
            ' DbsIndexes.
            Dim active_db As db = Me.DbsIndexes(ComboBox1.SelectedIndex)

            With TextBox1231
                graphics.DrawString(CStr(new_main.ProjectData.EACCertificatesData.ConsultandFullname), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, .Left, .Top)
            End With

            With TextBox1251
                graphics.DrawString(CStr(new_main.ProjectData.EACCertificatesData.CondructorFullname), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, .Left, .Top)
            End With

            With Label24 ' Ωμικη αντισταση γειωσης Διανομης 
                graphics.DrawString(active_db.AHKMOhms17, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, .Left, .Top)
            End With

            ' Same surge precedence as the first page: typed text, then the enabled incomer SPD,
            ' then the last SPD child. Here it applies to the selected board and is drawn
            ' unconditionally.
            Dim surge As String = active_db.VELROTECSurge
            If surge Is Nothing OrElse surge.Length = 0 Then
                If active_db.useIncomerSPD AndAlso active_db.SPDSettings IsNot Nothing Then
                    surge = active_db.SPDSettings.Description(False, True, False, False)
                End If
            End If


            If surge Is Nothing OrElse surge.Length = 0 Then
                For Each el As element In active_db.Nodes
                    If el.SPD Then surge = el.SPDSettings.Description(False, True, False, False)
                Next
            End If

            With Label37
                graphics.DrawString(surge, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, .Left, .Top)
            End With

            Dim volts As String = ""

            With active_db
                ' Voltage text follows the same switchboard rule as the first page, applied to the
                ' selected board.
                If .isSwitchboard And active_db.kind = "102" Then

                    If CType(active_db, element).type = 3 Then
                        volts = "3 / Φάση " & Math.Round(.TxVoltsPhaseEffective * Math.Sqrt(3)) & "V, Ν " & .TxVoltsPhaseEffective & "V"
                    Else
                        volts = "1 / Φάση και Ν " & .TxVoltsPhaseEffective & "V"
                    End If
                Else
                    If CType(active_db, element).type = 3 Then
                        volts = "3 / Φάση " & getVolts(CType(active_db, Tree.TreeNode), 3, False) & "V, Ν " & getVolts(CType(active_db, Tree.TreeNode), 1, False) & "V"
                    Else
                        volts = "1 / Φάση και Ν " & getVolts(CType(active_db, Tree.TreeNode), 1, False) & "V"
                    End If
                End If
            End With

            With Label36
                graphics.DrawString(volts, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, .Left, .Top)
            End With

            If TextBoxOtherCable.Text.Length > 0 Then
                graphics.DrawString(TextBoxOtherCable.Text, New Font("Arial", 7, FontStyle.Bold), Brushes.Black, Label52.Location.X, Label52.Location.Y)
            End If

            With Label29
                Dim drop_limit As Double = Supply.max_valtage_drop
                If CType(active_db, element).vd_transforment_limit > 0 Then drop_limit = CType(active_db, element).vd_transforment_limit

                If active_db.isSwitchboard And active_db.kind = "102" Then
                    drop_limit = active_db.TransformerVoltDrop
                End If

                ' Unlike the first page, both supply and circuit drops are subtracted and the
                ' result is rounded to two places: 4 − 1.2 − 0.35 = 2.45.
                graphics.DrawString(Math.Round(drop_limit - CType(active_db, element).VD_SUPPLY_REPORT - CType(active_db, element).VD_CIRCUIT_REPORT, 2), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, .Left, .Top)
            End With

            With Label14
                graphics.DrawString(Math.Round(3 - CType(active_db, element).VD_SUPPLY_REPORT - CType(active_db, element).VD_CIRCUIT_REPORT, 2), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, .Left, .Top)
            End With

            ' Uses getAHKDBPDDescription for the board's protective device, not the CPD or incomer
            ' choice used on the first page.
            With Label23
                graphics.DrawString(active_db.getAHKDBPDDescription(False), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, .Left, .Top)
            End With

            With TextBox192
                graphics.DrawString(CType(active_db, element).PrefixOrDescription, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, .Left, .Top)
            End With

            With Label35
                'Βραχυκυκλωμα διανομης
                graphics.DrawString(active_db.AHKDIsc, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, .Left, .Top)

            End With

            Dim Number_of_lines_row As Double = 0
            Dim countdbs As Integer = 0 'count number of db

            Dim EnoLine As Boolean = True
            Dim ThreePhaseCorrectnessON As Boolean = True

            Dim index As Integer = ListView1.SelectedIndices.Item(0)

            ' count is the page number used as the base when matching each circuit's HMYpage to
            ' the page being drawn.
            Dim count As Integer = FindNextPage(active_db, page_limits_other, page_limits_extra)

            ' The page number is the last space-separated word of the selected ListView item. CInt
            ' throws if that word is not numeric.
            Dim ar() As String = Split(ListView1.SelectedItems.Item(0).Text)
            Dim wh_page As Integer = CInt(ar(ar.Length - 1))

            graphics.DrawString(wh_page, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, TextBox154.Left, TextBox154.Top)

            Dim Max_KA As Double = 0
            Dim Sum_KA As Double = 0

            ' Max_KA is scanned over the board's direct children with the same rules as the first
            ' page.
            For i = 0 To CType(active_db, Tree.TreeNode).Nodes.Count - 1
                Dim el As element = CType(active_db, Tree.TreeNode).Nodes.Item(i)
                If Not TypeOf el Is spare AndAlso el.useCPD AndAlso Not el.SPD Then
                    If Max_KA = 0 Then
                        Max_KA = el.protection_KA
                    ElseIf Max_KA < el.protection_KA AndAlso el.protection_KA > 0 Then
                        Max_KA = el.protection_KA
                    End If
                End If
            Next


            ' The fallback uses the incomer's ultimate kA when useIncomerSC is set, otherwise the
            ' board's own protection_KA, which may itself be zero.
            If Max_KA = 0 Then
                If active_db.useIncomerSC Then
                    Max_KA = active_db.IncomerSCUltimeate_kA
                Else
                    Max_KA = active_db.protection_KA
                End If


            End If


            ' Children whose name starts with RCD are skipped entirely and never advance the row
            ' counter.
            For i = 0 To CType(active_db, Tree.TreeNode).Nodes.Count - 1
                If CType(active_db, Tree.TreeNode).Nodes.Item(i).Name.StartsWith("RCD") Then Continue For

                Dim el As element = CType(active_db, Tree.TreeNode).Nodes.Item(i)

                ' Rows are accumulated for every child, including those on other pages, so the
                ' counter handed to SetCircuits keeps counting across the whole board.
                If CType(CType(el, Tree.TreeNode).Parent, db).isSwitchboard AndAlso Not CType(CType(el, Tree.TreeNode).Parent, db).SwitchboardDBWayStyle Then
                    If Not el.isFromSplit Then
                        Number_of_lines_row += 1
                        Sum_KA = 0
                    Else
                        Sum_KA += el.type / el.parentTypeForSplitDB
                    End If

                Else

                    If Not el.isFromSplit Then
                        Number_of_lines_row += el.type / CType(CType(el, Tree.TreeNode).Parent, element).type
                        Sum_KA = 0
                    Else
                        Sum_KA += el.type / el.parentTypeForSplitDB
                    End If
                End If


                ' HMYpage is a 1-based offset from count. With count 3, a circuit with HMYpage 2
                ' is drawn only on page 4.
                If count + el.HMYpage - 1 = wh_page Then

                    SetCircuits(Number_of_lines_row, Sum_KA, countdbs, MoveUp, p, 400, graphics, el, EnoLine, ThreePhaseCorrectnessON)


                    If el.type = 3 Then
                        Number_of_lines_row = CInt(Math.Ceiling(Number_of_lines_row - 0.1))
                    End If

                    ' SetCircuits is called for spares too, but a spare rejected by printSpare
                    ' does not advance countdbs.
                    If Not (CType(el, Tree.TreeNode).Name.StartsWith("Spare") And Not printSpare(el)) Then

                        'περίπτωση 8 χρωματα στο τριφασικό
                        If el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FinalCircuit AndAlso el.type = 3 AndAlso el.TypeElement.ThreePhaseSetting = FinalCircuitType.EnumThreePhaseSettings.EightColors3PhaseCircuit Then
                            ' είναι ενα γραμμή συνολικά
                            countdbs += 1
                        Else
                            countdbs += el.type
                        End If
                    End If


                End If

            Next

            ' Drawn after the loop, so it reflects the child scan or the board fallback.
            With Label6
                graphics.DrawString(CType(Max_KA, String), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, .Left, .Top)
            End With

            ' The watermark uses Panel_999's size for its centre point, not the panel passed in.
            If stateVars("LicenseType").Contains("DEMO") Then
                ' Draw Demo 
                Dim stringformat As New StringFormat()
                stringformat.Alignment = StringAlignment.Center
                stringformat.LineAlignment = StringAlignment.Center
                Dim gp As New GraphicsPath
                Dim myBrush As New SolidBrush(Color.FromArgb(180, 180, 180, 180))
                With Panel_999
                    gp.AddString("Δοκιμαστική άδεια χρήσης",
                                 Font.FontFamily, Font.Style, 50,
                                 New PointF(.Width / 2, .Height / 1.65), stringformat)
                End With
                graphics.FillPath(myBrush, gp)
                graphics.DrawPath(Pens.Silver, gp)

            ElseIf stateVars("LicenseType").Contains("BETA") Then


                ' Draw Beta 
                Dim stringformat As New StringFormat()
                stringformat.Alignment = StringAlignment.Center
                stringformat.LineAlignment = StringAlignment.Center
                Dim gp As New GraphicsPath
                Dim myBrush As New SolidBrush(Color.FromArgb(180, 180, 180, 180))
                With Panel_999
                    gp.AddString("Beta Testing",
                                 Font.FontFamily, Font.Style, 50,
                                 New PointF(.Width / 2, .Height / 1.65), stringformat)
                End With
                graphics.FillPath(myBrush, gp)
                graphics.DrawPath(Pens.Silver, gp)

            End If

            ' Clears the flag and swaps the background only after everything has been drawn.
            Me.under_paint = False
            If newBmp IsNot Nothing Then p.BackgroundImage = newBmp
        End With

    End Sub
#End Region

End Class
