' Part of the form that keeps several groups of check boxes mutually exclusive, works out page
' numbers for printing, runs print preview and printing, and closes the form through OK or Cancel.
' The check box handlers call each other through CheckedChanged when one box clears another, and
' their logic relies on that. FindNextPage counts the field slots used by every entry of DBs
' before the given one, with index 0 skipped. Both print commands name PrintDocument1 after the
' selected radio button and reset VOID_PRINT and multiplePages first. OK and Cancel both release
' DynamicPanels and set okcancelClicked.
Imports ElectricalOMCommon

Partial Public Class VELROTEC_FORMS
    Inherits System.Windows.Forms.Form

    Friend WithEvents CheckBox3 As CheckBox
    Friend WithEvents CheckBox2 As CheckBox
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents CheckBox8 As CheckBox
    Friend WithEvents CheckBox7 As CheckBox
    Friend WithEvents CheckBox6 As CheckBox
    Friend WithEvents CheckBox5 As CheckBox
    Friend WithEvents CheckBox4 As CheckBox
    Friend WithEvents CheckBox10 As CheckBox
    Friend WithEvents CheckBox9 As CheckBox


    ''' <summary>
    ''' Returns the page on which CurrDb starts: one plus the pages that each earlier entry in DBs
    ''' fills. If CurrDb is not found, every entry from index 1 is counted.
    ''' </summary>
    Private Function FindNextPage(CurrDb As db, TotalFieldsNum As Integer) As Integer
        Dim pageNumber = 1
        Dim i As Integer = 0
        Dim newpanelfield_count As Integer
        For i = 1 To DBs.Count - 1
            Dim NewDB = DBs(i)
            If NewDB Is CurrDb Then
                Exit For
            End If
            ' newpanelfield_count tracks how full the current page is and resets for each earlier
            ' entry, while fieldsNum totals the slots for that entry, padding included.
            newpanelfield_count = 0
            Dim fieldsNum As Integer = 0
            For Each tvdb As Tree.TreeNode In NewDB.Nodes
                If tvdb.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.GeneralNoType Or
                   tvdb.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Element Or
                       tvdb.Name.StartsWith("Spare") Then

                    ' increaseNum is how many field slots the node takes on the page.
                    Dim increaseNum As Integer = CType(tvdb, element).type
                    ' A three-phase element whose setting is Sharedwith2 takes only one slot
                    ' instead of three.
                    If tvdb.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Element _
                        AndAlso increaseNum = 3 _
                        AndAlso CType(tvdb, element).TypeElement.ThreePhaseSetting = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.Sharedwith2 Then
                        increaseNum = 1
                    End If
                    ' Spare nodes count only when printSpare accepts them, while all other nodes
                    ' always count.
                    If tvdb.Name.StartsWith("Spare") And printSpare(tvdb) Then
                        fieldsNum += increaseNum
                        newpanelfield_count += increaseNum
                    Else
                        If Not tvdb.Name.StartsWith("Spare") Then
                            fieldsNum += increaseNum
                            newpanelfield_count += increaseNum
                        End If
                    End If
                    ' A three-slot element cannot straddle a page break. With TotalFieldsNum = 10
                    ' and 8 slots used, adding 3 gives 11. fieldsNum then gains 10 - (11 - 3) = 2
                    ' padding slots, and the new page starts with the element's 3 slots.
                    If increaseNum = 3 Then
                        If newpanelfield_count > TotalFieldsNum Then
                            fieldsNum += TotalFieldsNum - (newpanelfield_count - 3)
                            newpanelfield_count = 3
                        End If

                    End If
                End If
                ' A full page starts the running count again. fieldsNum keeps growing, so the page
                ' total below still covers it.
                If newpanelfield_count >= TotalFieldsNum Then
                    newpanelfield_count = 0
                End If
            Next
            ' For example, 23 slots on 10-slot pages give Ceiling(2.3) = 3 pages for that entry.
            pageNumber += Math.Ceiling(CType(fieldsNum / TotalFieldsNum, Double))

        Next
        Return pageNumber
    End Function

    ''' <summary>
    ''' Boxes 1, 2 and 3 form one group. Checking a box clears the other two, which raises their
    ''' handlers. Those handlers then see this box checked and do nothing more.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked Then
            CheckBox2.Checked = False
            CheckBox3.Checked = False
        Else
            ' If the only checked box in the group is cleared, it is checked again, so the group
            ' cannot be left empty once a choice is made. The re-check raises this handler again
            ' and goes through the first branch.
            If CheckBox1.Checked = False AndAlso CheckBox2.Checked = False And CheckBox3.Checked = False Then
                CheckBox1.Checked = True
            End If
        End If
    End Sub


    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged
        If CheckBox2.Checked Then
            CheckBox1.Checked = False
            CheckBox3.Checked = False
        Else
            If CheckBox2.Checked = False AndAlso CheckBox1.Checked = False And CheckBox3.Checked = False Then
                CheckBox2.Checked = True
            End If
        End If
    End Sub

    Private Sub CheckBox3_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3.CheckedChanged
        If CheckBox3.Checked Then
            CheckBox1.Checked = False
            CheckBox2.Checked = False
        Else
            If CheckBox3.Checked = False AndAlso CheckBox2.Checked = False And CheckBox1.Checked = False Then
                CheckBox3.Checked = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Boxes 6, 7 and 8 form a second group of three that follows the same rules as boxes 1 to 3.
    ''' </summary>
    Private Sub CheckBox6_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox6.CheckedChanged
        If CheckBox6.Checked Then
            CheckBox7.Checked = False
            CheckBox8.Checked = False
        Else
            If CheckBox6.Checked = False AndAlso CheckBox7.Checked = False And CheckBox8.Checked = False Then
                CheckBox6.Checked = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Boxes 4 and 5 form a pair in which one box always stays checked once either one is set.
    ''' </summary>
    Private Sub CheckBox4_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox4.CheckedChanged
        If CheckBox4.Checked Then
            CheckBox5.Checked = False
        Else
            If CheckBox4.Checked = False AndAlso CheckBox5.Checked = False Then
                CheckBox4.Checked = True
            End If
        End If
    End Sub

    Private Sub CheckBox7_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox7.CheckedChanged
        If CheckBox7.Checked Then
            CheckBox6.Checked = False
            CheckBox8.Checked = False
        Else
            If CheckBox7.Checked = False AndAlso CheckBox6.Checked = False And CheckBox8.Checked = False Then
                CheckBox7.Checked = True
            End If
        End If
    End Sub

    Private Sub CheckBox8_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox8.CheckedChanged
        If CheckBox8.Checked Then
            CheckBox6.Checked = False
            CheckBox7.Checked = False
        Else
            If CheckBox8.Checked = False AndAlso CheckBox7.Checked = False And CheckBox6.Checked = False Then
                CheckBox8.Checked = True
            End If
        End If
    End Sub

    Private Sub CheckBox5_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox5.CheckedChanged
        If CheckBox5.Checked Then
            CheckBox4.Checked = False
        Else
            If CheckBox5.Checked = False AndAlso CheckBox4.Checked = False Then
                CheckBox5.Checked = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Boxes 9 and 10 form a pair that works the same way as boxes 4 and 5.
    ''' </summary>
    Private Sub CheckBox99_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox9.CheckedChanged
        If CheckBox9.Checked Then
            CheckBox10.Checked = False
        Else
            If CheckBox9.Checked = False AndAlso CheckBox10.Checked = False Then
                CheckBox9.Checked = True
            End If
        End If
    End Sub

    Private Sub CheckBox100_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox10.CheckedChanged
        If CheckBox10.Checked Then
            CheckBox9.Checked = False
        Else
            If CheckBox10.Checked = False AndAlso CheckBox9.Checked = False Then
                CheckBox10.Checked = True
            End If
        End If
    End Sub

    Private Sub ΠερισκόπησηΕκτύπωσηςToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ΠερισκόπησηΕκτύπωσηςToolStripMenuItem.Click
        Try
            ' The document name follows the selected radio button and falls back to RadioButton2
            ' whenever RadioButton1 is not checked.
            If RadioButton1.Checked Then
                PrintDocument1.DocumentName = RadioButton1.Text
            Else
                PrintDocument1.DocumentName = RadioButton2.Text
            End If

            ' These flags are reset before the preview dialog renders PrintDocument1, so the
            ' rendering does not inherit a state left by an earlier run.
            VOID_PRINT = False
            multiplePages = False

            ' Any exception raised while the preview is generated is caught below and shown to the
            ' user as a message.
            PrintPreviewDialog1.ShowDialog()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    Private Sub ΕκτύπωσηToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ΕκτύπωσηToolStripMenuItem.Click
        Try
            If RadioButton1.Checked Then
                PrintDocument1.DocumentName = RadioButton1.Text
            Else
                PrintDocument1.DocumentName = RadioButton2.Text
            End If

            ' Nothing is printed unless the user confirms the print dialog.
            If PrintDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                VOID_PRINT = False
                ' The license check comes after the dialog is confirmed. Demo and beta licenses
                ' can open the dialog, but the print is refused and the method exits.
                If stateVars("LicenseType") = "DEMO" Or
                    stateVars("LicenseType") = "BETA" Then
                    MessageBox.Show("Η εκτύπωση είναι απενεργοποιημένη", "Δοκιμαστική άδεια χρήσης", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                multiplePages = False

                ' Print runs the document's page events on this thread, so exceptions from them
                ' reach the Catch below.
                PrintDocument1.Print()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub OK_Button_Click_1(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' SAVE runs before DynamicPanels is cleared and set to Nothing. Any later code on this
        ' form that uses DynamicPanels will find it empty.
        SAVE()
        DynamicPanels.Clear()
        DynamicPanels = Nothing
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        okcancelClicked = True
        ' When interClose is set, the form is not closed here. If the form was shown modally, the
        ' DialogResult set above still ends the dialog.
        If Not interClose Then Me.Close()
    End Sub

    Private Sub Cancel_Button_Click_1(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        ' Cancel releases DynamicPanels the same way as OK but skips SAVE, and it always calls
        ' Close.
        DynamicPanels.Clear()
        DynamicPanels = Nothing
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        okcancelClicked = True
        Me.Close()
    End Sub


End Class
