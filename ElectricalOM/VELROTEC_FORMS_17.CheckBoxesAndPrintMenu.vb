' Manages this form's certificate page selector, print commands, dialog buttons and observation
' drawing. Choosing an entry in ComboBox1 refills ListView1 with page labels. The first and last
' entries get fixed pages. A middle entry gets its own page plus continuation pages, counted by
' walking the selected board's nodes and filling each page up to page_limits_other field units and
' every later page up to page_limits_extra. FindNextPage repeats that walk over the boards listed
' before the selected one, so its pages are numbered after theirs. The checkbox handlers tie boxes
' 1-2-3, 4-5 and 6-7 into groups with one tick each, and Panel11_eicr_Paint draws observation rows
' onto a Graphics it is given.
Imports ElectricalOMCommon

Partial Public Class VELROTEC_FORMS_17
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This handler is also wired to KeyDown, so a key press in the combo rebuilds the list too.
    ''' FlagListViewInternalClean is raised while ListView1 is cleared and refilled and lowered when
    ''' a rebuild finishes. The empty-combo return and the underMultiblePrint return in the
    ''' switchboard branch leave it True.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged, ComboBox1.KeyDown
        FlagListViewInternalClean = True

        ' CLEAR LISTVIEW
        ListView1.Items.Clear()

        ' RESET PRINT MODE
        GroupBox3.Visible = False

        ' With no entries there is nothing to show, so the list stays empty and GroupBox3 stays
        ' hidden.
        If ComboBox1.Items.Count = 0 Then

            Return
        End If

        ' XXX is the form reference put in front of every page label. With RadioButton1 it depends
        ' on EICR; otherwise it depends on the selected entry.
        Dim XXX As String = ""
        If RadioButton1.Checked Then
            ' EAC EIC
            If EICR Then
                XXX = "H.M.Y. 60.18-1"
            Else
                XXX = "H.M.Y. 58.18-1"
            End If


            ' Entry 0 lists the opening pages: three with EICR (pages 1 to 3) and two without.
            If ComboBox1.SelectedIndex = 0 Then
                ' MAIN PIN, FAULT LEVEL
                If EICR Then
                    ListView1.Items.Add(XXX + " / " + Me.pageTxt + " 1")
                    ListView1.Items(ListView1.Items.Count - 1).ImageIndex = 0
                    ListView1.Items.Add(XXX + " / " + Me.pageTxt + " 2")
                    ListView1.Items(ListView1.Items.Count - 1).ImageIndex = 0
                    ListView1.Items.Add(XXX + " / " + Me.pageTxt + " 3")
                    ListView1.Items(ListView1.Items.Count - 1).ImageIndex = 0
                Else
                    ListView1.Items.Add(XXX + " / " + Me.pageTxt + " 1")
                    ListView1.Items(ListView1.Items.Count - 1).ImageIndex = 0
                    ListView1.Items.Add(XXX + " / " + Me.pageTxt + " 2")
                    ListView1.Items(ListView1.Items.Count - 1).ImageIndex = 0
                End If
                ListView1.Items(0).Selected = True

            ElseIf EICR AndAlso ComboBox1.SelectedIndex = (ComboBox1.Items.Count - 2) Then
                ' With EICR the second-to-last entry is page 5. This test comes before the
                ' middle-entry test, so that entry is never handled as a board.
                ListView1.Items.Add(XXX + " / " + Me.pageTxt + " 5")
                ListView1.Items(ListView1.Items.Count - 1).ImageIndex = 0
                ListView1.Items(0).Selected = True
            ElseIf ComboBox1.SelectedIndex = (ComboBox1.Items.Count - 1) Then
                ' COMMENTS IN THE END
                If EICR Then
                    ' The last entry is the closing comments page: page 6 with EICR and page 4
                    ' without, because EICR has one more fixed page before it.
                    ListView1.Items.Add(XXX + " / " + Me.pageTxt + " 6")
                    ListView1.Items(ListView1.Items.Count - 1).ImageIndex = 0
                Else
                    ListView1.Items.Add(XXX + " / " + Me.pageTxt + " 4")
                    ListView1.Items(ListView1.Items.Count - 1).ImageIndex = 0
                End If
                ListView1.Items(0).Selected = True
            ElseIf ComboBox1.SelectedIndex >= 1 AndAlso ComboBox1.SelectedIndex <> ComboBox1.Items.Count - 1 Then
                ' SOMEWHERE IN THE MIDDLE
                GroupBox3.Visible = True

                ' Entry 1 is the main supply. Its own page (4 with EICR, 3 without) comes first,
                ' and its continuation pages follow.
                If ComboBox1.SelectedIndex = 1 Then
                    If EICR Then
                        ListView1.Items.Add(XXX + " / " + Me.pageTxt + " 4")
                    Else
                        ListView1.Items.Add(XXX + " / " + Me.pageTxt + " 3")
                    End If
                    ListView1.Items(ListView1.Items.Count - 1).ImageIndex = 0
                End If


                Dim i As Integer = 0
                ' field_num is the capacity of the page being filled. It starts at the first-page
                ' limit and becomes page_limits_extra after the first break. Total_Field_Num adds
                ' up the field units, and iOfListview counts pages, starting at 1 for the board's
                ' first page.
                Dim field_num As Integer = Me.page_limits_other

                Dim Total_Field_Num As Integer = 0
                Dim iOfListview As Integer = 1

                If ComboBox1.SelectedIndex = 1 Then

                    ' The main's continuation pages are numbered from 1 ("4 / 1", "4 / 2", ...
                    ' with EICR), one for each of extraPagesFromMain. CreateExtraPanelsMain then
                    ' builds their panels.
                    If Me.extraPagesFromMain > 0 Then
                        For i = 0 To (Me.extraPagesFromMain - 1)

                            If EICR Then
                                ListView1.Items.Add(XXX + " / " + Me.pageTxt + " 4 / " + (1 + i).ToString)
                            Else
                                ListView1.Items.Add(XXX + " / " + Me.pageTxt + " 3 / " + (1 + i).ToString)
                            End If

                            ListView1.Items(ListView1.Items.Count - 1).ImageIndex = 0
                        Next

                        CreateExtraPanelsMain()
                    End If

                ElseIf ComboBox1.SelectedIndex >= 2 Then
                    ' Combo entries from index 2 onward map to DBs shifted by one, so entry 2
                    ' shows DBs(1).
                    Dim selectedDB As db = Me.DBs(ComboBox1.SelectedIndex - 1)

                    Dim firstPage As Integer = 0
                    ' nextPageInt is the number given to this board's first page in the "4 / n"
                    ' (or "3 / n") sequence. It comes after the main's extra pages and after every
                    ' earlier board's pages.
                    Dim nextPageInt As Integer = FindNextPage(selectedDB, field_num, Me.page_limits_extra)

                    ' The switchboard walk and the plain-board walk count in the same way. Only
                    ' the switchboard walk stops with a message when it counts nothing.
                    If selectedDB.isSwitchboard Then

                        Dim temp_fields As Integer = 0
                        ' Only Element, FinalCircuit and Spare-named nodes take up space. Other
                        ' nodes add nothing, but they still go through the page-break check below.
                        For Each node As Tree.TreeNode In selectedDB.Nodes
                            If node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Element Or node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FinalCircuit Or node.Name.StartsWith("Spare") Then

                                ' type is the number of field units the node uses. A type of 3 is
                                ' handled as one block that moves whole to a new page when it
                                ' overflows.
                                Dim type As Integer = CType(node, element).type

                                ' A type-3 final circuit set to offset_lines_t2_and_every_t3
                                ' counts as a single unit.
                                If node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FinalCircuit Then
                                    If type = 3 Then
                                        If (CType(node, element).TypeElement.ThreePhaseSetting = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.offset_lines_t2_and_every_t3) Then
                                            type = 1
                                        End If
                                    End If
                                End If

                                ' Spare nodes count only when printSpare accepts them; all other
                                ' counted node types always add their units.
                                If node.Name.StartsWith("Spare") And printSpare(node) Then
                                    Total_Field_Num += type
                                    temp_fields += type
                                ElseIf Not node.Name.StartsWith("Spare") Then
                                    Total_Field_Num += type
                                    temp_fields += type
                                End If

                                ' Example: field_num 10 and temp_fields 8, then a type-3 node
                                ' brings it to 11. That overflows, so 10 - (11 - 3) = 2 unused
                                ' slots are added to the total, a page is added, capacity becomes
                                ' page_limits_extra and temp_fields restarts at 0. No break is
                                ' made at the first or the last node.
                                If type = 3 Then
                                    If (temp_fields > field_num) AndAlso (node.Index > 0) AndAlso (node.Index < selectedDB.Nodes.Count - 1) Then
                                        Total_Field_Num += (field_num - (temp_fields - 3))

                                        temp_fields = 0
                                        field_num = Me.page_limits_extra

                                        iOfListview += 1
                                    End If
                                End If

                            End If

                            ' Ordinary break: once temp_fields reaches field_num, a new page
                            ' begins. For example, on a page of 10, ten type-1 nodes fill it at
                            ' the tenth node.
                            If (temp_fields >= field_num) AndAlso (node.Index > 0) AndAlso (node.Index < selectedDB.Nodes.Count - 1) Then
                                field_num = Me.page_limits_extra
                                temp_fields = 0

                                iOfListview += 1
                            End If

                        Next

                        ' A switchboard with nothing counted falls back to the main entry. Setting
                        ' SelectedIndex to 1 raises this handler again, which lists the main's
                        ' pages. Under multiple printing there is no message and no fallback, and
                        ' the list is left empty.
                        If Total_Field_Num = 0 Then
                            If Not underMultiblePrint Then

                                If ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
                                    MessageBox.Show(selectedDB.Description + " has no circuits. Showing main supply", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Else
                                    MessageBox.Show("Δεν υπάρχουν κυκλώματα στο " + selectedDB.Description + ". Παρουσίαση κεντρικής παροχής", "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                End If

                                ComboBox1.SelectedIndex = 1


                                FlagListViewInternalClean = False
                            End If
                            Return
                        End If
                    Else

                        ' This walk uses the same counting rules as the switchboard walk, with its
                        ' own running count temp_fields_2.
                        Dim temp_fields_2 As Integer = 0

                        ' go to specific circuits
                        For Each node As Tree.TreeNode In selectedDB.Nodes
                            If node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Element Or node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FinalCircuit Or node.Name.StartsWith("Spare") Then
                                Dim type As Integer = CType(node, element).type

                                If node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FinalCircuit Then
                                    If type = 3 Then
                                        If (CType(node, element).TypeElement.ThreePhaseSetting = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.offset_lines_t2_and_every_t3) Then
                                            type = 1
                                        End If
                                    End If
                                End If

                                If node.Name.StartsWith("Spare") And printSpare(node) Then
                                    Total_Field_Num += type
                                    temp_fields_2 += type

                                ElseIf Not node.Name.StartsWith("Spare") Then
                                    Total_Field_Num += type
                                    temp_fields_2 += type
                                End If

                                ' Same overflow rule as the switchboard walk: the unused slots are
                                ' padded into the total, and the next page starts from 0.
                                If type = 3 Then
                                    If (temp_fields_2 > field_num) AndAlso (node.Index > 0) AndAlso (node.Index < selectedDB.Nodes.Count - 1) Then
                                        Total_Field_Num += (field_num - (temp_fields_2 - 3))
                                        field_num = Me.page_limits_extra
                                        temp_fields_2 = 0

                                        iOfListview += 1
                                    End If
                                End If

                            End If

                            If (temp_fields_2 >= field_num) AndAlso (node.Index > 0) AndAlso (node.Index < selectedDB.Nodes.Count - 1) Then
                                field_num = Me.page_limits_extra
                                temp_fields_2 = 0

                                iOfListview += 1
                            End If

                        Next
                    End If


                    ' One label is added per counted page, numbered from nextPageInt. For example,
                    ' nextPageInt 3 and iOfListview 2 give "4 / 3" and "4 / 4" with EICR.
                    For i = firstPage To (iOfListview - 1)
                        If EICR Then
                            ListView1.Items.Add(XXX + " / " + Me.pageTxt + " 4 / " + (nextPageInt + i).ToString)
                        Else
                            ListView1.Items.Add(XXX + " / " + Me.pageTxt + " 3 / " + (nextPageInt + i).ToString)
                        End If

                        ListView1.Items(ListView1.Items.Count - 1).ImageIndex = 0
                    Next

                    ' The board's page panels are built after its labels have been listed.
                    CreateExtraPanels(selectedDB)

                End If

                ' The flag is lowered before item 0 is selected, so the selection happens after
                ' the rebuild is marked finished.
                FlagListViewInternalClean = False

                If ListView1.Items.Count > 0 Then
                    ListView1.Items(0).Selected = True
                Else
                    ' If nothing was listed and this is not part of a multiple print, the user is
                    ' told and the combo moves to another entry. That change runs this handler
                    ' again.
                    If Not underMultiblePrint Then
                        If ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
                            MessageBox.Show("No circuits to show", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Else
                            MessageBox.Show("Δεν υπάρχουν κυκλώματα για παρουσίαση", "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                        If RadioButton1.Checked Then
                            Me.ComboBox1.SelectedIndex = 1
                        Else
                            Me.ComboBox1.SelectedIndex = 2
                        End If
                    End If

                    Return
                End If

            End If

        Else
            ' VELROTEC
            If ComboBox1.SelectedIndex = 0 Then
                ' Without RadioButton1, only entries 0 and 1 produce pages: two for the first form
                ' code and one for the second. Any other index leaves the list empty.
                XXX = "Α.Η.Κ. Ε-ΔΔ-516"
                ListView1.Items.Add(XXX + " / " + Me.pageTxt + " 1")
                ListView1.Items(ListView1.Items.Count - 1).ImageIndex = 0
                ListView1.Items.Add(XXX + " / " + Me.pageTxt + " 2")
                ListView1.Items(ListView1.Items.Count - 1).ImageIndex = 0
                ListView1.Items(0).Selected = True
            ElseIf ComboBox1.SelectedIndex = 1 Then
                XXX = "Α.Η.Κ. Ε-ΔΔ-514"
                ListView1.Items.Add(XXX + " / " + Me.pageTxt + " 1")
                ListView1.Items(ListView1.Items.Count - 1).ImageIndex = 0
                ListView1.Items(0).Selected = True
            End If

        End If

        FlagListViewInternalClean = False

    End Sub

    ''' <summary>
    ''' Returns the page number where CurrDb's pages start. It starts at 1 and replays the
    ''' page-filling walk over each board from DBs(1) up to, but not including, CurrDb. It adds one
    ''' per break and one at the end of each board, then adds extraPagesFromMain. If CurrDb is not
    ''' in DBs, every board is walked.
    ''' </summary>
    Private Function FindNextPage(ByVal CurrDb As db, ByVal TotalFieldsNum As Integer, ByVal ExtraPageFieldNum As Integer) As Integer
        ' Example: if CurrDb is DBs(1), the loop exits at once and the result is 1 +
        ' extraPagesFromMain. If one earlier board has a single break, the result is 1 + 1 + 1 =
        ' 3, plus extraPagesFromMain.
        Dim nextPageInt As Integer = 1

        Dim field_num As Integer = TotalFieldsNum

        Dim i As Integer = 0

        For i = 1 To Me.DBs.Count - 1
            Dim useless As Integer = 0
            ' Each board starts on a fresh page, so the capacity goes back to the first-page limit
            ' given by TotalFieldsNum.
            field_num = TotalFieldsNum

            Dim selectedDB As db = Me.DBs(i)

            If selectedDB Is CurrDb Then
                Exit For
            End If

            ' go to specific circuits
            For Each node As Tree.TreeNode In selectedDB.Nodes
                If node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Element Or node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FinalCircuit Or node.Name.StartsWith("Spare") Then
                    Dim type As Integer = CType(node, element).type

                    If node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FinalCircuit Then
                        If type = 3 Then
                            If (CType(node, element).TypeElement.ThreePhaseSetting = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.offset_lines_t2_and_every_t3) Then
                                type = 1
                            End If
                        End If
                    End If

                    If node.Name.StartsWith("Spare") And printSpare(node) Then
                        useless += type
                    ElseIf Not node.Name.StartsWith("Spare") Then
                        useless += type
                    End If

                    ' Here the overflowing block is carried onto the new page, so the count
                    ' restarts at 3 rather than 0.
                    If type = 3 Then
                        If (useless > field_num) AndAlso (node.Index > 0) AndAlso (node.Index < selectedDB.Nodes.Count - 1) Then
                            field_num = ExtraPageFieldNum
                            useless = 3

                            nextPageInt += 1
                        End If
                    End If

                End If

                If (useless >= field_num) AndAlso (node.Index > 0) AndAlso (node.Index < selectedDB.Nodes.Count - 1) Then
                    field_num = ExtraPageFieldNum
                    useless = 0

                    nextPageInt += 1
                End If

            Next

            ' This adds the board's own first page.
            nextPageInt += 1

        Next

        Return nextPageInt + extraPagesFromMain


    End Function

    ''' <summary>
    ''' Counts the pages needed for MainsInFirstPage under the same filling rules and returns that
    ''' count. With no breaks the result is 1. Break positions are checked using node.Index against
    ''' MainsInFirstPage.Count.
    ''' </summary>
    Private Function FindNextPageMain(ByVal TotalFieldsNum As Integer, ByVal ExtraPageFieldNum As Integer) As Integer
        Dim nextPage As Integer = 0

        Dim field_num As Integer = TotalFieldsNum

        Dim useless As Integer = 0

        field_num = TotalFieldsNum
        ' go to specific circuits
        For Each node As element In Me.MainsInFirstPage
            If node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Element Or node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FinalCircuit Or node.Name.StartsWith("Spare") Then
                Dim type As Integer = CType(node, element).type

                If node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FinalCircuit Then
                    If type = 3 Then
                        If (CType(node, element).TypeElement.ThreePhaseSetting = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.offset_lines_t2_and_every_t3) Then
                            type = 1
                        End If
                    End If
                End If

                If node.Name.StartsWith("Spare") And printSpare(node) Then
                    useless += type

                ElseIf Not node.Name.StartsWith("Spare") Then
                    useless += type
                End If

                ' An overflowing type-3 block starts the next page already holding its 3 units,
                ' the same as in FindNextPage.
                If type = 3 Then
                    If (useless > field_num) AndAlso (node.Index > 0) AndAlso (node.Index < Me.MainsInFirstPage.Count - 1) Then
                        field_num = ExtraPageFieldNum
                        useless = 3

                        nextPage += 1
                    End If
                End If

            End If

            If (useless >= field_num) AndAlso (node.Index > 0) AndAlso (node.Index < Me.MainsInFirstPage.Count - 1) Then
                field_num = ExtraPageFieldNum
                useless = 0

                nextPage += 1
            End If
        Next

        ' This adds the first page, so the result is the number of breaks plus one.
        nextPage += 1

        Return nextPage


    End Function

    ''' <summary>
    ''' CheckBox1 to CheckBox3 work as a group: ticking one unticks the other two, and unticking the
    ''' only ticked box ticks it again. Clearing the others re-enters their handlers, but this box
    ''' is already ticked, so their check finds a ticked box and leaves them cleared.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked Then
            CheckBox2.Checked = False
            CheckBox3.Checked = False
        Else
            If (Not CheckBox1.Checked) AndAlso ((Not CheckBox2.Checked) And (Not CheckBox3.Checked)) Then
                CheckBox1.Checked = True
            End If

        End If
    End Sub

    ''' <summary>
    ''' Same group rule, seen from CheckBox2.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged
        If CheckBox2.Checked Then
            CheckBox1.Checked = False
            CheckBox3.Checked = False
        Else
            If (Not CheckBox2.Checked) AndAlso ((Not CheckBox1.Checked) And (Not CheckBox3.Checked)) Then
                CheckBox2.Checked = True
            End If

        End If
    End Sub

    ''' <summary>
    ''' Same group rule, seen from CheckBox3.
    ''' </summary>
    Private Sub CheckBox3_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3.CheckedChanged
        If CheckBox3.Checked Then
            CheckBox1.Checked = False
            CheckBox2.Checked = False
        Else
            If (Not CheckBox3.Checked) AndAlso ((Not CheckBox2.Checked) And (Not CheckBox1.Checked)) Then
                CheckBox3.Checked = True
            End If

        End If
    End Sub

    ''' <summary>
    ''' CheckBox6 and CheckBox7 form a pair: ticking one unticks the other, and the last ticked box
    ''' cannot be cleared.
    ''' </summary>
    Private Sub CheckBox6_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox6.CheckedChanged
        If CheckBox6.Checked Then
            CheckBox7.Checked = False
        Else
            If (Not CheckBox6.Checked) AndAlso (Not CheckBox7.Checked) Then
                CheckBox6.Checked = True
            End If

        End If
    End Sub

    ''' <summary>
    ''' CheckBox4 and CheckBox5 form a pair with the same one-ticked rule.
    ''' </summary>
    Private Sub CheckBox4_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox4.CheckedChanged
        If CheckBox4.Checked Then
            CheckBox5.Checked = False
        Else
            If (Not CheckBox4.Checked) AndAlso (Not CheckBox5.Checked) Then
                CheckBox4.Checked = True
            End If

        End If
    End Sub

    ''' <summary>
    ''' Mirror of the CheckBox6 handler for the same pair.
    ''' </summary>
    Private Sub CheckBox7_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox7.CheckedChanged
        If CheckBox7.Checked Then
            CheckBox6.Checked = False
        Else
            If (Not CheckBox7.Checked) AndAlso (Not CheckBox6.Checked) Then
                CheckBox7.Checked = True
            End If

        End If
    End Sub

    ''' <summary>
    ''' Mirror of the CheckBox4 handler for the same pair.
    ''' </summary>
    Private Sub CheckBox5_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox5.CheckedChanged
        If CheckBox5.Checked Then
            CheckBox4.Checked = False
        Else
            If (Not CheckBox5.Checked) AndAlso (Not CheckBox4.Checked) Then
                CheckBox5.Checked = True
            End If

        End If
    End Sub

    ''' <summary>
    ''' The document takes the text of whichever radio button is selected as its name. VOID_PRINT
    ''' and multiplePages are cleared before the preview dialog opens. Any exception is shown in a
    ''' message box.
    ''' </summary>
    Private Sub ΠερισκόπησηΕκτύπωσηςToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ΠερισκόπησηΕκτύπωσηςToolStripMenuItem.Click
        Try
            If RadioButton1.Checked Then
                Me.PrintDocument1.DocumentName = RadioButton1.Text
            Else
                Me.PrintDocument1.DocumentName = RadioButton2.Text
            End If
            Me.VOID_PRINT = False
            Me.multiplePages = False
            Me.PrintPreviewDialog1.ShowDialog()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return
        End Try
    End Sub

    ''' <summary>
    ''' Printing starts only after the print dialog returns OK. A DEMO or BETA license type shows a
    ''' message instead of printing, although VOID_PRINT has already been cleared by then.
    ''' </summary>
    Private Sub ΕκτύπωσηToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ΕκτύπωσηToolStripMenuItem.Click
        Try

            If RadioButton1.Checked Then
                Me.PrintDocument1.DocumentName = RadioButton1.Text
            Else
                Me.PrintDocument1.DocumentName = RadioButton2.Text
            End If

            If Me.PrintDialog1.ShowDialog() = DialogResult.OK Then
                Me.VOID_PRINT = False

                ' stateVars is read twice, once for each license type it is compared with.
                If ElectricalOMCommon.Functions.stateVars("LicenseType") = "DEMO" Or ElectricalOMCommon.Functions.stateVars("LicenseType") = "BETA" Then
                    MessageBox.Show("Η εκτύπωση είναι απενεργοποιημένη", "Δοκιμαστική άδεια χρήσης", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    Me.multiplePages = False
                    Me.PrintDocument1.Print()
                End If


            End If

        Catch ex As Exception
            MsgBox(ex.Message)
            Return
        End Try
    End Sub

    ''' <summary>
    ''' Saves first, then records OK and marks that a dialog button was used. When interClose is
    ''' set, the Close call is skipped.
    ''' </summary>
    Private Sub OK_Button_Click_1(sender As Object, e As EventArgs) Handles OK_Button.Click

        Me.SAVE()

        ' Close settings form
        Me.DialogResult = DialogResult.OK
        Me.okcancelClicked = True

        If Me.interClose = True Then Return
        Me.Close()
    End Sub

    ''' <summary>
    ''' Cancel saves nothing: it records Cancel, marks that a button was used and closes.
    ''' </summary>
    Private Sub Cancel_Button_Click_1(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.okcancelClicked = True

        Me.Close()
    End Sub

    ''' <summary>
    ''' Draws the observations onto the given Graphics when the project uses them. Row i takes its
    ''' vertical position from the label named "Label_100" followed by i-1 in Panel11_eicr, so row 1
    ''' uses Label_1000. The number, comment and code columns take their left positions from
    ''' Label_1000, Label16 and Label17.
    ''' </summary>
    Private Sub Panel11_eicr_Paint(ByRef graphics As Graphics)

        If new_main.ProjectData.EAC_EICR_UseObservations Then

            Dim printTick As Boolean = False

            Dim Lleft As Integer = Me.Label_1000.Left
            Dim CommentLLeft As Integer = Me.Label16.Left
            Dim CodeLLeft As Integer = Me.Label17.Left

            Dim i As Integer = 1

            For Each obser As EMSObservations In new_main.ProjectData.EAC_EICR_Observations

                ' Find searches only the panel's direct children and returns an empty array when
                ' the label is missing, so the (0) index then throws.
                Dim Lop As Integer = CType(Panel11_eicr.Controls.Find("Label_100" + (i - 1).ToString, False)(0), System.Windows.Forms.Label).Top

                ' Only observations whose code is not empty and not a single space are drawn. i
                ' still advances for skipped ones, so numbers and rows follow each observation's
                ' place in the list and leave blank rows for gaps.
                If obser.Code IsNot Nothing AndAlso obser.Code.Length > 0 AndAlso obser.Code <> " " Then
                    graphics.DrawString(i.ToString, New Font("Arial", 8, FontStyle.Regular), Brushes.Black, Lleft, Lop)
                    graphics.DrawString(obser.Comment, New Font("Arial", 8, FontStyle.Regular), Brushes.Black, CommentLLeft, Lop)
                    graphics.DrawString(obser.Code, New Font("Arial", 8, FontStyle.Regular), Brushes.Black, CodeLLeft, Lop)

                    printTick = True
                End If

                i += 1
            Next

            ' One tick is placed: beside Label76 when at least one observation was drawn, and
            ' beside Label75 when none was.
            If printTick Then

                graphics.DrawString(ElectricalOMCommon.Functions.TickSymbol(), New Font("Arial", 12, FontStyle.Regular), Brushes.Black, Me.Label76.Left, Me.Label76.Top + 2)

            Else

                graphics.DrawString(ElectricalOMCommon.Functions.TickSymbol(), New Font("Arial", 12, FontStyle.Regular), Brushes.Black, Me.Label75.Left, Me.Label75.Top + 2)

            End If
        End If

    End Sub

End Class
