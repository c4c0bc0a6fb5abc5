''' <summary>
''' Asks how to set the orientation of the first label of the schematic symbols: what to change
''' (CheckBoxSymbols the devices' labels, CheckBoxFinalLoads the final loads' labels), the
''' orientation (RadioButton2 normal, RadioButton1 reversed) and, for the devices, where
''' (RadioButton3 all pages, RadioButton4 the current page only).
''' </summary>
Public Class LabelsOrientation
    Inherits Form

    Friend CheckBoxSymbols As New CheckBox With {.Checked = True, .AutoSize = True}
    Friend CheckBoxFinalLoads As New CheckBox With {.Checked = True, .AutoSize = True}
    Friend RadioButton1 As New RadioButton With {.AutoSize = True}
    Friend RadioButton2 As New RadioButton With {.Checked = True, .AutoSize = True}
    Friend RadioButton3 As New RadioButton With {.Checked = True, .AutoSize = True}
    Friend RadioButton4 As New RadioButton With {.AutoSize = True}
    Private WithEvents OK_Button As New Button With {.Text = "OK"}
    Private WithEvents Cancel_Button As New Button

    Public Sub New()
        Dim en As Boolean = ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en"
        Text = If(en, "Labels orientation", "Προσανατολισμός ετικετών")
        Cancel_Button.Text = If(en, "Cancel", "Άκυρο")
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(360, 250)
        CheckBoxSymbols.Text = If(en, "Device labels", "Ετικέτες διατάξεων")
        CheckBoxFinalLoads.Text = If(en, "Final load labels", "Ετικέτες τελικών φορτίων")
        RadioButton2.Text = If(en, "Normal", "Κανονικός")
        RadioButton1.Text = If(en, "Reversed", "Αντεστραμμένος")
        RadioButton3.Text = If(en, "All pages", "Όλες οι σελίδες")
        RadioButton4.Text = If(en, "Current page only", "Μόνο η τρέχουσα σελίδα")
        Dim what As New GroupBox With {.Text = If(en, "Apply to", "Εφαρμογή σε"), .Left = 12, .Top = 8, .Width = 336, .Height = 64}
        CheckBoxSymbols.SetBounds(12, 20, 150, 20) : CheckBoxFinalLoads.SetBounds(12, 40, 200, 20)
        what.Controls.AddRange(New Control() {CheckBoxSymbols, CheckBoxFinalLoads})
        Dim orientation As New GroupBox With {.Text = If(en, "Orientation", "Προσανατολισμός"), .Left = 12, .Top = 78, .Width = 336, .Height = 48}
        RadioButton2.SetBounds(12, 20, 120, 20) : RadioButton1.SetBounds(150, 20, 150, 20)
        orientation.Controls.AddRange(New Control() {RadioButton2, RadioButton1})
        Dim where As New GroupBox With {.Text = If(en, "Device labels on", "Ετικέτες διατάξεων σε"), .Left = 12, .Top = 132, .Width = 336, .Height = 48}
        RadioButton3.SetBounds(12, 20, 120, 20) : RadioButton4.SetBounds(150, 20, 170, 20)
        where.Controls.AddRange(New Control() {RadioButton3, RadioButton4})
        OK_Button.SetBounds(192, 214, 75, 24)
        Cancel_Button.SetBounds(273, 214, 75, 24)
        Controls.AddRange(New Control() {what, orientation, where, OK_Button, Cancel_Button})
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
