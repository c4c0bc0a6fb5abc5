''' <summary>
''' Dialog form that hosts BoardCharacteristics1 and forwards its toolbar clicks to that control's
''' Save, FillFromProject, FillMobileEOM and ShowImages methods. The toolbar Save and the OK button
''' both save before closing with an OK result, while Cancel closes without saving. After the user
''' confirms, a recursive walk fills blank text and combo boxes with "N/A".
''' </summary>
Public Class DBDetails

    ''' <summary>
    ''' Setting DialogResult to OK after saving lets the caller tell a saved close from a cancelled
    ''' one.
    ''' </summary>
    Private Sub ToolStripButtonSave_Click(sender As Object, e As EventArgs) Handles ToolStripButtonSave.Click
        BoardCharacteristics1.Save()
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        BoardCharacteristics1.Save()
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ToolStripButtonFillFromProject_Click(sender As Object, e As EventArgs) Handles ToolStripButtonFillFromProject.Click
        BoardCharacteristics1.FillFromProject()
    End Sub

    Private Sub ToolStripButtonImportEOM_Click(sender As Object, e As EventArgs) Handles ToolStripButtonImportEOM.Click
        BoardCharacteristics1.FillMobileEOM()
    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        BoardCharacteristics1.ShowImages()
    End Sub

    ''' <summary>
    ''' Walks the control tree depth-first and changes only empty TextBox and ComboBox values, so
    ''' existing entries are kept.
    ''' </summary>
    Public Sub FillControlsNAEmpty(ByVal parentC As Control)
        For Each tChildCtrl As Control In parentC.Controls
            If TypeOf tChildCtrl Is TextBox Then
                If String.IsNullOrEmpty(CType(tChildCtrl, TextBox).Text) Then
                    CType(tChildCtrl, TextBox).Text = "N/A"
                End If
            ElseIf TypeOf tChildCtrl Is ComboBox Then
                If String.IsNullOrEmpty(CType(tChildCtrl, ComboBox).Text) Then
                    CType(tChildCtrl, ComboBox).Text = "N/A"
                End If
            Else
                ' Containers such as panels are searched for nested inputs, but the children of a
                ' TextBox or ComboBox are never visited.
                FillControlsNAEmpty(tChildCtrl)
            End If
        Next
    End Sub

    Private Sub ToolStripButtonNA_Click(sender As Object, e As EventArgs) Handles ToolStripButtonNA.Click
        ' Nothing is changed unless the user chooses OK.
        If MessageBox.Show("Please confirm fill empty with N/A", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.OK Then
            FillControlsNAEmpty(BoardCharacteristics1)
        End If
    End Sub

End Class
