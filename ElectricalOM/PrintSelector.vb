' Lets the user choose which documents to print together, order them, then preview or print them
' all as one job through the form held in Velrotec. Chosen entries move between ListBox1
' (available) and ListBox2 (to print), and ListBox2's order sets the print order. Print and
' preview both flatten ListBox2 into Velrotec.ComboboxAndPageItem, a 1-based map of document and
' page pairs, set multiplePages, and select page 1 before handing Velrotec.PrintDocument1 to a
' print or preview dialog. Velrotec must be assigned before the form loads, because Load and every
' action read from it.
Imports ElectricalOMCommon

Public Class PrintSelector
    ''' <summary>
    ''' Owner of the combo box, page list, print document and page-state flags that this dialog
    ''' drives; it is never created here, only used.
    ''' </summary>
    Friend Velrotec As VELROTEC_FORMS

    ''' <summary>
    ''' Only English replaces the designer texts; any other lang value keeps the texts set in the
    ''' designer.
    ''' </summary>
    Protected Sub SetLang()
        If lang = "_en" Then
            Me.Text = "Multible printing"
            Label2.Text = "Documents for printing"
            ToolTip1.SetToolTip(Button1, "Insert")
            ToolTip1.SetToolTip(Button2, "Insert all")
            ToolTip1.SetToolTip(Button3, "Remove all")
            ToolTip1.SetToolTip(Button4, "Remove")
            ToolTip1.SetToolTip(Button6, "Move up")
            ToolTip1.SetToolTip(Button7, "Move down")
            ToolTip1.SetToolTip(Button5, "Preview")
            ToolTip1.SetToolTip(OK_Button, "Print")
        End If
    End Sub

    Protected Overridable Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Try
            ' With nothing queued, the user gets a localized prompt and no page map is built.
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
            ' Tells Velrotec that it is printing a batch, so it can walk ComboboxAndPageItem
            ' instead of a single page; the flag is reset after the Try block.
            Velrotec.multiplePages = True
            Velrotec.ComboboxAndPageItem.Clear()
            Velrotec.CurrentPage = 1

            ' Selecting each document in Velrotec.ComboBox1 refills ListView1 with that document's
            ' pages, so the inner loop sees that document's pages. For example, two documents with
            ' 3 and 2 pages give keys 1 to 5, and key 4 holds the second document with page index
            ' 0.
            For Each combo In ListBox2.Items
                Velrotec.ComboBox1.SelectedItem = combo
                For Each t As ListViewItem In Velrotec.ListView1.Items
                    ind += 1
                    Velrotec.ComboboxAndPageItem.Add(ind, New Hashtable())
                    Velrotec.ComboboxAndPageItem(ind).add("combo", combo)
                    Velrotec.ComboboxAndPageItem(ind).add("page", t.Index)
                Next
            Next

            ' CurrentPage was just set to 1, so this only checks that at least one page was
            ' collected; it then shows page 1 so its panel can be measured.
            If Velrotec.ComboboxAndPageItem.Count > 0 And Velrotec.CurrentPage <= Velrotec.ComboboxAndPageItem.Count Then
                Velrotec.ComboBox1.SelectedItem = Velrotec.ComboboxAndPageItem(Velrotec.CurrentPage)("combo")
                Velrotec.ListView1.Items.Item(Velrotec.ComboboxAndPageItem(Velrotec.CurrentPage)("page")).Selected = True
                Dim c As Panel = Nothing
                ' Takes the first visible control in Panel2 whose type name contains "Panel" as
                ' the page currently shown.
                For Each t In Velrotec.SplitContainer1.Panel2.Controls
                    If t.ToString.Contains("Panel") Then
                        If t.Visible = True Then
                            c = t
                            Exit For
                        End If
                    End If
                Next
                ' Without a visible page panel the print dialog is never opened and the method
                ' returns at once.
                If c Is Nothing Then
                    Me.Cursor = Cursors.Default : Exit Sub
                End If
                c.Refresh()
                ' Orientation follows the panel's shape: 800 by 600 gives landscape, while 600 by
                ' 800 or a square panel gives portrait.
                If c.Width > c.Height Then
                    Velrotec.isCurrPageLandscape = True
                Else
                    Velrotec.isCurrPageLandscape = False
                End If
            End If

            Dim dlg As New PrintDialog
            dlg.Document = Velrotec.PrintDocument1

            If dlg.ShowDialog() = DialogResult.OK Then
                ' Demo and beta licenses reach the print dialog but are refused after OK, so
                ' nothing is sent to the printer.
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

        ' Runs after both success and a caught exception; setting DialogResult also closes the
        ' form when it was opened with ShowDialog.
        Velrotec.multiplePages = False
        Me.Cursor = Cursors.Default
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs)
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Adds every selected item to ListBox2, then removes from ListBox1 each item now in ListBox2,
    ''' so moved items leave the source list.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If ListBox1.SelectedItem IsNot Nothing Then
            For Each combo In ListBox1.SelectedItems
                ListBox2.Items.Add(combo)
            Next
            For Each combo In ListBox2.Items
                ListBox1.Items.Remove(combo)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Copies all available items in their current order and then empties the source list.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        For Each combo In ListBox1.Items
            ListBox2.Items.Add(combo)
        Next
        ListBox1.Items.Clear()
    End Sub
    ''' <summary>
    ''' Mirror of Button1: selected items go back to ListBox1, and every item now in ListBox1 is
    ''' removed from ListBox2.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        If ListBox2.SelectedItem IsNot Nothing Then
            For Each combo In ListBox2.SelectedItems
                ListBox1.Items.Add(combo)
            Next
            For Each combo In ListBox1.Items
                ListBox2.Items.Remove(combo)
            Next
        End If
    End Sub
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        For Each combo In ListBox2.Items
            ListBox1.Items.Add(combo)
        Next
        ListBox2.Items.Clear()
    End Sub
    ''' <summary>
    ''' The print job's name comes from whichever of Velrotec's two radio buttons is checked, with
    ''' RadioButton2 used whenever RadioButton1 is not checked.
    ''' </summary>
    Protected Overridable Sub PrintSelector_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetLang()
        Me.Focus()
        If Velrotec.RadioButton1.Checked Then
            Velrotec.PrintDocument1.DocumentName = Velrotec.RadioButton1.Text
        Else
            Velrotec.PrintDocument1.DocumentName = Velrotec.RadioButton2.Text
        End If
    End Sub

    ''' <summary>
    ''' Builds the same page map and landscape flag as OK_Button_Click, but shows a preview and
    ''' neither checks the license nor resets multiplePages or DialogResult.
    ''' </summary>
    Protected Overridable Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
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

            Velrotec.VOID_PRINT = False
            Try
                Dim ppvw As PrintPreviewDialog = New PrintPreviewDialog()
                ' Hides the first item of the preview dialog's second child control, cast as a
                ' ToolStrip; the inner Try reports a failure of the preview alone.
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

    ''' <summary>
    ''' Moves a single selected item up one place and keeps it selected; for example index 3 becomes
    ''' index 2, while index 0, a multi-selection or a one-item list is left unchanged.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        If ListBox2.SelectedItem IsNot Nothing AndAlso ListBox2.Items.Count <> 1 Then
            If ListBox2.SelectedIndices.Count <= 1 Then
                Dim ind As Integer = ListBox2.SelectedIndex
                Dim movedItem As Object = ListBox2.SelectedItem
                If ind <> 0 Then
                    ListBox2.Items.RemoveAt(ind)
                    ListBox2.Items.Insert(ind - 1, movedItem)
                    ListBox2.SelectedIndex = ind - 1
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves a single selected item down one place; with five items, index 4 is already last and
    ''' nothing moves.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        If ListBox2.SelectedItem IsNot Nothing AndAlso ListBox2.Items.Count <> 1 Then
            If ListBox2.SelectedIndices.Count <= 1 Then
                Dim ind As Integer = ListBox2.SelectedIndex
                Dim movedItem As Object = ListBox2.SelectedItem
                If ind <> ListBox2.Items.Count - 1 Then
                    ListBox2.Items.RemoveAt(ind)
                    ListBox2.Items.Insert(ind + 1, movedItem)
                    ListBox2.SelectedIndex = ind + 1
                End If
            End If
        End If
    End Sub
End Class
