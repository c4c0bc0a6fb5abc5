' Fills ComboBox1 with the documents that can be produced. For entries tied to a board, it records
' in DbsIndexes which db item each combo index refers to, and getComboBoxText keeps those entries
' unique. RadioButton1 switches between two document sets, and the EICR flag picks between two
' variants of the first set. Button1 and Button2 share one handler shape and differ only in the
' argument passed to loadkVA.
Imports ElectricalOMCommon

Partial Public Class VELROTEC_FORMS_17
    Inherits System.Windows.Forms.Form

#Region "VELROTEC_FORM_17"

#Region "Functions"
#End Region

#Region "Events"

    ''' <summary>
    ''' Appends "-" and the next counter until the text is not already in ComboBox1. The suffixes
    ''' pile up rather than replace, so with "A" and "A-1" taken, "A" becomes "A-1-2". Because +
    ''' binds tighter than &amp;, i + 1 is added numerically before joining.
    ''' </summary>
    Private Function getComboBoxText(ByVal txt As String, ByVal i As Integer) As String
        If ComboBox1.Items.Contains(txt) Then
            Return getComboBoxText(txt & "-" & i + 1, i + 1)
        Else
            Return txt
        End If
    End Function

    ''' <summary>
    ''' Runs on both checking and unchecking, so the Else branch rebuilds the list when RadioButton1
    ''' is cleared.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged
        If RadioButton1.Checked Then

            ' Cleared first so that index mappings from an earlier fill cannot linger and the keys
            ' added below start fresh.
            DbsIndexes.Clear()

            ComboBox1.Items.Clear()
            ListView1.Items.Clear()
            If EICR Then
                ComboBox1.Items.Add("Εκθεση Υπάρχουσας Κατάστασης (Η.Μ.Υ. 60.18-1)")

                ListView1.LargeImageList = ImageList2

                Dim istatus As Boolean = False
                For Each dbItem As db In DBs
                    ' Each db item is cast to a tree node, and its parent must be present. Only
                    ' the first item under a parent named "Supply..." gets the fixed entry with no
                    ' DbsIndexes mapping; later ones are listed like any other board.
                    If CType(dbItem, Tree.TreeNode).Parent.Name.StartsWith("Supply") Then
                        If istatus = False Then
                            ComboBox1.Items.Add("Λεπτομέρειες Κεντρικής Παροχής (Η.Μ.Υ. 60.18-1)")
                            istatus = True
                        Else
                            ComboBox1.Items.Add(getComboBoxText("Λεπτομέρειες Κυκλωμάτων " & dbItem.Description & " (Η.Μ.Υ. 60.18-1)", 0))
                            ' Count - 1 is the index of the entry just added, so a selected combo
                            ' index can be looked up to its db item.
                            DbsIndexes.Add(ComboBox1.Items.Count - 1, dbItem)
                        End If
                    Else
                        ComboBox1.Items.Add(getComboBoxText("Λεπτομέρειες Κυκλωμάτων " & dbItem.Description & " (Η.Μ.Υ. 60.18-1)", 0))
                        DbsIndexes.Add(ComboBox1.Items.Count - 1, dbItem)
                    End If
                Next


                ComboBox1.Items.Add("Επιθεώρηση και Έλεγχος - Πίνακας Β (Η.Μ.Υ. 60.18-1)")
                ComboBox1.Items.Add("Παρατηρήσεις και Συστάσεις για Δράση (Η.Μ.Υ. 60.18-1)")
                ' Items were just cleared, so this moves the selection from none to the first
                ' entry.
                ComboBox1.SelectedIndex = 0
            Else
                ComboBox1.Items.Add("Πιστοποιητικό Καταλληλότητας (H.M.Y. 58.18-1)")
                ListView1.LargeImageList = ImageList2

                Dim istatus As Boolean = False
                For Each dbItem As db In DBs
                    If CType(dbItem, Tree.TreeNode).Parent.Name.StartsWith("Supply") Then
                        If istatus = False Then
                            ComboBox1.Items.Add("Λεπτομέρειες Κεντρικής Παροχής (H.M.Y. 58.18-1)")
                            istatus = True
                        Else
                            ComboBox1.Items.Add(getComboBoxText("Λεπτομέρειες Κυκλωμάτων " & dbItem.Description & " (H.M.Y. 58.18-1)", 0))
                            DbsIndexes.Add(ComboBox1.Items.Count - 1, dbItem)
                        End If
                    Else
                        ComboBox1.Items.Add(getComboBoxText("Λεπτομέρειες Κυκλωμάτων " & dbItem.Description & " (H.M.Y. 58.18-1)", 0))
                        DbsIndexes.Add(ComboBox1.Items.Count - 1, dbItem)
                    End If
                Next

                ' This set ends after one closing entry, one fewer than the EICR set.
                ComboBox1.Items.Add("Επιθεώρηση και Έλεγχος - Πίνακας Β (H.M.Y. 58.18-1)")
                ComboBox1.SelectedIndex = 0
            End If
        Else
            ComboBox1.Items.Clear()
            ListView1.Items.Clear()
            ComboBox1.Items.Add("Υπεύθυνη δήλωση (Α.Η.Κ. Ε-ΔΔ-516)")
            ComboBox1.Items.Add("Δήλωση για έλεγχο (Α.Η.Κ. Ε-ΔΔ-514)")
            ListView1.LargeImageList = ImageList1
            ComboBox1.SelectedIndex = 0
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        ' The argument passed, 0 here and 1 in Button2, is the only difference between the two
        ' handlers.
        If Panel_5.Visible Or Panel_4.Visible Then
            loadkVA(0)
        Else
            GroupBox1.Visible = False
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        If Panel_5.Visible Or Panel_4.Visible Then
            loadkVA(1)
        Else
            GroupBox1.Visible = False
        End If
    End Sub

#End Region

#End Region

End Class
