Imports ElectricalOMCommon

''' <summary>
''' The multiple-print dialog of the 17th edition form: the same dialog as PrintSelector, driving a
''' VELROTEC_FORMS_17 instead of a VELROTEC_FORMS.
''' </summary>
Public Class PrintSelector_17
    Inherits PrintSelector

    Friend Shadows Velrotec As VELROTEC_FORMS_17

    Protected Overrides Sub OK_Button_Click(sender As Object, e As EventArgs)
        Try
            If ListBox2.Items.Count = 0 Then
                If lang = "_en" Then
                    MessageBox.Show("Please insert for printing one or more documents", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("Παρακαλώ τοποθετήστε προς εκτύπωση ένα ή περισσότερα έντυπα", "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                Exit Sub
            End If

            Dim ind As Integer = 0

            Me.Cursor = Cursors.WaitCursor
            Velrotec.multiplePages = True
            Velrotec.ComboboxAndPageItem.Clear()
            Velrotec.CurrentPage = 1

            ' Each page of each chosen form gets its own entry, keyed from 1 in list order. For
            ' example, forms with 3 and 2 pages give keys 1 to 5, and key 4 holds the second form
            ' with page index 0.
            For Each combo In ListBox2.Items
                Velrotec.ComboBox1.SelectedItem = combo
                For Each t As ListViewItem In Velrotec.ListView1.Items
                    ind += 1
                    Velrotec.ComboboxAndPageItem.Add(ind, New Hashtable())
                    Velrotec.ComboboxAndPageItem(ind).add("combo", combo)
                    Velrotec.ComboboxAndPageItem(ind).add("page", t.Index)
                Next
            Next

            ' CurrentPage was just set to 1, so this only holds when at least one page was
            ' collected.
            If Velrotec.ComboboxAndPageItem.Count > 0 And Velrotec.CurrentPage <= Velrotec.ComboboxAndPageItem.Count Then
                ' Show the first collected page so the visible panel can be measured below.
                Velrotec.ComboBox1.SelectedItem = Velrotec.ComboboxAndPageItem(Velrotec.CurrentPage)("combo")
                Velrotec.ListView1.Items.Item(Velrotec.ComboboxAndPageItem(Velrotec.CurrentPage)("page")).Selected = True
                Dim c As Panel = Nothing
                ' The first visible control whose type name contains "Panel" is taken as the page
                ' on screen.
                For Each t In Velrotec.SplitContainer1.Panel2.Controls
                    If t.ToString.Contains("Panel") Then
                        If t.Visible = True Then
                            c = t
                            Exit For
                        End If
                    End If
                Next
                ' With no visible page panel the print dialog is never shown. The cursor is reset
                ' here because Exit Sub skips the reset at the end.
                If c Is Nothing Then
                    Me.Cursor = Cursors.Default : Exit Sub
                End If
                c.Refresh()
                ' A page wider than tall is landscape, and a square page counts as portrait.
                If c.Width > c.Height Then
                    Velrotec.isCurrPageLandscape = True
                Else
                    Velrotec.isCurrPageLandscape = False
                End If
            End If

            Dim dlg As New PrintDialog
            dlg.Document = Velrotec.PrintDocument1

            If dlg.ShowDialog() = DialogResult.OK Then
                ' The licence is checked after the dialog, so demo and beta users can pick a
                ' printer but nothing is printed.
                If stateVars.Item("LicenseType") = "DEMO" Or stateVars.Item("LicenseType") = "BETA" Then
                    If lang = "_en" Then
                        MessageBox.Show("Printing is not allowed", "Demo license", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        MessageBox.Show("Η εκτύπωση είναι απενεργοποιημένη", "Δοκιμαστική άδεια χρήσης", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Else
                    Velrotec.VOID_PRINT = False
                    Velrotec.PrintDocument1.Print()
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        ' This runs after success and after a caught error. Setting DialogResult closes this
        ' dialog when it is shown modally.
        Velrotec.multiplePages = False
        Me.Cursor = Cursors.Default
        Me.DialogResult = DialogResult.OK
    End Sub

    Protected Overrides Sub PrintSelector_Load(sender As Object, e As EventArgs)
        SetLang()
        Me.Focus()
        If Velrotec.RadioButton1.Checked Then
            ' The print job is named after whichever radio button is checked.
            Velrotec.PrintDocument1.DocumentName = Velrotec.RadioButton1.Text
        Else
            Velrotec.PrintDocument1.DocumentName = Velrotec.RadioButton2.Text
        End If
    End Sub

    Protected Overrides Sub Button5_Click(sender As Object, e As EventArgs)
        Try
            If ListBox2.Items.Count = 0 Then
                If lang = "_en" Then
                    MessageBox.Show("Please insert for printing one or more documents", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("Παρακαλώ τοποθετήστε προς εκτύπωση ένα ή περισσότερα έντυπα", "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                Exit Sub
            End If

            Dim ind As Integer = 0

            Me.Cursor = Cursors.WaitCursor
            Velrotec.multiplePages = True
            Velrotec.ComboboxAndPageItem.Clear()
            Velrotec.CurrentPage = 1

            ' This is the same page numbering as the print path, one entry per page with keys from
            ' 1.
            For Each combo In ListBox2.Items
                Velrotec.ComboBox1.SelectedItem = combo
                For Each t As ListViewItem In Velrotec.ListView1.Items
                    ind += 1
                    Velrotec.ComboboxAndPageItem.Add(ind, New Hashtable())
                    Velrotec.ComboboxAndPageItem(ind).add("combo", combo)
                    Velrotec.ComboboxAndPageItem(ind).add("page", t.Index)
                Next
            Next

            If Velrotec.ComboboxAndPageItem.Count > 0 And Velrotec.CurrentPage <= Velrotec.ComboboxAndPageItem.Count Then
                Velrotec.ComboBox1.SelectedItem = Velrotec.ComboboxAndPageItem(Velrotec.CurrentPage)("combo")
                Velrotec.ListView1.Items.Item(Velrotec.ComboboxAndPageItem(Velrotec.CurrentPage)("page")).Selected = True
                Dim c As Panel = Nothing
                For Each t In Velrotec.SplitContainer1.Panel2.Controls
                    If t.ToString.Contains("Panel") Then
                        If t.Visible = True Then
                            c = t
                            Exit For
                        End If
                    End If
                Next
                If c Is Nothing Then
                    Me.Cursor = Cursors.Default : Exit Sub
                End If
                c.Refresh()
                If c.Width > c.Height Then
                    Velrotec.isCurrPageLandscape = True
                Else
                    Velrotec.isCurrPageLandscape = False
                End If
            End If

            ' Preview has no licence check.
            Velrotec.VOID_PRINT = False
            Try
                Dim ppvw As PrintPreviewDialog = New PrintPreviewDialog()
                ' Hides the first toolbar button, the Print button of PrintPreviewDialog, so
                ' printing only runs through OK_Button_Click and its licence check. If Controls(1)
                ' is not the ToolStrip, the cast fails into the inner Catch.
                Dim pToolStrip As ToolStripButton = CType(CType(ppvw.Controls(1), ToolStrip).Items(0), ToolStripButton)
                pToolStrip.Visible = False
                ppvw.Document = Velrotec.PrintDocument1
                ppvw.ShowDialog()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

        Me.Cursor = Cursors.Default
    End Sub

End Class
