Imports System.Runtime.CompilerServices
Imports ElectricalOMCommon
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdPrimaries

''' <summary>
''' The installer ships a page-frame library (frame_box.vdml) in the program's symbols folder; none
''' is here, so the tests write a plain one: a block "_frame_box", an A3 landscape border. Also the
''' one cable row a new circuit names, and plain blocks under the symbol names the figures insert.
''' </summary>
Partial Friend Module ProgramData
    Private _frames As Boolean

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Sub PrepareFrames()
        If _frames Then Return
        Dim path = Library._frame_box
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
        ' The main program loads the cable catalogue at start; a new circuit names cable 0.
        If Not Electrical2OMeditionFunctions.cables.ContainsKey(0) Then
            Electrical2OMeditionFunctions.cables(0) = New Hashtable From {{"short_description", "2C+E 2.5mm²"}, {"code", "TWINPVC70/M/Cu"}}
        End If
        _frames = True
    End Sub

    ''' <summary>
    ''' The program ships a symbol library the schematic's figures insert by name; none is here, so the
    ''' tests give the document plain blocks (a 4 x 8 frame) under the default symbol names and the
    ''' "General" name the figures fall back to, and "General_missing", the one a figure read back (a copied
    ''' board, a template) takes when its own symbol is not in the drawing.
    ''' </summary>
    Friend Sub AddPlainSymbols(doc As MiviTro.Professional.vdObjects.vdDocument)
        Dim names As New List(Of String) From {"General", "General_missing"}
        names.AddRange([Enum].GetNames(GetType(DefaultSymbols.DefaulSymbolType)))
        For Each v As Integer In [Enum].GetValues(GetType(DefaultSymbols.DefaultSymbolsEnum))
            names.Add(v.ToString())
        Next
        For Each n In names
            If doc.Blocks.FindName(n) IsNot Nothing Then Continue For
            Dim b As New MiviTro.Professional.vdPrimaries.vdBlock(doc, n)
            b.Entities.AddItem(New MiviTro.Professional.vdFigures.vdRect(doc, New MiviTro.Geometry.gPoint(-2, -4, 0), 4, 8, 0))
            doc.Blocks.AddItem(b)
            b.Update()
        Next
    End Sub
End Module
