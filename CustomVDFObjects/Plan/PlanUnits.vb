Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Geometry
Imports System.Math

Namespace Plan
''' <summary>
''' Plan drawings may be drawn in millimetres or in metres. This module reads the drawing's
''' InsUnits as a factor (1 for metres, 1000 for millimetres), so the rest of the
''' application keeps speaking metres and square metres.
''' </summary>
Public Module PlanUnits

    ''' <summary>
    ''' XProperty on layer "0" that records a drawing's units, so it can be
    ''' set back when the drawing is opened again. An absent property means metres.
    ''' </summary>
    Public Const UnitXPropertyName As String = "PlanUnit"

    Public Const UnitMm As String = "mm"
    Public Const UnitM As String = "m"

    ''' <summary>Drawing units per metre. 1.0 for a metres drawing, 1000.0 for millimetres.</summary>
    Public Function Factor(ByVal doc As vdDocument) As Double
        ' Any unit other than millimetres, Unspecified included, counts as metres with factor 1.
        If doc IsNot Nothing AndAlso doc.InsUnits = vdDocument.InsUnitsEnum.Millimeters Then Return 1000.0
        Return 1.0
    End Function

    ''' <summary>Is the drawing drawn in millimetres</summary>
    Public Function IsMm(ByVal doc As vdDocument) As Boolean
        Return doc IsNot Nothing AndAlso doc.InsUnits = vdDocument.InsUnitsEnum.Millimeters
    End Function

    ''' <summary>The drawing's unit name: mm or m.</summary>
    Public Function UnitName(ByVal doc As vdDocument) As String
        If Not IsMm(doc) Then Return UnitM
        Return UnitMm
    End Function

    ''' <summary>Metres from a length measured in drawing units.</summary>
    Public Function ToMetres(ByVal doc As vdDocument, ByVal drawingLength As Double) As Double
        ' A 2,500 long line in a millimetres drawing gives 2.5.
        Return drawingLength / Factor(doc)
    End Function

    ''' <summary>Square metres from an area measured in drawing units.</summary>
    Public Function ToSquareMetres(ByVal doc As vdDocument, ByVal drawingArea As Double) As Double
        Dim f As Double = Factor(doc)
        ' Areas divide by the factor squared: 3,000,000 mm² gives 3 m².
        Return drawingArea / (f * f)
    End Function

    ''' <summary>Drawing units from a length measured in metres.</summary>
    Public Function ToDrawing(ByVal doc As vdDocument, ByVal metres As Double) As Double
        Return metres * Factor(doc)
    End Function

    ''' <summary>Whether the unit stored on this drawing is millimetres.</summary>
    Public Function StoredIsMm(ByVal doc As vdDocument) As Boolean
        If doc Is Nothing Then Return False
        ' A missing layer "0" or missing property means metres. The match ignores case, so "MM"
        ' also counts as millimetres.
        Dim lay As vdLayer = doc.Layers.FindName("0")
        If lay Is Nothing Then Return False
        Dim prop = lay.XProperties.FindName(UnitXPropertyName)
        Return prop IsNot Nothing AndAlso prop.PropValue IsNot Nothing _
            AndAlso String.Equals(prop.PropValue.ToString(), UnitMm, System.StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>Puts a drawing into its stored unit when it is opened/imported.</summary>
    Public Sub ApplyStored(ByVal doc As vdDocument)
        If doc Is Nothing Then Return

        ' The stored unit wins over the file's InsUnits. A millimetres InsUnits without a stored
        ' "mm" is reset to Unspecified, which reads as metres. Other units are left as they are.
        If StoredIsMm(doc) Then
            doc.InsUnits = vdDocument.InsUnitsEnum.Millimeters
        ElseIf doc.InsUnits = vdDocument.InsUnitsEnum.Millimeters Then
            doc.InsUnits = vdDocument.InsUnitsEnum.Unspecified
        End If
    End Sub

    ''' <summary>Scales figure fig by the unit factor f, about the origin.</summary>
    Public Sub ScaleFigure(ByVal fig As vdFigure, ByVal f As Double, ByVal toMm As Boolean)
        If fig Is Nothing OrElse f = 1 Then Return
        Dim m As New Matrix()
        m.ScaleMatrix(f, f, f)
        fig.Transformby(m)

        If TypeOf fig Is vdMultiline Then
            Dim ml = CType(fig, vdMultiline)
            ml.ScaleFactor = ml.ScaleFactor * f
        ElseIf TypeOf fig Is WireLine Then
            CType(fig, WireLine).ScaleUnusedArrows(f)
        ElseIf TypeOf fig Is vdDimension Then
            ' whole millimetres, or metres to two decimals.
            CType(fig, vdDimension).DecimalPrecision = If(toMm, CType(0, Short), CType(2, Short))
        ElseIf TypeOf fig Is PlanViewport Then
            ' the viewport scales its own stored lengths.
            CType(fig, PlanViewport).ScaleUnits(f)
        ElseIf TypeOf fig Is vdInsert AndAlso CType(fig, vdInsert).ClipBoundary IsNot Nothing Then
            ' the clip boundary is scaled with the insert.
            Dim ins = CType(fig, vdInsert)
            Dim clip = ins.ClipBoundary
            ' The clip boundary takes the same matrix so it stays over the scaled insert.
            clip.Transformby(m)
            ins.ClipBoundary = clip
        End If

        ' These XProperties hold lengths in drawing units. Non-numeric or empty values are left
        ' unchanged.
        For Each name As String In {"Wall", "GridDistance"}
            Dim prop = fig.XProperties.FindName(name)
            If prop IsNot Nothing AndAlso prop.PropValue IsNot Nothing AndAlso IsNumeric(prop.PropValue) Then
                prop.PropValue = CDbl(prop.PropValue) * f
            End If
        Next
        fig.Update()
    End Sub

    ''' <summary>
    ''' InsUnits is set even when layer "0" is missing. Nothing is recorded then, so on reopening
    ''' ApplyStored resets a millimetres drawing to metres.
    ''' </summary>
    Public Sub Store(ByVal doc As vdDocument, ByVal mm As Boolean)
        If doc Is Nothing Then Return
        Dim lay As vdLayer = doc.Layers.FindName("0")
        ' Metres are written as "m", which StoredIsMm reads the same as an absent property.
        If lay IsNot Nothing Then lay.XProperties.SetXProperty(UnitXPropertyName, If(mm, UnitMm, UnitM))
        ' Drawing units in mm or m.
        doc.InsUnits = If(mm, vdDocument.InsUnitsEnum.Millimeters, vdDocument.InsUnitsEnum.Unspecified)
    End Sub

End Module
End Namespace
