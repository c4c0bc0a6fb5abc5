' Builds the dwelling fire alarm report in code: a header of logos, title and certificate number,
' then grey sections stacked down the detail band. Each section takes StartPanel, then its rows,
' then EndPanel. StartPanel sets the shared _panel and resets _y, Row places a caption and a bound
' value at _y and moves it down, and EndPanel sizes the panel and advances _top. The detail band's
' height is the final _top.
Imports DevExpress.XtraReports.UI

Partial Public Class FireAlarm10_Dwelling_Report

    ' The report's designer layout is not in the sources. It is written plainly from the controls
    ' the class declares, which the installation certificate's report (FireAlarm6_Installation_Report)
    ' holds under the same names: their captions and bindings are taken from there. The dwelling
    ' certificate has no Specs, so the specification lists the certificate's own entries (system
    ' grade and category, commissioning, instructions), a caption and a value each, as
    ' CertificateFieldsReport lists them; the controls for Specs (XrLabel23, XrLabel26), the lost
    ' declaration text (XrLabel52) and the copyright line (XrLabel89) are not placed.

    Private Const PageBodyWidth As Single = 747
    ''' <summary>
    ''' Top of the next section in the detail band; it starts at 70, below the header.
    ''' </summary>
    Private _top As Single
    Private _panel As XRPanel
    Private _y As Single

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Detail = New DetailBand
        TopMargin = New TopMarginBand With {.HeightF = 26}
        BottomMargin = New BottomMarginBand With {.HeightF = 36}
        Color = New DevExpress.XtraReports.Parameters.Parameter With {.Name = "Color", .Description = "Color", .Type = GetType(Integer), .Value = 0, .Visible = False}

        XrPictureBox1 = New XRPictureBox With {.BoundsF = New RectangleF(0, 0, 150, 64), .Sizing = DevExpress.XtraPrinting.ImageSizeMode.ZoomImage}
        XrPictureBox1.ExpressionBindings.Add(New ExpressionBinding("BeforePrint", "ImageSource", "[Logo]"))
        XrPictureBoxGB = New XRPictureBox With {.BoundsF = New RectangleF(160, 0, 100, 64), .Sizing = DevExpress.XtraPrinting.ImageSizeMode.ZoomImage}
        XrPictureBoxGB.ExpressionBindings.Add(New ExpressionBinding("BeforePrint", "ImageSource", "[LogoShceme]"))
        XrLabel18 = New XRLabel With {.Text = "FIRE DETECTION AND ALARM SYSTEM" & vbCrLf & "DWELLINGS", .Multiline = True, .BoundsF = New RectangleF(370, 0, 377, 38),
            .Font = New DevExpress.Drawing.DXFont("Arial", 11, DevExpress.Drawing.DXFontStyle.Bold), .TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight}
        XrLabel20 = New XRLabel With {.Text = "Certificate Reference:", .BoundsF = New RectangleF(370, 40, 189, 24), .Borders = DevExpress.XtraPrinting.BorderSide.All}
        XrLabel21 = New XRLabel With {.BoundsF = New RectangleF(559, 40, 188, 24), .Borders = DevExpress.XtraPrinting.BorderSide.All}
        XrLabel21.ExpressionBindings.Add(New ExpressionBinding("BeforePrint", "Text", "[CertificateNumber]"))
        Detail.Controls.AddRange(New XRControl() {XrPictureBox1, XrPictureBoxGB, XrLabel18, XrLabel20, XrLabel21})
        _top = 70

        XrPanel1 = New XRPanel : XrLabel3 = New XRLabel
        StartPanel(XrPanel1, XrLabel3, "DETAILS OF THE CLIENT")
        XrLabel2 = New XRLabel : XrLabel1 = New XRLabel : XrLabel81 = New XRLabel : XrLabel82 = New XRLabel : XrLabel4 = New XRLabel : XrLabel5 = New XRLabel
        Row(XrLabel2, "Client:", XrLabel1, "P1_Client")
        Row(XrLabel81, "Address:", XrLabel82, "P1_ClientAddress")
        Row(XrLabel4, "Postcode:", XrLabel5, "P1_ClientPostCode")
        EndPanel()

        XrPanel2 = New XRPanel : XrLabel10 = New XRLabel
        StartPanel(XrPanel2, XrLabel10, "DETAILS OF THE FIRE DETECTION AND ALARM SYSTEM")
        XrLabel11 = New XRLabel : XrLabel12 = New XRLabel : XrLabel8 = New XRLabel : XrLabel9 = New XRLabel
        Row(XrLabel11, "Installation address:", XrLabel12, "InstallationAddress")
        Row(XrLabel8, "Postcode:", XrLabel9, "InstallationPostCode")
        XrLabel13 = New XRLabel With {.Text = "Installation is:", .BoundsF = New RectangleF(2, _y, 200, 18)}
        _panel.Controls.Add(XrLabel13)
        XrLabel17 = New XRLabel : XrLabel14 = New XRLabel : XrLabel19 = New XRLabel : XrLabel15 = New XRLabel : XrLabel22 = New XRLabel : XrLabel16 = New XRLabel
        Dim x As Single = 204
        For Each kind In {(XrLabel17, "New", XrLabel14, "InstallationNew"), (XrLabel19, "An addition", XrLabel15, "InstallationAddition"), (XrLabel22, "An alteration", XrLabel16, "InstallationAlternation")}
            kind.Item1.Text = kind.Item2
            kind.Item1.BoundsF = New RectangleF(x, _y, 110, 18)
            kind.Item3.BoundsF = New RectangleF(x + 112, _y, 60, 18)
            kind.Item3.BackColor = System.Drawing.Color.White
            kind.Item3.ExpressionBindings.Add(New ExpressionBinding("BeforePrint", "Text", "[" & kind.Item4 & "]"))
            _panel.Controls.AddRange(New XRControl() {kind.Item1, kind.Item3})
            x += 181
        Next
        _y += 20
        XrLabel6 = New XRLabel : XrLabel7 = New XRLabel
        Row(XrLabel6, "Extent of the fire detection and alarm system covered by this certificate:", XrLabel7, "Extent", 36)
        EndPanel()

        ' The specification: the dwelling certificate's own entries in two columns.
        XrPanel3 = New XRPanel : XrLabel24 = New XRLabel With {.BackColor = System.Drawing.Color.FromArgb(0, 128, 255)}
        StartPanel(XrPanel3, XrLabel24, "SPECIFICATION")
        Dim entries = GetType(ElectricalOMCommon.FireAlarm10_Dwelling).GetProperties(Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.DeclaredOnly).Where(Function(p) p.CanWrite).ToArray()
        For i = 0 To entries.Length - 1
            Dim left As Single = If(i Mod 2 = 0, 2, 2 + PageBodyWidth / 2)
            Dim value As New XRLabel With {.BoundsF = New RectangleF(left + 252, _y, PageBodyWidth / 2 - 256, 18), .BackColor = System.Drawing.Color.White}
            value.ExpressionBindings.Add(New ExpressionBinding("BeforePrint", "Text", "[" & entries(i).Name & "]"))
            _panel.Controls.AddRange(New XRControl() {New XRLabel With {.Text = entries(i).Name.Replace("_", " "), .BoundsF = New RectangleF(left, _y, 250, 18)}, value})
            If i Mod 2 = 1 OrElse i = entries.Length - 1 Then _y += 20
        Next
        EndPanel()

        XrPanel4 = New XRPanel : XrLabel53 = New XRLabel
        StartPanel(XrPanel4, XrLabel53, "RELATED REFERENCE DOCUMENTS")
        XrLabel54 = New XRLabel
        Row(XrLabel54, "Related reference documents and certificate numbers:", New XRLabel, "RelatedDocs", 36)
        EndPanel()

        XrPanel5 = New XRPanel : XrLabel51 = New XRLabel
        StartPanel(XrPanel5, XrLabel51, "CERTIFICATE OF INSTALLATION")
        XrLabel56 = New XRLabel With {.Text = "For the INSTALLATION of the system:", .BoundsF = New RectangleF(2, _y, 400, 18)}
        _panel.Controls.Add(XrLabel56)
        _y += 20
        XrLabel58 = New XRLabel : XrLabel57 = New XRLabel : XrLabel59 = New XRLabel : XrLabel60 = New XRLabel : XrLabel61 = New XRLabel : XrLabel62 = New XRLabel
        Row(XrLabel58, "Name:", XrLabel57, "Accept_name")
        Row(XrLabel59, "Position:", XrLabel60, "Accept_possition")
        Row(XrLabel61, "Date:", XrLabel62, "Accept_DateReport")
        XrLabel64 = New XRLabel : XrPictureBox2 = New XRPictureBox With {.Sizing = DevExpress.XtraPrinting.ImageSizeMode.ZoomImage}
        Row(XrLabel64, "Signature:", XrPictureBox2, "Accept_Sign", 40, "ImageSource")
        EndPanel()

        XrPanel6 = New XRPanel : XrLabel76 = New XRLabel
        StartPanel(XrPanel6, XrLabel76, "DETAILS OF THE ELECTRICAL CONTRACTOR")
        XrLabel71 = New XRLabel : XrLabel72 = New XRLabel : XrLabel70 = New XRLabel : XrLabel65 = New XRLabel : XrLabel66 = New XRLabel
        XrLabel69 = New XRLabel : XrLabel68 = New XRLabel : XrLabel67 = New XRLabel : XrLabel74 = New XRLabel : XrLabel73 = New XRLabel
        Row(XrLabel71, "Name:", XrLabel72, "Construction")
        Row(XrLabel70, "Address:", XrLabel65, "Construction_address")
        Row(XrLabel66, "Post code", XrLabel69, "Construction_postcode")
        Row(XrLabel68, "Registration No.:", XrLabel67, "Construction_reg")
        Row(XrLabel74, "Telephone No.:", XrLabel73, "Construction_tel")
        EndPanel()

        Detail.HeightF = _top
        Bands.AddRange(New Band() {Detail, TopMargin, BottomMargin})
        Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        Margins = New DevExpress.Drawing.DXMargins(39, 40, 26, 36)
        PageHeight = 1169
        PageWidth = 827
        PaperKind = DevExpress.Drawing.Printing.DXPaperKind.A4
        Parameters.Add(Color)
    End Sub

    ' A section: a grey panel under the ones before, headed by its label (which BeforePrint gives
    ' the certificate's colour).
    Private Sub StartPanel(panel As XRPanel, header As XRLabel, caption As String)
        _panel = panel
        panel.BackColor = System.Drawing.Color.FromArgb(218, 218, 218)
        header.Text = caption
        header.BoundsF = New RectangleF(0, 0, PageBodyWidth, 23)
        header.Font = New DevExpress.Drawing.DXFont("Arial", 10, DevExpress.Drawing.DXFontStyle.Bold)
        header.ForeColor = System.Drawing.Color.White
        header.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        panel.Controls.Add(header)
        ' Rows begin at 25, leaving a gap of 2 under the 23-high header.
        _y = 25
    End Sub

    ' A caption and the control that shows the certificate's property.
    Private Sub Row(caption As XRLabel, text As String, value As XRControl, [property] As String, Optional height As Single = 18, Optional target As String = "Text")
        caption.Text = text
        caption.Multiline = True
        caption.BoundsF = New RectangleF(2, _y, 200, height)
        ' Values start at 204, past the 200-wide caption, and end at 745 (204 + 541).
        value.BoundsF = New RectangleF(204, _y, PageBodyWidth - 206, height)
        value.BackColor = System.Drawing.Color.White
        value.ExpressionBindings.Add(New ExpressionBinding("BeforePrint", target, "[" & [property] & "]"))
        _panel.Controls.AddRange(New XRControl() {caption, value})
        _y += height + 2
    End Sub

    Private Sub EndPanel()
        ' For the client section, _y ends at 85 (25 + 3 × 20), so the panel is 87 high and _top
        ' moves from 70 to 163.
        _panel.BoundsF = New RectangleF(0, _top, PageBodyWidth, _y + 2)
        Detail.Controls.Add(_panel)
        _top += _y + 8
    End Sub

End Class
