''' <summary>
''' A modal dialog for editing rectifier or DC-to-DC module settings. Load records the starting
''' state of the load-from-subcircuits checkbox and relabels the form for DC-to-DC units. The count
''' spinner grows or shrinks the grid to one row per unit, but only while IsLoad is True. OK sets
''' needsApply when that checkbox went from unchecked to checked. [this] must be set before Load
''' runs.
''' </summary>
Public Class RectifierSettingsEditor
    Friend [this] As ElectricalOMCommon.db
    Friend IsLoad As Boolean = False
    Friend needsApply As Boolean = False

    Private checkedLoadDownstream As Boolean

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        ' The test is (stored = Not checked) AndAlso checked, so it holds only when the box
        ' started unchecked and is now checked: False = Not True, and True.
        If Me.checkedLoadDownstream = Not CheckBoxLoadBasedOnSubCircuits.Checked AndAlso CheckBoxLoadBasedOnSubCircuits.Checked Then
            Me.needsApply = True
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub CheckBoxSeparateConnection_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBoxSeparateConnection.CheckedChanged
        ' Per-unit rows can be edited only when each unit has its own connection.
        Me.DataGridView1.Enabled = Me.CheckBoxSeparateConnection.Checked
    End Sub

    Private Sub NumericUpDownRectifiersNo_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownRectifiersNo.ValueChanged
        Dim i As Integer
        If IsLoad Then
            If NumericUpDownRectifiersNo.Value > DataGridView1.Rows.Count Then
                ' The bound is evaluated once, so going from 2 rows to 5 adds three rows, numbered
                ' 3, 4 and 5.
                For i = 0 To NumericUpDownRectifiersNo.Value - DataGridView1.Rows.Count - 1 Step 1
                    Dim rowValues(2) As Object
                    rowValues(0) = DataGridView1.Rows.Count + 1
                    ' A new row copies the phase of the last row; the first row takes its phase
                    ' from [this].Color.
                    If DataGridView1.Rows.Count > 0 Then
                        rowValues(1) = DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(1).Value
                    ElseIf [this].Color = Color.Sienna Then
                        rowValues(1) = "L1"
                    ElseIf [this].Color = Color.Black Then
                        rowValues(1) = "L2"
                    ElseIf [this].Color = Color.Gray Then
                        rowValues(1) = "L3"
                    Else
                        rowValues(1) = "L1L2L3"
                    End If
                    DataGridView1.Rows.Add(rowValues)
                Next
            ElseIf NumericUpDownRectifiersNo.Value < DataGridView1.Rows.Count Then
                ' Rows are collected first because removing by index while looping would shift the
                ' indices. Going from 4 to 2 collects indices 2 and 3.
                Dim rowsToRemove As New List(Of DataGridViewRow) 'create list of rows to remove

                For i = NumericUpDownRectifiersNo.Value To DataGridView1.Rows.Count - 1
                    rowsToRemove.Add(DataGridView1.Rows(i))
                Next

                For Each r As Windows.Forms.DataGridViewRow In rowsToRemove ' remove the rows throw list
                    DataGridView1.Rows.Remove(r)
                Next

            End If
        End If
    End Sub

    Private Sub RectifierSettingsEditor_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' Saved for OK_Button_Click to compare against.
        Me.checkedLoadDownstream = CheckBoxLoadBasedOnSubCircuits.Checked
        If [this].IsRectifierDCtoDC Then
            Me.Text = "Settings"
            Me.ColumnPhase.Visible = False
            Me.ColumnRectifier.HeaderText = "Module"
            Me.Label1.Text = "Number of modules"
            Me.CheckBoxSeparateConnection.Text = "Use a separate cable per module"
            Me.CheckBoxCommonN.Visible = False
        End If

    End Sub
End Class
