' Declares the layout controls of a DevExpress report as fields of a partial class derived from
' XtraReport: its detail and margin bands, an object data source, panels holding labels and
' picture boxes, and a report parameter. Each field is Nothing until a control is assigned to it.
' Because every field is declared WithEvents, any method that names one in a Handles clause is
' attached when a control is assigned to that field and detached when the field is reassigned.
Imports DevExpress.XtraReports.UI

Partial Public Class FireAlarm10_Dwelling_Report
  Inherits DevExpress.XtraReports.UI.XtraReport

  ''' <summary>
  ''' The detail band is printed once for each record the report's data source supplies, so controls
  ''' placed in it repeat per row.
  ''' </summary>
  Friend WithEvents Detail As DetailBand
  Friend WithEvents TopMargin As TopMarginBand
  Friend WithEvents BottomMargin As BottomMarginBand
  ''' <summary>
  ''' An ObjectDataSource lets the report read its records from .NET objects instead of a database
  ''' connection.
  ''' </summary>
  Friend WithEvents ObjectDataSource1 As DevExpress.DataAccess.ObjectBinding.ObjectDataSource
  Friend WithEvents XrPanel1 As DevExpress.XtraReports.UI.XRPanel
  Friend WithEvents XrLabel81 As DevExpress.XtraReports.UI.XRLabel
  Friend WithEvents XrLabel82 As DevExpress.XtraReports.UI.XRLabel
  Friend WithEvents XrLabel4 As DevExpress.XtraReports.UI.XRLabel
  Friend WithEvents XrLabel5 As DevExpress.XtraReports.UI.XRLabel
  Friend WithEvents XrLabel3 As DevExpress.XtraReports.UI.XRLabel
  ''' <summary>
  ''' The Imports line makes the short XRLabel, XRPanel and XRPictureBox names the same types as the
  ''' fully qualified declarations above, so either form can be used.
  ''' </summary>
  Friend WithEvents XrLabel2 As XRLabel
  Friend WithEvents XrLabel1 As XRLabel
  Friend WithEvents XrLabel21 As XRLabel
  Friend WithEvents XrLabel18 As DevExpress.XtraReports.UI.XRLabel
  Friend WithEvents XrPictureBox1 As DevExpress.XtraReports.UI.XRPictureBox
  Friend WithEvents XrPictureBoxGB As DevExpress.XtraReports.UI.XRPictureBox
  Friend WithEvents XrLabel20 As DevExpress.XtraReports.UI.XRLabel
  ''' <summary>
  ''' Inside this class the name Color resolves to this Parameter field, so the System.Drawing.Color
  ''' structure must be written fully qualified here.
  ''' </summary>
  Friend WithEvents Color As DevExpress.XtraReports.Parameters.Parameter
  Friend WithEvents XrPanel4 As XRPanel
  Friend WithEvents XrLabel53 As XRLabel
  Friend WithEvents XrLabel54 As XRLabel
  Friend WithEvents XrLabel89 As XRLabel
  Friend WithEvents XrPanel5 As XRPanel
  Friend WithEvents XrPictureBox2 As XRPictureBox
  Friend WithEvents XrLabel64 As XRLabel
  Friend WithEvents XrLabel62 As XRLabel
  Friend WithEvents XrLabel61 As XRLabel
  Friend WithEvents XrLabel60 As XRLabel
  Friend WithEvents XrLabel59 As XRLabel
  Friend WithEvents XrLabel58 As XRLabel
  Friend WithEvents XrLabel57 As XRLabel
  Friend WithEvents XrLabel51 As XRLabel
  Friend WithEvents XrLabel52 As XRLabel
  Friend WithEvents XrPanel6 As XRPanel
  Friend WithEvents XrLabel73 As XRLabel
  Friend WithEvents XrLabel74 As XRLabel
  Friend WithEvents XrLabel65 As XRLabel
  Friend WithEvents XrLabel66 As XRLabel
  Friend WithEvents XrLabel67 As XRLabel
  Friend WithEvents XrLabel68 As XRLabel
  Friend WithEvents XrLabel69 As XRLabel
  Friend WithEvents XrLabel70 As XRLabel
  Friend WithEvents XrLabel71 As XRLabel
  Friend WithEvents XrLabel72 As XRLabel
  Friend WithEvents XrLabel76 As XRLabel
  Friend WithEvents XrPanel2 As XRPanel
  Friend WithEvents XrLabel8 As XRLabel
  Friend WithEvents XrLabel9 As XRLabel
  Friend WithEvents XrLabel10 As XRLabel
  Friend WithEvents XrLabel11 As XRLabel
  Friend WithEvents XrLabel12 As XRLabel
  Friend WithEvents XrLabel56 As XRLabel
  Friend WithEvents XrPanel3 As XRPanel
  Friend WithEvents XrLabel26 As XRLabel
  Friend WithEvents XrLabel22 As XRLabel
  Friend WithEvents XrLabel19 As XRLabel
  Friend WithEvents XrLabel17 As XRLabel
  Friend WithEvents XrLabel16 As XRLabel
  Friend WithEvents XrLabel15 As XRLabel
  Friend WithEvents XrLabel14 As XRLabel
  Friend WithEvents XrLabel13 As XRLabel
  Friend WithEvents XrLabel6 As XRLabel
  Friend WithEvents XrLabel7 As XRLabel
  Friend WithEvents XrLabel23 As XRLabel
  Friend WithEvents XrLabel24 As XRLabel
End Class
