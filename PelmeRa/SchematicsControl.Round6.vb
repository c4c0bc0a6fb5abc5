Partial Public Class SchematicsControl

    ''' <summary>
    ''' The multiline texts of a block marked "Texts" (hidden inside the block) drawn upright at the
    ''' place the insert puts them: drawn with render, or added as figures to entities.
    ''' </summary>
    Public Sub get_fixed_block_text(ins As MiviTro.Professional.vdFigures.vdInsert, render As MiviTro.Render.vdRender, entities As MiviTro.Professional.vdCollections.vdEntities)
        If ins Is Nothing OrElse ins.Block Is Nothing Then Exit Sub
        For Each f As MiviTro.Professional.vdPrimaries.vdFigure In ins.Block.Entities
            If Not TypeOf f Is MiviTro.Professional.vdFigures.vdMText Then Continue For
            Dim t As MiviTro.Professional.vdFigures.vdMText = CType(f.Clone(ActiveDoc), MiviTro.Professional.vdFigures.vdMText)
            t.visibility = MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.Visible
            t.InsertionPoint = ins.ECSMatrix.Transform(CType(f, MiviTro.Professional.vdFigures.vdMText).InsertionPoint)
            t.Layer = ins.Layer
            t.Update()
            If render IsNot Nothing Then t.Draw(render)
            If entities IsNot Nothing Then entities.AddItem(t)
        Next
    End Sub

End Class
