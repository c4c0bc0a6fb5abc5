' A ways container whose storage is split into two halves, where slot i of the first half pairs
' with slot i + HalfLength of the second. Each shift works out both paired indices and applies the
' same move to the _store, _modules and _occupied arrays, then resets coordinates over both
' ranges. Shifting up first grows the storage when the tail of either half holds an element. Every
' constructor sets _before_resized and _prestore_halves to empty actions.
Imports ElectricalOMCommon.Elements
Imports PelmeRa.Primitives.Elements
Imports MiviTro.Serialize
Imports MiviTro.Geometry
Imports PelmeRa.Primitives

Namespace Groups
    Partial Public Class WaysContainerPair(Of T As {Class, CircuitOM})

        Inherits WaysContainer(Of T)
        Implements _ContainerPair

        Public Overrides Function ShallowCopy() As Groups.BasicContainer(Of T)
            Return Me._ShallowCopy(Of WaysContainerPair(Of T))()
        End Function

#Region "Clone"
        Public Overrides Function Clone(root_container As RootContainer) As BasicContainer(Of T)
            Dim new_cont As New WaysContainerPair(Of T)            '' Initialize the new containerWays
            MyBase._Clone(new_cont, root_container)
            Return new_cont
        End Function
#End Region

#Region "Constructors"
        Sub New(ByVal cp As Container(Of T))
            MyBase.New(cp)

            _before_resized = Sub()

                              End Sub

            _prestore_halves = Sub()

                               End Sub
        End Sub
        Sub New(ByVal modules() As T, ByVal store() As T, ByVal first As Boolean)
            MyBase.New(modules, store, first)
            _before_resized = Sub()

                              End Sub
            _prestore_halves = Sub()

                               End Sub
        End Sub
        Sub New(ByVal initial_capacity As UInt32)
            MyBase.New(initial_capacity)
            _before_resized = Sub()

                              End Sub
            _prestore_halves = Sub()

                               End Sub
        End Sub
#End Region

        ''' <summary>
        ''' New and appended children of this type start with six slots.
        ''' </summary>
        Protected Overrides Function _default_capacity() As System.UInt32
            Return 6
        End Function

#Region "Transform Methods"
#End Region

#Region "Move elements Up, Down, Left, Right"
        ''' <summary>
        ''' Works out the paired index from HalfLength. For example, with Length 6 and HalfLength 3,
        ''' index 4 gives index_first 1 and index_second 4.
        ''' </summary>
        Public Overrides Sub _shift_down(ByVal index As UInteger, Optional ByVal reset_coords As Boolean = True)
            Dim index_first As UInteger
            Dim index_second As UInteger
            Dim hlf As UInteger
            Dim pz As Int32
            hlf = HalfLength()
            pz = _store.Length
            If index < hlf Then
                index_first = index
                index_second = index + hlf
            Else
                index_first = index - hlf
                index_second = index
            End If

            ' These become the last index of the first half and of the whole store. The zero guard
            ' stops the subtraction going below zero on empty storage.
            If hlf > 0 Then
                hlf -= 1
            End If
            If pz > 0 Then
                pz -= 1
            End If

            ' The same shift is applied to each half of all three parallel arrays, so a stored
            ' item, its module and its occupied flag stay at matching positions.
            Arrays._shift_ways_down(Me._store, hlf, index_first)
            Arrays._shift_ways_down(Me._store, CUInt(pz), index_second)
            Arrays._shift_ways_down(Me._modules, hlf, index_first)
            Arrays._shift_ways_down(Me._modules, CUInt(pz), index_second)
            Arrays._shift_ways_down(Me._occupied, hlf, index_first)
            Arrays._shift_ways_down(Me._occupied, CUInt(pz), index_second)
            If reset_coords Then
                Me._reset_coords(index_first, hlf)
                Me._reset_coords(index_second, pz)
            End If

        End Sub

        Public Overrides Sub _shift_up(ByVal index As UInteger, Optional ByVal reset_coords As Boolean = True)

            Dim index_first As UInteger
            Dim index_second As UInteger
            Dim hlf As UInteger
            Dim pz As Int32
            hlf = HalfLength()
            pz = _store.Length
            If index < hlf Then
                index_first = index
                index_second = index + hlf
            Else
                index_first = index - hlf
                index_second = index
            End If

            ' The check reads three slots before the end of each half, so each half must hold at
            ' least three slots. Because And is used, all six slots are read.
            If _store(pz - 1) Is Nothing And _store(pz - 2) Is Nothing And _store(pz - 3) Is Nothing And _store(hlf - 1) Is Nothing And _store(hlf - 2) Is Nothing And _store(hlf - 3) Is Nothing Then
            Else
                ' If any of those tail slots is filled, the store grows by six. The pair offset
                ' changes with HalfLength, so index_second is rebuilt from index_first; for
                ' example, index_first 1 with a new HalfLength h gives 1 + h.
                Me._resize(CUInt(pz + 6))
                hlf = HalfLength()
                pz = _store.Length
                index_second = index_first + hlf
            End If



            If hlf > 0 Then
                hlf -= 1
            End If
            If pz > 0 Then
                pz -= 1
            End If

            ' The arguments here are start index then end index, the reverse of the order used for
            ' _shift_ways_down above.
            Arrays._shift_ways_up(Me._store, index_first, hlf)
            Arrays._shift_ways_up(Me._store, index_second, pz)
            Arrays._shift_ways_up(Me._modules, index_first, hlf)
            Arrays._shift_ways_up(Me._modules, index_second, pz)
            Arrays._shift_ways_up(Me._occupied, index_first, hlf)
            Arrays._shift_ways_up(Me._occupied, index_second, pz)

            If reset_coords Then
                Me._reset_coords(index_first, hlf)
                Me._reset_coords(index_second, pz)
            End If
        End Sub
#End Region



        ''' <summary>
        ''' Returns a flat index in the second half, from HalfLength up to Length - 1, of the first
        ''' slot free for the phase. If none is free, the store grows by three slots and the search
        ''' runs again from the new HalfLength.
        ''' </summary>
        Public Function _first_available_index_second_half(ByVal phase As Phase) As Int32
            Dim found As Boolean = False
            Dim the_index As UInteger
            For index As Int32 = CInt(Me.HalfLength) To CInt(Me.Length - 1)
                If Not Me._available_index(CUInt(index), phase) Then
                    Continue For
                End If
                found = True
                the_index = CUInt(index)
                Exit For
            Next
            If Not found Then
                Try
                    ' The caught exception is thrown again, so a failed resize reaches the caller
                    ' and the search does not run again.
                    Me._resize(CUInt(Me.Length + 3))
                Catch ex As Exception
                    Throw ex
                End Try
                Return _first_available_index_second_half(phase)
            Else
                Return CInt(the_index)
            End If
        End Function
    End Class
End Namespace
