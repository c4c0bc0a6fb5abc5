' A DevExpress report page whose code sets the background colour of a group of labels from a
' report parameter at print time. The fields hold the designer-created controls and the "Color"
' parameter. Just before each listed label prints, its BeforePrint event runs one shared handler.
' That handler reads the parameter as a packed ARGB integer and applies it to the label, so every
' listed label gets the same colour.
Imports System.ComponentModel
Imports DevExpress.XtraReports.UI

Partial Public Class EIC_Report_Page1_17
    Inherits DevExpress.XtraReports.UI.XtraReport

    ''' <summary>
    ''' Report parameter object whose value the handler reads by the name "Color" through the
    ''' Parameters collection rather than through this field, so the parameter's Name must stay
    ''' "Color".
    ''' </summary>
    Friend WithEvents Color As DevExpress.XtraReports.Parameters.Parameter
    ''' <summary>
    ''' Designer-generated label controls; WithEvents lets a Handles clause attach event handlers to
    ''' them.
    ''' </summary>
    Friend WithEvents XrLabel237 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel235 As DevExpress.XtraReports.UI.XRLabel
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
    ''' <summary>
    ''' Designer-generated line shape on the page.
    ''' </summary>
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
    ''' <summary>
    ''' Designer-generated panel container.
    ''' </summary>
    Friend WithEvents XrPanel12 As DevExpress.XtraReports.UI.XRPanel
    Friend WithEvents XrLabel283 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel282 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel284 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel285 As DevExpress.XtraReports.UI.XRLabel

    ''' <summary>
    ''' One BeforePrint handler shared by thirteen labels, so adding a label to the Handles list
    ''' gives it the parameter colour too; it runs once per print of each label, just before
    ''' rendering.
    ''' </summary>
    Private Sub XrLabel3_BeforePrint(sender As Object, e As CancelEventArgs) Handles XrLabel3.BeforePrint, XrLabel8.BeforePrint, XrLabel31.BeforePrint, XrLabel63.BeforePrint, XrLabel69.BeforePrint, XrLabel71.BeforePrint, XrLabel100.BeforePrint, XrLabel104.BeforePrint, XrLabel108.BeforePrint, XrLabel178.BeforePrint, XrLabel259.BeforePrint, XrLabel215.BeforePrint, XrLabel282.BeforePrint
        ' CInt converts the parameter value, so a numeric string also works; a value CInt cannot
        ' convert throws, and Nothing becomes 0.
        Dim r As Integer = CInt(Me.Parameters("Color").Value)
        ' The cast assumes every control in the Handles list is an XRLabel; any other type would
        ' throw InvalidCastException here.
        Dim rec As XRLabel = CType(sender, XRLabel)
        ' FromArgb reads alpha from the top byte, so -65536 (0xFFFF0000) gives opaque red. A
        ' positive value below 16777216, such as 255, has alpha 0 and leaves the label fully
        ' transparent.
        rec.BackColor = System.Drawing.Color.FromArgb(r)
    End Sub
End Class
