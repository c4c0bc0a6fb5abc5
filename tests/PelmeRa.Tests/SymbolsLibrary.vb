Imports System.Runtime.CompilerServices
Imports ElectricalOMCommon
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdPrimaries

''' <summary>
''' The installer ships a page-frame library (frame_box.vdml) in the program's symbols folder; none
''' is here, so the tests write a plain one: a block "_frame_box", an A3 landscape border. Also the
''' one cable row a new circuit names.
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
End Module

''' <summary>
''' A final circuit (not a spare, kind "1000", which the layout leaves unplaced) needs a circuit
''' type; the shipped types file is empty here, so the project defines one custom single-phase
''' type drawn with the "General" symbol.
''' </summary>
Partial Friend Module ProgramData
    Friend Const LightingKind As String = "T-LIGHT"

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Sub PrepareCircuitType()
        If GlobalData.CustomFinalCircuitTypes.Data("1").ContainsKey(LightingKind) Then Return
        Dim t As New Data.FinalCircuits.FinalCircuitType With {.ID = LightingKind, .Phase = 1, .DefaultSymbolName = "General"}
        GlobalData.CustomFinalCircuitTypes.Data("1").Add(LightingKind, t)
        GlobalData.CustomFinalCircuitTypes.SinglePhaseFinalCircuitTypes.Add(t)
    End Sub
End Module
