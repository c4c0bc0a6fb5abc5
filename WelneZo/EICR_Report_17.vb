' Styles the report at print time from its parameters. One shared BeforePrint handler paints each
' attached label with the packed ARGB colour held in the Color parameter. A second handler toggles
' the limitation labels from LimDetails and uses the Boolean Status parameter to choose which pair
' of lines to hide and whether the two status labels turn red or lime. Both read parameter values
' at print time, so the values must be set before printing.
Imports System.ComponentModel

Partial Public Class EICR_Report_17
    Inherits DevExpress.XtraReports.UI.XtraReport

    ''' <summary>
    ''' Holds a colour as a packed ARGB integer rather than a Color value, so the label handler can
    ''' rebuild it with Color.FromArgb.
    ''' </summary>
    Friend WithEvents Color As DevExpress.XtraReports.Parameters.Parameter
    Friend WithEvents XrLineUnsutisf1 As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents XrLineSatif1 As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents XrLabelS1 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLineUnsutisf2 As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents XrLineSatif2 As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents XrLabel86 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel85 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabelS2 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel83 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel42 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel43 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrPictureBox4 As DevExpress.XtraReports.UI.XRPictureBox
    Friend WithEvents XrLabel50 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel51 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel52 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel53 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel54 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel56 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel71 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel49 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents Status As DevExpress.XtraReports.Parameters.Parameter
    Friend WithEvents XrLabel90 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel84 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents DBs As DevExpress.XtraReports.Parameters.Parameter
    Friend WithEvents DB_Pages As DevExpress.XtraReports.Parameters.Parameter
    Friend WithEvents XrLabelLim2 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabelLim1 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents LimDetails As DevExpress.XtraReports.Parameters.Parameter

    Private Sub XrLabel3_BeforePrint(sender As Object, e As CancelEventArgs) Handles XrLabel3.BeforePrint, XrLabel8.BeforePrint, XrLabel31.BeforePrint, XrLabel69.BeforePrint, XrLabel108.BeforePrint, XrLabel178.BeforePrint, XrLabel259.BeforePrint, XrLabel215.BeforePrint, XrLabel282.BeforePrint, XrLabel244.BeforePrint, XrLabel63.BeforePrint, XrLabel100.BeforePrint, XrLabel71.BeforePrint
        ' CInt throws if the value is not numeric; for example, -65536 (0xFFFF0000) becomes opaque
        ' red and -1 becomes opaque white.
        Dim l As Integer = CInt(Parameters("Color").Value)
        ' DirectCast assumes every control attached to this handler is an XRLabel; any other
        ' control type would throw InvalidCastException.
        DirectCast(sender, DevExpress.XtraReports.UI.XRLabel).BackColor = System.Drawing.Color.FromArgb(l)
    End Sub

    Private Sub EICR_Report_BeforePrint(sender As Object, e As CancelEventArgs)

        ' The Object parameter value is implicitly converted to Boolean, which relies on Option
        ' Strict being off.
        XrLabelLim1.Visible = Parameters("LimDetails").Value
        XrLabelLim2.Visible = Parameters("LimDetails").Value

        ' A False Status hides the Unsutisf lines and paints the labels red; any other value hides
        ' the Satif lines and paints them lime, leaving exactly one pair of lines visible.
        If Parameters("Status").Value = False Then
            XrLineUnsutisf1.Visible = False
            XrLineUnsutisf2.Visible = False
            XrLabelS1.BackColor = System.Drawing.Color.Red
            XrLabelS2.BackColor = System.Drawing.Color.Red
        Else
            XrLineSatif1.Visible = False
            XrLineSatif2.Visible = False
            XrLabelS1.BackColor = System.Drawing.Color.Lime
            XrLabelS2.BackColor = System.Drawing.Color.Lime
        End If
    End Sub

End Class
