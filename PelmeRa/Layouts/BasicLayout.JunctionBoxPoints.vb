' Orders a point list so it starts at whichever end is nearer a given start point, as a shared
' helper for the JB insertion code in BasicLayout.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports PelmeRa.Groups
Imports PelmeRa.Layouts
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes

Imports MiviTro.Actions
Imports MiviTro.Generics
Imports MiviTro.Geometry

Namespace Layouts
    
    Partial Public MustInherit Class BasicLayout(Of SourceType As {Class, FeederOM, New})
        Inherits BasicGroup(Of SourceType)
        Implements LayoutOM

#Region "JB Insertion Helpers"


        Protected Shared Function _points_from_for_jb(_points As List(Of gPoint), _start As gPoint) As List(Of gPoint)
            ' A null list, an empty list or a missing start point gives back the caller's own
            ' list, not a copy.
            If _points Is Nothing OrElse _points.Count = 0 OrElse _start Is Nothing Then Return _points

            ' Work on a copy so that reversing never changes the caller's list.
            Dim _ordered = New List(Of gPoint)(_points)
            ' Reverse only when the last point is strictly nearer; when both ends are equally far,
            ' the original order is kept.
            If _distance_for_jb(_ordered(_ordered.Count - 1), _start) < _distance_for_jb(_ordered(0), _start) Then
                _ordered.Reverse()
            End If
            Return _ordered
        End Function
#End Region
    End Class
End Namespace
