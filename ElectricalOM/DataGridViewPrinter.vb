''' <summary>
''' The print settings of a grid: which grid and print document, whether the table is centred on
''' the page, the title (text, font, colour) and whether pages are numbered. The warnings dialog
''' makes one when it loads; its own PrintPage handler draws the pages.
''' </summary>
Public Class DataGridViewPrinter
    Public ReadOnly Grid As DataGridView
    Public ReadOnly Document As Printing.PrintDocument
    Public ReadOnly CenterOnPage As Boolean
    Public ReadOnly WithTitle As Boolean
    Public ReadOnly TitleText As String
    Public ReadOnly TitleFont As Font
    Public ReadOnly TitleColor As Color
    Public ReadOnly WithPaging As Boolean

    Public Sub New(grid As DataGridView, document As Printing.PrintDocument, centerOnPage As Boolean, withTitle As Boolean, titleText As String, titleFont As Font, titleColor As Color, withPaging As Boolean)
        Me.Grid = grid
        Me.Document = document
        Me.CenterOnPage = centerOnPage
        Me.WithTitle = withTitle
        Me.TitleText = titleText
        Me.TitleFont = titleFont
        Me.TitleColor = titleColor
        Me.WithPaging = withPaging
    End Sub
End Class
