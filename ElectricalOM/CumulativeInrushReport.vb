' Builds a DevExpress report entirely in code, binding every printed value by expression to the
' DataSet it is given, whose Inrush table is the data member. The constructor sets up the page and
' fills five bands, using the shared helpers Label, _boxed and Table to create the controls. Rows
' are grouped by BoardKey, so each circuit gets a repeating header with its title, its device line
' and the column captions, followed by one detail row per starting step. The header and detail
' tables share Width and Shares, which keeps their five columns aligned.
Imports DevExpress.Drawing
Imports DevExpress.Drawing.Printing
Imports DevExpress.XtraPrinting

''' <summary>
''' Programmatically built report of the cumulative starting inrush: A4 landscape, grouped
''' per circuit, one row per starting step. A step row is red when the step trips the
''' protective device.
''' </summary>
Public Class CumulativeInrushReport
    Inherits DevExpress.XtraReports.UI.XtraReport

    ' Page width of the tables and the share of each of their five columns.
    Private Const Width As Single = 1100.477F
    ''' <summary>
    ''' The five shares add up to 1, so a table's cells together span exactly Width. For example,
    ''' the second column is 1100.477 × 0.42 ≈ 462.2 wide and the first is 1100.477 × 0.06 ≈ 66.0.
    ''' Table indexes this array by column, so a table can have at most five columns.
    ''' </summary>
    Private Shared ReadOnly Shares As Single() = {0.06F, 0.42F, 0.11F, 0.12F, 0.29F}

    ''' <summary>
    ''' The bindings below expect the DataSet to hold the Inrush, TopFrame and Labels tables. Inrush
    ''' is the data member, so the detail band repeats once per Inrush row, while the other two
    ''' tables are reached by name inside the expressions.
    ''' </summary>
    Public Sub New(data As System.Data.DataSet)
        Me.DataSource = data
        Me.DataMember = "Inrush"

        ' Page: A4 landscape.
        Font = New DXFont("Arial", 9.75F)
        PaperKind = DXPaperKind.A4
        Landscape = True
        Margins = New DXMargins(34, 33, 56, 55)

        ' Top margin band: the project label.
        Dim marginBand As New DevExpress.XtraReports.UI.TopMarginBand With {.HeightF = 56.11763F}
        ' The label reaches 33.11763 + 23 = 56.11763 down, which is exactly the band height, so
        ' its bottom border sits on the band's lower edge.
        Dim projectLabel As DevExpress.XtraReports.UI.XRLabel =
            Label("[Labels].[Project_label]", 0, 33.11763F, 1072, 23, 8.25F, False, System.Drawing.Color.Gray, System.Drawing.Color.Empty)
        projectLabel.BorderColor = System.Drawing.Color.Gray
        projectLabel.Borders = BorderSide.Bottom
        marginBand.Controls.Add(projectLabel)

        ' Page header band: the title, the office and designer frames and the logo.
        Dim header As New DevExpress.XtraReports.UI.PageHeaderBand With {.HeightF = 105.74843F}
        ' The title spans 0 to 947.7239 and the logo starts at 951.7239, leaving a 4-unit gap. The
        ' logo ends at 951.7239 + 148.7535 ≈ 1100.477, the same right edge as the tables.
        header.Controls.Add(_boxed(
            Label("[TopFrame.ReportTitle]", 0, 14, 947.7239!, 25, 12, True, System.Drawing.Color.White, System.Drawing.Color.Gray),
            TextAlignment.MiddleCenter))
        header.Controls.Add(_boxed(
            Label("[TopFrame.Label_Office]", 0, 42, 187.7208!, 18.02544!, 9, True, System.Drawing.Color.White, System.Drawing.Color.Gray),
            TextAlignment.MiddleCenter))
        header.Controls.Add(_boxed(
            Label("[TopFrame.Label_Engineer]", 0, 62, 187.7208!, 18.02544!, 9, True, System.Drawing.Color.White, System.Drawing.Color.Gray),
            TextAlignment.MiddleCenter))
        ' Each value frame starts right after its 187.72-wide caption frame and ends at 187.7239 +
        ' 760 = 947.7239, flush with the title's right edge.
        header.Controls.Add(_boxed(
            Label("[TopFrame.Office]", 187.7239!, 42, 760, 18.02544!, 9, True, System.Drawing.Color.Black, System.Drawing.Color.Empty),
            TextAlignment.MiddleLeft))
        header.Controls.Add(_boxed(
            Label("[TopFrame.Engineer]", 187.7239!, 62, 760, 18.02544!, 9, True, System.Drawing.Color.Black, System.Drawing.Color.Empty),
            TextAlignment.MiddleLeft))
        Dim logo As New DevExpress.XtraReports.UI.XRPictureBox With {
            .BoundsF = New System.Drawing.RectangleF(951.7239!, 14, 148.7535!, 66.02541!),
            .Sizing = ImageSizeMode.StretchImage,
            .BorderColor = System.Drawing.Color.Black,
            .Borders = BorderSide.None Or BorderSide.Left Or BorderSide.Top Or BorderSide.Right Or BorderSide.Bottom
        }
        ' The image is evaluated just before printing from the Byte() column Logo of the TopFrame
        ' table.
        logo.ExpressionBindings.Add(New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "ImageSource", "[TopFrame.Logo]"))
        header.Controls.Add(logo)

        ' Group header per circuit: its title, its devices and the column headers, repeated on every page.
        Dim boardBand As New DevExpress.XtraReports.UI.GroupHeaderBand With {.HeightF = 72, .RepeatEveryPage = True}
        ' The group key is text sorted ascending, so groups print in text order of their keys. The
        ' data side zero-pads the keys so that this order matches the order in which the circuits
        ' were collected.
        boardBand.GroupFields.Add(New DevExpress.XtraReports.UI.GroupField("BoardKey", DevExpress.XtraReports.UI.XRColumnSortOrder.Ascending))
        boardBand.Controls.Add(
            Label("[BoardTitle]", 0, 6, Width, 20, 9, True, System.Drawing.Color.Black, System.Drawing.Color.Empty))
        boardBand.Controls.Add(
            Label("[Devices]", 0, 26, Width, 18, 8.25F, False, System.Drawing.Color.Black, System.Drawing.Color.Empty))
        ' The column captions come from the Labels table. The table starts at y 46, just below the
        ' device line that ends at 26 + 18 = 44, and it ends at 71, inside the band height of 72.
        Dim headerTable = Table(46, 25, True, {"[Labels].[Step]", "[Labels].[Starting]", "[Labels].[AtStart]", "[Labels].[AlreadyRunning]", "[Labels].[Outcome]"})
        headerTable.BackColor = System.Drawing.Color.FromArgb(223, 223, 223)
        For Each cell As DevExpress.XtraReports.UI.XRTableCell In headerTable.Rows(0).Cells
            cell.TextAlignment = TextAlignment.MiddleCenter
        Next
        boardBand.Controls.Add(headerTable)

        ' Detail: a step row, red when the step trips.
        Dim detail As New DevExpress.XtraReports.UI.DetailBand With {.HeightF = 25}
        ' The step table's height of 25 equals the detail band height and it starts at y 0, so
        ' consecutive step rows touch with no gap.
        Dim stepTable = Table(0, 25, False, {"[Step]", "[Starting]", "[AtStart]", "[AlreadyRunning]", "[Outcome]"})
        stepTable.Rows(0).Cells(0).TextAlignment = TextAlignment.MiddleCenter
        stepTable.Rows(0).Cells(2).TextAlignment = TextAlignment.MiddleRight
        stepTable.Rows(0).Cells(3).TextAlignment = TextAlignment.MiddleRight
        ' The colour binding is set on the row rather than on the cells, so all five cells follow
        ' the row's Trips flag unless a cell sets its own colour.
        stepTable.Rows(0).ExpressionBindings.Add(New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "ForeColor", "Iif([Trips], 'Red', 'Black')"))
        detail.Controls.Add(stepTable)

        ' Bottom margin band: the license label and the page number.
        Dim footer As New DevExpress.XtraReports.UI.BottomMarginBand With {.HeightF = 55}
        Dim licenseLabel As DevExpress.XtraReports.UI.XRLabel =
            Label("[Labels].[License_label]", 0, 10.00001!, 1049.82!, 18, 8.25F, False, System.Drawing.Color.Gray, System.Drawing.Color.Empty)
        licenseLabel.BorderColor = System.Drawing.Color.Gray
        licenseLabel.Borders = BorderSide.Top
        footer.Controls.Add(licenseLabel)
        ' The page number box starts where the license label ends, at 1049.82, and ends at about
        ' 1100.478, matching the tables' right edge.
        footer.Controls.Add(
            New DevExpress.XtraReports.UI.XRPageInfo With {
                .BoundsF = New System.Drawing.RectangleF(1049.82!, 10.00001!, 50.65771!, 17.99994!),
                .PageInfo = DevExpress.XtraPrinting.PageInfo.Number,
                .TextAlignment = TextAlignment.TopRight,
                .Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0F)
            })

        Bands.AddRange(New DevExpress.XtraReports.UI.Band() {detail, marginBand, footer, header, boardBand})
    End Sub

    ''' <summary>
    ''' One label of the page, bound to an expression - the band it belongs to adds it.
    ''' </summary>
    Private Shared Function Label(expression As String, x As Single, y As Single, w As Single, h As Single,
                                  size As Single, bold As Boolean,
                                  fore As System.Drawing.Color, back As System.Drawing.Color) As DevExpress.XtraReports.UI.XRLabel
        ' Multiline lets bound text wrap or break. For example, the project label holds the title
        ' and the client on two lines separated by vbCrLf.
        Dim l As New DevExpress.XtraReports.UI.XRLabel With {
            .BoundsF = New System.Drawing.RectangleF(x, y, w, h),
            .Multiline = True,
            .ForeColor = fore,
            .Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0F),
            .Font = New DXFont("Arial", size, If(bold, DXFontStyle.Bold, DXFontStyle.Regular))
        }
        ' Passing Color.Empty means "no background". BackColor is then left unset, so the
        ' containing band's background shows through.
        If back <> System.Drawing.Color.Empty Then l.BackColor = back
        ' Text is never assigned directly: the expression is evaluated just before each instance
        ' of the label prints, so the label follows the current data row.
        l.ExpressionBindings.Add(New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", expression))
        Return l
    End Function

    ''' <summary>
    ''' A boxed, aligned frame of the page header.
    ''' </summary>
    Private Shared Function _boxed(l As DevExpress.XtraReports.UI.XRLabel, align As TextAlignment) As DevExpress.XtraReports.UI.XRLabel
        ' The label is changed in place and returned, so the call can be nested directly inside
        ' Controls.Add.
        l.BorderColor = System.Drawing.Color.Black
        l.Borders = BorderSide.None Or BorderSide.Left Or BorderSide.Top Or BorderSide.Right Or BorderSide.Bottom
        l.TextAlignment = align
        Return l
    End Function

    ''' <summary>
    ''' A boxed table of the page and its column cells.
    ''' </summary>
    Private Shared Function Table(y As Single, height As Single, bold As Boolean, expressions As String()) As DevExpress.XtraReports.UI.XRTable
        ' Every table starts at x 0 and spans the full Width, which is why the header and detail
        ' tables line up column for column.
        Dim t As New DevExpress.XtraReports.UI.XRTable With {
            .BoundsF = New System.Drawing.RectangleF(0, y, Width, height),
            .Borders = BorderSide.None Or BorderSide.Left Or BorderSide.Top Or BorderSide.Right Or BorderSide.Bottom,
            .Font = New DXFont("Arial", 8.0!, If(bold, DXFontStyle.Bold, DXFontStyle.Regular))
        }
        ' BeginInit and EndInit bracket building the row and its cells, so the table settles its
        ' layout once, after all cells are added.
        t.BeginInit()

        Dim row As New DevExpress.XtraReports.UI.XRTableRow()
        For i As Integer = 0 To expressions.Length - 1
            ' Each cell starts left-middle aligned; callers override the alignment of particular
            ' cells after the table is returned.
            Dim cell As New DevExpress.XtraReports.UI.XRTableCell With {
                .WidthF = Width * Shares(i),
                .Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 96.0F),
                .Multiline = True,
                .TextAlignment = TextAlignment.MiddleLeft
            }
            cell.ExpressionBindings.Add(New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", expressions(i)))
            row.Cells.Add(cell)
        Next
        t.Rows.Add(row)

        t.EndInit()
        Return t
    End Function
End Class
