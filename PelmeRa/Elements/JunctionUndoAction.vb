' Records a conductor's layer change so it can be reversed, and defines a small integer wrapper
' with comparison operators. The undo action holds one layer and, on each Undo or Redo, swaps it
' with the layer on the conductor found by circuit and index. Undo and Redo share that one swap,
' so they must alternate to restore each state. IntRef compares instances only by their _val
' field.
Imports MiviTro.Professional.vdCollections
Imports PelmeRa.Primitives
Namespace Elements
    Friend Class ConductorLayerUndoAction
        Inherits ConductorUndoAction
        Public _layer As MiviTro.Professional.vdPrimaries.vdLayer
        Public Sub New(circuit As CircuitOM, index As UInteger, layer As MiviTro.Professional.vdPrimaries.vdLayer)
            MyBase.New(circuit, index)
            _layer = layer
        End Sub
        ''' <summary>
        ''' Exchanges the stored layer with the conductor's current one: if the stored layer is A
        ''' and the conductor has B, the conductor gets A and B is kept, so a second call restores
        ''' B.
        ''' </summary>
        Protected Sub _apply_layer()
            Dim _cond = Functions._retrieve_conductor(_circuit, _index)
            Dim _new_layer = _cond.Layer
            _cond.Layer = _layer
            _layer = _new_layer
        End Sub
        Public Overrides Function Undo() As Boolean
            _apply_layer()
        End Function
        Public Overrides Function Redo() As Boolean
            _apply_layer()
        End Function
    End Class
    <Serializable>
    Public Structure IntRef
        Public _val As Integer
        Public Sub New(ByVal _cp As IntRef)
            _val = _cp._val
        End Sub
        Public Shared Operator <(ByVal x As IntRef, ByVal y As IntRef)
            If x._val < y._val Then
                Return True
            Else
                Return False
            End If
        End Operator
        Public Shared Operator >(ByVal x As IntRef, ByVal y As IntRef)
            If x._val > y._val Then
                Return True
            Else
                Return False
            End If
        End Operator
        Public Shared Operator =(ByVal x As IntRef, ByVal y As IntRef)
            If x._val = y._val Then
                Return True
            Else
                Return False
            End If
        End Operator
        Public Shared Operator <>(ByVal x As IntRef, ByVal y As IntRef)
            If x._val <> y._val Then
                Return True
            Else
                Return False
            End If
        End Operator
    End Structure
End Namespace
