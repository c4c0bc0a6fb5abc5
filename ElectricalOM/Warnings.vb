' Shows a grid of project warnings, labels it in English or the other language according to the
' global lang value, and prints it through PrintDocument1. Load builds the caption with the row
' count and creates a DataGridViewPrinter from it. The print button resets the page-position
' fields and calls Print, which raises PrintPage once per page. Each PrintPage call draws a
' header, then rows starting at currItem, and when the running vertical position nears the page
' bottom it stores the next row index and asks for another page. testFontSize shrinks or splits
' each warning text so it fits a 650-unit width.
Imports ElectricalOMCommon

Public Class Warnings
    Friend project As String = ""
    Friend engineer As String = ""
    Friend warning_type As String = ""

    Dim dataGridPrinter As DataGridViewPrinter
    'setting page variables
    Dim currItem As Integer = 0
    Dim currPage As Integer = 0

    ''' <summary>
    ''' Runs on every activation, so the form and the main form close whenever the "IsReg" state
    ''' flag is false, not only on first display.
    ''' </summary>
    Private Sub main_SH(sender As Object, e As EventArgs) Handles Me.Activated

        If Not stateVars("IsReg") Then
            mainform.Close()
            Me.Close()
        End If

    End Sub
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    'set language
    Private Sub setLang()
        ' Only the English case is handled here; for any other lang the designer's header texts
        ' and the caption set in Load remain.
        If (lang = "_en") Then
            Me.Text = "Project warnings"
            Label1.Text = "Warnings (" & warning_type & ") : "
            DataGridView1.Columns(0).HeaderText = "Num"
            DataGridView1.Columns(1).HeaderText = "Icon"
            DataGridView1.Columns(2).HeaderText = "Item"
            DataGridView1.Columns(3).HeaderText = "Type"
            DataGridView1.Columns(4).HeaderText = "Warning"
            ToolTip1.SetToolTip(Button1, "Print")

        End If
    End Sub

    Private Sub Warnings_Load(sender As Object, e As EventArgs) Handles Me.Load

        Me.Cursor = Cursors.WaitCursor
        If (lang = "_en") Then
            'label string
            Label1.Text = "Warnings (" & warning_type & ") : "
        Else
            Label1.Text = "Προειδοποιήσεις (" & warning_type & ") : "
        End If

        'set language
        setLang()

        ' The count is appended after setLang, so both language paths end as prefix plus count,
        ' for example "Warnings (X) : 12".
        Label1.Text &= DataGridView1.Rows.Count

        ' The caption is captured now, count included, as the printer's title; later changes to
        ' Label1 do not reach it.
        dataGridPrinter = New DataGridViewPrinter(DataGridView1, PrintDocument1, False, True, Label1.Text, New Font("Arial", 10), Color.Black, True)
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        ' Demo or unset licensing blocks printing before any print state is touched.
        If (LicenseMethodRunning = LicenseMethod.Demo Or LicenseMethodRunning = LicenseMethod.NotSet) Then
            MessageBox.Show("License restriction. Action denied.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Exit Sub
        End If

        currItem = 0
        currPage = 0

        Try

            ' PaperSize uses hundredths of an inch, so 827 x 1169 is 8.27 x 11.69 inches, the A4
            ' sheet.
            PrintDocument1.PrinterSettings.DefaultPageSettings.PaperSize = New Printing.PaperSize("A4 (210 x 297 mm)", 827, 1169)

            If PrintDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Send output to printer.
                PrintDocument1.Print()


            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Tries sizes 8 down to 6.5 in 0.25 steps and returns the first whose width is at most 650. If
    ''' even 6.5 is too wide, it returns 8 and, through ByRef, splits the caller's text at the
    ''' middle: length 7 gives Floor(3.5) = 3, so "abcdefg" becomes "abc", a line break, then
    ''' "defg".
    ''' </summary>
    Function testFontSize(ByVal g As Graphics, ByRef text As String) As Single
        Dim fontSize As Single = 8
        Dim fontSize_prev As Single = 8

        For fontSize = 8 To 6.5 Step -0.25
            fontSize_prev = fontSize
            If (g.MeasureString(text, New Font("Arial", fontSize, FontStyle.Regular)).Width <= 650) Then
                Exit For
            End If
        Next

        ' When the loop ends without fitting, fontSize_prev holds 6.5, the last size tried.
        If (g.MeasureString(text, New Font("Arial", fontSize_prev, FontStyle.Regular)).Width > 650) Then
            fontSize_prev = 8
            '"123456" = "123" + "\r\n" + "456"
            text = text.Substring(0, Math.Floor(text.Length / 2)) & vbCrLf & text.Substring(Math.Floor(text.Length / 2))
        End If

        Return fontSize_prev

    End Function


    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        e.Graphics.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.High
        e.Graphics.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality
        e.Graphics.PixelOffsetMode = Drawing2D.PixelOffsetMode.HighQuality
        e.Graphics.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
        e.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
        currPage += 1

        If (lang = "_en") Then
            e.Graphics.DrawString("Warnings (" & warning_type & ") in project: " & project, New Font("Arial", 10, FontStyle.Bold), Brushes.Black, 100, 20)
            e.Graphics.DrawString("User: " & engineer, New Font("Arial", 10, FontStyle.Bold), Brushes.Black, 100, 35)
            e.Graphics.DrawLine(Pens.Black, 100, 55, 700, 55)
            e.Graphics.DrawString("Page: " & currPage, New Font("Arial", 10, FontStyle.Bold), Brushes.Black, 645, 20)
        Else
            e.Graphics.DrawString("Προειδοποιήσεις (" & warning_type & ") έργου: " & project, New Font("Arial", 10, FontStyle.Bold), Brushes.Black, 100, 20)
            e.Graphics.DrawString("Μελετητής: " & engineer, New Font("Arial", 10, FontStyle.Bold), Brushes.Black, 100, 35)
            e.Graphics.DrawLine(Pens.Black, 100, 55, 700, 55)
            e.Graphics.DrawString("Σελίδα: " & currPage, New Font("Arial", 10, FontStyle.Bold), Brushes.Black, 645, 20)
        End If

        'body
        'padding top
        Dim top As Integer = 65

        'padding left
        Dim left As Integer = 100

        Dim index As Integer = 1
        ' Resumes at the first row not drawn on the previous page.
        For j As Integer = currItem To DataGridView1.Rows.Count - 1

            Dim row As DataGridViewRow
            row = DataGridView1.Rows(j)

            If (lang = "_en") Then
                e.Graphics.DrawString("Warning: " & j + 1, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top)
                'img
                If (Not row.Cells(1).Value Is Nothing) Then
                    ' In English the image adds 20 units only when the cell holds one; the other
                    ' branch always advances and draws.
                    top += 20
                    e.Graphics.DrawImage(row.Cells(1).Value, New Point(left, top))
                End If

                top += 30
                e.Graphics.DrawString("Item: " & row.Cells(2).Value, New Font("Arial", 8, FontStyle.Regular), Brushes.Black, left, top)

                top += 20
                Dim warn_str As String = CStr(row.Cells(4).Value)
                Dim warn_fsize As Single = testFontSize(e.Graphics, warn_str)
                e.Graphics.DrawString("Warning(" & row.Cells(3).Value & "): " & warn_str, New Font("Arial", CType(warn_fsize, Single), FontStyle.Regular), Brushes.Black, left, top)

            Else
                e.Graphics.DrawString("Προειδοποίηση: " & j + 1, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, left, top)
                top += 20
                e.Graphics.DrawImage(row.Cells(1).Value, New Point(left, top))

                top += 30
                e.Graphics.DrawString("Στοιχείο: " & row.Cells(2).Value, New Font("Arial", 8, FontStyle.Regular), Brushes.Black, left, top)

                top += 20
                Dim warn_str As String = CStr(row.Cells(4).Value)
                Dim warn_fsize As Single = testFontSize(e.Graphics, warn_str)
                e.Graphics.DrawString("Προειδοποίηση(" & row.Cells(3).Value & "): " & warn_str, New Font("Arial", CType(warn_fsize, Single), FontStyle.Regular), Brushes.Black, left, top)
            End If
            ' Spacing after each entry follows the grid row height plus 15.
            top += (row.Height + 15)
            e.Graphics.DrawLine(Pens.Black, left, top, 700, top)
            index += 1


            'bottom of page
            top += 20

            'if page beyound limits
            If top + 90 + 15 + row.Height + 20 >= 1122 Then
                currItem = j + 1
                e.HasMorePages = True
                Return
            End If
        Next
        ' Reached only when the loop draws through the last row without hitting the page limit.
        e.HasMorePages = False

    End Sub

    ''' <summary>
    ''' The preview also raises PrintPage, so the same counter reset is needed before showing it.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs)

        currItem = 0
        currPage = 0

        PrintPreviewDialog1.ShowDialog()

    End Sub

End Class
