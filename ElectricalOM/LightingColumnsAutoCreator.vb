''' <summary>
''' Asks how to generate a run of lighting columns: how many (NumericUpDownNo), single- or
''' three-phase columns (ComboBoxPhase 0 or 1), and for each its cable length in m
''' (NumericUpDownL), column height in m (NumericUpDownH) and lamp watts (NumericUpDownW).
''' </summary>
Public Class LightingColumnsAutoCreator
    Inherits Form

    Friend ComboBoxPhase As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 120}
    Friend NumericUpDownNo As New NumericUpDown With {.Minimum = 1, .Maximum = 200, .Value = 10, .Width = 120}
    Friend NumericUpDownL As New NumericUpDown With {.Minimum = 0.1D, .Maximum = 10000, .DecimalPlaces = 1, .Value = 30, .Width = 120}
    Friend NumericUpDownH As New NumericUpDown With {.Minimum = 1, .Maximum = 100, .DecimalPlaces = 1, .Value = 8, .Width = 120}
    Friend NumericUpDownW As New NumericUpDown With {.Minimum = 1, .Maximum = 100000, .Value = 100, .Width = 120}
    Private WithEvents OK_Button As New Button With {.Text = "OK"}
    Private WithEvents Cancel_Button As New Button With {.Text = "Cancel"}

    Public Sub New()
        Dim en As Boolean = Electrical2OMeditionFunctions.lang = "_en"
        Text = If(en, "Lighting columns generator", "Δημιουργία στηλών φωτισμού")
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(330, 230)
        ComboBoxPhase.Items.AddRange(If(en, New Object() {"Single phase", "Three phase"}, New Object() {"Μονοφασικές", "Τριφασικές"}))
        ComboBoxPhase.SelectedIndex = 0
        Dim labels() As String = If(en, {"Number of columns", "Supply", "Cable length (m)", "Column height (m)", "Lamp (W)"},
                                        {"Αριθμός στηλών", "Τροφοδοσία", "Μήκος καλωδίου (m)", "Ύψος στήλης (m)", "Λαμπτήρας (W)"})
        Dim inputs() As Control = {NumericUpDownNo, ComboBoxPhase, NumericUpDownL, NumericUpDownH, NumericUpDownW}
        For i As Integer = 0 To inputs.Length - 1
            Controls.Add(New Label With {.Text = labels(i), .Left = 12, .Top = 16 + i * 32, .Width = 180})
            inputs(i).Left = 198
            inputs(i).Top = 12 + i * 32
            Controls.Add(inputs(i))
        Next
        OK_Button.SetBounds(162, 195, 75, 24)
        Cancel_Button.SetBounds(243, 195, 75, 24)
        Controls.Add(OK_Button)
        Controls.Add(Cancel_Button)
        AcceptButton = OK_Button
        CancelButton = Cancel_Button
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub
End Class
