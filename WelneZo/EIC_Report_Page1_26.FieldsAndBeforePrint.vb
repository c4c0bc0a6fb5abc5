' Adds extra labels, styles and a color parameter to a DevExpress report page, and paints a fixed
' set of labels with a background color chosen at run time. The parameter holds the color as a
' packed ARGB integer. One BeforePrint handler is wired to every listed label through its Handles
' clause. Each time one of those labels is about to print, the handler reads the parameter and
' assigns it as that label's BackColor. Nothing here caches the color or supplies a default, so
' the parameter needs its value before printing starts.
Partial Public Class EIC_Report_Page1_26
    Inherits DevExpress.XtraReports.UI.XtraReport

    ''' <summary>
    ''' The handler below looks the color up by the string "Color" in the Parameters collection
    ''' rather than through this field, so the lookup depends on a parameter registered under that
    ''' name.
    ''' </summary>
    Friend WithEvents Color As DevExpress.XtraReports.Parameters.Parameter
    Friend WithEvents XrLabel91 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel92 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel93 As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' These are named styles that controls can reference for shared title, caption, page-info and
    ''' data formatting.
    ''' </summary>
    Private WithEvents Title As DevExpress.XtraReports.UI.XRControlStyle
    Private WithEvents FieldCaption As DevExpress.XtraReports.UI.XRControlStyle
    Private WithEvents PageInfo As DevExpress.XtraReports.UI.XRControlStyle
    Private WithEvents DataField As DevExpress.XtraReports.UI.XRControlStyle
    Friend WithEvents XrLabel72 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel70 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel96 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel140 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel94 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel149 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel150 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel147 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel148 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel145 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel146 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel143 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel144 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel142 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel141 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel95 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel100 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel97 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel98 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel102 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel101 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel255 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel176 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel177 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel179 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel180 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel221 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel220 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel219 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel218 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel217 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel189 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel190 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel187 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel188 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel185 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel186 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel183 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel184 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel181 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel182 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel244 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel245 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel246 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel247 As DevExpress.XtraReports.UI.XRLabel

    ''' <summary>
    ''' One handler serves all eleven labels in the Handles clause, so adding a label to the color
    ''' scheme only means adding its BeforePrint event here. It runs on each print of each label, so
    ''' a changed parameter value shows on the next render.
    ''' </summary>
    Private Sub XrLabel3_BeforePrint(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles XrLabel3.BeforePrint, XrLabel8.BeforePrint, XrLabel31.BeforePrint, XrLabel69.BeforePrint, XrLabel71.BeforePrint _
        , XrLabel104.BeforePrint, XrLabel108.BeforePrint, XrLabel178.BeforePrint, XrLabel259.BeforePrint, XrLabel215.BeforePrint, XrLabel282.BeforePrint
        ' FromArgb reads the integer as alpha in the top byte, then red, green and blue; for
        ' example, &HFFFF0000, which is -65536 as an Integer, gives opaque red. A value of Nothing
        ' converts to 0, which gives transparent black, and non-numeric text throws. The cast
        ' assumes the sender is an XRLabel.
        CType(sender, DevExpress.XtraReports.UI.XRLabel).BackColor = (System.Drawing.Color.FromArgb(CInt(Me.Parameters("Color").Value)))
    End Sub

End Class
