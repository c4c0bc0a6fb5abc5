Imports System.Runtime.CompilerServices
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdPrimaries

''' <summary>
''' The installer ships a page-frame library (frame_box.vdml) in the program's symbols folder; none
''' is here, so the tests write a plain one: a block "_frame_box", an A3 landscape border.
''' </summary>
Partial Friend Module ProgramData
    Private _frames As Boolean

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Sub PrepareFrames()
        If _frames Then Return
        Dim path = ElectricalOMCommon.Library._frame_box
        If Not IO.File.Exists(path) Then
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(path))
            Dim c As New MiviTro.Professional.Components.vdDocumentComponent()
            Dim doc = c.Document
            Dim b As New vdBlock(doc, "_frame_box")
            b.Entities.AddItem(New vdRect(doc, New gPoint(0, 0, 0), 420, 297, 0))
            doc.Blocks.AddItem(b)
            b.Update()
            doc.SaveAs(path)
        End If
        _frames = True
    End Sub
End Module
