Namespace VDFTypes
    ''' <summary>Where a custom figure's insert stands for the present layout (CustomFigure._pinsertion_point).</summary>
    Public Delegate Function _layout_dependent_origin(_insert As MiviTro.Professional.vdFigures.vdInsert) As MiviTro.Geometry.gPoint
End Namespace
