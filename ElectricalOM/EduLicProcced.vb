' Dialog that accepts a license serial number only when it equals stateVars("serialnumber"), and
' reports the outcome to its caller through DialogResult. Texts are English when lang is "_en" and
' Greek otherwise. Each time the dialog is activated, it and mainform close if stateVars("IsReg")
' is false.
Imports System.Security.Cryptography
Imports ElectricalOMCommon

Public Class EduLicProcced
    Private Sub SetLang()
        If Electrical2OMeditionFunctions.lang = "_en" Then
            ' Only the English case sets the label; otherwise the designer text stays.
            Label1.Text = "Please fill in the serial number associated with your License"

        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        ' The typed text must match exactly, with no trimming.
        If ElectricalOMCommon.Functions.stateVars("serialnumber") = TextBox1.Text Then
            Me.DialogResult = DialogResult.OK
        Else
            If Electrical2OMeditionFunctions.lang = "_en" Then
                MessageBox.Show("The serial number entered is not correct.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Παρακαλώ εισάγετε το σωστό αριθμό της άδειας χρήσης!", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            ' A wrong number still closes the dialog, with the same Cancel result as the Cancel
            ' button.
            Me.DialogResult = DialogResult.Cancel
        End If
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Activated fires each time the form regains focus, so this check repeats and is not limited
    ''' to the first display.
    ''' </summary>
    Private Sub main_SH(sender As Object, e As System.EventArgs) Handles MyBase.Activated
        If Not ElectricalOMCommon.Functions.stateVars("IsReg") Then
            mainform.Close()
            Me.Close()
        End If
    End Sub

    Private Sub EduLicProcced_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Call SetLang()


        TextBox1.Clear()

    End Sub
End Class
