' Supplies the field declarations for part of a DevExpress report and one shared print-time
' handler that recolors a group of labels. Before each listed label is rendered, the handler reads
' the report parameter named "Color" as a 32-bit integer and uses it as the label's background
' color. The color therefore comes from the parameter's value at print time, not from a
' design-time setting, so callers must set that parameter before the report is generated.
Imports DevExpress.XtraReports.UI

Imports System.ComponentModel

Partial Public Class EIC_Report_Page1_All
    Inherits DevExpress.XtraReports.UI.XtraReport

    ''' <summary>
    ''' Declaring the controls WithEvents lets the Handles clause below subscribe to their events
    ''' without any explicit AddHandler call.
    ''' </summary>
    Friend WithEvents XrLabel236 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel233 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel234 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel231 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel232 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel227 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel228 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel229 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel230 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel225 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel226 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel223 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel224 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLine7 As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents XrLabel268 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel269 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel267 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel261 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel262 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel263 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel264 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel265 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel254 As DevExpress.XtraReports.UI.XRLabel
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
    Public WithEvents Detail1 As DevExpress.XtraReports.UI.DetailBand
    ''' <summary>
    ''' Because this field is named Color, an unqualified Color inside the class refers to this
    ''' parameter rather than the drawing type, which is why the handler below writes
    ''' System.Drawing.Color in full.
    ''' </summary>
    Friend WithEvents Color As DevExpress.XtraReports.Parameters.Parameter

    ''' <summary>
    ''' A single handler serves every label in the Handles list; sender identifies which one is
    ''' about to print, and the handler runs again each time the band repeats, so each printed
    ''' instance picks up the current parameter value.
    ''' </summary>
    Private Sub XrLabel3_BeforePrint(sender As Object, e As CancelEventArgs) Handles XrLabel282.BeforePrint, XrLabel8.BeforePrint, XrLabel259.BeforePrint, XrLabel3.BeforePrint, XrLabel31.BeforePrint, XrLabel69.BeforePrint, XrLabel71.BeforePrint, XrLabel100.BeforePrint, XrLabel104.BeforePrint, XrLabel108.BeforePrint, XrLabel215.BeforePrint, XrLabel178.BeforePrint
        Dim I As Integer
        ' The value is looked up by name in the report's Parameters collection, so that name must
        ' match the parameter exactly, and CType fails if the stored value cannot be converted to
        ' Integer.
        I = CType(Me.Parameters("Color").Value, Integer)
        ' FromArgb reads the integer as packed ARGB with alpha in the top byte; for example,
        ' -65536 (hex FFFF0000) gives alpha 255, red 255, green 0 and blue 0, which is opaque red.
        CType(sender, XRLabel).BackColor = System.Drawing.Color.FromArgb(I)
    End Sub
End Class
