Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraReports.Parameters

''' <summary>
''' A report that prints one table of its data source: a title, a row of column captions, and a row
''' of cells (or a picture, for a field given as "image") for each record. The parameters the
''' callers set (such as Color, an ARGB number) are declared by name.
''' </summary>
Public Class ListReport
    Inherits XtraReport

    Protected ReadOnly TitleLabel As XRLabel

    ''' <param name="columns">Rows of {field, caption, width, "" or "image"}.</param>
    Protected Sub New(title As String, member As String, columns As String(,), ParamArray parameterNames As String())
        DataMember = member
        Margins = New DevExpress.Drawing.DXMargins(50, 50, 50, 50)
        PaperKind = DevExpress.Drawing.Printing.DXPaperKind.A4
        Dim header As New ReportHeaderBand With {.HeightF = 60}
        TitleLabel = New XRLabel With {.Text = title, .BoundsF = New RectangleF(0, 0, 700, 30)}
        header.Controls.Add(TitleLabel)

        Dim captions As New XRTableRow
        Dim cells As New XRTableRow
        Dim pictures As New List(Of XRPictureBox)
        Dim x As Single = 0
        For i As Integer = 0 To columns.GetLength(0) - 1
            Dim w As Single = CSng(columns(i, 2))
            captions.Cells.Add(New XRTableCell With {.Text = columns(i, 1), .WidthF = w})
            Dim cell As New XRTableCell With {.WidthF = w}
            If columns(i, 3) = "image" Then
                Dim pic As New XRPictureBox With {.BoundsF = New RectangleF(x + 2, 2, w - 4, 196), .Sizing = DevExpress.XtraPrinting.ImageSizeMode.ZoomImage}
                pic.ExpressionBindings.Add(New ExpressionBinding("BeforePrint", "ImageSource", "[" & columns(i, 0) & "]"))
                pictures.Add(pic)
            Else
                cell.ExpressionBindings.Add(New ExpressionBinding("BeforePrint", "Text", "[" & columns(i, 0) & "]"))
            End If
            cells.Cells.Add(cell)
            x += w
        Next
        Dim captionTable As New XRTable With {.BoundsF = New RectangleF(0, 35, x, 25), .Borders = DevExpress.XtraPrinting.BorderSide.All}
        captionTable.Rows.Add(captions)
        header.Controls.Add(captionTable)

        Dim detail As New DetailBand With {.HeightF = If(pictures.Count > 0, 200, 25)}
        Dim table As New XRTable With {.BoundsF = New RectangleF(0, 0, x, detail.HeightF), .Borders = DevExpress.XtraPrinting.BorderSide.All}
        table.Rows.Add(cells)
        detail.Controls.Add(table)
        For Each p In pictures
            detail.Controls.Add(p)
        Next
        Bands.AddRange(New Band() {header, detail})

        For Each n In parameterNames
            If n = "Title" Then
                Parameters.Add(New Parameter With {.Name = n, .Visible = False, .Type = GetType(String), .Value = title})
                TitleLabel.ExpressionBindings.Add(New ExpressionBinding("BeforePrint", "Text", "?Title"))
            Else
                Parameters.Add(New Parameter With {.Name = n, .Visible = False, .Type = GetType(Integer), .Value = 0})
            End If
        Next
    End Sub
End Class
