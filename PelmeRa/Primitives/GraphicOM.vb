' Declares cloning into a BaseShape and drawing grips with or without a gPoint, plus grip removal.
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry

Namespace Primitives
Public Interface GraphicOM
#Region "Copy"
    Function Clone() As BaseShape
#End Region
#Region "Grips"
    Function DrawGrips(gp As gPoint) As Object()
    Sub DrawGrips()
    Sub RemoveGrips()
#End Region 'Grips
End Interface
End Namespace
