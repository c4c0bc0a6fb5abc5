' Builds a zip archive from a list of files by writing it to a temporary file beside the target
' and only then moving it into place, so a failure while writing leaves the target untouched.
' Entries are Deflate-compressed and named by file name alone, and files that do not exist are
' skipped.
Imports System.Collections.Generic
Imports System.IO
Imports SharpCompress.Archives
Imports SharpCompress.Archives.Zip
Imports SharpCompress.Common
Imports SharpCompress.Writers

Public NotInheritable Class SharpZipHelpers
    Private Sub New()
    End Sub

    ''' <summary>
    ''' Budowanie archiwum z listy plików w sposób atomowy.
    ''' </summary>
    Public Shared Sub CreateZipAtomic(zipPath As String, files As List(Of String))
        If files Is Nothing Then Throw New ArgumentNullException(NameOf(files))

        ' A GUID name in the target's directory keeps the temporary file from clashing with
        ' existing files.
        Dim tmp As String = Path.Combine(Path.GetDirectoryName(Path.GetFullPath(zipPath)), Guid.NewGuid().ToString("N") & ".zip")

        Dim writerOptions As New WriterOptions(CompressionType.Deflate) With {.LeaveStreamOpen = False, .CompressionLevel = 1}

        Using fs As FileStream = File.Create(tmp)
            Using writer = WriterFactory.OpenWriter(fs, ArchiveType.Zip, writerOptions)
                For Each fileName In files
                    Try
                        If File.Exists(fileName) Then
                            Using fsIn As FileStream = File.OpenRead(fileName)
                                ' Only the file name is stored, so the directory structure is
                                ' dropped and same-named files from different folders give entries
                                ' with the same name.
                                writer.Write(Path.GetFileName(fileName), fsIn, Nothing)
                            End Using
                        End If
                    Catch ex As Exception

                        ' On a read or write error the user is told, the writer and stream are
                        ' closed so the temporary file can be deleted, and the exception is
                        ' rethrown without touching the target.
                        MessageBox.Show("Error saving: " & ex.Message)
                        Try
                            writer.Dispose()
                        Catch
                        End Try
                        Try
                            fs.Close()
                        Catch
                        End Try

                        If File.Exists(tmp) Then
                            Try
                                File.Delete(tmp)
                            Catch
                            End Try
                        End If

                        Throw
                    End Try
                Next
            End Using
        End Using

        ' The temporary file lies beside the target, so File.Replace swaps it in by a rename on
        ' the same volume, and a failed move leaves the old archive.
        If File.Exists(zipPath) Then File.Replace(tmp, zipPath, Nothing) Else File.Move(tmp, zipPath)
    End Sub
End Class
