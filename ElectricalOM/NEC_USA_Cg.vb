' A user control that edits a circuit's conductor count, either as this circuit's conductors plus
' other conductors summed into a total (RadioButton1) or as a total typed by the user
' (RadioButton2). init loads the count from the host circuit editor, or builds a default with 3
' for this circuit, and fills the boxes while _under_init keeps the change handlers quiet. Later
' edits are parsed back into Cg and raise OnChange. getNECcg builds a new object from the box
' texts, while getTotal reads Cg.
Imports ElectricalOMCommon

Public Class NEC_USA_Cg


    Event OnChange()
    Friend _editor As Control
    Friend Cg As element.NEC_US_Cg
    ''' <summary>
    ''' True while init fills the controls, so the CheckedChanged and TextChanged handlers those
    ''' assignments fire do not write to Cg, recompute or raise OnChange.
    ''' </summary>
    Private _under_init As Boolean

    Public Sub init()
        _under_init = True
        If _editor Is Nothing Then
            Me.TextBoxNoThis.Text = "-"
        Else
            If TypeOf _editor Is DBCircuitEditor Then
                Cg = CType(_editor, DBCircuitEditor).this.Cg_nec
            ElseIf TypeOf _editor Is FinalCircuitEditor Then
                Cg = CType(_editor, FinalCircuitEditor).this.Cg_nec
            End If
        End If

        If Cg Is Nothing Then
            Cg = New element.NEC_US_Cg With {.NumThis = 3}
        Else
            ' Later edits go to the result of Clone, not to the object read from the editor.
            Cg = Cg.Clone
        End If

        Dim userDefined As Boolean = Cg.UserDefined
        Me.RadioButton1.Checked = Not userDefined
        Me.RadioButton2.Checked = userDefined

        Me.TextBoxNoThis.Text = Cg.NumThis
        Me.TextBoxNoOther.Text = Cg.NumOther
        Me.TextBoxNoTotal.Text = Cg.NumTotal

        _under_init = False

        ' Called after the flag is cleared so the total is actually recomputed, e.g. 3 and 2 in
        ' the boxes give 5 in computed mode.
        UpdateTotal()
    End Sub

    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged, RadioButton2.CheckedChanged
        ' Handles both radio buttons, so one mode switch runs this twice.
        Cg.UserDefined = Me.RadioButton2.Checked

        ' Computed mode shows the part boxes and locks the total, while user-defined mode hides
        ' them and leaves only the total editable.
        Me.TextBoxNoThis.Visible = Me.RadioButton1.Checked
        Me.TextBoxNoOther.Visible = Me.RadioButton1.Checked
        Me.TextBoxNoTotal.ReadOnly = Me.RadioButton1.Checked
        Me.PictureBox1.Visible = Me.RadioButton1.Checked


        If Not _under_init Then
            UpdateTotal()
            RaiseEvent OnChange()
        End If
    End Sub

    Public Function getNECcg() As element.NEC_US_Cg
        getNECcg = New element.NEC_US_Cg
        getNECcg.UserDefined = Me.RadioButton2.Checked
        ' A failed parse leaves the field at 0, so non-numeric text comes back as 0.
        Integer.TryParse(Me.TextBoxNoOther.Text, getNECcg.NumOther)

        Integer.TryParse(Me.TextBoxNoTotal.Text, getNECcg.NumTotal)
        Integer.TryParse(Me.TextBoxNoThis.Text, getNECcg.NumThis)

    End Function

    Private Sub TextBoxNoOther_TextChanged(sender As Object, e As EventArgs) Handles TextBoxNoOther.TextChanged, TextBoxNoThis.TextChanged, TextBoxNoTotal.TextChanged
        If Not _under_init Then
            Dim num As Integer
            ' Only the box that is editable in the current mode is accepted. Negative or
            ' non-numeric text is ignored, leaving Cg unchanged and raising no event.
            If sender Is TextBoxNoTotal AndAlso Me.RadioButton2.Checked Then
                If Integer.TryParse(Me.TextBoxNoTotal.Text, num) AndAlso num >= 0 Then
                    Cg.NumTotal = num
                    RaiseEvent OnChange()
                End If

            ElseIf sender Is TextBoxNoOther AndAlso Me.RadioButton1.Checked Then
                If Integer.TryParse(Me.TextBoxNoOther.Text, num) AndAlso num >= 0 Then
                    Cg.NumOther = num
                    UpdateTotal()
                    RaiseEvent OnChange()
                End If

            ElseIf sender Is TextBoxNoThis AndAlso Me.RadioButton1.Checked Then
                If Integer.TryParse(Me.TextBoxNoThis.Text, num) AndAlso num >= 0 Then
                    Cg.NumThis = num
                    UpdateTotal()
                    RaiseEvent OnChange()
                End If
            End If

        End If
    End Sub

    Sub UpdateTotal()
        If Not _under_init Then
            Integer.TryParse(Me.TextBoxNoThis.Text, Cg.NumThis)
            Integer.TryParse(Me.TextBoxNoOther.Text, Cg.NumOther)
            ' In user-defined mode the typed total is kept and only parsed back into Cg.
            If Me.RadioButton1.Checked Then
                Me.TextBoxNoTotal.Text = Cg.NumThis + Cg.NumOther
            End If
            Integer.TryParse(Me.TextBoxNoTotal.Text, Cg.NumTotal)

        End If
    End Sub

    ''' <summary>
    ''' Reads Cg rather than the boxes, so it reflects the last accepted values, e.g. 3 and 2 give 5
    ''' in computed mode.
    ''' </summary>
    Function getTotal() As Integer
        If Me.RadioButton1.Checked Then
            Return Cg.NumThis + Cg.NumOther
        Else
            Return Cg.NumTotal
        End If
    End Function

    ''' <summary>
    ''' Shows help on which conductors are counted.
    ''' </summary>
    Private Sub PictureBoxCgNEC_Click(sender As Object, e As EventArgs) Handles PictureBoxCgNEC.Click

        Dim command = "Number of conductors is the total number of conductors in the raceway or cable, including spare conductors." + vbCrLf + vbCrLf +
              "The count shall be adjusted in accordance with Section NEC 310.15(E) and (F)." + vbCrLf + vbCrLf +
              "The count shall not include conductors that are connected to electrical components but that cannot be simultaneously energized."
        MessageBox.Show(command, "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        Dim command = "Standard count includes all phase conductors." + vbCrLf + vbCrLf +
            "If triplen harmonics/nonlinear loads exceed 50%, the neutral is considered an additional current-carrying conductor."
        MessageBox.Show(command, "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
End Class
