Namespace Layouts
    ''' <summary>
    ''' Symbols of split-phase (centre-tapped) transformers: a copy of the plain transformer block
    ''' with a tap line drawn out of the middle of its secondary (lower) winding.
    ''' </summary>
    Public NotInheritable Class CentreTapTransformer

        Private Const CentreTapSuffix As String = "_centre_tap"

        ''' <summary>
        ''' The block name for a split-phase transformer board: the centre-tap copy of its isolating
        ''' or plain transformer symbol, made in the active drawing when missing.
        ''' </summary>
        Public Shared Function TransformerBlockFor(ByVal board As ElectricalOMCommon.db) As String
            Dim fullName As String = If(board.TransformerIsolated, "IsolatingTransformer", "B8F20483383A3EE4BDA05815")
            Return EnsureCentreTapBlock(ElectricalOMCommon.Functions._ActiveDoc(), fullName, fullName & CentreTapSuffix)
        End Function

        ''' <summary>
        ''' Makes sure doc holds blockName, the centre-tap copy of the block fullName, and returns the
        ''' name to use. When fullName is not in doc either, no copy can be made and fullName is
        ''' returned.
        ''' </summary>
        Public Shared Function EnsureCentreTapBlock(ByVal doc As MiviTro.Professional.vdObjects.vdDocument, ByVal fullName As String, ByVal blockName As String) As String
            If doc Is Nothing Then Return fullName
            If doc.Blocks.FindName(blockName) IsNot Nothing Then Return blockName
            Dim full As MiviTro.Professional.vdPrimaries.vdBlock = doc.Blocks.FindName(fullName)
            If full Is Nothing Then Return fullName
            Dim box As MiviTro.Geometry.Box = full.BoundingBox()
            If box Is Nothing OrElse box.IsEmpty Then Return fullName

            Dim tapped = CType(full.Clone(doc), MiviTro.Professional.vdPrimaries.vdBlock)
            tapped.Name = blockName
            ' The secondary winding is the lower one; its middle sits half a symbol width above the
            ' bottom (at mid-height for a symbol wider than tall). The tap leaves it to the right,
            ' a quarter of the width past the symbol.
            Dim y As Double = box.Min.y + Math.Min(box.Width, box.Height) / 2
            Dim tap As New MiviTro.Professional.vdFigures.vdLine(doc,
                New MiviTro.Geometry.gPoint(box.MidPoint.x, y),
                New MiviTro.Geometry.gPoint(box.Max.x + box.Width / 4, y))
            tapped.Entities.AddItem(tap)
            tapped.Update()
            doc.Blocks.AddItem(tapped)
            Return tapped.Name
        End Function

    End Class
End Namespace
