''' <summary>
''' A dialog that collects a choice of boards and circuit settings, then closes with OK or Cancel.
''' On load, five combo boxes are filled from lists held in Data. Picking a device copies three
''' values from Data at the same index into read-out text boxes. Toolbar buttons check or clear
''' every board in the list, and the phase radio buttons switch which single-phase controls are
''' shown.
''' </summary>
Public Class DB_Selection
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        ' Setting DialogResult before Close lets the code that opened the dialog with ShowDialog
        ' see OK.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ToolStripButtonSelectAll_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButtonSelectAll.Click
        With Me.CheckedListBoxBoards
            For i = 0 To .Items.Count - 1
                .SetItemChecked(i, True)
            Next i
        End With
    End Sub

    Private Sub ToolStripButton1_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton1.Click
        With Me.CheckedListBoxBoards
            For i = 0 To .Items.Count - 1
                .SetItemChecked(i, False)
            Next i
        End With
    End Sub

    ''' <summary>
    ''' Only RadioButtonTpn's event is handled, but unchecking it when Spn is picked also raises
    ''' this event, so the ElseIf covers the switch to Spn.
    ''' </summary>
    Private Sub RadioButtonTpn_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButtonTpn.CheckedChanged
        If Me.RadioButtonTpn.Checked = True Then
            Me.Label1.Visible = False
            Me.ComboBoxSinglePhase.Visible = False
            Me.CheckBoxSPWays.Visible = True
        ElseIf Me.RadioButtonSpn.Checked = True Then
            Me.Label1.Visible = True
            Me.ComboBoxSinglePhase.Visible = True
            Me.CheckBoxSPWays.Visible = False
        End If
    End Sub

    Private Sub DB_Selection_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Me.ComboBoxWireType.Properties.Items.AddRange(Data.typesOfWiring.ToArray)
        Me.ComboBoxReference.Properties.Items.AddRange(Data.refMethods.ToArray)
        Me.ComboBoxDevice.Properties.Items.AddRange(Data.bsens.ToArray)
        Me.ComboBoxLive.Properties.Items.AddRange(Data.lives.ToArray)
        Me.ComboBoxCPC.Properties.Items.AddRange(Data.cpcs.ToArray)
    End Sub

    Private Sub ComboBoxDevice_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBoxDevice.SelectedIndexChanged
        ' SelectedIndex is -1 when nothing is chosen. The same index is used for bsens_value,
        ' bsen_type and bsen_kA, since the list was filled from Data.bsens in that order.
        If Me.ComboBoxDevice.SelectedIndex >= 0 Then
            ' Any failed lookup is swallowed, leaving the text boxes with their earlier values.
            Try
                Me.TextBoxBSEN.Text = Data.bsens_value(Me.ComboBoxDevice.SelectedIndex)
                Me.TextBoxType.Text = Data.bsen_type(Me.ComboBoxDevice.SelectedIndex)
                Me.TextBoxkA.Text = Data.bsen_kA(Me.ComboBoxDevice.SelectedIndex)
            Catch ex As Exception
            End Try
        End If
    End Sub
End Class
