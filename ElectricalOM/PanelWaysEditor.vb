' Lets the user edit the way labels of one board (db), one grid row per node in db.Nodes order,
' and writes them back to the board's feeder shapes. Load fills the grid from each node's current
' way position and description, and the renumber button can rebuild every row from a start number,
' prefix, suffix and optional phase tags. OK copies each row onto the label shapes, or clears all
' custom labels when reset was confirmed, then refreshes the tree and schematic. Because rows are
' matched to nodes by item.Index, the grid must keep the node order that Load and renumbering give
' it.
Imports System.ComponentModel
Imports ElectricalOMCommon
Imports PelmeRa.VDFTypes

Public Class PanelWaysEditor
    Friend _main As main
    Friend _reset As Boolean = False
    Friend db As db
    Dim Internal_Change As Boolean = False

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        ' The feeder is taken from the board's tag, so a board with no tag yields Nothing here and
        ' is caught by the guard below.
        Dim feeder = If(db.Tag Is Nothing, Nothing, CType(db.Tag.Internal, PelmeRa.VDFTypes.CustomFeeder))
        Dim groupOM = CType(db.Tag, PelmeRa.Primitives.GroupOM)
        If groupOM Is Nothing OrElse feeder Is Nothing Then
            MessageBox.Show("The board is not set correctly. Please close and select a board first.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Close()
            Exit Sub
        End If

        ' The undo step is opened and closed before any label is changed.
        Dim index_undo = _main.BeginUndo("Board custom way labels", False, False)
        feeder._check_undo()
        _main.EndUndo(index_undo)
        ' Any wait form already showing is closed first, so only one is open while labels update.
        If _MainForm.SplashScreenManager1.IsSplashFormVisible Then _MainForm.SplashScreenManager1.CloseWaitForm()
        _MainForm.SplashScreenManager1.ShowWaitForm()
        _MainForm.SplashScreenManager1.SetWaitFormDescription("Updating labels")

        ' Set only by the reset button, which then clicks OK itself.
        If _reset Then
            feeder.CustomWays = False
            For Each item As element In db.Nodes
                element.SetWayPossitionLabel("", item, db)
            Next
        Else
            feeder.CustomWays = True
            For Each item As element In db.Nodes
                Dim index As Integer = groupOM._find_real_index_from_node_index(item, db)
                Dim offset As Integer = 0
                ' Indexes past the board's way count take the second row of shapes (offset 1).
                If index > (groupOM.Internal.number_ways - 1) Then
                    offset = 1
                End If
                Dim way_label As LabelRectangle = feeder.WayShapes(index, offset)
                Dim newvalue As String = WaysGrid.Rows(item.Index).Cells(0).Value
                If item.type = element.EnumType.ThreePhase Then
                    ' With exactly three comma parts the first goes to this way and the text
                    ' before its first dot is prefixed to the other two. For example, "7.A,B,C"
                    ' gives "7.A", "7.B" and "7.C". Any other value is copied unchanged to all
                    ' three ways, as it also is on Small3ph boards.
                    If newvalue.Contains(",") AndAlso newvalue.Split(",").Length = 3 AndAlso Not groupOM.Small3ph Then
                        way_label._customText = newvalue.Split(",")(0)
                        Dim offsetl As String = ""
                        If way_label._customText.Contains(".") Then
                            offsetl = way_label._customText.Split(".")(0) & "."
                        End If
                        ' The three-phase node owns the two shapes after its own index.
                        CType(feeder.WayShapes(index + 1, offset), LabelRectangle)._customText = offsetl & newvalue.Split(",")(1)
                        CType(feeder.WayShapes(index + 2, offset), LabelRectangle)._customText = offsetl & newvalue.Split(",")(2)
                    Else
                        way_label._customText = newvalue
                        CType(feeder.WayShapes(index + 1, offset), LabelRectangle)._customText = newvalue
                        CType(feeder.WayShapes(index + 2, offset), LabelRectangle)._customText = newvalue
                    End If
                Else
                    way_label._customText = newvalue
                End If
            Next
        End If

        _main.TreeView1.BeginUpdate()
        _main.UpdateWayLabels(db, True)
        _main.TreeView1.EndUpdate()
        _main._schematics_control.ActiveDoc.Redraw(True)

        If _MainForm.SplashScreenManager1.IsSplashFormVisible Then _MainForm.SplashScreenManager1.CloseWaitForm()
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub PanelWaysEditor_Load(sender As Object, e As EventArgs) Handles Me.Load
        TextBoxPanel.Text = db.Description
        Internal_Change = True
        Dim i As Integer
        For Each item As element In db.Nodes
            ' Column 0 holds the label that OK reads back; column 1 shows the description.
            WaysGrid.Rows.Add(item.WaysPosition, item.Description)
            i += 1
        Next item
        Internal_Change = False
    End Sub

    Private Sub ButtonReset_Click(sender As Object, e As EventArgs) Handles ButtonReset.Click
        If MessageBox.Show("Please confirm the action", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.OK Then
            _reset = True
            Me.OK_Button.PerformClick()
        End If
    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Dim startfrom As Integer = 0
        ' Empty, non-numeric, zero or negative start values are rejected with a message.
        If ToolStripTextBox1.Text.Length > 0 AndAlso Int32.TryParse(ToolStripTextBox1.Text, startfrom) AndAlso startfrom > 0 Then
            Internal_Change = True
            WaysGrid.SuspendLayout()
            WaysGrid.Rows.Clear()
            Dim i = startfrom
            ' Phase tagging restarts at L1 on every renumber.
            Dim currentphase = GlobalData.PhaseLabelL1_DEF
            Dim prefix = ToolStripTextBox2.Text
            Dim suffix = ToolStripTextBox3.Text
            For Each item As element In db.Nodes
                ' On single-phase boards each node takes the next number, with no phase tag.
                If db.type = element.EnumType.SinglePhase Then
                    WaysGrid.Rows.Add(prefix & i & suffix, item.Description)
                    i += 1
                Else
                    ' A three-phase node uses one number with all three phase tags and puts the
                    ' next single-phase node back on L1.
                    If item.type = element.EnumType.ThreePhase Then
                        WaysGrid.Rows.Add(prefix & i & suffix &
                                          If(ToolStripButtonIncludePhase.Checked, "." & GlobalData.PhaseLabelL1_DEF & "," & GlobalData.PhaseLabelL2_DEF & "," & GlobalData.PhaseLabelL3_DEF, ""), item.Description)
                        i += 1
                        currentphase = GlobalData.PhaseLabelL1_DEF
                    Else
                        WaysGrid.Rows.Add(prefix & i & suffix &
                                          If(ToolStripButtonIncludePhase.Checked, "." & currentphase, ""), item.Description)
                        ' Single-phase nodes cycle L1, L2, L3 on one number and move to the next
                        ' number after L3. For example, from 1 the tags run 1.L1, 1.L2, 1.L3,
                        ' 2.L1.
                        If currentphase = GlobalData.PhaseLabelL3_DEF Then
                            currentphase = GlobalData.PhaseLabelL1_DEF
                            i += 1
                        ElseIf currentphase = GlobalData.PhaseLabelL2_DEF Then
                            currentphase = GlobalData.PhaseLabelL3_DEF
                        ElseIf currentphase = GlobalData.PhaseLabelL1_DEF Then
                            currentphase = GlobalData.PhaseLabelL2_DEF
                        End If
                    End If
                End If
            Next item
            WaysGrid.ResumeLayout()
            Internal_Change = False
        Else
            MessageBox.Show("The 'Start from' field must be a number!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub ToolStripTextBox1_KeyDown(sender As Object, e As KeyEventArgs) Handles ToolStripTextBox1.KeyDown
        ' Enter in the start box runs the renumber, the same as clicking its button.
        If e.KeyCode = Keys.Enter Then ToolStripButton1.PerformClick()
    End Sub

    Private Sub PanelWaysEditor_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        ' The reference to the main form is dropped when the dialog closes.
        _main = Nothing
    End Sub

End Class
