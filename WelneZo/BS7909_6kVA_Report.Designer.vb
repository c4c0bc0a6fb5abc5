<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BS7909_6kVA_Report
    Inherits DevExpress.XtraReports.UI.XtraReport

    'XtraReport overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the XtraReport Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the XtraReport Designer
    'It can be modified using the XtraReport Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BS7909_6kVA_Report))
        TopMargin = New DevExpress.XtraReports.UI.TopMarginBand()
        BottomMargin = New DevExpress.XtraReports.UI.BottomMarginBand()
        Detail = New DevExpress.XtraReports.UI.DetailBand()
        XrPanel2 = New DevExpress.XtraReports.UI.XRPanel()
        XrPictureBox2 = New DevExpress.XtraReports.UI.XRPictureBox()
        XrLabel26 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel29 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel24 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel12 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel22 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel6 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel7 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel8 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel9 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel10 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel11 = New DevExpress.XtraReports.UI.XRLabel()
        XrPanel4 = New DevExpress.XtraReports.UI.XRPanel()
        XrCheckBox15 = New DevExpress.XtraReports.UI.XRCheckBox()
        XrCheckBox16 = New DevExpress.XtraReports.UI.XRCheckBox()
        XrCheckBox11 = New DevExpress.XtraReports.UI.XRCheckBox()
        XrCheckBox12 = New DevExpress.XtraReports.UI.XRCheckBox()
        XrCheckBox13 = New DevExpress.XtraReports.UI.XRCheckBox()
        XrCheckBox14 = New DevExpress.XtraReports.UI.XRCheckBox()
        XrCheckBox9 = New DevExpress.XtraReports.UI.XRCheckBox()
        XrCheckBox10 = New DevExpress.XtraReports.UI.XRCheckBox()
        XrCheckBox7 = New DevExpress.XtraReports.UI.XRCheckBox()
        XrCheckBox8 = New DevExpress.XtraReports.UI.XRCheckBox()
        XrLabel19 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel17 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel16 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel13 = New DevExpress.XtraReports.UI.XRLabel()
        XrCheckBox5 = New DevExpress.XtraReports.UI.XRCheckBox()
        XrCheckBox6 = New DevExpress.XtraReports.UI.XRCheckBox()
        XrCheckBox3 = New DevExpress.XtraReports.UI.XRCheckBox()
        XrCheckBox4 = New DevExpress.XtraReports.UI.XRCheckBox()
        XrLabel36 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel46 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel49 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel50 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel23 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel27 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel28 = New DevExpress.XtraReports.UI.XRLabel()
        XrPanel1 = New DevExpress.XtraReports.UI.XRPanel()
        XrLabel30 = New DevExpress.XtraReports.UI.XRLabel()
        XrCheckBox17 = New DevExpress.XtraReports.UI.XRCheckBox()
        XrCheckBox18 = New DevExpress.XtraReports.UI.XRCheckBox()
        XrLabel25 = New DevExpress.XtraReports.UI.XRLabel()
        XrCheckBox2 = New DevExpress.XtraReports.UI.XRCheckBox()
        XrCheckBox1 = New DevExpress.XtraReports.UI.XRCheckBox()
        XrLabel4 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel5 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel14 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel15 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel81 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel82 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel3 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel2 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel1 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel20 = New DevExpress.XtraReports.UI.XRLabel()
        XrPictureBoxGB = New DevExpress.XtraReports.UI.XRPictureBox()
        XrPictureBox1 = New DevExpress.XtraReports.UI.XRPictureBox()
        XrLabel18 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel21 = New DevExpress.XtraReports.UI.XRLabel()
        ObjectDataSource1 = New DevExpress.DataAccess.ObjectBinding.ObjectDataSource(components)
        Color = New DevExpress.XtraReports.Parameters.Parameter()
        CType(ObjectDataSource1, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, ComponentModel.ISupportInitialize).BeginInit()
        ' 
        ' TopMargin
        ' 
        TopMargin.Dpi = 254F
        TopMargin.HeightF = 42.33333F
        TopMargin.Name = "TopMargin"
        ' 
        ' BottomMargin
        ' 
        BottomMargin.Dpi = 254F
        BottomMargin.HeightF = 338.6667F
        BottomMargin.Name = "BottomMargin"
        ' 
        ' Detail
        ' 
        Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrPanel2, XrPanel4, XrPanel1, XrLabel20, XrPictureBoxGB, XrPictureBox1, XrLabel18, XrLabel21})
        Detail.Dpi = 254F
        Detail.HeightF = 2442.104F
        Detail.Name = "Detail"
        ' 
        ' XrPanel2
        ' 
        XrPanel2.BackColor = System.Drawing.Color.FromArgb(CByte(218), CByte(218), CByte(218))
        XrPanel2.Borders = DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom
        XrPanel2.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrPictureBox2, XrLabel26, XrLabel29, XrLabel24, XrLabel12, XrLabel22, XrLabel6, XrLabel7, XrLabel8, XrLabel9, XrLabel10, XrLabel11})
        XrPanel2.Dpi = 254F
        XrPanel2.LocationFloat = New DevExpress.Utils.PointFloat(0F, 1638.248F)
        XrPanel2.Name = "XrPanel2"
        XrPanel2.SizeF = New SizeF(1909F, 797.3771F)
        XrPanel2.StylePriority.UseBackColor = False
        XrPanel2.StylePriority.UseBorders = False
        ' 
        ' XrPictureBox2
        ' 
        XrPictureBox2.BackColor = System.Drawing.Color.White
        XrPictureBox2.Dpi = 254F
        XrPictureBox2.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "ImageSource", "[_Use_Sign]")})
        XrPictureBox2.LocationFloat = New DevExpress.Utils.PointFloat(216.3649F, 566.0499F)
        XrPictureBox2.Name = "XrPictureBox2"
        XrPictureBox2.SizeF = New SizeF(689.411F, 133.4316F)
        XrPictureBox2.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage
        XrPictureBox2.StylePriority.UseBackColor = False
        ' 
        ' XrLabel26
        ' 
        XrLabel26.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel26.Dpi = 254F
        XrLabel26.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel26.LocationFloat = New DevExpress.Utils.PointFloat(10.02386F, 314.1135F)
        XrLabel26.Name = "XrLabel26"
        XrLabel26.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrLabel26.SizeF = New SizeF(345.9F, 58.42004F)
        XrLabel26.StylePriority.UseBorders = False
        XrLabel26.StylePriority.UseFont = False
        XrLabel26.StylePriority.UseTextAlignment = False
        XrLabel26.Text = "Responsibility on event:"
        XrLabel26.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel29
        ' 
        XrLabel29.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel29.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel29.Dpi = 254F
        XrLabel29.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Responsibility]")})
        XrLabel29.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        XrLabel29.LocationFloat = New DevExpress.Utils.PointFloat(368.6521F, 314.1135F)
        XrLabel29.Name = "XrLabel29"
        XrLabel29.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrLabel29.SizeF = New SizeF(1515.347F, 58.42004F)
        XrLabel29.StylePriority.UseBackColor = False
        XrLabel29.StylePriority.UseBorders = False
        XrLabel29.StylePriority.UseFont = False
        XrLabel29.StylePriority.UseTextAlignment = False
        XrLabel29.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel24
        ' 
        XrLabel24.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel24.Dpi = 254F
        XrLabel24.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel24.LocationFloat = New DevExpress.Utils.PointFloat(10.02386F, 566.0498F)
        XrLabel24.Name = "XrLabel24"
        XrLabel24.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrLabel24.SizeF = New SizeF(167.9164F, 58.41992F)
        XrLabel24.StylePriority.UseBorders = False
        XrLabel24.StylePriority.UseFont = False
        XrLabel24.StylePriority.UseTextAlignment = False
        XrLabel24.Text = "Signature:"
        XrLabel24.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel12
        ' 
        XrLabel12.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel12.Dpi = 254F
        XrLabel12.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel12.LocationFloat = New DevExpress.Utils.PointFloat(8.257975F, 396.2461F)
        XrLabel12.Name = "XrLabel12"
        XrLabel12.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrLabel12.SizeF = New SizeF(310.0203F, 58.42017F)
        XrLabel12.StylePriority.UseBorders = False
        XrLabel12.StylePriority.UseFont = False
        XrLabel12.StylePriority.UseTextAlignment = False
        XrLabel12.Text = "For and on behalf of:"
        XrLabel12.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel22
        ' 
        XrLabel22.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel22.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel22.Dpi = 254F
        XrLabel22.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[For_And_Behalf_Of]")})
        XrLabel22.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        XrLabel22.LocationFloat = New DevExpress.Utils.PointFloat(368.6521F, 396.2461F)
        XrLabel22.Name = "XrLabel22"
        XrLabel22.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrLabel22.SizeF = New SizeF(1516.611F, 58.41992F)
        XrLabel22.StylePriority.UseBackColor = False
        XrLabel22.StylePriority.UseBorders = False
        XrLabel22.StylePriority.UseFont = False
        XrLabel22.StylePriority.UseTextAlignment = False
        XrLabel22.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel6
        ' 
        XrLabel6.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel6.Dpi = 254F
        XrLabel6.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel6.LocationFloat = New DevExpress.Utils.PointFloat(10.02386F, 234.7384F)
        XrLabel6.Name = "XrLabel6"
        XrLabel6.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrLabel6.SizeF = New SizeF(125.6911F, 58.42004F)
        XrLabel6.StylePriority.UseBorders = False
        XrLabel6.StylePriority.UseFont = False
        XrLabel6.StylePriority.UseTextAlignment = False
        XrLabel6.Text = "Name:"
        XrLabel6.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel7
        ' 
        XrLabel7.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel7.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel7.Dpi = 254F
        XrLabel7.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Name]")})
        XrLabel7.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        XrLabel7.LocationFloat = New DevExpress.Utils.PointFloat(216.3649F, 234.738F)
        XrLabel7.Name = "XrLabel7"
        XrLabel7.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrLabel7.SizeF = New SizeF(1667.634F, 58.42004F)
        XrLabel7.StylePriority.UseBackColor = False
        XrLabel7.StylePriority.UseBorders = False
        XrLabel7.StylePriority.UseFont = False
        XrLabel7.StylePriority.UseTextAlignment = False
        XrLabel7.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel8
        ' 
        XrLabel8.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel8.Dpi = 254F
        XrLabel8.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel8.LocationFloat = New DevExpress.Utils.PointFloat(8.257975F, 475.8799F)
        XrLabel8.Name = "XrLabel8"
        XrLabel8.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrLabel8.SizeF = New SizeF(113.3783F, 58.41992F)
        XrLabel8.StylePriority.UseBorders = False
        XrLabel8.StylePriority.UseFont = False
        XrLabel8.StylePriority.UseTextAlignment = False
        XrLabel8.Text = "Date:"
        XrLabel8.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel9
        ' 
        XrLabel9.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel9.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel9.Dpi = 254F
        XrLabel9.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Part3_DateReport]")})
        XrLabel9.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        XrLabel9.LocationFloat = New DevExpress.Utils.PointFloat(216.3649F, 475.8798F)
        XrLabel9.Name = "XrLabel9"
        XrLabel9.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrLabel9.SizeF = New SizeF(278.3409F, 58.41986F)
        XrLabel9.StylePriority.UseBackColor = False
        XrLabel9.StylePriority.UseBorders = False
        XrLabel9.StylePriority.UseFont = False
        XrLabel9.StylePriority.UseTextAlignment = False
        XrLabel9.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel10
        ' 
        XrLabel10.BackColor = System.Drawing.Color.FromArgb(CByte(0), CByte(128), CByte(255))
        XrLabel10.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel10.Dpi = 254F
        XrLabel10.Font = New DevExpress.Drawing.DXFont("Arial", 10F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel10.ForeColor = System.Drawing.Color.White
        XrLabel10.LocationFloat = New DevExpress.Utils.PointFloat(0F, 0F)
        XrLabel10.Name = "XrLabel10"
        XrLabel10.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrLabel10.SizeF = New SizeF(1905.366F, 58.42004F)
        XrLabel10.StylePriority.UseBackColor = False
        XrLabel10.StylePriority.UseBorders = False
        XrLabel10.StylePriority.UseFont = False
        XrLabel10.StylePriority.UseForeColor = False
        XrLabel10.StylePriority.UseTextAlignment = False
        XrLabel10.Text = "Part 3: Declaration"
        XrLabel10.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel11
        ' 
        XrLabel11.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel11.Dpi = 254F
        XrLabel11.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel11.LocationFloat = New DevExpress.Utils.PointFloat(10.02377F, 68.79163F)
        XrLabel11.Name = "XrLabel11"
        XrLabel11.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrLabel11.SizeF = New SizeF(1883.722F, 111.3368F)
        XrLabel11.StylePriority.UseBorders = False
        XrLabel11.StylePriority.UseFont = False
        XrLabel11.StylePriority.UseTextAlignment = False
        XrLabel11.Text = resources.GetString("XrLabel11.Text")
        XrLabel11.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrPanel4
        ' 
        XrPanel4.BackColor = System.Drawing.Color.FromArgb(CByte(218), CByte(218), CByte(218))
        XrPanel4.Borders = DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom
        XrPanel4.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrCheckBox15, XrCheckBox16, XrCheckBox11, XrCheckBox12, XrCheckBox13, XrCheckBox14, XrCheckBox9, XrCheckBox10, XrCheckBox7, XrCheckBox8, XrLabel19, XrLabel17, XrLabel16, XrLabel13, XrCheckBox5, XrCheckBox6, XrCheckBox3, XrCheckBox4, XrLabel36, XrLabel46, XrLabel49, XrLabel50, XrLabel23, XrLabel27, XrLabel28})
        XrPanel4.Dpi = 254F
        XrPanel4.LocationFloat = New DevExpress.Utils.PointFloat(8.074442E-05F, 711.5176F)
        XrPanel4.Name = "XrPanel4"
        XrPanel4.SizeF = New SizeF(1909F, 908.2096F)
        XrPanel4.StylePriority.UseBackColor = False
        XrPanel4.StylePriority.UseBorders = False
        ' 
        ' XrCheckBox15
        ' 
        XrCheckBox15.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrCheckBox15.Dpi = 254F
        XrCheckBox15.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "CheckBoxState", " Not [Final_Circuits]")})
        XrCheckBox15.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        XrCheckBox15.GlyphOptions.Alignment = DevExpress.Utils.HorzAlignment.Far
        XrCheckBox15.LocationFloat = New DevExpress.Utils.PointFloat(1604.929F, 665.3744F)
        XrCheckBox15.Name = "XrCheckBox15"
        XrCheckBox15.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrCheckBox15.SizeF = New SizeF(161.396F, 58.41998F)
        XrCheckBox15.StylePriority.UseBorders = False
        XrCheckBox15.StylePriority.UseFont = False
        XrCheckBox15.Text = "No"
        ' 
        ' XrCheckBox16
        ' 
        XrCheckBox16.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrCheckBox16.Dpi = 254F
        XrCheckBox16.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "CheckBoxState", "[Final_Circuits]")})
        XrCheckBox16.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        XrCheckBox16.GlyphOptions.Alignment = DevExpress.Utils.HorzAlignment.Far
        XrCheckBox16.LocationFloat = New DevExpress.Utils.PointFloat(1313.887F, 665.3744F)
        XrCheckBox16.Name = "XrCheckBox16"
        XrCheckBox16.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrCheckBox16.SizeF = New SizeF(161.3959F, 58.41998F)
        XrCheckBox16.StylePriority.UseBorders = False
        XrCheckBox16.StylePriority.UseFont = False
        XrCheckBox16.Text = "Yes"
        ' 
        ' XrCheckBox11
        ' 
        XrCheckBox11.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrCheckBox11.Dpi = 254F
        XrCheckBox11.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "CheckBoxState", " Not [Visual_Inspection] ")})
        XrCheckBox11.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        XrCheckBox11.GlyphOptions.Alignment = DevExpress.Utils.HorzAlignment.Far
        XrCheckBox11.LocationFloat = New DevExpress.Utils.PointFloat(1604.929F, 551.3916F)
        XrCheckBox11.Name = "XrCheckBox11"
        XrCheckBox11.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrCheckBox11.SizeF = New SizeF(161.396F, 58.41998F)
        XrCheckBox11.StylePriority.UseBorders = False
        XrCheckBox11.StylePriority.UseFont = False
        XrCheckBox11.Text = "No"
        ' 
        ' XrCheckBox12
        ' 
        XrCheckBox12.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrCheckBox12.Dpi = 254F
        XrCheckBox12.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "CheckBoxState", "[Visual_Inspection]")})
        XrCheckBox12.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        XrCheckBox12.GlyphOptions.Alignment = DevExpress.Utils.HorzAlignment.Far
        XrCheckBox12.LocationFloat = New DevExpress.Utils.PointFloat(1313.887F, 551.3916F)
        XrCheckBox12.Name = "XrCheckBox12"
        XrCheckBox12.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrCheckBox12.SizeF = New SizeF(161.3959F, 58.41998F)
        XrCheckBox12.StylePriority.UseBorders = False
        XrCheckBox12.StylePriority.UseFont = False
        XrCheckBox12.Text = "Yes"
        ' 
        ' XrCheckBox13
        ' 
        XrCheckBox13.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrCheckBox13.Dpi = 254F
        XrCheckBox13.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "CheckBoxState", " Not [Correct_Polarity]")})
        XrCheckBox13.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        XrCheckBox13.GlyphOptions.Alignment = DevExpress.Utils.HorzAlignment.Far
        XrCheckBox13.LocationFloat = New DevExpress.Utils.PointFloat(1604.929F, 447.9926F)
        XrCheckBox13.Name = "XrCheckBox13"
        XrCheckBox13.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrCheckBox13.SizeF = New SizeF(161.396F, 58.41998F)
        XrCheckBox13.StylePriority.UseBorders = False
        XrCheckBox13.StylePriority.UseFont = False
        XrCheckBox13.Text = "No"
        ' 
        ' XrCheckBox14
        ' 
        XrCheckBox14.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrCheckBox14.Dpi = 254F
        XrCheckBox14.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "CheckBoxState", "[Correct_Polarity]")})
        XrCheckBox14.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        XrCheckBox14.GlyphOptions.Alignment = DevExpress.Utils.HorzAlignment.Far
        XrCheckBox14.LocationFloat = New DevExpress.Utils.PointFloat(1313.887F, 447.9926F)
        XrCheckBox14.Name = "XrCheckBox14"
        XrCheckBox14.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrCheckBox14.SizeF = New SizeF(161.3959F, 58.41998F)
        XrCheckBox14.StylePriority.UseBorders = False
        XrCheckBox14.StylePriority.UseFont = False
        XrCheckBox14.Text = "Yes"
        ' 
        ' XrCheckBox9
        ' 
        XrCheckBox9.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrCheckBox9.Dpi = 254F
        XrCheckBox9.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "CheckBoxState", " Not [Final_RCD]")})
        XrCheckBox9.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        XrCheckBox9.GlyphOptions.Alignment = DevExpress.Utils.HorzAlignment.Far
        XrCheckBox9.LocationFloat = New DevExpress.Utils.PointFloat(1604.929F, 355.1767F)
        XrCheckBox9.Name = "XrCheckBox9"
        XrCheckBox9.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrCheckBox9.SizeF = New SizeF(161.396F, 58.41998F)
        XrCheckBox9.StylePriority.UseBorders = False
        XrCheckBox9.StylePriority.UseFont = False
        XrCheckBox9.Text = "No"
        ' 
        ' XrCheckBox10
        ' 
        XrCheckBox10.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrCheckBox10.Dpi = 254F
        XrCheckBox10.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "CheckBoxState", "[Final_RCD]")})
        XrCheckBox10.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        XrCheckBox10.GlyphOptions.Alignment = DevExpress.Utils.HorzAlignment.Far
        XrCheckBox10.LocationFloat = New DevExpress.Utils.PointFloat(1313.887F, 355.1767F)
        XrCheckBox10.Name = "XrCheckBox10"
        XrCheckBox10.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrCheckBox10.SizeF = New SizeF(161.3959F, 58.41998F)
        XrCheckBox10.StylePriority.UseBorders = False
        XrCheckBox10.StylePriority.UseFont = False
        XrCheckBox10.Text = "Yes"
        ' 
        ' XrCheckBox7
        ' 
        XrCheckBox7.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrCheckBox7.Dpi = 254F
        XrCheckBox7.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "CheckBoxState", " Not [isRCD]")})
        XrCheckBox7.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        XrCheckBox7.GlyphOptions.Alignment = DevExpress.Utils.HorzAlignment.Far
        XrCheckBox7.LocationFloat = New DevExpress.Utils.PointFloat(1604.929F, 270.2985F)
        XrCheckBox7.Name = "XrCheckBox7"
        XrCheckBox7.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrCheckBox7.SizeF = New SizeF(161.396F, 58.41998F)
        XrCheckBox7.StylePriority.UseBorders = False
        XrCheckBox7.StylePriority.UseFont = False
        XrCheckBox7.Text = "No"
        ' 
        ' XrCheckBox8
        ' 
        XrCheckBox8.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrCheckBox8.Dpi = 254F
        XrCheckBox8.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "CheckBoxState", "[isRCD]")})
        XrCheckBox8.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        XrCheckBox8.GlyphOptions.Alignment = DevExpress.Utils.HorzAlignment.Far
        XrCheckBox8.LocationFloat = New DevExpress.Utils.PointFloat(1313.887F, 270.2985F)
        XrCheckBox8.Name = "XrCheckBox8"
        XrCheckBox8.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrCheckBox8.SizeF = New SizeF(161.3959F, 58.41998F)
        XrCheckBox8.StylePriority.UseBorders = False
        XrCheckBox8.StylePriority.UseFont = False
        XrCheckBox8.Text = "Yes"
        ' 
        ' XrLabel19
        ' 
        XrLabel19.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel19.Dpi = 254F
        XrLabel19.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        XrLabel19.LocationFloat = New DevExpress.Utils.PointFloat(10.02377F, 758.1902F)
        XrLabel19.Name = "XrLabel19"
        XrLabel19.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrLabel19.SizeF = New SizeF(1133.963F, 76.94104F)
        XrLabel19.StylePriority.UseBorders = False
        XrLabel19.StylePriority.UseFont = False
        XrLabel19.StylePriority.UseTextAlignment = False
        XrLabel19.Text = "11. Specify any deviations from BS 7909 or the design, or other significant infor" &
    "mation:"
        XrLabel19.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel17
        ' 
        XrLabel17.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel17.Dpi = 254F
        XrLabel17.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        XrLabel17.LocationFloat = New DevExpress.Utils.PointFloat(10.02377F, 665.3743F)
        XrLabel17.Name = "XrLabel17"
        XrLabel17.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrLabel17.SizeF = New SizeF(1237.584F, 76.94104F)
        XrLabel17.StylePriority.UseBorders = False
        XrLabel17.StylePriority.UseFont = False
        XrLabel17.StylePriority.UseTextAlignment = False
        XrLabel17.Text = "10. Has a selection of final circuits been checked for polarity and earth continu" &
    "ity? "
        XrLabel17.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel16
        ' 
        XrLabel16.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel16.Dpi = 254F
        XrLabel16.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        XrLabel16.LocationFloat = New DevExpress.Utils.PointFloat(10.02377F, 527.5792F)
        XrLabel16.Name = "XrLabel16"
        XrLabel16.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrLabel16.SizeF = New SizeF(1237.584F, 116.6285F)
        XrLabel16.StylePriority.UseBorders = False
        XrLabel16.StylePriority.UseFont = False
        XrLabel16.StylePriority.UseTextAlignment = False
        XrLabel16.Text = "9. Has the visual inspection been carried out to check that equipment and cables " &
    "are secure and safely positioned, connectors are fully mated and nothing has bee" &
    "n damaged during the fit-up?"
        XrLabel16.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel13
        ' 
        XrLabel13.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel13.Dpi = 254F
        XrLabel13.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        XrLabel13.LocationFloat = New DevExpress.Utils.PointFloat(8.257894F, 447.9927F)
        XrLabel13.Name = "XrLabel13"
        XrLabel13.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrLabel13.SizeF = New SizeF(1235.716F, 58.42004F)
        XrLabel13.StylePriority.UseBorders = False
        XrLabel13.StylePriority.UseFont = False
        XrLabel13.StylePriority.UseTextAlignment = False
        XrLabel13.Text = "8. Has the supply been checked to ensure correct polarity and earth continuity?"
        XrLabel13.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrCheckBox5
        ' 
        XrCheckBox5.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrCheckBox5.Dpi = 254F
        XrCheckBox5.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "CheckBoxState", "[isOther]")})
        XrCheckBox5.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        XrCheckBox5.LocationFloat = New DevExpress.Utils.PointFloat(721.1589F, 185.4203F)
        XrCheckBox5.Name = "XrCheckBox5"
        XrCheckBox5.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrCheckBox5.SizeF = New SizeF(140.2288F, 58.42004F)
        XrCheckBox5.StylePriority.UseBorders = False
        XrCheckBox5.StylePriority.UseFont = False
        XrCheckBox5.Text = "Other"
        ' 
        ' XrCheckBox6
        ' 
        XrCheckBox6.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrCheckBox6.Dpi = 254F
        XrCheckBox6.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "CheckBoxState", "[isMobileUnit]")})
        XrCheckBox6.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        XrCheckBox6.LocationFloat = New DevExpress.Utils.PointFloat(497.9466F, 185.4203F)
        XrCheckBox6.Name = "XrCheckBox6"
        XrCheckBox6.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrCheckBox6.SizeF = New SizeF(223.2124F, 58.41998F)
        XrCheckBox6.StylePriority.UseBorders = False
        XrCheckBox6.StylePriority.UseFont = False
        XrCheckBox6.Text = "Mobile units"
        ' 
        ' XrCheckBox3
        ' 
        XrCheckBox3.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrCheckBox3.Dpi = 254F
        XrCheckBox3.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "CheckBoxState", "[isCables]")})
        XrCheckBox3.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        XrCheckBox3.LocationFloat = New DevExpress.Utils.PointFloat(336.449F, 185.4199F)
        XrCheckBox3.Name = "XrCheckBox3"
        XrCheckBox3.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrCheckBox3.SizeF = New SizeF(158.2566F, 58.42004F)
        XrCheckBox3.StylePriority.UseBorders = False
        XrCheckBox3.StylePriority.UseFont = False
        XrCheckBox3.Text = "Cables"
        ' 
        ' XrCheckBox4
        ' 
        XrCheckBox4.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrCheckBox4.Dpi = 254F
        XrCheckBox4.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "CheckBoxState", "[isPortable]")})
        XrCheckBox4.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        XrCheckBox4.LocationFloat = New DevExpress.Utils.PointFloat(10.02377F, 185.4199F)
        XrCheckBox4.Name = "XrCheckBox4"
        XrCheckBox4.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrCheckBox4.SizeF = New SizeF(324.1294F, 58.41986F)
        XrCheckBox4.StylePriority.UseBorders = False
        XrCheckBox4.StylePriority.UseFont = False
        XrCheckBox4.Text = "Portable equipment"
        ' 
        ' XrLabel36
        ' 
        XrLabel36.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel36.Dpi = 254F
        XrLabel36.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        XrLabel36.LocationFloat = New DevExpress.Utils.PointFloat(876.3433F, 185.4205F)
        XrLabel36.Name = "XrLabel36"
        XrLabel36.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrLabel36.SizeF = New SizeF(146.5796F, 58.41998F)
        XrLabel36.StylePriority.UseBorders = False
        XrLabel36.StylePriority.UseFont = False
        XrLabel36.StylePriority.UseTextAlignment = False
        XrLabel36.Text = "(Describe)"
        XrLabel36.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel46
        ' 
        XrLabel46.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel46.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel46.Dpi = 254F
        XrLabel46.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Equip_supplied]")})
        XrLabel46.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        XrLabel46.LocationFloat = New DevExpress.Utils.PointFloat(1022.923F, 185.4202F)
        XrLabel46.Name = "XrLabel46"
        XrLabel46.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrLabel46.SizeF = New SizeF(861.0764F, 58.42004F)
        XrLabel46.StylePriority.UseBackColor = False
        XrLabel46.StylePriority.UseBorders = False
        XrLabel46.StylePriority.UseFont = False
        XrLabel46.StylePriority.UseTextAlignment = False
        XrLabel46.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel49
        ' 
        XrLabel49.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel49.Dpi = 254F
        XrLabel49.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        XrLabel49.LocationFloat = New DevExpress.Utils.PointFloat(10.02377F, 355.1768F)
        XrLabel49.Name = "XrLabel49"
        XrLabel49.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrLabel49.SizeF = New SizeF(1237.584F, 76.94092F)
        XrLabel49.StylePriority.UseBorders = False
        XrLabel49.StylePriority.UseFont = False
        XrLabel49.StylePriority.UseTextAlignment = False
        XrLabel49.Text = "7. Are all final circuits protected by an RCD with an operating current (marked a" &
    "s I∆n on the RCD itself) of 30 mA (or 0.03 A)?"
        XrLabel49.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel50
        ' 
        XrLabel50.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel50.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel50.Dpi = 254F
        XrLabel50.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Deviations]")})
        XrLabel50.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        XrLabel50.LocationFloat = New DevExpress.Utils.PointFloat(21.76603F, 838.4424F)
        XrLabel50.Multiline = True
        XrLabel50.Name = "XrLabel50"
        XrLabel50.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrLabel50.SizeF = New SizeF(1862.233F, 58.42004F)
        XrLabel50.StylePriority.UseBackColor = False
        XrLabel50.StylePriority.UseBorders = False
        XrLabel50.StylePriority.UseFont = False
        XrLabel50.StylePriority.UseTextAlignment = False
        XrLabel50.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel23
        ' 
        XrLabel23.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel23.Dpi = 254F
        XrLabel23.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        XrLabel23.LocationFloat = New DevExpress.Utils.PointFloat(10.02369F, 270.2985F)
        XrLabel23.Name = "XrLabel23"
        XrLabel23.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrLabel23.SizeF = New SizeF(1234.053F, 58.41992F)
        XrLabel23.StylePriority.UseBorders = False
        XrLabel23.StylePriority.UseFont = False
        XrLabel23.StylePriority.UseTextAlignment = False
        XrLabel23.Text = "6. Have RCDs in distribution equipment been checked using the ‘T’ button? "
        XrLabel23.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel27
        ' 
        XrLabel27.BackColor = System.Drawing.Color.FromArgb(CByte(0), CByte(128), CByte(255))
        XrLabel27.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel27.Dpi = 254F
        XrLabel27.Font = New DevExpress.Drawing.DXFont("Arial", 10F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel27.ForeColor = System.Drawing.Color.White
        XrLabel27.LocationFloat = New DevExpress.Utils.PointFloat(0F, 0F)
        XrLabel27.Name = "XrLabel27"
        XrLabel27.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrLabel27.SizeF = New SizeF(1905.366F, 58.42004F)
        XrLabel27.StylePriority.UseBackColor = False
        XrLabel27.StylePriority.UseBorders = False
        XrLabel27.StylePriority.UseFont = False
        XrLabel27.StylePriority.UseForeColor = False
        XrLabel27.StylePriority.UseTextAlignment = False
        XrLabel27.Text = "Part 2: System details and checks "
        XrLabel27.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel28
        ' 
        XrLabel28.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel28.Dpi = 254F
        XrLabel28.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel28.LocationFloat = New DevExpress.Utils.PointFloat(10.02377F, 58.4201F)
        XrLabel28.Name = "XrLabel28"
        XrLabel28.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrLabel28.SizeF = New SizeF(1877.568F, 116.6284F)
        XrLabel28.StylePriority.UseBorders = False
        XrLabel28.StylePriority.UseFont = False
        XrLabel28.StylePriority.UseTextAlignment = False
        XrLabel28.Text = "5. Has all the equipment supplied been checked to ensure it is within a valid tes" &
    "t period? (Select appropriate boxes by double clicking on square and selecting ‘" &
    "checked’)"
        XrLabel28.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrPanel1
        ' 
        XrPanel1.BackColor = System.Drawing.Color.FromArgb(CByte(218), CByte(218), CByte(218))
        XrPanel1.Borders = DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom
        XrPanel1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel30, XrCheckBox17, XrCheckBox18, XrLabel25, XrCheckBox2, XrCheckBox1, XrLabel4, XrLabel5, XrLabel14, XrLabel15, XrLabel81, XrLabel82, XrLabel3, XrLabel2, XrLabel1})
        XrPanel1.Dpi = 254F
        XrPanel1.LocationFloat = New DevExpress.Utils.PointFloat(0F, 172.2439F)
        XrPanel1.Name = "XrPanel1"
        XrPanel1.SizeF = New SizeF(1909F, 512.8153F)
        XrPanel1.StylePriority.UseBackColor = False
        XrPanel1.StylePriority.UseBorders = False
        ' 
        ' XrLabel30
        ' 
        XrLabel30.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel30.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel30.Dpi = 254F
        XrLabel30.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Supply_Other]")})
        XrLabel30.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        XrLabel30.LocationFloat = New DevExpress.Utils.PointFloat(777.7713F, 345.8633F)
        XrLabel30.Name = "XrLabel30"
        XrLabel30.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrLabel30.SizeF = New SizeF(1106.228F, 58.42004F)
        XrLabel30.StylePriority.UseBackColor = False
        XrLabel30.StylePriority.UseBorders = False
        XrLabel30.StylePriority.UseFont = False
        XrLabel30.StylePriority.UseTextAlignment = False
        XrLabel30.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrCheckBox17
        ' 
        XrCheckBox17.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrCheckBox17.Dpi = 254F
        XrCheckBox17.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "CheckBoxState", "[WattsChecked]")})
        XrCheckBox17.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        XrCheckBox17.LocationFloat = New DevExpress.Utils.PointFloat(777.7712F, 429.3953F)
        XrCheckBox17.Name = "XrCheckBox17"
        XrCheckBox17.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrCheckBox17.SizeF = New SizeF(161.396F, 58.41998F)
        XrCheckBox17.StylePriority.UseBorders = False
        XrCheckBox17.StylePriority.UseFont = False
        XrCheckBox17.StylePriority.UseTextAlignment = False
        XrCheckBox17.Text = "Watts"
        ' 
        ' XrCheckBox18
        ' 
        XrCheckBox18.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrCheckBox18.Dpi = 254F
        XrCheckBox18.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "CheckBoxState", "[AmpsChecked]")})
        XrCheckBox18.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        XrCheckBox18.LocationFloat = New DevExpress.Utils.PointFloat(979.4323F, 429.3953F)
        XrCheckBox18.Name = "XrCheckBox18"
        XrCheckBox18.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrCheckBox18.SizeF = New SizeF(198.4374F, 58.41998F)
        XrCheckBox18.StylePriority.UseBorders = False
        XrCheckBox18.StylePriority.UseFont = False
        XrCheckBox18.StylePriority.UseTextAlignment = False
        XrCheckBox18.Text = "Amperes"
        XrCheckBox18.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel25
        ' 
        XrLabel25.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel25.Dpi = 254F
        XrLabel25.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel25.LocationFloat = New DevExpress.Utils.PointFloat(10.02377F, 429.3954F)
        XrLabel25.Name = "XrLabel25"
        XrLabel25.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrLabel25.SizeF = New SizeF(379.4124F, 58.41995F)
        XrLabel25.StylePriority.UseBorders = False
        XrLabel25.StylePriority.UseFont = False
        XrLabel25.StylePriority.UseTextAlignment = False
        XrLabel25.Text = "Maximum anticipated load: "
        XrLabel25.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrCheckBox2
        ' 
        XrCheckBox2.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrCheckBox2.Dpi = 254F
        XrCheckBox2.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "CheckBoxState", "[ifSupply_Other]")})
        XrCheckBox2.GlyphOptions.Alignment = DevExpress.Utils.HorzAlignment.Far
        XrCheckBox2.LocationFloat = New DevExpress.Utils.PointFloat(497.9467F, 345.8633F)
        XrCheckBox2.Name = "XrCheckBox2"
        XrCheckBox2.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrCheckBox2.SizeF = New SizeF(254F, 58.42F)
        XrCheckBox2.StylePriority.UseBorders = False
        XrCheckBox2.Text = "Other outlet"
        ' 
        ' XrCheckBox1
        ' 
        XrCheckBox1.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrCheckBox1.Dpi = 254F
        XrCheckBox1.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "CheckBoxState", "[Supply_Ring]")})
        XrCheckBox1.GlyphOptions.Alignment = DevExpress.Utils.HorzAlignment.Far
        XrCheckBox1.LocationFloat = New DevExpress.Utils.PointFloat(206.9047F, 345.8633F)
        XrCheckBox1.Name = "XrCheckBox1"
        XrCheckBox1.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrCheckBox1.SizeF = New SizeF(254F, 58.42F)
        XrCheckBox1.StylePriority.UseBorders = False
        XrCheckBox1.Text = "Ring main"
        ' 
        ' XrLabel4
        ' 
        XrLabel4.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel4.Dpi = 254F
        XrLabel4.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel4.LocationFloat = New DevExpress.Utils.PointFloat(10.02377F, 345.8633F)
        XrLabel4.Name = "XrLabel4"
        XrLabel4.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrLabel4.SizeF = New SizeF(164.2199F, 58.41995F)
        XrLabel4.StylePriority.UseBorders = False
        XrLabel4.StylePriority.UseFont = False
        XrLabel4.StylePriority.UseTextAlignment = False
        XrLabel4.Text = "4. Supply:"
        XrLabel4.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel5
        ' 
        XrLabel5.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel5.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel5.Dpi = 254F
        XrLabel5.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Max_Load]")})
        XrLabel5.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        XrLabel5.LocationFloat = New DevExpress.Utils.PointFloat(441.4028F, 429.3954F)
        XrLabel5.Name = "XrLabel5"
        XrLabel5.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrLabel5.SizeF = New SizeF(262.613F, 58.42004F)
        XrLabel5.StylePriority.UseBackColor = False
        XrLabel5.StylePriority.UseBorders = False
        XrLabel5.StylePriority.UseFont = False
        XrLabel5.StylePriority.UseTextAlignment = False
        XrLabel5.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel14
        ' 
        XrLabel14.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel14.Dpi = 254F
        XrLabel14.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel14.LocationFloat = New DevExpress.Utils.PointFloat(10.02377F, 164.0415F)
        XrLabel14.Name = "XrLabel14"
        XrLabel14.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrLabel14.SizeF = New SizeF(305.329F, 58.42F)
        XrLabel14.StylePriority.UseBorders = False
        XrLabel14.StylePriority.UseFont = False
        XrLabel14.StylePriority.UseTextAlignment = False
        XrLabel14.Text = "2. Location or venue:"
        XrLabel14.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel15
        ' 
        XrLabel15.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel15.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel15.Dpi = 254F
        XrLabel15.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Location]")})
        XrLabel15.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        XrLabel15.LocationFloat = New DevExpress.Utils.PointFloat(336.4491F, 164.0415F)
        XrLabel15.Name = "XrLabel15"
        XrLabel15.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrLabel15.SizeF = New SizeF(1547.551F, 58.42004F)
        XrLabel15.StylePriority.UseBackColor = False
        XrLabel15.StylePriority.UseBorders = False
        XrLabel15.StylePriority.UseFont = False
        XrLabel15.StylePriority.UseTextAlignment = False
        XrLabel15.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel81
        ' 
        XrLabel81.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel81.Dpi = 254F
        XrLabel81.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel81.LocationFloat = New DevExpress.Utils.PointFloat(10.02377F, 250.6134F)
        XrLabel81.Name = "XrLabel81"
        XrLabel81.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrLabel81.SizeF = New SizeF(418.22F, 58.41995F)
        XrLabel81.StylePriority.UseBorders = False
        XrLabel81.StylePriority.UseFont = False
        XrLabel81.StylePriority.UseTextAlignment = False
        XrLabel81.Text = "3. Date of inspection and test:"
        XrLabel81.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel82
        ' 
        XrLabel82.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel82.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel82.Dpi = 254F
        XrLabel82.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Date_Of_Inspection]")})
        XrLabel82.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        XrLabel82.LocationFloat = New DevExpress.Utils.PointFloat(441.4028F, 250.6134F)
        XrLabel82.Name = "XrLabel82"
        XrLabel82.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrLabel82.SizeF = New SizeF(1442.598F, 58.42007F)
        XrLabel82.StylePriority.UseBackColor = False
        XrLabel82.StylePriority.UseBorders = False
        XrLabel82.StylePriority.UseFont = False
        XrLabel82.StylePriority.UseTextAlignment = False
        XrLabel82.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel3
        ' 
        XrLabel3.BackColor = System.Drawing.Color.FromArgb(CByte(0), CByte(128), CByte(255))
        XrLabel3.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel3.Dpi = 254F
        XrLabel3.Font = New DevExpress.Drawing.DXFont("Arial", 10F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel3.ForeColor = System.Drawing.Color.White
        XrLabel3.LocationFloat = New DevExpress.Utils.PointFloat(0F, 0F)
        XrLabel3.Name = "XrLabel3"
        XrLabel3.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrLabel3.SizeF = New SizeF(1909F, 58.42F)
        XrLabel3.StylePriority.UseBackColor = False
        XrLabel3.StylePriority.UseBorders = False
        XrLabel3.StylePriority.UseFont = False
        XrLabel3.StylePriority.UseForeColor = False
        XrLabel3.StylePriority.UseTextAlignment = False
        XrLabel3.Text = "Part 1: Description of the activity being covered and supply characteristics "
        XrLabel3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel2
        ' 
        XrLabel2.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel2.Dpi = 254F
        XrLabel2.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel2.LocationFloat = New DevExpress.Utils.PointFloat(10.02377F, 82.02068F)
        XrLabel2.Name = "XrLabel2"
        XrLabel2.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrLabel2.SizeF = New SizeF(228.5999F, 58.42F)
        XrLabel2.StylePriority.UseBorders = False
        XrLabel2.StylePriority.UseFont = False
        XrLabel2.StylePriority.UseTextAlignment = False
        XrLabel2.Text = "1. Event:"
        XrLabel2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel1
        ' 
        XrLabel1.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel1.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel1.Dpi = 254F
        XrLabel1.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[BS7909_6kVA_Event]")})
        XrLabel1.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        XrLabel1.LocationFloat = New DevExpress.Utils.PointFloat(335.1412F, 82.02068F)
        XrLabel1.Name = "XrLabel1"
        XrLabel1.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrLabel1.SizeF = New SizeF(1548.859F, 58.42004F)
        XrLabel1.StylePriority.UseBackColor = False
        XrLabel1.StylePriority.UseBorders = False
        XrLabel1.StylePriority.UseFont = False
        XrLabel1.StylePriority.UseTextAlignment = False
        XrLabel1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel20
        ' 
        XrLabel20.BackColor = System.Drawing.Color.Silver
        XrLabel20.Borders = DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom
        XrLabel20.Dpi = 254F
        XrLabel20.Font = New DevExpress.Drawing.DXFont("Arial", 9F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel20.LocationFloat = New DevExpress.Utils.PointFloat(938.877F, 101.6F)
        XrLabel20.Multiline = True
        XrLabel20.Name = "XrLabel20"
        XrLabel20.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrLabel20.SizeF = New SizeF(960.1212F, 60.96F)
        XrLabel20.StylePriority.UseBackColor = False
        XrLabel20.StylePriority.UseBorders = False
        XrLabel20.StylePriority.UseFont = False
        XrLabel20.StylePriority.UseTextAlignment = False
        XrLabel20.Text = "Certificate Reference:"
        XrLabel20.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrPictureBoxGB
        ' 
        XrPictureBoxGB.Dpi = 254F
        XrPictureBoxGB.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "ImageSource", "[LogoShceme]")})
        XrPictureBoxGB.LocationFloat = New DevExpress.Utils.PointFloat(505.5954F, 7.143742F)
        XrPictureBoxGB.Name = "XrPictureBoxGB"
        XrPictureBoxGB.SizeF = New SizeF(396.24F, 162.56F)
        XrPictureBoxGB.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage
        ' 
        ' XrPictureBox1
        ' 
        XrPictureBox1.Dpi = 254F
        XrPictureBox1.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "ImageSource", "[Logo]")})
        XrPictureBox1.LocationFloat = New DevExpress.Utils.PointFloat(0F, 7.14375F)
        XrPictureBox1.Name = "XrPictureBox1"
        XrPictureBox1.SizeF = New SizeF(469.9F, 162.56F)
        XrPictureBox1.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage
        ' 
        ' XrLabel18
        ' 
        XrLabel18.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel18.Dpi = 254F
        XrLabel18.Font = New DevExpress.Drawing.DXFont("Arial", 12F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel18.LocationFloat = New DevExpress.Utils.PointFloat(938.877F, 0F)
        XrLabel18.Multiline = True
        XrLabel18.Name = "XrLabel18"
        XrLabel18.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrLabel18.SizeF = New SizeF(957.7112F, 101.6F)
        XrLabel18.StylePriority.UseBorders = False
        XrLabel18.StylePriority.UseFont = False
        XrLabel18.StylePriority.UseTextAlignment = False
        XrLabel18.Text = "ELECTRICAL ASSESSMENT CERTIFICATE"
        XrLabel18.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        ' 
        ' XrLabel21
        ' 
        XrLabel21.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel21.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel21.Dpi = 254F
        XrLabel21.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[CertificateNumber]")})
        XrLabel21.Font = New DevExpress.Drawing.DXFont("Arial", 9F)
        XrLabel21.LocationFloat = New DevExpress.Utils.PointFloat(1289.397F, 109.2201F)
        XrLabel21.Name = "XrLabel21"
        XrLabel21.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrLabel21.SizeF = New SizeF(601.9797F, 43.17995F)
        XrLabel21.StylePriority.UseBackColor = False
        XrLabel21.StylePriority.UseBorders = False
        XrLabel21.StylePriority.UseFont = False
        XrLabel21.StylePriority.UseTextAlignment = False
        XrLabel21.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' ObjectDataSource1
        ' 
        ObjectDataSource1.DataSource = GetType(ElectricalOMCommon.BS7909_6kVA)
        ObjectDataSource1.Name = "ObjectDataSource1"
        ' 
        ' Color
        ' 
        Color.Description = "Color"
        Color.Name = "Color"
        Color.Type = GetType(Integer)
        Color.ValueInfo = "0"
        Color.Visible = False
        ' 
        ' BS7909_6kVA_Report
        ' 
        Bands.AddRange(New DevExpress.XtraReports.UI.Band() {TopMargin, BottomMargin, Detail})
        ComponentStorage.AddRange(New ComponentModel.IComponent() {ObjectDataSource1})
        DataSource = ObjectDataSource1
        Dpi = 254F
        Font = New DevExpress.Drawing.DXFont("Arial", 9.75F)
        Margins = New DevExpress.Drawing.DXMargins(98F, 93F, 42.33333F, 338.6667F)
        PageHeight = 2970
        PageWidth = 2100
        PaperKind = DevExpress.Drawing.Printing.DXPaperKind.A4
        ParameterPanelLayoutItems.AddRange(New DevExpress.XtraReports.Parameters.ParameterPanelLayoutItem() {New DevExpress.XtraReports.Parameters.ParameterLayoutItem(Color, DevExpress.XtraReports.Parameters.Orientation.Horizontal)})
        Parameters.AddRange(New DevExpress.XtraReports.Parameters.Parameter() {Color})
        ReportUnit = DevExpress.XtraReports.UI.ReportUnit.TenthsOfAMillimeter
        SnapGridSize = 25F
        Version = "24.1"
        CType(ObjectDataSource1, ComponentModel.ISupportInitialize).EndInit()
        CType(Me, ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Private WithEvents TopMargin As DevExpress.XtraReports.UI.TopMarginBand
    Private WithEvents BottomMargin As DevExpress.XtraReports.UI.BottomMarginBand
    Private WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents XrLabel20 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrPictureBoxGB As DevExpress.XtraReports.UI.XRPictureBox
    Friend WithEvents XrPictureBox1 As DevExpress.XtraReports.UI.XRPictureBox
    Friend WithEvents XrLabel18 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel21 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrPanel1 As DevExpress.XtraReports.UI.XRPanel
    Friend WithEvents XrLabel81 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel82 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel3 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel2 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel1 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrPanel4 As DevExpress.XtraReports.UI.XRPanel
    Friend WithEvents XrLabel36 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel46 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel49 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel50 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel23 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel27 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel28 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrPanel2 As DevExpress.XtraReports.UI.XRPanel
    Friend WithEvents XrLabel6 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel7 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel8 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel9 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel10 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel11 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel4 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel5 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel14 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel15 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrCheckBox2 As DevExpress.XtraReports.UI.XRCheckBox
    Private WithEvents XrCheckBox1 As DevExpress.XtraReports.UI.XRCheckBox
    Private WithEvents XrCheckBox5 As DevExpress.XtraReports.UI.XRCheckBox
    Private WithEvents XrCheckBox6 As DevExpress.XtraReports.UI.XRCheckBox
    Private WithEvents XrCheckBox3 As DevExpress.XtraReports.UI.XRCheckBox
    Private WithEvents XrCheckBox4 As DevExpress.XtraReports.UI.XRCheckBox
    Friend WithEvents XrLabel16 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel13 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel19 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel17 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel12 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel22 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel24 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrCheckBox9 As DevExpress.XtraReports.UI.XRCheckBox
    Private WithEvents XrCheckBox10 As DevExpress.XtraReports.UI.XRCheckBox
    Private WithEvents XrCheckBox7 As DevExpress.XtraReports.UI.XRCheckBox
    Private WithEvents XrCheckBox8 As DevExpress.XtraReports.UI.XRCheckBox
    Friend WithEvents XrLabel26 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel29 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrCheckBox15 As DevExpress.XtraReports.UI.XRCheckBox
    Private WithEvents XrCheckBox16 As DevExpress.XtraReports.UI.XRCheckBox
    Private WithEvents XrCheckBox11 As DevExpress.XtraReports.UI.XRCheckBox
    Private WithEvents XrCheckBox12 As DevExpress.XtraReports.UI.XRCheckBox
    Private WithEvents XrCheckBox13 As DevExpress.XtraReports.UI.XRCheckBox
    Private WithEvents XrCheckBox14 As DevExpress.XtraReports.UI.XRCheckBox
    Private WithEvents ObjectDataSource1 As DevExpress.DataAccess.ObjectBinding.ObjectDataSource
    Private WithEvents Color As DevExpress.XtraReports.Parameters.Parameter
    Private WithEvents XrPictureBox2 As DevExpress.XtraReports.UI.XRPictureBox
    Friend WithEvents XrLabel25 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrCheckBox17 As DevExpress.XtraReports.UI.XRCheckBox
    Private WithEvents XrCheckBox18 As DevExpress.XtraReports.UI.XRCheckBox
    Friend WithEvents XrLabel30 As DevExpress.XtraReports.UI.XRLabel
End Class
