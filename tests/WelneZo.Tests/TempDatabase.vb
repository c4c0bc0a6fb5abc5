Imports WelneZo

''' <summary>
''' Points the UK forms database at a new file in the temp folder for one test, and back at the
''' default afterwards. Tests that use it run one at a time (collection "UKFormsDatabase").
''' </summary>
Public Class TempDatabase
    Implements IDisposable

    Public ReadOnly Path As String

    Public Sub New()
        Path = IO.Path.Combine(IO.Path.GetTempPath(), "ukforms-test-" & Guid.NewGuid().ToString("N") & ".db")
        UKFormsDatabase.FilePath = Path
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        UKFormsDatabase.FilePath = Nothing
        Try
            IO.File.Delete(Path)
        Catch
        End Try
    End Sub

End Class
