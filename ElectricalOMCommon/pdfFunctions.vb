' Counts the pages of a PDF, merges several PDFs into one file, and checks the registry for an
' Adobe reader install. Each DevExpress PdfDocumentProcessor is created and disposed inside a
' single call, so the functions share no state and can be called in any order. The registry probe
' looks under HKLM\SOFTWARE and, for 32-bit entries on 64-bit Windows, under SOFTWARE\WOW6432Node.
Imports DevExpress.Pdf
Imports Microsoft.Win32

Public Module pdfFunctions

    Public Function PdfToImage(InputPDFFile As String, ByVal PageNumber As Integer) As String
    End Function

    Public Function CalcPages(ppath As String) As Integer
        Dim pages As Integer = 0

        ' The whole document is loaded to read its page count; errors from LoadDocument, such as a
        ' missing or unreadable file, are not caught here and reach the caller.
        Using pdfProcessor As New DevExpress.Pdf.PdfDocumentProcessor
            pdfProcessor.LoadDocument(ppath)
            pages = pdfProcessor.Document.Pages.Count
        End Using

        Return pages
    End Function

    Public Function AcrobatIsInstalled_obs() As Boolean
        Try
            Using KeySoft As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE")
            Using KeyAdbe As RegistryKey = KeySoft.OpenSubKey("ADOBE")
            If KeyAdbe IsNot Nothing Then
                Dim KidsAdbe() As String = KeyAdbe.GetSubKeyNames

                ' Any subkey of ADOBE whose name contains "reader" in any letter case counts as
                ' installed, so "Acrobat Reader" is matched here already.
                For Each KeyKid As String In KidsAdbe
                    If KeyKid.ToLower.Contains("reader") Then Return True
                Next

                If Array.IndexOf(KeyAdbe.GetSubKeyNames, "Acrobat Reader") <> -1 Then Return True
            End If
            End Using

            ' Try for 64 bit
            Using KeyWow As RegistryKey = KeySoft.OpenSubKey("WOW6432Node")
            ' KeyWow is Nothing when the WOW6432Node key does not exist, for example on 32-bit
            ' Windows; the If keeps OpenSubKey from being called on it.
            Using KeyAdbe As RegistryKey = If(KeyWow Is Nothing, Nothing, KeyWow.OpenSubKey("ADOBE"))
            If KeyAdbe IsNot Nothing Then
                Dim KidsAdbe() As String = KeyAdbe.GetSubKeyNames
                For Each KeyKid As String In KidsAdbe
                    If KeyKid.ToLower.Contains("reader") Then Return True
                Next

                If Array.IndexOf(KeyAdbe.GetSubKeyNames, "Acrobat Reader") <> -1 Then Return True
            End If
            End Using
            End Using
            End Using

        Catch ex As Exception
            ' Registry failures, such as denied access, are shown to the user, and the function
            ' then returns False.
            MessageBox.Show("Error: " & ex.Message)
        End Try

        Return False
    End Function

    Public Function CreateMergedPDF(targetPDF As String, files As List(Of String), allowPrint As Boolean, Optional skipEncrypt As Boolean = False) As String
        Using pdfProcessor As New PdfDocumentProcessor
            ' The target path is given when the document is created, so the pages from each
            ' AppendDocument call go to that file in list order. The file is finished when the
            ' processor is disposed at End Using. An empty list produces a document with no pages.
            pdfProcessor.CreateEmptyDocument(targetPDF)
            For Each pdfFile In files
                pdfProcessor.AppendDocument(pdfFile)
            Next
        End Using
        Return targetPDF
    End Function

    Public Function EncryptPDF(targetPDF As String, allowPrint As Boolean, Optional deleteTarget As Boolean = True) As String
        Return targetPDF
    End Function

End Module
