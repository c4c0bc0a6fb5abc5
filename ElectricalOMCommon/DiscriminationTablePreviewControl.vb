Imports PdfSharp.Drawing
Imports PdfSharp.Pdf

''' <summary>
''' The body of the discrimination table preview: the upstream family over the columns (Label1),
''' the downstream family along the rows (Label2) and the table itself (DataGridView1). Report
''' writes the shown table to a PDF file and gives its path.
''' </summary>
Public Class DiscriminationTablePreviewControl
    Inherits System.Windows.Forms.UserControl

    Public ReadOnly Label1 As New Label()
    Public ReadOnly Label2 As New VerticalLabel()
    Public ReadOnly DataGridView1 As New DataGridView()

    Public Sub New()
        Label1.Location = New Point(30, 5)
        Label1.Size = New Size(600, 20)
        Label1.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Label1.TextAlign = ContentAlignment.MiddleCenter
        Label2.Location = New Point(5, 30)
        Label2.Size = New Size(20, 300)
        Label2.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left
        DataGridView1.Location = New Point(30, 30)
        DataGridView1.Size = New Size(600, 300)
        DataGridView1.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        DataGridView1.AllowUserToAddRows = False
        DataGridView1.AllowUserToDeleteRows = False
        DataGridView1.ReadOnly = True
        DataGridView1.RowHeadersVisible = False
        Controls.Add(Label1)
        Controls.Add(Label2)
        Controls.Add(DataGridView1)
    End Sub

    Protected Overrides Sub OnResize(e As EventArgs)
        MyBase.OnResize(e)
        Label1.Width = Math.Max(10, Width - 35)
        DataGridView1.Size = New Size(Math.Max(10, Width - 35), Math.Max(10, Height - 35))
        Label2.Height = DataGridView1.Height
    End Sub

    ''' <summary>
    ''' Draws the captions and the whole table (every row and column, not only the visible part)
    ''' on one page of a PDF file in the temporary folder and returns the file's path.
    ''' </summary>
    Public Function Report() As String
        Dim g As DataGridView = DataGridView1
        Dim tableWidth As Integer = g.Columns.GetColumnsWidth(DataGridViewElementStates.Visible) + If(g.RowHeadersVisible, g.RowHeadersWidth, 0) + 2
        Dim tableHeight As Integer = g.Rows.GetRowsHeight(DataGridViewElementStates.Visible) + If(g.ColumnHeadersVisible, g.ColumnHeadersHeight, 0) + 2
        Dim top As Integer = 2 * Font.Height + 10
        Dim oldSize As Size = g.Size
        Dim oldAnchor As AnchorStyles = g.Anchor
        Dim path As String = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "DiscriminationTable_" & Guid.NewGuid().ToString("N") & ".pdf")
        Using bmp As New Bitmap(tableWidth, tableHeight + top)
            Using table As New Bitmap(tableWidth, tableHeight)
                Try
                    g.Anchor = AnchorStyles.None
                    g.Size = New Size(tableWidth, tableHeight)
                    g.DrawToBitmap(table, New Rectangle(0, 0, tableWidth, tableHeight))
                Finally
                    g.Size = oldSize
                    g.Anchor = oldAnchor
                End Try
                ' The captions go above the table: upstream family, then downstream family.
                Using gr As Graphics = Graphics.FromImage(bmp)
                    gr.Clear(Color.White)
                    gr.DrawString(Label1.Text, Font, Brushes.Black, 0, 2)
                    gr.DrawString(Label2.Text, Font, Brushes.Black, 0, 4 + Font.Height)
                    gr.DrawImage(table, 0, top)
                End Using
            End Using
            Using ms As New System.IO.MemoryStream()
                bmp.Save(ms, Imaging.ImageFormat.Png)
                ms.Position = 0
                Using doc As New PdfDocument()
                    Dim page As PdfPage = doc.AddPage()
                    page.Orientation = PdfSharp.PageOrientation.Landscape
                    Using xg As XGraphics = XGraphics.FromPdfPage(page)
                        Dim img As XImage = XImage.FromStream(ms)
                        Dim scale As Double = Math.Min(1.0, Math.Min((page.Width.Point - 60) / bmp.Width, (page.Height.Point - 60) / bmp.Height))
                        xg.DrawImage(img, 30, 30, bmp.Width * scale, bmp.Height * scale)
                    End Using
                    doc.Save(path)
                End Using
            End Using
        End Using
        Return path
    End Function
End Class
