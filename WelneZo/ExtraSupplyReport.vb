' Sets one report label's background from the report's "Color" parameter just before printing.
Imports DevExpress.XtraReports.UI

Public Class ExtraSupplyReport

    Private Sub XrLabel3_BeforePrint(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles XrLabel178.BeforePrint
        Dim t As Integer = CInt(Me.Parameters("Color").Value)
        Dim label As XRLabel = CType(sender, XRLabel)
        ' FromArgb reads the integer as packed ARGB, with alpha in the top byte.
        label.BackColor = Drawing.Color.FromArgb(t)
    End Sub
End Class
