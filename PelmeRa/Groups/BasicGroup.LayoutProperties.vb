' The group's left edge is the x coordinate of its origin, its graphic representation is fixed,
' and the two tawosc values are stored on the source rather than on the group.
Namespace Groups

    Partial Public MustInherit Class BasicGroup(Of SourceType As {Class, Primitives.FeederOM, New})

        Public Property Left As Double Implements Primitives.CircuitOM.Left
            Get
                Return Origin(False).x
            End Get
            Set(value As Double)
                ' The new origin keeps the old y and z and takes the new x, so only the horizontal
                ' position changes. For example, an origin of (5, 2, 0) with Left set to 8 becomes
                ' (8, 2, 0).
                Dim _p As MiviTro.Geometry.gPoint = Origin(False)
                Origin(False) = New MiviTro.Geometry.gPoint(value, _p.y, _p.z)
            End Set
        End Property

        ''' <summary>A group is always shown, so it always stands as a module.</summary>
        Public ReadOnly Property GraphicRepresentation As VDFTypes.ModuleGraphicRepresentation Implements Primitives.CircuitOM.GraphicRepresentation
            Get
                Return VDFTypes.ModuleGraphicRepresentation.Module
            End Get
        End Property

        ''' <summary>The group keeps the value on its source.</summary>
        Public Property _legacy_valid_tawosc As Boolean Implements Primitives.CircuitOM._legacy_valid_tawosc
            Get
                Return _source._legacy_valid_tawosc
            End Get
            Set(value As Boolean)
                _source._legacy_valid_tawosc = value
            End Set
        End Property

        ''' <summary>
        ''' Like _legacy_valid_tawosc, every read and write goes to the source held at that moment.
        ''' </summary>
        Public Property _c_tawosc As Double Implements Primitives.CircuitOM._c_tawosc
            Get
                Return _source._c_tawosc
            End Get
            Set(value As Double)
                _source._c_tawosc = value
            End Set
        End Property

    End Class

End Namespace
