Imports VDF_PRS = PelmeRa.Primitives
Imports MiviTro.Geometry

Namespace Layouts

Partial Public MustInherit Class BasicLayout(Of SourceType As {Class, VDF_PRS.FeederOM, New})

    ''' <summary>
    ''' The conductor that feeds _circuit from _supply: for a switchboard the one at the supply's
    ''' index among its supplies, else the circuit's first.
    ''' </summary>
    Protected Shared Function _incoming_conductor(_circuit As VDF_PRS.CircuitOM, _supply As VDF_PRS.CircuitOM) As VDF_PRS.ConductorOM
        Return RootContainer._incoming_conductor_of(_circuit, _supply)
    End Function

    ''' <summary>
    ''' The conductor's route, first vertex (the way) to last (the terminal), as its polyline holds
    ''' it: the layouts draw conductors in drawing coordinates and write recorded routes back the
    ''' same way. Nothing when there is no conductor, it is no polyline or it has no vertices.
    ''' </summary>
    Protected Shared Function _conductor_points(_conductor As VDF_PRS.ConductorOM) As List(Of gPoint)
        If _conductor Is Nothing Then Return Nothing
        Dim _poly = TryCast(_conductor.Internal, VDF_PRS.PolyOM)
        If _poly Is Nothing Then Return Nothing
        Dim _vertexes = _poly.Vertexes()
        If _vertexes Is Nothing OrElse _vertexes.Count = 0 Then Return Nothing
        Dim _points As New List(Of gPoint)
        For Each _v As Vertex In _vertexes
            _points.Add(New gPoint(_v.x, _v.y, _v.z))
        Next
        Return _points
    End Function

End Class

End Namespace
