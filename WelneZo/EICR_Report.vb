' Colors and toggles parts of an XtraReport from its report parameters just before they print. One
' handler reads the integer Color parameter and paints every label it is attached to with that
' ARGB color. A second handler uses the boolean LimDetails parameter to show or hide the pair of
' Lim labels. It uses the boolean Status parameter to hide one pair of marker lines and fill the
' two S labels red or lime. Both handlers read Parameters by name at print time, so those
' parameters must carry values first.
Imports DevExpress.XtraReports.UI

Partial Public Class EICR_Report
    Inherits DevExpress.XtraReports.UI.XtraReport

    ''' <summary>
    ''' Holds a packed 32-bit ARGB value, which the shared label handler reads as an Integer.
    ''' </summary>
    Friend WithEvents Color As DevExpress.XtraReports.Parameters.Parameter
    Friend WithEvents XrLineUnsutisf1 As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents XrLineSatif1 As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents XrLabelS1 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLineUnsutisf2 As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents XrLineSatif2 As DevExpress.XtraReports.UI.XRLine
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
    ''' <summary>
    ''' Boolean that chooses which pair of marker lines is hidden and the fill color of XrLabelS1
    ''' and XrLabelS2.
    ''' </summary>
    Friend WithEvents Status As DevExpress.XtraReports.Parameters.Parameter
    Friend WithEvents XrLabel90 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel84 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents DBs As DevExpress.XtraReports.Parameters.Parameter
    Friend WithEvents DB_Pages As DevExpress.XtraReports.Parameters.Parameter
    Friend WithEvents XrLabelLim2 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabelLim1 As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' Boolean copied straight into the Visible property of both Lim labels.
    ''' </summary>
    Friend WithEvents LimDetails As DevExpress.XtraReports.Parameters.Parameter
    Friend WithEvents XrPictureBox3 As DevExpress.XtraReports.UI.XRPictureBox
    Public WithEvents XrSubreport1 As DevExpress.XtraReports.UI.XRSubreport
    Public WithEvents XrSubreport2 As DevExpress.XtraReports.UI.XRSubreport

    ''' <summary>
    ''' Shared by all the listed labels, so they all receive the same color; the cast assumes every
    ''' sender is an XRLabel.
    ''' </summary>
    Private Sub XrLabel3_BeforePrint(sender As Object, e As ComponentModel.CancelEventArgs) Handles XrLabel3.BeforePrint, XrLabel8.BeforePrint, XrLabel31.BeforePrint, XrLabel69.BeforePrint, XrLabel108.BeforePrint, XrLabel178.BeforePrint, XrLabel259.BeforePrint, XrLabel215.BeforePrint, XrLabel282.BeforePrint, XrLabel244.BeforePrint, XrLabel63.BeforePrint, XrLabel100.BeforePrint, XrLabel71.BeforePrint
        ' The value is converted to Integer, so for example -65536 (&HFFFF0000) gives alpha 255,
        ' red 255, green 0 and blue 0, which is opaque red.
        Dim BackColor As Integer = Parameters("Color").Value()
        CType(sender, DevExpress.XtraReports.UI.XRLabel).BackColor = System.Drawing.Color.FromArgb(BackColor)
    End Sub

    Private Sub EICR_Report_BeforePrint(sender As Object, e As ComponentModel.CancelEventArgs)
        XrLabelLim1.Visible = Parameters("LimDetails").Value
        XrLabelLim2.Visible = Parameters("LimDetails").Value

        ' Only hiding is done in each branch and nothing is set back to visible, so the other pair
        ' of lines keeps its designed visibility.
        If Parameters("Status").Value = False Then
            XrLineUnsutisf1.Visible = False
            XrLineUnsutisf2.Visible = False
            XrLabelS1.BackColor = System.Drawing.Color.Red
            XrLabelS2.BackColor = System.Drawing.Color.Red
        Else
            ' A True Status hides the Satif lines instead and marks both S labels lime.
            XrLineSatif1.Visible = False
            XrLineSatif2.Visible = False
            XrLabelS1.BackColor = System.Drawing.Color.Lime
            XrLabelS2.BackColor = System.Drawing.Color.Lime
        End If

    End Sub

End Class
