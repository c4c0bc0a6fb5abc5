' Event handlers for a form that shows circuit-load help in English or Greek, exports the print
' page to a bitmap, opens a multi-print selector and totals four numeric fields. It also
' re-centres visible panels in the splitter's right pane and batch-loads forms by selecting
' entries and clicking Button3 and Button1 in code. Flags such as toBmp and underMultiblePrint are
' set just before calls to other handlers and cleared right after, so those handlers can read them
' while they run. isLoad blocks the radio and text handlers until it is True, and isSave records
' unsaved changes.
Imports System.Drawing.Printing
Imports System.IO
Imports ElectricalOMCommon.Electrical2OMeditionFunctions
Imports ElectricalOM.ElectricalOMFunctions
Imports ElectricalOMCommon

Partial Public Class VELROTEC_FORMS_17
    Inherits System.Windows.Forms.Form

    Private Sub PictureBox21_Click(sender As Object, e As EventArgs) Handles PictureBox21.Click
        ' Only lang = "_en" gives the English text; any other value, including empty, shows the
        ' Greek version.
        If lang = "_en" Then
            MessageBox.Show("The circuit loads are calculated as fallows: " & vbCrLf _
                            & vbCrLf _
                            & "Lighting circuit: number of lighting points x 0,1 kVA" & vbCrLf _
                            & "Circuit with devices with protection up to 6Α: 1,5kVA" & vbCrLf _
                            & "Circuit with devices with protection up to 16Α: 3kVA" & vbCrLf _
                            & "Circuit with devices with protection up to 20Α: 4kVA" & vbCrLf _
                            & "Circuit with devices with protection up to 30/32Α: 6kVA" & vbCrLf _
                            & "Any electromechanical equipment or fixed device as defined in the study",
                            "Circuit load calculation according to E.A.C",
                            MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("Τα φορτία των κυκλωμάτων υπολογίζονται ως εξής: " & vbCrLf _
                            & vbCrLf _
                            & "Κυκλώματα φωτισμού: αρ. φωτιστικών σημείων x 0,1 kVA" & vbCrLf _
                            & "Κύκλωμα με συσκευές προστασία μέχρι και 6Α: 1,5kVA" & vbCrLf _
                            & "Κύκλωμα με συσκευές προστασία μέχρι και 16Α: 3kVA" & vbCrLf _
                            & "Κύκλωμα με συσκευές προστασία μέχρι και 20Α: 4kVA" & vbCrLf _
                            & "Κύκλωμα με συσκευές προστασία μέχρι και 30/32Α: 6kVA" & vbCrLf _
                            & "Κυκλώματα με ηλεκτομηχανολογικό εξοπλισμό ή σταθερή συσκευή όπως έχουν οριστεί στη μελέτη",
                            "Υπολογισμός φορτίου σύμφωνα με Α.Η.Κ",
                            MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Exports by calling the page handler directly with toBmp raised, rather than through a print
    ''' job, and clears the flag again on both the success path and the error path.
    ''' </summary>
    Private Sub ΕξαγωγήΣεΕικόναToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Try
            SaveFileDialog1.Filter = "Bitmap Files (*.bmp)|*.bmp"
            SaveFileDialog1.FileName = "File.bmp"
            If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.Cursor = Cursors.WaitCursor
                toBmp = True
                ' Sender and event args are both Nothing here, so the page handler runs only
                ' because of the toBmp flag set just above.
                PrintDocument1_PrintPage(Nothing, Nothing)
                toBmp = False
                If lang = "_en" Then
                    MessageBox.Show("Successful extraction!")
                Else
                    MessageBox.Show("Η εξαγωγή ολοκληρώθηκε με επιτυχία!")
                End If
            End If
        Catch ex As Exception
            ' Cleared here as well so a failure inside the page handler leaves later printing out
            ' of bitmap mode.
            toBmp = False
            If lang = "_en" Then
                MessageBox.Show("Extraction error (" & ex.Message & ")")
            Else
                MessageBox.Show("Σφάλμα κατά την εξαγωγή (" & ex.Message & ")")
            End If
        End Try
        ' Outside the Try, so the wait cursor is reset whether or not the export failed.
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Clicking the picture beside an option selects that radio button.
    ''' </summary>
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        RadioButton1.Checked = True
    End Sub

    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click
        RadioButton2.Checked = True
    End Sub
    ''' <summary>
    ''' Stretches Panel1 over the whole form as a cover while the selector is open, and copies every
    ''' ComboBox1 entry into the selector's list. Once the modal dialog closes, the RadioButton1
    ''' handler is run again, the cover is hidden and multiplePages is cleared.
    ''' </summary>
    Private Sub ΠεριβάλλονΕκτυπωτήToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ΠεριβάλλονΕκτυπωτήToolStripMenuItem.Click
        Dim printSelector As New PrintSelector_17
        printSelector.Velrotec = Me
        Panel1.Size = Me.Size
        Panel1.Location = New Point(0, 0)
        For Each item In ComboBox1.Items
            printSelector.ListBox1.Items.Add(item)
        Next
        Panel1.Visible = True
        ' The selector's label and picture follow whichever of the two radio buttons is currently
        ' checked.
        If RadioButton1.Checked Then
            printSelector.Label1.Text = RadioButton1.Text
            printSelector.PictureBox1.Visible = True
            printSelector.PictureBox2.Visible = False
        Else
            printSelector.Label1.Text = RadioButton2.Text

            printSelector.PictureBox2.Visible = True
            printSelector.PictureBox1.Visible = False
        End If
        ' Stays True only while the modal selector is showing.
        underMultiblePrint = True
        printSelector.ShowDialog()
        printSelector.Dispose()
        underMultiblePrint = False
        RadioButton1_CheckedChanged(Nothing, Nothing)
        Panel1.Visible = False
        multiplePages = False
    End Sub

    ''' <summary>
    ''' Adds the four boxes and skips any that are empty or not numeric; the text is converted
    ''' implicitly when added. Example: "2", "", "abc" and "3" give 5.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim total As Double = 0
        If TextBox67.Text.Length > 0 AndAlso IsNumeric(TextBox67.Text) Then
            total += TextBox67.Text
        End If
        If TextBox68.Text.Length > 0 AndAlso IsNumeric(TextBox68.Text) Then
            total += TextBox68.Text
        End If
        If TextBox69.Text.Length > 0 AndAlso IsNumeric(TextBox69.Text) Then
            total += TextBox69.Text
        End If
        If TextBox70.Text.Length > 0 AndAlso IsNumeric(TextBox70.Text) Then
            total += TextBox70.Text
        End If
        ' A negative sum leaves TextBox193 as it was. For example, "-4" and "1" give -3, which is
        ' not written.
        If total >= 0 Then
            TextBox193.Text = total
        End If
    End Sub

    ''' <summary>
    ''' Runs on resize and on splitter moves, and centres each visible control whose ToString
    ''' contains "Panel" inside Panel2. Example: a pane 800 wide and a panel 600 wide give x = 100;
    ''' a panel 900 wide would give a negative value, so x is held at 1.
    ''' </summary>
    Private Sub VELROTEC_FORMS_SizeChanged(sender As Object, e As EventArgs) Handles SplitContainer1.SplitterMoved, Me.SizeChanged
        Try
            For Each item In SplitContainer1.Panel2.Controls
                If item.ToString.Contains("Panel") AndAlso CType(item, Panel).Visible = True Then
                    Dim x As Integer = 1
                    Dim y As Integer = 1
                    ' Scrolling is reset first so the computed location is measured from the
                    ' pane's unscrolled origin.
                    SplitContainer1.Panel2.AutoScrollPosition = New Point(0, 0)
                    If SplitContainer1.Panel2.Width / 2 - item.Width / 2 > 0 Then
                        x = SplitContainer1.Panel2.Width / 2 - item.Width / 2
                    Else
                        x = 1
                    End If
                    If SplitContainer1.Panel2.Height / 2 - item.Height / 2 > 0 Then
                        y = SplitContainer1.Panel2.Height / 2 - item.Height / 2
                    Else
                        y = 1
                    End If
                    item.Location = New Point(x, y)
                End If
            Next
            SplitContainer1.Panel1.Refresh()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Ignored until isLoad is True. It recalculates the extra pages, resets the Tags of Panel_9999
    ''' and Panel_99 to 0, and then forces the current view to refresh.
    ''' </summary>
    Private Sub CheckBox66_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton5.CheckedChanged, RadioButton4.CheckedChanged, RadioButton3.CheckedChanged
        If isLoad = False Then Exit Sub
        Dim level As Integer = ComboBox1.SelectedIndex
        calculateExtraPages()
        Panel_9999.Tag = 0
        Panel_99.Tag = 0
        If RadioButton1.Checked = True Then
            ' If the combo is already at the target index (1 for RadioButton1, 2 otherwise), the
            ' list handler is called directly. Otherwise the index is moved to the target and then
            ' back to the saved level, so the selection-change handlers fire.
            If ComboBox1.SelectedIndex = 1 Then
                ListView1_SelectedIndexChanged(Nothing, Nothing)
            Else
                ComboBox1.SelectedIndex = 1
                Try
                    ' An index that cannot be restored is swallowed, and the combo stays at the
                    ' target index.
                    ComboBox1.SelectedIndex = level
                Catch ex As Exception

                End Try
            End If
        Else
            If ComboBox1.SelectedIndex = 2 Then
                ListView1_SelectedIndexChanged(Nothing, Nothing)
            Else
                ComboBox1.SelectedIndex = 2
                Try
                    ComboBox1.SelectedIndex = level
                Catch ex As Exception

                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Marks unsaved changes; the EndsWith check adds " *" to the title only once.
    ''' </summary>
    Private Sub TextBox155_TextChanged(sender As Object, e As EventArgs)
        If isLoad Then
            Me.isSave = "*"
            If Me.Text.EndsWith(" *") = False Then
                Me.Text = Me.Text & " *"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves the radio state, the combo index and the selected list item, loads every form in a
    ''' fixed order by clicking buttons in code, and then restores the saved state.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Dim oldRadioButton = RadioButton1.Checked
        Dim oldComboSelectedIndex = ComboBox1.SelectedIndex
        Dim oldselected As ListViewItem = Nothing
        If ListView1.SelectedItems.Count > 0 Then
            oldselected = ListView1.SelectedItems(0)
        End If
        Try
            ComboBox1.SelectedIndex = 0
            RadioButton1.Checked = True
            ' Needs at least two list items, or three when EICR is True; a shorter list throws,
            ' and the error box is shown instead.
            ListView1.Items(0).Selected = True
            Button3.PerformClick()

            ListView1.Items(1).Selected = True
            Button3.PerformClick()

            ' Item 2 is loaded only when EICR is True.
            If EICR = True Then
                ListView1.Items(2).Selected = True
                Button3.PerformClick()
            End If

            ' Without EICR, items 0 and 1 are loaded again under RadioButton2 with Button1 after
            ' each, then the combo index is set to 1 for a final Button3 click.
            If EICR = False Then
                RadioButton2.Checked = True
                ListView1.Items(0).Selected = True
                Button3.PerformClick()
                Button1.PerformClick()

                ListView1.Items(1).Selected = True
                Button3.PerformClick()
                Button1.PerformClick()
                ComboBox1.SelectedIndex = 1
                Button3.PerformClick()
            End If


            ' This is reached only if every step succeeds; on an exception the error box is shown
            ' and the saved selections stay unchanged.
            RadioButton1.Checked = oldRadioButton
            ComboBox1.SelectedIndex = oldComboSelectedIndex

            If oldselected IsNot Nothing Then
                oldselected.Selected = True
            End If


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
    ''' The message is always in Greek, whatever the value of lang.
    ''' </summary>
    Private Sub PictureBox3_Click(sender As Object, e As EventArgs) Handles PictureBox3.Click
        MessageBox.Show("Μετά την διαμόρφωση πατήστε ΟΚ και επανέλθετε στα έντυπα για να δείτε τις αλλαγές", "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Drops this form's references to its databases, supply data and panel collections once it has
    ''' closed.
    ''' </summary>
    Private Sub VELROTEC_FORMS_17_Closed(sender As Object, e As EventArgs) Handles Me.FormClosed
        DBs = Nothing
        Supply = Nothing
        OriginalSupply = Nothing
        new_main = Nothing
        panelsControls = Nothing
        DynamicPanels = Nothing
        DynamicPanelsMain = Nothing
        MainsInFirstPage = Nothing
    End Sub
End Class
