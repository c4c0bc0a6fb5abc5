' Dialog that closes with an OK or Cancel result and, when it loads, renames two checkbox captions
' under the India core regulation.
Imports ElectricalOMCommon

Public Class CircuitDisplayOptions
    ''' <summary>
    ''' Set this before the form is shown, because it is read only in the Load handler.
    ''' </summary>
    Public IsPv As Boolean

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub CircuitDisplayOptions_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.india Then
            ' When IsPv is True, the captions keep their designer text.
            If IsPv = False Then
                CheckBoxIb.Text = "Load current"
                CheckBoxDIb.Text = "Demand current"

            End If

        End If
    End Sub

End Class
