' Applies report parameters at print time: one handler paints five labels with a background colour
' from the Color parameter, and another sets panel_review's visibility from the UseReview
' parameter.
Imports DevExpress.XtraReports.UI

Partial Public Class MW_Report_26
    Inherits DevExpress.XtraReports.UI.XtraReport

    ''' <summary>
    ''' Holds the label background colour as a signed ARGB integer.
    ''' </summary>
    Friend WithEvents Color As DevExpress.XtraReports.Parameters.Parameter
    Friend WithEvents panel_review As DevExpress.XtraReports.UI.XRPanel
    Friend WithEvents UseReview As DevExpress.XtraReports.Parameters.Parameter
    Friend WithEvents XrLabel188 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel189 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel190 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel187 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel185 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel186 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel183 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel184 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel193 As DevExpress.XtraReports.UI.XRLabel

    Private Sub XrLabel3_BeforePrint(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles XrLabel3.BeforePrint, XrLabel39.BeforePrint, XrLabel122.BeforePrint, XrLabel160.BeforePrint, XrLabel192.BeforePrint
        ' The parameter value must convert to Integer; for example -16776961 (0xFF0000FF) gives
        ' opaque blue.
        Dim argbDecimal As Integer = CType(Me.Parameters("Color").Value(), Integer)
        ' Casting sender to XRLabel works because every control in the Handles list is an XRLabel.
        CType(sender, XRLabel).BackColor = System.Drawing.Color.FromArgb(argbDecimal)
    End Sub

    Private Sub MW_Report_BeforePrint(sender As Object, e As System.ComponentModel.CancelEventArgs)
        ' CBool turns zero or False into hidden and any non-zero value or True into visible.
        Me.panel_review.Visible = CBool(Me.Parameters("UseReview").Value)
    End Sub
End Class
