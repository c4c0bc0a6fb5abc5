' Keeps a per-way occupied flag array alongside the inherited store, and keeps it in step when the
' container is cleared, copied or deep cloned. Deep cloning goes through a RootContainer whose
' _copied_circuits dictionary maps each original circuit to its clone, so a circuit reached from
' several containers is cloned only once. The store slots are cloned before the module slots are
' pointed at them.
Imports MiviTro.Geometry
Imports PelmeRa.Primitives
Imports PelmeRa.Auxiliary
Imports ElectricalOMCommon.Auxiliary
Imports System.Runtime.Serialization
Imports System.Security.Permissions
Imports PelmeRa.Auxiliary.Documents

Namespace Groups
    Partial Public Class WaysContainer(Of T As {Class, CircuitOM})
        Inherits Container(Of T)
        Implements _WaysContainer

        ''' <summary>
        ''' After the base clear, marks every index from 0 to Length - 1 as unoccupied so the flags
        ''' match the emptied store.
        ''' </summary>
        Public Overrides Sub Clear()
            MyBase.Clear()
            For i As Integer = 0 To Length - 1 Step 1
                _occupied(i) = False
            Next
        End Sub

        ''' <summary>
        ''' Iterates over this container's flag array length, so the source container needs at least
        ''' that many flags.
        ''' </summary>
        Public Overrides Sub QClone(_container As WaysContainer(Of T))
            MyBase.QClone(_container)
            For i As Integer = 0 To _occupied.Length - 1 Step 1
                _occupied(i) = _container._occupied(i)
            Next
        End Sub

        Protected Overridable Sub _Clone(_new_container As WaysContainer(Of T), _root_container As RootContainer)
            _new_container.InitializeFrom(Me)
            _new_container._count = _count
            'deep copy the data from Me to _new_container

            For i As Integer = 0 To _store.Length - 1 Step 1
                Dim _value As CircuitOM = _store(i)
                Dim _cloned_value As T
                If _value IsNot Nothing Then
                    ' A circuit already cloned through another container is reused, so all
                    ' containers in the cloned tree share one copy.
                    If _root_container._copied_circuits.ContainsKey(_value) Then
                        _cloned_value = _root_container._copied_circuits(_value)
                        _new_container._store(i) = _cloned_value
                    Else
                        _cloned_value = _value.clone_with_treenode
                        _new_container._store(i) = _cloned_value
                        ' add it to the dictionary of cloned circuits
                        _root_container._copied_circuits(_value) = _cloned_value
                    End If

                End If
            Next
            For j As Integer = 0 To _modules.Length - 1 Step 1
                If _modules(j) IsNot Nothing Then
                    ' Module slot j takes the cloned circuit in store slot j rather than the
                    ' original, which only works because the store loop above has already filled
                    ' the new store.
                    _new_container._modules(j) = _new_container._store(j)
                End If
            Next

            'copy the occupied array
            For z As Integer = 0 To _occupied.Length - 1 Step 1
                _new_container._occupied(z) = _occupied(z)
            Next
        End Sub
        Public Sub New()
            MyBase.New()
            Defaults()
        End Sub
        <NonSerialized()> Public _occupied As Boolean()
    End Class
    Partial Public Class WaysContainerST3(Of T As {Class, CircuitOM})
        Inherits WaysContainer(Of T)
    End Class
End Namespace
