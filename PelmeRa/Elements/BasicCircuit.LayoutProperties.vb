' Adds layout members that mostly forward to other state: the horizontal position is read from and
' written into Origin(False), the drawing representation is decided by _circuit_not_shown together
' with the group's compacted mode, and two optional serialized fields, which read False and 0 when
' a stream lacks them, keep a flag and a number whose setters record undo before changing.
Namespace Elements

Partial Public Class BasicCircuit(Of TypeGraphic As {VDFTypes.BaseShape, New}, TypeGraphicConductor As {VDFTypes.BaseShape, Primitives.PolyOM, New})

    <System.Runtime.Serialization.OptionalField()> Private __legacy_valid_tawosc As Boolean
    <System.Runtime.Serialization.OptionalField()> Private __c_tawosc As Double

    Public Property Left As Double Implements Primitives.CircuitOM.Left
        Get
            Return Origin(False).x
        End Get
        Set(value As Double)
            ' A new point is built from the current y and z so only x changes; assigning it goes
            ' through the Origin setter, which records undo for the matrix.
            Dim _p As MiviTro.Geometry.gPoint = Origin(False)
            Origin(False) = New MiviTro.Geometry.gPoint(value, _p.y, _p.z)
        End Set
    End Property

    ''' <summary>A circuit that is not shown (Functions._circuit_not_shown) is no module of the drawing.</summary>
    Public ReadOnly Property GraphicRepresentation As VDFTypes.ModuleGraphicRepresentation Implements Primitives.CircuitOM.GraphicRepresentation
        Get
            ' The group's CompactedMode is passed only when a group exists; without one False is
            ' used.
            If CBool(_circuit_not_shown(Me, _group IsNot Nothing AndAlso _group.CompactedMode)) Then
                Return VDFTypes.ModuleGraphicRepresentation.NoModule
            End If
            Return VDFTypes.ModuleGraphicRepresentation.Module
        End Get
    End Property

    Public Property _legacy_valid_tawosc As Boolean Implements Primitives.CircuitOM._legacy_valid_tawosc
        Get
            Return __legacy_valid_tawosc
        End Get
        Set(value As Boolean)
            _check_undo()
            __legacy_valid_tawosc = value
        End Set
    End Property

    Public Property _c_tawosc As Double Implements Primitives.CircuitOM._c_tawosc
        Get
            Return __c_tawosc
        End Get
        Set(value As Double)
            _check_undo()
            __c_tawosc = value
        End Set
    End Property

End Class

End Namespace
