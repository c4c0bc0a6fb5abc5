' Recolors a fixed set of report labels from the "Color" report parameter and, before printing,
' sets the limitation labels, status strike lines and status label colors from the "LimDetails"
' and "Status" parameters. The label handler runs separately for each listed label as it prints,
' so all of them take whatever color value the parameter holds at that moment. The status method
' keeps the two strike-line pairs mutually exclusive and pairs each with one background color.
Imports DevExpress.XtraReports.UI
Partial Public Class EICR_Report_26
    Inherits DevExpress.XtraReports.UI.XtraReport

    ''' <summary>
    ''' Because this field is named Color, an unqualified Color inside the class resolves to this
    ''' parameter, which is why the status colors are written as System.Drawing.Color.
    ''' </summary>
    Friend WithEvents Color As DevExpress.XtraReports.Parameters.Parameter
    Friend WithEvents XrLineUnsutisf1 As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents XrLineSatif1 As DevExpress.XtraReports.UI.XRLine
    ''' <summary>
    ''' Background is red when Status equals False and lime otherwise, matching whichever strike
    ''' pair is shown.
    ''' </summary>
    Friend WithEvents XrLabelS1 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel147 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel148 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel145 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel146 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel143 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel144 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel142 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel141 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel140 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel113 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel114 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel198 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel199 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel196 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel197 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel194 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel195 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel104 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel105 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel106 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel107 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel109 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel115 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel116 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel238 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel240 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel242 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel117 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel239 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel241 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel243 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel261 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel262 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel254 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel253 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel118 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel120 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel119 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel46 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel47 As DevExpress.XtraReports.UI.XRLabel

    '###########################################################################################################################################
    Private Sub XrLabel3_BeforePrint(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles XrLabel3.BeforePrint, XrLabel71.BeforePrint,
    XrLabel63.BeforePrint, XrLabel31.BeforePrint, XrLabel8.BeforePrint, XrLabel282.BeforePrint, XrLabel244.BeforePrint, XrLabel100.BeforePrint,
    XrLabel108.BeforePrint, XrLabel178.BeforePrint, XrLabel259.BeforePrint, XrLabel215.BeforePrint, XrLabel69.BeforePrint

        ' This is to change back color of the labels 
        Dim argb As Integer = CType(Parameters("Color").Value, Integer)
        ' FromArgb reads the integer as 32-bit ARGB with alpha in the top byte, so -65536
        ' (&HFFFF0000) gives opaque red, while 255 (&H000000FF) has alpha 0 and leaves the label
        ' transparent. CType throws InvalidCastException if a handled control is not an XRLabel.
        CType(sender, XRLabel).BackColor = System.Drawing.Color.FromArgb(argb)

    End Sub
    ''' <summary>
    ''' Every property is assigned on each call, so the result depends only on the current parameter
    ''' values and not on what an earlier print left behind.
    ''' </summary>
    Private Sub EICR_Report_BeforePrint(sender As Object, e As System.ComponentModel.CancelEventArgs)

        ' Value is an Object and is converted to Boolean at run time; both limitation labels
        ' always share one setting, and a value that cannot convert throws InvalidCastException.
        XrLabelLim1.Visible = Parameters("LimDetails").Value
        XrLabelLim2.Visible = Parameters("LimDetails").Value

        ' Any Status value that does not equal False, including True, takes the Else branch.
        If Parameters("Status").Value = False Then
            ' Each branch hides one strike pair and shows the other, so the untaken branch
            ' leaves its strikes on the page on every print.
            XrLineUnsutisf1.Visible = False
            XrLineUnsutisf2.Visible = False
            XrLineSatif1.Visible = True
            XrLineSatif2.Visible = True
            ' S1 and S2 always receive the same color, overriding whatever background they had
            ' before this method ran.
            XrLabelS1.BackColor = System.Drawing.Color.Red
            XrLabelS2.BackColor = System.Drawing.Color.Red
        Else
            XrLineSatif1.Visible = False
            XrLineSatif2.Visible = False
            XrLineUnsutisf1.Visible = True
            XrLineUnsutisf2.Visible = True
            XrLabelS1.BackColor = System.Drawing.Color.Lime
            XrLabelS2.BackColor = System.Drawing.Color.Lime
        End If



    End Sub

    '###########################################################################################################################################
End Class
