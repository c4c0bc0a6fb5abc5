Imports ElectricalOMCommon.Elements
Imports PelmeRa.Primitives.Elements
Imports MiviTro.Serialize
Imports MiviTro.Geometry
Imports PelmeRa.Primitives

Namespace Groups
    ''' <summary>
    ''' Paired slot container. Slots below HalfLength form the first half and the rest form the
    ''' second half. Row r of the first half faces index r + HalfLength, so shifts move both halves
    ''' together to keep that pairing.
    ''' </summary>
    <Serializable()> Public Class WaysContainerPair(Of T As {Class, CircuitOM})

        Inherits WaysContainer(Of T)
        Implements _ContainerPair

        Public Overrides Function ShallowCopy() As Groups.BasicContainer(Of T)
            Dim cp As WaysContainerPair(Of T) = Me._ShallowCopy(Of WaysContainerPair(Of T))()
            Return cp
        End Function

#Region "Clone"
        Public Overrides Function Clone(root_container As Groups.RootContainer) As BasicContainer(Of T)
            Dim new_cont As New WaysContainerPair(Of T)            '' Initialize the new containerWays
            MyBase._Clone(new_cont, root_container)
            Return new_cont
        End Function
#End Region

#Region "Constructors"
        ''' <summary>
        ''' Every constructor gives both hooks an empty action, so this class adds no work at those
        ''' points.
        ''' </summary>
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
        Sub New()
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
        ''' Six slots give two halves of three, which is room for one three-phase circuit per half.
        ''' </summary>
        Protected Overrides Function _default_capacity() As System.UInt32
            Return 6
        End Function

        ''' <summary>
        ''' Both halves get the same _modules and _store. True selects the first half and False the
        ''' second.
        ''' </summary>
        Public Function FirstHalf() As Container(Of T)
            Return New Container(Of T)(_modules, _store, True)
        End Function

        Public Function SecondHalf() As Container(Of T)
            Return New Container(Of T)(_modules, _store, False)
        End Function

        ''' <summary>
        ''' This rounds up, so an odd count gives the extra slot to the first half: 7 slots split
        ''' into 4 and 3.
        ''' </summary>
        Public Function HalfLength() As UInteger
            Return CUInt(Math.Ceiling(_modules.Length / 2))
        End Function

        Public Function SecondLength() As UInteger
            Return Me.Length - HalfLength()
        End Function

#Region "Transform Methods"
        ''' <summary>
        ''' u is the requested last index, so the new length is u + 1. Unless that length is a
        ''' multiple of 6, it is raised to the next multiple, which keeps both halves equal and each
        ''' a multiple of 3. For example, u = 7 asks for 8 slots and becomes 11 (12 slots), while u
        ''' = 11 stays.
        ''' </summary>
        Protected Overrides Sub _BeforeResized(ByRef u As UInteger)
            Dim new_length As Long = u + 1
            If Not (new_length Mod 2 = 0 And new_length Mod 3 = 0) Then
                Dim pattern As UInteger = 6
                While pattern < new_length
                    pattern += 6
                End While
                u = CUInt(pattern - 1)
            End If
        End Sub

        ''' <summary>
        ''' This is added after the base handlers and removed the same way in _disconnect_handlers.
        ''' The two must stay paired, because a second AddHandler attaches the handler twice.
        ''' </summary>
        Protected Overrides Sub _connect_handlers()
            MyBase._connect_handlers()
            AddHandler Resized, AddressOf _AfterResizedRestoreHalves
        End Sub

        Protected Overrides Sub _disconnect_handlers()
            MyBase._disconnect_handlers()
            RemoveHandler Resized, AddressOf _AfterResizedRestoreHalves
        End Sub

        Private Sub _AfterResizedRestoreHalves(ByVal u As UInteger, ByVal _container As Container(Of T))

        End Sub
#End Region

#Region "Move elements Up, Down, Left, Right"
        ''' <summary>
        ''' Maps index to its row in each half and shifts both halves from that row, so facing slots
        ''' stay on the same row. With half 6, index 8 gives rows 2 and 8.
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

            ' hlf and pz become the last index of their ranges. The guard keeps the unsigned hlf
            ' from wrapping below zero when it is 0.
            If hlf > 0 Then
                hlf -= 1
            End If
            If pz > 0 Then
                pz -= 1
            End If

            ' Store, modules and occupied flags are shifted with the same bounds, so a circuit,
            ' its module and its flag keep one index.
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

        ''' <summary>
        ''' Reads the last three slots of each half, so each half needs at least three slots. If any
        ''' of those slots holds a circuit, the container is resized to the current length plus six
        ''' before shifting.
        ''' </summary>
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

            If _store(pz - 1) Is Nothing And _store(pz - 2) Is Nothing And _store(pz - 3) Is Nothing And _store(hlf - 1) Is Nothing And _store(hlf - 2) Is Nothing And _store(hlf - 3) Is Nothing Then
            Else
                Me._resize(CUInt(pz + 6))
            End If



            If hlf > 0 Then
                hlf -= 1
            End If
            If pz > 0 Then
                pz -= 1
            End If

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
        ''' A slot is free when it is in range and unoccupied. Three-phase circuits also need a
        ''' start that is a multiple of 3, two free slots after it, and all three slots in one half.
        ''' With 12 slots (half 6), starts 0, 3, 6 and 9 can qualify.
        ''' </summary>
        Public Overrides Function _available_index(ByVal idx As UInteger, ByVal phase As Phase) As Boolean
            Dim ID As Phase
            ID = Container(Of T)._phase_from_index(idx)
            Dim Len As UInteger = Me.Length(), hrlen As UInteger = Me.HalfLength()

            If idx > Len - 1 Then Return False


            If _occupied(idx) Then Return False

            Select Case phase
                Case Phase._S1, Phase._S2, Phase._S3
                    phase = ID
                Case Phase._S123, Phase._S123N, Phase._S123PE, Phase._S123NPE
                    If (idx + 2) >= Len Then
                        Return False
                    End If

                    ' And binds tighter than Or, so the last clause reads as all three slots in
                    ' the first half or all three in the second.
                    If Not (idx Mod 3 = 0 And
                            Not _occupied(idx + 1) And
                            Not _occupied(idx + 2) And
                            (idx < hrlen And (idx + 1) < hrlen And (idx + 2) < hrlen Or
                             idx >= hrlen And (idx + 1) >= hrlen And (idx + 2) >= hrlen)) Then
                        Return False
                    End If
            End Select
            Return True
        End Function


        ''' <summary>
        ''' Searches only the second half. When nothing fits, it grows the container and searches
        ''' again, recursing until a slot is found or _resize throws.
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
                    Me._resize(CUInt(Me.Length + 3))
                Catch ex As Exception
                    Throw ex
                End Try
                Return _first_available_index_second_half(phase)
            Else
                Return CInt(the_index)
            End If
        End Function

        Public Function First() As Object
            Return Me.FirstHalf
        End Function
        Public Function Second() As Object
            Return Me.SecondHalf
        End Function
    End Class
End Namespace
