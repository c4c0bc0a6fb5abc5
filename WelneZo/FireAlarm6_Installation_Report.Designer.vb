Imports DevExpress.DataAccess.ObjectBinding
Imports DevExpress.XtraReports.Parameters
Imports DevExpress.XtraReports.UI


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FireAlarm6_Installation_Report
    Inherits DevExpress.XtraReports.UI.XtraReport

    Public Sub New()
        InitializeComponent()
    End Sub

    'XtraReport overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Report Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents TopMargin As DevExpress.XtraReports.UI.TopMarginBand
    Friend WithEvents BottomMargin As DevExpress.XtraReports.UI.BottomMarginBand
    Friend WithEvents ObjectDataSource1 As ObjectDataSource
    Friend WithEvents XrPanel1 As XRPanel
    Friend WithEvents XrLabel81 As XRLabel
    Friend WithEvents XrLabel82 As XRLabel
    Friend WithEvents XrLabel4 As XRLabel
    Friend WithEvents XrLabel5 As XRLabel
    Friend WithEvents XrLabel3 As XRLabel
    Friend WithEvents XrLabel2 As XRLabel
    Friend WithEvents XrLabel1 As XRLabel
    Friend WithEvents XrLabel21 As XRLabel
    Friend WithEvents XrLabel18 As XRLabel
    Friend WithEvents XrPictureBox1 As XRPictureBox
    Friend WithEvents XrPictureBoxGB As XRPictureBox
    Friend WithEvents XrLabel20 As XRLabel
    Friend WithEvents Color As Parameter
    Friend WithEvents XrPanel2 As XRPanel
    Friend WithEvents XrLabel6 As XRLabel
    Friend WithEvents XrLabel7 As XRLabel
    Friend WithEvents XrLabel8 As XRLabel
    Friend WithEvents XrLabel9 As XRLabel
    Friend WithEvents XrLabel10 As XRLabel
    Friend WithEvents XrLabel11 As XRLabel
    Friend WithEvents XrLabel12 As XRLabel
    Friend WithEvents XrLabel22 As XRLabel
    Friend WithEvents XrLabel19 As XRLabel
    Friend WithEvents XrLabel17 As XRLabel
    Friend WithEvents XrLabel16 As XRLabel
    Friend WithEvents XrLabel15 As XRLabel
    Friend WithEvents XrLabel14 As XRLabel
    Friend WithEvents XrLabel13 As XRLabel
    Friend WithEvents XrPanel3 As XRPanel
    Friend WithEvents XrLabel25 As XRLabel
    Friend WithEvents XrLabel28 As XRLabel
    Friend WithEvents XrLabel34 As XRLabel
    Friend WithEvents XrPanel4 As XRPanel
    Friend WithEvents XrLabel50 As XRLabel
    Friend WithEvents XrLabel53 As XRLabel
    Friend WithEvents XrLabel54 As XRLabel
    Friend WithEvents XrPanel5 As XRPanel
    Friend WithEvents XrLabel49 As XRLabel
    Friend WithEvents XrLabel51 As XRLabel
    Friend WithEvents XrLabel52 As XRLabel
    Friend WithEvents XrLabel55 As XRLabel
    Friend WithEvents XrLabel56 As XRLabel
    Friend WithEvents XrLabel62 As XRLabel
    Friend WithEvents XrLabel61 As XRLabel
    Friend WithEvents XrLabel60 As XRLabel
    Friend WithEvents XrLabel59 As XRLabel
    Friend WithEvents XrLabel58 As XRLabel
    Friend WithEvents XrLabel57 As XRLabel
    Friend WithEvents XrLabel64 As XRLabel
    Friend WithEvents XrPanel6 As XRPanel
    Friend WithEvents XrLabel65 As XRLabel
    Friend WithEvents XrLabel66 As XRLabel
    Friend WithEvents XrLabel67 As XRLabel
    Friend WithEvents XrLabel68 As XRLabel
    Friend WithEvents XrLabel69 As XRLabel
    Friend WithEvents XrLabel70 As XRLabel
    Friend WithEvents XrLabel71 As XRLabel
    Friend WithEvents XrLabel72 As XRLabel
    Friend WithEvents XrLabel76 As XRLabel
    Friend WithEvents XrLabel73 As XRLabel
    Friend WithEvents XrLabel74 As XRLabel
    Friend WithEvents XrPictureBox2 As XRPictureBox
    Friend WithEvents XrLabel89 As XRLabel
    Friend WithEvents XrPanel7 As XRPanel
    Friend WithEvents XrLabel23 As XRLabel
    Friend WithEvents XrLabel24 As XRLabel
    Friend WithEvents XrLabel26 As XRLabel
    Friend WithEvents XrLabel27 As XRLabel
    Friend WithEvents XrLabel46 As XRLabel
    Friend WithEvents XrLabel45 As XRLabel
    Friend WithEvents XrLabel35 As XRLabel
    Friend WithEvents XrLabel36 As XRLabel
    Friend WithEvents XrLabel42 As XRLabel
    Friend WithEvents XrLabel43 As XRLabel
    Friend WithEvents XrLabel44 As XRLabel
    Friend WithEvents XrLabel37 As XRLabel
    Friend WithEvents XrLabel38 As XRLabel
    Friend WithEvents XrLabel39 As XRLabel
    Friend WithEvents XrLabel40 As XRLabel
    Friend WithEvents XrLabel41 As XRLabel
    Friend WithEvents XrLabel32 As XRLabel
    Friend WithEvents XrLabel33 As XRLabel
    Friend WithEvents XrLabel30 As XRLabel
    Friend WithEvents XrLabel31 As XRLabel
    Friend WithEvents XrLabel29 As XRLabel
    Friend WithEvents XrLabel47 As XRLabel
End Class
