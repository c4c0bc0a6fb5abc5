' Colours a fixed group of labels at print time from one report parameter. The WithEvents control
' fields let the shared BeforePrint handler attach to each label. Before each listed label prints,
' the handler reads the "Color" parameter as an ARGB integer and applies it as that label's
' background.
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraReports.Parameters

Partial Public Class EIC_Report_Page1
    Inherits DevExpress.XtraReports.UI.XtraReport

    ''' <summary>
    ''' Inside this class the name Color refers to this field, so the handler must spell out
    ''' System.Drawing.Color. The handler looks up "Color" by name, so renaming the parameter breaks
    ''' that lookup.
    ''' </summary>
    Friend WithEvents Color As DevExpress.XtraReports.Parameters.Parameter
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
    Friend WithEvents XrLabel81 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel82 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLine9 As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents XrLabel83 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel84 As DevExpress.XtraReports.UI.XRLabel

    ''' <summary>
    ''' One handler serves eleven labels; a new label gets this colouring only once it is added to
    ''' the Handles list. It runs on every print of a label, so a changed parameter takes effect on
    ''' the next render.
    ''' </summary>
    Private Sub XrLabel3_BeforePrint(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles XrLabel3.BeforePrint, XrLabel8.BeforePrint, XrLabel31.BeforePrint, XrLabel69.BeforePrint, XrLabel71.BeforePrint, XrLabel104.BeforePrint, XrLabel108.BeforePrint, XrLabel178.BeforePrint, XrLabel259.BeforePrint, XrLabel215.BeforePrint, XrLabel282.BeforePrint
        ' The parameter value is an Object converted implicitly to Integer. Nothing becomes 0, and
        ' a value that cannot be converted throws.
        Dim col As Integer = Parameters("Color").Value
        Dim l As XRLabel = sender
        ' The top byte is alpha: -65536 (&HFFFF0000) gives opaque red, while 0 gives a fully
        ' transparent background.
        l.BackColor = System.Drawing.Color.FromArgb(col)
    End Sub

End Class
