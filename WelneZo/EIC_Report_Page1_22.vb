' Declares a report's label, panel, line and picture box controls, its detail band and a parameter
' named Color as WithEvents fields, so that Handles clauses can attach to their events. One
' BeforePrint handler is shared by eleven labels. Each time one of them is about to print, the
' handler reads the Color parameter as a packed ARGB integer and paints that label's background
' with it, so the whole group takes one colour chosen at run time.
Imports System.ComponentModel
Imports DevExpress.XtraReports.UI

Partial Public Class EIC_Report_Page1_22
    Inherits DevExpress.XtraReports.UI.XtraReport

    Friend WithEvents XrLabel253 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel251 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel252 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel250 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel249 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel248 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel266 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel281 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel280 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel278 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel279 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel276 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel277 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel274 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel275 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel272 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel273 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel270 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel271 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrPanel12 As DevExpress.XtraReports.UI.XRPanel
    Friend WithEvents XrLabel283 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel282 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel284 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel285 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrPictureBoxGB As DevExpress.XtraReports.UI.XRPictureBox
    Friend WithEvents XrLabel81 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel82 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLine9 As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents XrLabel83 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel84 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel85 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel86 As DevExpress.XtraReports.UI.XRLabel
    Public WithEvents Detail1 As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents XrLabel87 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel90 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel91 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel92 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel93 As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' The handler finds this parameter through the Parameters collection by the name "Color", not
    ''' through this field. Renaming the parameter breaks that lookup.
    ''' </summary>
    Friend WithEvents Color As DevExpress.XtraReports.Parameters.Parameter

    ''' <summary>
    ''' The sender is whichever listed label is printing. The cast assumes every control in the
    ''' Handles clause is an XRLabel.
    ''' </summary>
    Private Sub XrLabel3_BeforePrint(sender As Object, e As CancelEventArgs) Handles XrLabel282.BeforePrint, XrLabel259.BeforePrint, XrLabel31.BeforePrint, XrLabel215.BeforePrint, XrLabel178.BeforePrint, XrLabel104.BeforePrint, XrLabel108.BeforePrint, XrLabel69.BeforePrint, XrLabel71.BeforePrint, XrLabel3.BeforePrint, XrLabel8.BeforePrint
        ' CInt turns the parameter value into the 32-bit ARGB form that FromArgb expects. For
        ' example, -16776961 is 0xFF0000FF: alpha 255, red 0, green 0, blue 255, which gives
        ' opaque blue. A value of 255 has alpha 0, so the background comes out fully transparent.
        Dim DefaultColor = CInt(Parameters("Color").Value)
        ' The type name is written in full because, inside this class, a bare "Color" resolves to
        ' the parameter field rather than to the System.Drawing type.
        CType(sender, XRLabel).BackColor = System.Drawing.Color.FromArgb(DefaultColor)
    End Sub
End Class
