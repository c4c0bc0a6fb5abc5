' Dialog for a circuit's UPS settings, read from the db object that the caller must assign to this
' before the form loads. On load it shows the parallel switch count and shows the output-phase
' group only when type is 3. The checkbox enables the Ipf group and switches the mode label, and
' leaving the Ipf box restores the transformer fault value when the entry is invalid.
Imports System.Windows.Forms
Imports ElectricalOMCommon

Public Class UPS_Settings

    Friend this As db

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub


    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private IsLoad As Boolean = False


    Private Sub UPS_Settings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' A count of 2, for example, shows as "2x".
        LabelParallel.Text = this.ParallelSwitchesCount & "x"

        GroupBoxOutputPhase.Visible = this.type = 3
        IsLoad = True
    End Sub

    Private Sub PictureBox32_Click(sender As Object, e As EventArgs) Handles PictureBox32.Click
        Dim sHelp As String

        If Electrical2OMeditionFunctions.lang = "_en" Then
            sHelp = "The total UPS connected load result will be updated after applying the changes to the circuit."
        Else
            sHelp = "Το αποτέλεσμα του συνολικού συνδεδεμένου φορτίου στο UPS θα ενημερωθούν με την αποθήκευση του κυκλώματος."
        End If

        MessageBox.Show(sHelp, "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub CheckboxUse_CheckedChanged(sender As Object, e As EventArgs) Handles CheckboxUse.CheckedChanged
        GroupBoxIpf.Enabled = CheckboxUse.Checked
        If CheckboxUse.Checked Then
            LabelUPSMode.Text = "UPS on inverter"
        Else
            LabelUPSMode.Text = "UPS in bypass"
        End If
    End Sub

    Private Sub TextBoxIpf_Leave(sender As Object, e As EventArgs) Handles TextBoxIpf.Leave

        ' AndAlso stops CDbl from running on non-numeric text, so empty, non-numeric, zero or
        ' negative entries such as "abc" or "-5" are replaced by this.TransformerFault.
        If Not (TextBoxIpf.Text.Length > 0 AndAlso
           IsNumeric(TextBoxIpf.Text) AndAlso
           CDbl(TextBoxIpf.Text) > 0) Then

            TextBoxIpf.Text = CStr(this.TransformerFault)
        End If
    End Sub
End Class
