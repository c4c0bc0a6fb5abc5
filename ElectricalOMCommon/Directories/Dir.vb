' Provides a fixed set of folders and creates each one on disk if it is missing; each folder is a
' base directory from Functions plus a subfolder name. The private constructor normalizes the path
' and creates the folder, so the shared read-only fields are the only instances, and callers read
' the path through ToString.
Imports System.IO

Namespace Directories
Public Class Dir
    Private Key As String

    Private Sub New(ByVal folder As String)
        ' Backslashes become the platform separator, so a name like "UKForms\Images\" also works
        ' where the separator is "/".
        folder = folder.Replace("\"c, Path.DirectorySeparatorChar)
        If Not Directory.Exists(folder) Then
            ' CreateDirectory also builds any missing parent folders, which UKForms\Images\ needs.
            System.IO.Directory.CreateDirectory(folder)
        End If
        Me.Key = folder
    End Sub
    Public Overrides Function ToString() As String
        Return Key
    End Function

    ''' <summary>
    ''' The type initializer runs all these initializers together, so the first use of any field
    ''' creates every folder below, and a failure there makes the whole class unusable.
    ''' </summary>
    Public Shared ReadOnly AutoSaveDir As Dir = New Dir(Functions.AutoSaveDirectory())
    Public Shared ReadOnly ServerDataDir As Dir = New Dir(Functions.DataDirectory() & "SERVER\")
    Public Shared ReadOnly StoredDetailsDir As Dir = New Dir(Functions.DataDirectory())
    Public Shared ReadOnly ProtectiveDevices As Dir = New Dir(Functions.DataDirectory() & "PDS8\")
    Public Shared ReadOnly FinalCircuitTypes As Dir = New Dir(Functions.DataDirectory() & "FCS\")
    Public Shared ReadOnly LoadDensityTypes As Dir = New Dir(Functions.DataDirectory() & "LD\")
    Public Shared ReadOnly EquipmentTagTypes As Dir = New Dir(Functions.DataDirectory() & "EQT\")
    Public Shared ReadOnly Reporting As Dir = New Dir(Functions.TempDirectory() & "REP\")
    Public Shared ReadOnly Symbols As Dir = New Dir(Functions.DataDirectory() & "SYM\")
    Public Shared ReadOnly ActivityLogDir As Dir = New Dir(Functions.DataDirectory() & "ActivityLog\")
    Public Shared ReadOnly LicFileDir As Dir = New Dir(Functions.DataDirectory() & "Lic\")
    Public Shared ReadOnly ErrorDumpDir As Dir = New Dir(Functions.DataDirectory() & "ErrorDump\")
    Public Shared ReadOnly UKDataFormsData As Dir = New Dir(Functions.DataDirectory() & "UKForms\")
    Public Shared ReadOnly UKDataFormsData_Images As Dir = New Dir(Functions.DataDirectory() & "UKForms\Images\")
    Public Shared ReadOnly Templates As Dir = New Dir(Functions.DataDirectory() & "Templates\")
    Public Shared ReadOnly UKFormSubmissions As Dir = New Dir(Functions.DataDirectory() & "UKFormsSubmissions\")
    Public Shared ReadOnly ConsumpltionProfile As Dir = New Dir(Functions.DataDirectory() & "CPROFILE\")

    Public Shared ReadOnly CustomAttributes As Dir = New Dir(Functions.DataDirectory() & "CATTR\")

End Class
End Namespace
