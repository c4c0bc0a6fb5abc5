' Holds a report document as RTF text with a description and an exclusion flag, and can duplicate
' itself by reflection or render its content to PDF bytes through a temporary file.
Imports DevExpress.XtraRichEdit

<Serializable> Public Class DocumentForReport
    Public Property Description As String
    Public Property Content As String
    Public Property Excluded As Boolean
    Public Function Clone(Optional with_copy_prefix As Boolean = True) As DocumentForReport
        Dim new_obj As New DocumentForReport
        Dim propiedades = Me.GetType().GetProperties()
        For Each propiedad In propiedades
            ' Only properties that can be both read and written are copied, and names matching the
            ' filters are skipped; for this class all three properties pass.
            If propiedad.CanRead AndAlso propiedad.CanWrite AndAlso Not propiedad.Name.Contains("InspectrionItems") AndAlso propiedad.Name <> "StatusTxt" Then
                new_obj.GetType().GetProperty(propiedad.Name).SetValue(new_obj, propiedad.GetValue(Me, Nothing), Nothing)
            End If
        Next
        If with_copy_prefix Then
            ' For example, "Report A" becomes "Report A copy"; a Nothing description becomes "
            ' copy".
            new_obj.Description &= " copy"
        End If
        Return new_obj
    End Function
    Public Function ToPdf() As Byte()
        ' A GUID file name gives each export its own file in the reporting directory.
        Dim _filepdf = Directories.Dir.Reporting.ToString & Functions.getGUID(False) & ".pdf"
        Using rich_text As New RichEditControl
            rich_text.RtfText = Me.Content
            rich_text.ExportToPdf(_filepdf)
        End Using
        Dim bytes = System.IO.File.ReadAllBytes(_filepdf)
        ' A failed delete is ignored, so the bytes are still returned and the file may remain.
        Try
            System.IO.File.Delete(_filepdf)
        Catch ex As Exception

        End Try
        Return bytes
    End Function
End Class
