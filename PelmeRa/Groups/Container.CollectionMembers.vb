' Keeps circuits in two parallel arrays that share indexes. _store holds every circuit at its
' slot, and _modules holds the same object at that slot only when it is shown, so a slot with a
' store entry but no module entry reads as collapsed. Q and NoQ fill and clear both arrays
' together and keep _count in step, while enumeration, Modules and Store skip empty slots. _Clone
' copies a container deeply through a table on the root container, and the splitting constructor
' divides a pair of arrays into two halves.
Imports PelmeRa.Helper
Imports ElectricalOMCommon.Elements
Imports PelmeRa.Elements
Imports PelmeRa.Primitives

Namespace Groups

    Partial Public Class Container(Of T As {Class, Primitives.CircuitOM})
        Inherits Groups.BasicContainer(Of T)
        Implements IEnumerable(Of T)

        ''' <summary>
        ''' Copies slot by slot, so the clone keeps the same indexes and gaps. The root container's
        ''' _copied_circuits maps each original circuit to its clone and is shared across
        ''' containers, so a circuit reached from several containers is cloned once and the same
        ''' clone is placed in each of them.
        ''' </summary>
        Protected Overridable Sub _Clone(ByVal _new_container As Groups.Container(Of T), ByVal _root_container As RootContainer)
            _new_container.InitializeFrom(CType(Me, BasicContainer(Of T)))
            _new_container._count = _count
            Dim circuit As CircuitOM
            Dim cloned_circuit As CircuitOM
            For i As Integer = 0 To _store.Length - 1
                cloned_circuit = TryCast(_store(i), CircuitOM)
                If cloned_circuit IsNot Nothing Then       ' Here i should Clone the Circuits. First check if we have already cloned it.
                    If _root_container._copied_circuits.ContainsKey(cloned_circuit) Then
                        'This Circuit has been already cloned.
                        _new_container._store(i) = _root_container._copied_circuits(cloned_circuit)
                    Else
                        ' If not clone it.
                        circuit = cloned_circuit.clone_with_treenode()
                        _new_container._store(i) = CType(circuit, T)
                        _root_container._copied_circuits(cloned_circuit) = circuit
                    End If
                End If
            Next
            ' Runs after the store loop because a visible slot must point at the cloned circuit in
            ' the new store, not at the original; a collapsed slot stays Nothing in the new
            ' _modules.
            For i As Integer = 0 To _modules.Length - 1
                If _modules(i) IsNot Nothing Then
                    _new_container._modules(i) = _new_container._store(i)
                End If
            Next
        End Sub

        Public Overrides Function GetEnumerator() As System.Collections.Generic.IEnumerator(Of T) Implements IEnumerable(Of T).GetEnumerator
            ' Enumerates a new list of the visible circuits only, leaving out empty and collapsed
            ' slots, so changes made to the container during enumeration do not affect it.
            Return CType(Array.FindAll(Of T)(_modules, Function(x As T) As Boolean
                                                           Return x IsNot Nothing
                                                       End Function).ToList().GetEnumerator(), IEnumerator(Of T))
        End Function

        Public Overrides Function GetEnumerator_() As System.Collections.IEnumerator
            Return CType(Array.FindAll(Of T)(_modules, Function(x As T) As Boolean
                                                           Return x IsNot Nothing
                                                       End Function).ToList().GetEnumerator(), IEnumerator)
        End Function

#Region " Properties "
        ''' <summary>
        ''' Returns a new compacted array, so positions differ from slot indexes whenever there are
        ''' gaps.
        ''' </summary>
        Public Overrides ReadOnly Property Modules() As T()
            Get
                Return Array.FindAll(Of T)(_modules, Function(x As T) As Boolean
                                                         Return x IsNot Nothing
                                                     End Function)
            End Get
        End Property

        Public Overrides ReadOnly Property Store() As T()
            Get
                Return Array.FindAll(Of T)(_store, Function(x As T) As Boolean
                                                       Return x IsNot Nothing
                                                   End Function)
            End Get
        End Property

        ''' <summary>
        ''' Only cp's length is used as the capacity; none of cp's circuits are copied.
        ''' </summary>
        Public Sub New(ByVal cp As Container(Of T))
            Me.New(cp.Length)
        End Sub

        Public Sub New(ByVal modules As T(), ByVal store As T(), ByVal first As Boolean)
            _count = 0
            Dim n As Integer = modules.Length
            ' Ceiling gives the first part the odd slot: with five slots half is 3, so the first
            ' part keeps slots 0 to 2 and the second gets slots 3 and 4. The store array must be
            ' at least as long as the modules array.
            Dim half As Integer = CInt(Math.Ceiling(n / 2))
            If first Then
                _modules = CType(Array.CreateInstance(GetType(T), half), T())
                _store = CType(Array.CreateInstance(GetType(T), half), T())
                For i As Integer = 0 To half - 1
                    _modules(i) = modules(i)
                    _store(i) = store(i)
                Next
                ' _count is recounted from the non-empty copied store slots rather than taken from
                ' the source container.
                _count = Array.FindAll(Of T)(_store, Function(x As T) As Boolean
                                                         Return x IsNot Nothing
                                                     End Function).Count

            Else
                _modules = CType(Array.CreateInstance(GetType(T), n - half), T())
                _store = CType(Array.CreateInstance(GetType(T), n - half), T())
                For i As Integer = 0 To n - half - 1
                    _modules(i) = modules(half + i)
                    _store(i) = store(half + i)
                Next
                _count = Array.FindAll(Of T)(_store, Function(x As T) As Boolean
                                                         Return x IsNot Nothing
                                                     End Function).Count
            End If
            _connect_handlers()
        End Sub

        Public Overrides Sub InitializeFrom(ByVal cp As Groups.BasicContainer(Of T))
            InitializeFrom(cp.Length)
        End Sub

        ''' <summary>
        ''' _modules is sized to length, and _reset_store is left to prepare the store.
        ''' </summary>
        Protected Overloads Overridable Sub InitializeFrom(ByVal length As UInt32)
            _modules = CType(Array.CreateInstance(GetType(T), length), T())
            _reset_store()
        End Sub

        ''' <summary>
        ''' True only when the slot holds a circuit in _store but none in _modules, that is, stored
        ''' but hidden. Both an empty slot and a visible slot give False. idx must convert to an
        ''' Integer inside the array bounds.
        ''' </summary>
        Public Overrides ReadOnly Property Collapsed(ByVal idx As Object) As Object
            Get
                If _store(CInt(idx)) Is Nothing Then
                    Return False
                Else
                    If _modules(CInt(idx)) Is Nothing Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            End Get
        End Property

        ''' <summary>
        ''' Counts the non-empty store slots on each read instead of returning _count, so hidden
        ''' circuits are included.
        ''' </summary>
        Public ReadOnly Property Count() As UInt32
            Get
                Return CUInt(Array.FindAll(Of T)(_store, Function(x As T) As Boolean
                                                             Return x IsNot Nothing
                                                         End Function).Count)
            End Get
        End Property

#End Region


#Region " Subroutines "

        Public Overrides Sub _reset_coords(Optional ByVal index As UInt32 = 0, Optional ByVal top As Object = Nothing)
            'index is the index from which we begin the reseting proccess.
            'Reseting procces is the process of ordering the coords array of all the circuits that 
            Dim _last_index, n As Integer
            n = 0                    'Parametric for end.
            If top IsNot Nothing Then
                _last_index = CInt(top)
            Else
                _last_index = _store.Length - 1
            End If

            'Reset the _coords of this _group.

            Dim group As GroupOM
            Dim circuit As CircuitOM
            Dim new_coord As IntRef()
            ' Only slots from index up to top, or to the last slot when top is Nothing, are
            ' touched. Each stored circuit gets a copy of its coord whose last entry is set to the
            ' slot index, so a circuit in slot 4 ends with 4. n stays 0 and adds nothing. The new
            ' array is assigned back through the coord property.
            For i As Integer = CInt(index) To _last_index
                circuit = TryCast(_store(i), CircuitOM)
                If circuit IsNot Nothing Then
                    group = TryCast(circuit, GroupOM)
                    new_coord = CType(circuit.coord.Clone(), IntRef())
                    new_coord(new_coord.Length - 1)._val = i + n
                    circuit.coord = new_coord
                End If
            Next
        End Sub
#End Region


#Region " Functions "

        Public Overrides Sub Q(ByVal idx As UInt32, ByVal obj As T)
            'This method Insert the the element in the selected place but does not _raise_events.
            If idx >= _modules.Length Then
                ' When idx is past the end, _resize is asked for idx + 1 slots before anything is
                ' written.
                _resize(idx + 1)
            End If
            _modules(idx) = obj
            _store(idx) = obj
            ' _count is increased on every call.
            _count += 1
        End Sub

        Public Overrides Sub NoQ(ByVal idx As UInt32)
            ' An empty slot is left alone. Otherwise the slot is cleared in both arrays, and
            ' _count is kept from going below zero.
            If _store(idx) IsNot Nothing Then
                _modules(idx) = Nothing
                _store(idx) = Nothing
                If _count > 0 Then
                    _count -= 1
                End If
            End If
        End Sub

        Public Overrides Function IndexOf(ByVal obj As T) As Int32
            ' Searches _store, so hidden circuits are found as well; Array.IndexOf returns -1 when
            ' obj is not present.
            Return Array.IndexOf(Of T)(_store, obj)
        End Function
#End Region

#Region " Events "


#End Region

    End Class


    <Serializable()> _
    Partial Public Class ContainerST1(Of T As {Class, Primitives.CircuitOM})
        Inherits Container(Of T)

        Public Sub New(ByVal cp As Container(Of T))
            MyBase.New(cp)
        End Sub

        Public Sub New(ByVal modules() As T, ByVal store() As T, ByVal first As Boolean)
            MyBase.New(modules, store, first)
        End Sub

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal initial_capacity As UInt32)
            MyBase.New(initial_capacity)
        End Sub

        ''' <summary>
        ''' This variant starts with a single slot by default.
        ''' </summary>
        Protected Overrides Function _default_capacity() As UInt32
            Return 1
        End Function
    End Class

End Namespace
