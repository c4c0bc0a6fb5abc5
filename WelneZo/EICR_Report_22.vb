' Declares the controls, styles and parameters of a DevExpress report and colours labels at print
' time from parameter values. One BeforePrint handler is shared by thirteen labels and paints each
' with the packed ARGB integer held in the Color parameter. A second routine uses the LimDetails
' and Status parameters to show or hide two labels, keep one of two line pairs, and give the
' status labels a red or lime fill.
Imports System.ComponentModel

Partial Public Class EICR_Report_22
    Inherits DevExpress.XtraReports.UI.XtraReport

    ''' <summary>
    ''' Holds a packed ARGB integer that the shared label BeforePrint handler turns into a
    ''' background colour.
    ''' </summary>
    Friend WithEvents Color As DevExpress.XtraReports.Parameters.Parameter
    Friend WithEvents XrLineUnsutisf1 As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents XrLineSatif1 As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents XrLabelS1 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLineUnsutisf2 As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents XrLineSatif2 As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents XrLabelS2 As DevExpress.XtraReports.UI.XRLabel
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
    Friend WithEvents XrPictureBox3 As DevExpress.XtraReports.UI.XRPictureBox
    Friend WithEvents XrLabel102 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel103 As DevExpress.XtraReports.UI.XRLabel
    Public WithEvents XrSubreport1 As DevExpress.XtraReports.UI.XRSubreport
    Public WithEvents XrSubreport2 As DevExpress.XtraReports.UI.XRSubreport
    Friend WithEvents XrLabel109 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel107 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel106 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel104 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel105 As DevExpress.XtraReports.UI.XRLabel
    Public WithEvents XrLabel55 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents Title As DevExpress.XtraReports.UI.XRControlStyle
    Private WithEvents FieldCaption As DevExpress.XtraReports.UI.XRControlStyle
    Private WithEvents PageInfo As DevExpress.XtraReports.UI.XRControlStyle
    Private WithEvents DataField As DevExpress.XtraReports.UI.XRControlStyle

    ''' <summary>
    ''' The sender is whichever listed label is about to render, so one handler serves all thirteen.
    ''' </summary>
    Private Sub XrLabel3_BeforePrint(sender As Object, e As CancelEventArgs) Handles XrLabel3.BeforePrint, XrLabel244.BeforePrint, XrLabel282.BeforePrint, XrLabel215.BeforePrint, XrLabel259.BeforePrint, XrLabel178.BeforePrint, XrLabel108.BeforePrint, XrLabel69.BeforePrint, XrLabel31.BeforePrint, XrLabel8.BeforePrint, XrLabel100.BeforePrint, XrLabel63.BeforePrint, XrLabel71.BeforePrint
        ' CInt needs a value convertible to Integer. FromArgb reads the top byte as alpha, so
        ' -16711936 (&HFF00FF00) gives opaque green.
        Dim T As Integer = CInt(Me.Parameters("Color").Value)
        CType(sender, DevExpress.XtraReports.UI.XRLabel).BackColor = System.Drawing.Color.FromArgb(T)
    End Sub

    ''' <summary>
    ''' Sets visibility and fill for the limitation and status controls, so it has to run before
    ''' those controls render.
    ''' </summary>
    Private Sub EICR_Report_BeforePrint(sender As Object, e As CancelEventArgs)
        ' The parameter's Object value is implicitly converted to Boolean for Visible, so
        ' LimDetails must hold something convertible to True or False.
        XrLabelLim1.Visible = Me.Parameters("LimDetails").Value
        XrLabelLim2.Visible = Me.Parameters("LimDetails").Value

        ' This is a late-bound comparison with False. When it matches, the XrLineUnsutisf pair is
        ' hidden and the labels turn red. Otherwise the XrLineSatif pair is hidden and the labels
        ' turn lime.
        If Me.Parameters("Status").Value = False Then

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
