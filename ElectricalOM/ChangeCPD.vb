' Implements a dialog for changing the protective device on many circuits at once. On load it
' copies every nested Device_In_SC node under Supply into Dbs, one entry per board, and fills a
' grid with the chosen board's circuits or, with CheckBox1, with all boards' circuits. The user
' picks a device through the selector dialog into Selected, and Apply queues Selected's four
' values against each selected circuit in ElementsToChange. OK then rebuilds device settings and
' time-current curves for every queued element. Closing with unapplied changes asks whether to
' save, and CheckBox2 highlights each selected row's element in Main's tree.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Electrical2OMeditionFunctions
Imports System.ComponentModel
Public Class ChangeCPD
    Friend Main As main
    Friend Supply As supply
    ''' <summary>
    ''' Set to "*" by Apply to mark unsaved queued changes, which makes FormClosing ask before
    ''' discarding them.
    ''' </summary>
    Private isSave As String = ""
    ''' <summary>
    ''' Maps each element to a Hashtable holding keys CPD1 to CPD4, copied from Selected when Apply
    ''' was pressed.
    ''' </summary>
    Private ElementsToChange As New Hashtable

    ''' <summary>
    ''' Copies of the boards found by SetDbs, in the same order as ComboBox1's items, so a combo
    ''' index is also a Dbs index.
    ''' </summary>
    Private Dbs As New List(Of db)
    ''' <summary>
    ''' Stays False until Load has filled Dbs and the combo, so earlier change events do not build
    ''' the grid.
    ''' </summary>
    Private isLoad As Boolean = False
    ''' <summary>
    ''' Set only when FormClosing calls OK_Click, so OK_Click does not call Close again while the
    ''' form is already closing.
    ''' </summary>
    Private interClose As Boolean = False
    ''' <summary>
    ''' Lets FormClosing skip the save prompt after OK has already applied the changes.
    ''' </summary>
    Private okcancelClicked As Boolean = False

    ''' <summary>
    ''' Four-entry device description: items 0 to 2 are descriptive text and item 3 is the rating
    ''' that getProtectionDescription prints with "A".
    ''' </summary>
    Private Selected As New ArrayList
    Private Sub SetLang()
        ' Only English is set here; for any other lang value the designer texts stay. Column 0,
        ' which holds the element name used for tree lookups, is left unlabelled.
        If lang = "_en" Then
            Label3.Text = "Show"
            LinkLabel1.Text = "Click to select device"
            Me.Text = "Quick protective device changes"
            CheckBox1.Text = "All circuits"
            CheckBox2.Text = "Show circuit possition"
            Button3.Text = "Select all"
            Button5.Text = "Apply"
            Button4.Text = "Reset"
            DataGridView1.Columns(1).HeaderText = "Image"
            DataGridView1.Columns(2).HeaderText = "Circuit"
            DataGridView1.Columns(3).HeaderText = "Current protective device"
            DataGridView1.Columns(4).HeaderText = "New protective device"
        End If
    End Sub
    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        okcancelClicked = True
        Cursor = Cursors.WaitCursor
        ' Works on every element that was ever queued, including ones whose CPD keys were removed
        ' by Reset, because Reset keeps the element's entry.
        For Each n As element In ElementsToChange.Keys
            n.DeviceSettings = DeviceIn.CopySettings(n.DeviceInSC, n.DeviceInSC.Settings, True)
            ' Rebuilds the curve from the newly copied DeviceSettings, so it must follow the line
            ' above.
            n.TimeAmperesCurve = New TimeAmparesCurve(n.DeviceInSC, n.DeviceSettings, n.DC_Ikm, n._ParallelProtection, False, 1, n, False, False, False)
        Next

        Me.Cursor = Cursors.Default
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        ' When FormClosing calls in here, the form is already closing, so Close is skipped.
        If Not interClose Then
            Me.Close()
        End If
        Me.Owner.Focus()


    End Sub
    ''' <summary>
    ''' Clears the tree highlight that CheckBox2 may have left on an element before closing.
    ''' okcancelClicked stays False, so queued changes still trigger the save prompt.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Try
            If Main.elementToShow IsNot Nothing Then
                Main.elementToShow.ForeColor = Main.elementToShowStartColor
                Main.elementToShow.BackColor = System.Drawing.Color.White
            End If
        Catch ex As Exception

        End Try
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub ChangeCable_Activated(sender As Object, e As System.EventArgs) Handles MyBase.Activated
        ' Closes both the main form and this dialog when the "IsReg" state flag is False.
        If Not stateVars("IsReg") Then
            mainform.Close()
            Me.Close()
        End If
    End Sub

    Private Sub ChangeCable_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If okcancelClicked Then
            Me.Owner.Focus()
        ElseIf isSave = "*" Then
            Dim msgres As DialogResult
            If lang = "_en" Then
                msgres = MessageBox.Show("Save any changes?", "Message", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation)
            Else
                msgres = MessageBox.Show("Αποθήκευση αλλαγών;", "Μήνυμα", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation)
            End If
            If msgres = DialogResult.Yes Then
                interClose = True
                OK_Click(Nothing, Nothing)
                Me.Owner.Focus()
            ElseIf msgres = DialogResult.No Or msgres = DialogResult.OK Then
                Me.Owner.Focus()
                Me.DialogResult = MsgBoxResult.Cancel
            ElseIf msgres = DialogResult.Cancel Then
                e.Cancel = True
            End If
        Else
            Me.Owner.Focus()
            Me.DialogResult = MsgBoxResult.Cancel
        End If
        ' References to Main and Supply are dropped only when the close goes ahead, since a
        ' cancelled close leaves the form in use.
        If Not e.Cancel Then
            Main = Nothing
            Supply = Nothing
        End If

    End Sub

    Private Sub ChangeCable_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetLang()
        ' Dbs must be filled before the combo items are added, because each combo index must match
        ' a Dbs index.
        SetDbs(Supply)
        For Each d As db In Dbs
            Me.ComboBox1.Items.Add(d.Description)
        Next
        ' Default device used by Apply and the link label until the selector dialog returns
        ' something else.
        Selected.Add("Generic")
        Selected.Add("Miniature Circuit Breakers")
        Selected.Add("BS EN 60898 10kA MCB Type B")
        Selected.Add("6")
        ' Must be set before SelectedIndex is assigned, so that the change event actually fills
        ' the grid for the first board.
        isLoad = True
        If Me.ComboBox1.Items.Count > 0 Then ComboBox1.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Walks the tree depth-first. Each Device_In_SC node is copied through Main.copy_db, and the
    ''' copy's grandchildren are cleared so only its direct circuits remain. The walk then recurses
    ''' into the original node, so nested boards follow their parent in Dbs.
    ''' </summary>
    Private Sub SetDbs(ByVal treenode As Tree.TreeNode)

        ' Only Device_In_SC nodes are recursed into, so boards reachable only through other node
        ' types are not collected.
        For Each n As Tree.TreeNode In treenode.Nodes
            If n.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Device_In_SC Then
                Dim newdb As New db
                newdb = Main.copy_db(n, True, True, False, True, Nothing, False, Nothing, Nothing, Nothing, 0)
                For Each n2 As Tree.TreeNode In newdb.Nodes
                    If n2.Nodes.Count > 0 Then n2.Nodes.Clear()
                Next
                Dbs.Add(newdb)
                SetDbs(n)
            End If
        Next
    End Sub
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If isLoad Then

        End If

    End Sub

    ''' <summary>
    ''' Builds one grid row of five cells. Cell 0 holds the element's Name, which the other handlers
    ''' pass to TreeView1.Nodes.Find to get the element back. Cells 3 and 4 start as the same
    ''' current description and stay empty when useCPD is False.
    ''' </summary>
    Private Sub AddRow(ByVal n As element, ByVal parent As Tree.TreeNode)

        Dim r(4) As Object
        r(0) = n.Name
        r(1) = Main.TreeView1.ImageList.Images(n.ImageIndex)
        ' The circuit label is prefixed with the parent's description or text, for example "Board
        ' A --> Lighting", so rows from different boards can be told apart in the all-circuits
        ' view.
        If parent IsNot Nothing Then
            If TypeOf parent Is db Then
                r(2) = CType(parent, db).Description & " --> " & n.Description
            Else
                r(2) = parent.Text & " --> " & n.Description
            End If
        Else
            r(2) = n.Description
        End If


        If n.useCPD Then
            r(3) = n.protection_description(False, False)
            r(4) = n.protection_description(False, False)
        End If

        Me.DataGridView1.Rows.Add(r)

    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        If isLoad Then
            Me.DataGridView1.Rows.Clear()
            ' The first row is the board itself, followed by its direct Element or Device_In_SC
            ' children whose kind is 1000 or less.
            AddRow(Dbs.Item(ComboBox1.SelectedIndex), Nothing)
            For Each n As element In Dbs.Item(ComboBox1.SelectedIndex).Nodes

                If (n.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Element Or
                    n.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Device_In_SC) AndAlso n.kind <= 1000 Then
                    AddRow(n, Nothing)
                End If
            Next

        End If
    End Sub

    Private Sub CheckBox1_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If isLoad Then
            If Me.CheckBox1.Checked Then
                Me.ComboBox1.Enabled = False
                Me.DataGridView1.Rows.Clear()
                ' In the all-circuits view the first board is labelled under Supply, and every
                ' other circuit under its own board copy.
                AddRow(Dbs(0), Supply)
                For i2 As Integer = 0 To Dbs.Count - 1
                    For Each n As element In Dbs(i2).Nodes
                        If (n.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Element Or
                            n.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Device_In_SC) AndAlso n.kind <= 1000 Then
                            AddRow(n, Dbs(i2))
                        End If
                    Next
                Next
            Else
                Me.ComboBox1.Enabled = True
                ' Unchecking rebuilds the single-board view for the current combo selection.
                ComboBox1_SelectedIndexChanged(Me.ComboBox1, e)
            End If

        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.DataGridView1.SelectAll()
    End Sub

    ''' <summary>
    ''' With CheckBox2 on, entering a row finds the matching tree element by name across all levels
    ''' and takes the first match. It restores the colours of the element highlighted before, stores
    ''' the new one with its colour, and restarts Main's Timer2 with IntervalFlag reset to 0.
    ''' </summary>
    Private Sub DataGridView1_RowEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.RowEnter
        If CheckBox2.Checked Then
            Try
                Dim s = CStr(Me.DataGridView1.Rows(e.RowIndex).Cells(0).Value)
                ' If no node has this name, indexing the empty Find result throws and the outer
                ' Catch ignores the row.
                Dim n = CType(Main.TreeView1.Nodes.Find(s, True)(0), element)

                Main.Timer2.Stop()
                Try
                    If Main.elementToShow IsNot Nothing Then
                        Main.elementToShow.ForeColor = Main.elementToShowStartColor
                        Main.elementToShow.BackColor = System.Drawing.Color.White
                    End If
                Catch ex As Exception

                End Try

                Main.elementToShow = n
                Main.elementToShowStartColor = n.ForeColor


                Main.IntervalFlag = 0
                Main.Timer2.Start()
            Catch ex As Exception

            End Try
        End If

    End Sub

    ''' <summary>
    ''' Same highlight steps as RowEnter, run on a mouse press so that clicking the row that is
    ''' already current also highlights it.
    ''' </summary>
    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseDown
        If CheckBox2.Checked Then
            Try
                Dim s = CStr(Me.DataGridView1.Rows(e.RowIndex).Cells(0).Value)
                Dim n = CType(Main.TreeView1.Nodes.Find(s, True)(0), element)

                Main.Timer2.Stop()
                Try
                    If Main.elementToShow IsNot Nothing Then
                        Main.elementToShow.ForeColor = Main.elementToShowStartColor
                        Main.elementToShow.BackColor = System.Drawing.Color.White
                    End If
                Catch ex As Exception

                End Try

                Main.elementToShow = n
                Main.elementToShowStartColor = n.ForeColor

                Main.IntervalFlag = 0
                Main.Timer2.Start()
            Catch ex As Exception

            End Try
        End If

    End Sub

    ''' <summary>
    ''' Turning CheckBox2 on highlights the first selected row at once, using the same steps as the
    ''' row handlers but without stopping Timer2 first.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        If CheckBox2.Checked Then
            Try
                If DataGridView1.SelectedRows.Count > 0 Then
                    Dim s = CStr(Me.DataGridView1.SelectedRows(0).Cells(0).Value)
                    Dim n = CType(Main.TreeView1.Nodes.Find(s, True)(0), element)

                    Try
                        If Main.elementToShow IsNot Nothing Then
                            Main.elementToShow.ForeColor = Main.elementToShowStartColor
                            Main.elementToShow.BackColor = System.Drawing.Color.White
                        End If
                    Catch ex As Exception

                    End Try
                    Main.elementToShow = n
                    Main.elementToShowStartColor = n.ForeColor


                    Main.IntervalFlag = 0
                    Main.Timer2.Start()
                End If
            Catch ex As Exception

            End Try
        End If

    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        If DataGridView1.SelectedRows.Count = 0 Then
            If lang = "_en" Then
                MessageBox.Show("Please select at least one circuit first", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Θα πρέπει πρώτα να επιλέξετε ένα ή περισσότερα κυκλώματα", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Exit Sub
        End If

        ' Each selected row is resolved back to its tree element. New elements get a fresh
        ' four-key table, and elements applied before have their values overwritten, so the last
        ' Apply wins.
        For Each r As DataGridViewRow In Me.DataGridView1.SelectedRows
            Dim n = CType(Main.TreeView1.Nodes.Find(CStr(r.Cells(0).Value), True)(0), element)
            If Not ElementsToChange.ContainsKey(n) Then
                ElementsToChange.Add(n, New Hashtable)
                ElementsToChange(n).Add("CPD1", Selected(0))
                ElementsToChange(n).Add("CPD2", Selected(1))
                ElementsToChange(n).Add("CPD3", Selected(2))
                ElementsToChange(n).Add("CPD4", Selected(3))

            Else
                ElementsToChange(n)("CPD1") = Selected(0)
                ElementsToChange(n)("CPD2") = Selected(1)
                ElementsToChange(n)("CPD3") = Selected(2)
                ElementsToChange(n)("CPD4") = Selected(3)

            End If
            ' Only the "New protective device" column changes; the element itself is untouched
            ' until OK.
            r.Cells(4).Value = getProtectionDescription(Selected)
        Next
        isSave = "*"
    End Sub

    ''' <summary>
    ''' Clears the queued CPD values for the selected rows and shows each element's current device
    ''' again in column 4. The element keys stay in ElementsToChange, and isSave is not reset.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If DataGridView1.SelectedRows.Count = 0 Then
            If lang = "_en" Then
                MessageBox.Show("Please select at least one circuit first", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Θα πρέπει πρώτα να επιλέξετε ένα ή περισσότερα κυκλώματα", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Exit Sub
        End If

        For Each r As DataGridViewRow In Me.DataGridView1.SelectedRows
            Dim n = CType(Main.TreeView1.Nodes.Find(CStr(r.Cells(0).Value), True)(0), element)
            If ElementsToChange.ContainsKey(n) Then
                If ElementsToChange(n).ContainsKey("CPD1") Then
                    ElementsToChange(n).Remove("CPD1")
                End If
                If ElementsToChange(n).ContainsKey("CPD2") Then
                    ElementsToChange(n).Remove("CPD2")
                End If
                If ElementsToChange(n).ContainsKey("CPD3") Then
                    ElementsToChange(n).Remove("CPD3")
                End If
                If ElementsToChange(n).ContainsKey("CPD4") Then
                    ElementsToChange(n).Remove("CPD4")
                End If
            End If
            r.Cells(4).Value = n.protection_description(False, False)

        Next
    End Sub
    ''' <summary>
    ''' Builds the short label shown in column 4 and in the link label from a four-entry description
    ''' list like Selected.
    ''' </summary>
    Friend Function getProtectionDescription(ByVal PDDescriptionsSC As ArrayList) As String
        Dim pdname = ""
        getProtectionDescription = pdname
        Dim res = "-1"
        If pdname = "MCB" Then

            If PDDescriptionsSC.Item(2).Contains("Type B") Or PDDescriptionsSC.Item(2).Contains("Type 2") Or PDDescriptionsSC.Item(2).Contains("type B") Or PDDescriptionsSC.Item(2).Contains("type 2") Or PDDescriptionsSC.Item(2).Contains("Type 1") Or PDDescriptionsSC.Item(2).Contains("type 1") Then
                getProtectionDescription = getProtectionDescription & " B"
            ElseIf PDDescriptionsSC.Item(2).Contains("Type C") Or PDDescriptionsSC.Item(2).Contains("Type 3") Or PDDescriptionsSC.Item(2).Contains("type C") Or PDDescriptionsSC.Item(2).Contains("type 3") Then
                getProtectionDescription = getProtectionDescription & " C"
            ElseIf PDDescriptionsSC.Item(2).Contains("Type D") Or PDDescriptionsSC.Item(2).Contains("Type 4") Or PDDescriptionsSC.Item(2).Contains("type D") Or PDDescriptionsSC.Item(2).Contains("type 4") Then
                getProtectionDescription = getProtectionDescription & " D"
            Else
                getProtectionDescription = getProtectionDescription & " -"
            End If
        ElseIf pdname = "RCBO" Then
            Dim st = ""
            If PDDescriptionsSC.Item(2).Contains("Delayed") Then
                st = "(S)"
            End If
            getProtectionDescription = getProtectionDescription & "mA" & st
            If PDDescriptionsSC.Item(2).Contains("Type B") Or PDDescriptionsSC.Item(2).Contains("Type 2") Or PDDescriptionsSC.Item(2).Contains("type B") Or PDDescriptionsSC.Item(2).Contains("type 2") Then
                getProtectionDescription = getProtectionDescription & " B"
            ElseIf PDDescriptionsSC.Item(2).Contains("Type C") Or PDDescriptionsSC.Item(2).Contains("Type 3") Or PDDescriptionsSC.Item(2).Contains("type C") Or PDDescriptionsSC.Item(2).Contains("type 3") Then
                getProtectionDescription = getProtectionDescription & " C"
            ElseIf PDDescriptionsSC.Item(2).Contains("Type D") Or PDDescriptionsSC.Item(2).Contains("Type 4") Or PDDescriptionsSC.Item(2).Contains("type D") Or PDDescriptionsSC.Item(2).Contains("type 4") Then
                getProtectionDescription = getProtectionDescription & " D"
            Else
                getProtectionDescription = getProtectionDescription & " -"
            End If

        End If
        ' The rating in item 3 is always appended. With the default Selected and pdname empty,
        ' neither branch above runs and the result is "/6A/-1kA".
        getProtectionDescription = getProtectionDescription & ("/" & PDDescriptionsSC.Item(3) & "A/" & res & "kA")
    End Function

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' The selector is given Selected as its Descriptions, and after OK the link text is
        ' rebuilt from Selected, which Apply then uses.
        ProdectiveDeviceSelector.Descriptions = Selected
        ProdectiveDeviceSelector.SelectionType = pdselector2.EnumSelectionType.OneDevice
        ProdectiveDeviceSelector.Phase = 0
        If ProdectiveDeviceSelector.ShowDialog = DialogResult.OK Then
            LinkLabel1.Text = getProtectionDescription(Selected)
        End If

    End Sub
End Class
