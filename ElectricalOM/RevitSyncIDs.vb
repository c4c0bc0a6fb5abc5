''' <summary>
''' Reads Revit element IDs pasted from the clipboard and edits which parts of a circuit are
''' excluded when syncing with Revit. IDs are accepted only when the clipboard text starts with a
''' prefix built from the current IsDB and Phase values, so callers set those before the user
''' clicks. Accepted IDs fill three text boxes, raise OnChange and set HasChanges, while any
''' checkbox change raises OnChangeOther. Init loads an rvt_options into the checkboxes and
''' getSyncOptions builds one back, with Nothing standing for disabled options.
''' </summary>
Public Class RevitSyncIDs
    Public _main As main
    Public Event OnChange()
    Public Event OnChangeOther()
    Public HasChanges As Boolean = False
    Public IsDB As Integer = 0
    Public Phase As Integer = 1

    Private Sub button1_Click(sender As Object, e As EventArgs) Handles button1.Click
        Dim Text As String = Clipboard.GetText
        ' For example, with IsDB 0 and Phase 3 the text must start with "EOM_RVT_IDs_0_3:", and
        ' the pieces after the first, second and third colons become the three ID fields.
        If Text.StartsWith("EOM_RVT_IDs_" & IsDB.ToString & "_" & Phase.ToString & ":") Then
            Try
                ' With fewer than three colons the indexing throws and the catch shows the
                ' message; boxes assigned before the throw keep their new text.
                textBox1.Text = Text.Split({":"}, StringSplitOptions.None)(1)
                textBox2.Text = Text.Split({":"}, StringSplitOptions.None)(2)
                TextBox3.Text = Text.Split({":"}, StringSplitOptions.None)(3)
                Label3.Visible = True
                TextBox3.Visible = True
                RaiseEvent OnChange()
                HasChanges = True
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Else
            ' The bare prefix means IDs are present but were copied for another IsDB and Phase
            ' combination.
            If Text.StartsWith("EOM_RVT_IDs") Then
                MessageBox.Show("Revit IDs found but not for the correct type of circuit! Please set the correct circuit type ID first by considering the number of poles (1Ph or 3Ph) and if it's a panel or not!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("No Revit IDs found! Please set the IDs to EOM from Revit first!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub

    ''' <summary>
    ''' One handler serves all eight checkboxes, so GroupBox2 always tracks the enable box.
    ''' </summary>
    Private Sub CheckBoxEnable_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxEnable.CheckedChanged, CheckBoxDescription.CheckedChanged, CheckBoxExcludeWiring.CheckedChanged, CheckBoxFinalCircuitKind.CheckedChanged, CheckBoxLength.CheckedChanged, CheckBoxLoad.CheckedChanged, CheckBoxPoints.CheckedChanged, CheckBoxRating.CheckedChanged
        GroupBox2.Enabled = CheckBoxEnable.Checked
        RaiseEvent OnChangeOther()
    End Sub

    Public Sub Init(opt As ElectricalOMCommon.element.rvt_options)
        If opt IsNot Nothing Then
            CheckBoxEnable.Checked = True
            CheckBoxExcludeWiring.Checked = opt.ExcCable
            CheckBoxDescription.Checked = opt.ExcDescr
            CheckBoxPoints.Checked = opt.ExcNoPoints
            CheckBoxRating.Checked = opt.ExcDevice
            CheckBoxLoad.Checked = opt.ExcLoad
            CheckBoxFinalCircuitKind.Checked = opt.ExcLoadKind
            CheckBoxLength.Checked = opt.ExcLength
        Else
            ' Only the enable box is cleared; the exclusion boxes keep their earlier states.
            CheckBoxEnable.Checked = False
        End If
    End Sub

    Public Function getSyncOptions() As ElectricalOMCommon.element.rvt_options
        ' Nothing when unchecked mirrors how Init treats a Nothing argument.
        getSyncOptions = If(CheckBoxEnable.Checked, New ElectricalOMCommon.element.rvt_options With {.ExcCable = CheckBoxExcludeWiring.Checked, .ExcDescr = CheckBoxDescription.Checked, .ExcNoPoints = CheckBoxPoints.Checked, .ExcDevice = CheckBoxRating.Checked, .ExcLoad = CheckBoxLoad.Checked, .ExcLoadKind = CheckBoxFinalCircuitKind.Checked, .ExcLength = CheckBoxLength.Checked}, Nothing)
    End Function
End Class
