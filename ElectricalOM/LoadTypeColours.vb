''' <summary>
''' The three colours of the load-type colouring of the schematics: Button1 sub-circuits, Button2
''' predefined loads, Button3 load density. Each button shows its colour and opens a colour dialog;
''' the caller saves the colours after OK.
''' </summary>
Public Class LoadTypeColours
    Inherits Form

    Friend _main As main
    Friend WithEvents Button1 As New Button With {.Width = 60, .Height = 24}
    Friend WithEvents Button2 As New Button With {.Width = 60, .Height = 24}
    Friend WithEvents Button3 As New Button With {.Width = 60, .Height = 24}
    Private WithEvents OK_Button As New Button With {.Text = "OK"}
    Private WithEvents Cancel_Button As New Button With {.Text = "Cancel"}

    Public Sub New()
        Dim en As Boolean = Electrical2OMeditionFunctions.lang = "_en"
        Text = If(en, "Load type colours", "Χρώματα τύπων φορτίων")
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(320, 150)
        Dim labels() As String = If(en, {"Sub-circuit", "Predefined load", "Load density"}, {"Υποκύκλωμα", "Προκαθορισμένο φορτίο", "Πυκνότητα φορτίου"})
        Dim buttons() As Button = {Button1, Button2, Button3}
        For i As Integer = 0 To 2
            Controls.Add(New Label With {.Text = labels(i), .Left = 12, .Top = 16 + i * 32, .Width = 200})
            buttons(i).Left = 230
            buttons(i).Top = 12 + i * 32
            buttons(i).FlatStyle = FlatStyle.Flat
            Controls.Add(buttons(i))
        Next
        OK_Button.SetBounds(150, 115, 75, 24)
        Cancel_Button.SetBounds(235, 115, 75, 24)
        Controls.Add(OK_Button)
        Controls.Add(Cancel_Button)
        AcceptButton = OK_Button
        CancelButton = Cancel_Button
    End Sub

    Private Sub LoadTypeColours_Load(sender As Object, e As EventArgs) Handles Me.Load
        Button1.BackColor = Drawing.Color.DarkOrange
        Button2.BackColor = Drawing.Color.DarkSeaGreen
        Button3.BackColor = Drawing.Color.DarkViolet
        If _main IsNot Nothing AndAlso _main._schematics_control IsNot Nothing Then
            Button1.BackColor = _main._schematics_control.LoadTypeColorSubCircuit
            Button2.BackColor = _main._schematics_control.LoadTypeColorPredefined
            Button3.BackColor = _main._schematics_control.LoadTypeColorLoadDensity
        End If
    End Sub

    Private Sub ColourButton_Click(sender As Object, e As EventArgs) Handles Button1.Click, Button2.Click, Button3.Click
        Dim b As Button = CType(sender, Button)
        Using dlg As New ColorDialog With {.Color = b.BackColor, .FullOpen = True}
            If dlg.ShowDialog(Me) = DialogResult.OK Then b.BackColor = dlg.Color
        End Using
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
