' Holds the PDF export settings: the report items, a target folder and whether each item gets its
' own subfolder, from which FileOf builds every output path.
Imports System.IO

Friend Class ReportPdfExportOptions
    Public Items As New List(Of ReportPdfExportItem)

    Public Folder As String
    Public FolderPerReport As Boolean

    ''' <summary>
    ''' With Folder "out" and FileName "A", this returns out\A.pdf, or out\A\A.pdf when
    ''' FolderPerReport is set.
    ''' </summary>
    Public Function FileOf(item As ReportPdfExportItem) As String
        Return Path.Combine(If(FolderPerReport, Path.Combine(Folder,item.FileName), Folder),item.FileName & ".pdf")
    End Function
End Class

Friend Class ReportPdfExportItem
    Public Type As Int32
    Public Name As String
    Public Selected As Boolean
    Public Cover As Boolean
    Public Contents As Boolean
    Public FrontPages As Boolean
    Public LastPages As Boolean
    Public FileName As String
End Class
