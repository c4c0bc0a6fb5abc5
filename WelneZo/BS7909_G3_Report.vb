' Sets four header labels' background, just before each prints, from the report's integer Color
' parameter.
Imports ElectricalOMCommon
Imports System.ComponentModel
Imports DevExpress.XtraReports.UI

Public Class BS7909_G3_Report
    Private Sub Header_BeforePrint(sender As Object, e As CancelEventArgs) Handles XrLabel3.BeforePrint, XrLabel29.BeforePrint, XrLabel35.BeforePrint, XrLabel23.BeforePrint
        Dim R As Integer = CType(Parameters("Color").Value, Integer)
        ' FromArgb reads the integer as packed ARGB, so a value with zero alpha gives a
        ' transparent background.
        CType(sender, XRLabel).BackColor = System.Drawing.Color.FromArgb(R)
    End Sub
End Class
