Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary

Partial Public Class main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The schematic root read by LoadProjectFromStream. The schematics control takes it in place
    ''' of its empty root when it is initialized for an opened file (_from_open_file).
    ''' </summary>
    Public OpenedRoot As PelmeRa.RootContainer

    ''' <summary>
    ''' Writes the project (the schematic root, which carries the tree of supplies, boards and
    ''' circuits and the project data) to the archive entry. Returns False when it could not be
    ''' written.
    ''' </summary>
    Public Function SaveProjectToStream(ByVal stream As Stream) As Boolean
        Dim root As PelmeRa.RootContainer = __schematics_control._ptr_root
        root._begin_serialization()
        Try
            Dim formatter As New BinaryFormatter
            formatter.Serialize(stream, root)
            Return True
        Catch ex As Exception
            Return False
        Finally
            root._finish_serialization()
        End Try
    End Function

    ''' <summary>
    ''' Reads a project written by SaveProjectToStream. The symbol library and the symbol blocks and
    ''' images of the saved main schematic (symbolsFile, may be Nothing) are added to this project's
    ''' drawing first, so the figures of the project find them.
    ''' </summary>
    Public Function LoadProjectFromStream(ByVal stream As Stream, ByVal symbolsFile As String) As Boolean
        Dim doc As MiviTro.Professional.vdObjects.vdDocument = __schematics_control.vdfBaseControl.ActiveDocument
        ' The data folder's symbol library, which a saved project does not keep (its system blocks are left out).
        ElectricalOMCommon.Library._initialize_symbols(doc, True, False)
        If symbolsFile IsNot Nothing AndAlso File.Exists(symbolsFile) Then
            Dim saved As New MiviTro.Professional.Components.vdDocumentComponent
            Try
                saved.Document.Open(symbolsFile)
                For Each img As MiviTro.Professional.vdPrimaries.vdImageDef In saved.Document.Images
                    doc.Images.AddItem(CType(img.Clone(doc), MiviTro.Professional.vdPrimaries.vdImageDef))
                Next
                For Each blo As MiviTro.Professional.vdPrimaries.vdBlock In saved.Document.Blocks
                    If doc.Blocks.FindName(blo.Name) Is Nothing Then
                        doc.Blocks.AddItem(CType(blo.Clone(doc), MiviTro.Professional.vdPrimaries.vdBlock))
                    End If
                Next
            Finally
                saved.Dispose()
            End Try
        End If
        Dim root As PelmeRa.RootContainer = __schematics_control._ptr_root
        root._begin_deserialization()
        Try
            Dim formatter As New BinaryFormatter
            OpenedRoot = CType(formatter.Deserialize(stream), PelmeRa.RootContainer)
            OpenedRoot._doc = doc
            _from_open_file = True
            Return True
        Catch ex As Exception
            root._finish_deserialization_internal()
            OpenedRoot = Nothing
            Throw
        End Try
    End Function
End Class
