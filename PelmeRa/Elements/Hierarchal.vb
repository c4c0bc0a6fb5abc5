' Hierarchal keeps a node's place in a hierarchy as an array of IntRef values. Nodes are ordered
' by comparing those arrays element by element, and copies get their own new IntRef objects. Undo
' tracking depends on an active flag that the serializer skips and that is set again after
' deserialization. PhaseFunction renumbers next_way for the children of a three-phase switchboard
' and then asks the group to change phase at the circuit's index.
Imports System.Runtime.Serialization
Imports PelmeRa.ComparerOM
Imports PelmeRa.Primitives
Imports MiviTro.Geometry

Imports ElectricalOMCommon

Namespace Elements
    <Serializable()>
    Public Class Hierarchal
        Implements ComparableBaseOM


#Region "Variables"

        ''' <summary>
        ''' Position path; the array constructor stores the last value one higher than the source's.
        ''' </summary>
        Public _coord() As IntRef

        ''' <summary>
        ''' Not serialized, so it would come back False after deserialization if _on_deserialized
        ''' did not reset it.
        ''' </summary>
        <NonSerialized()>
        Protected _active As Boolean

#End Region

#Region "Properties"

        <OnDeserialized()>
        Sub _on_deserialized(_context As Runtime.Serialization.StreamingContext)
            _active = True
        End Sub

#End Region

#Region "Constructors"


        Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Each value is copied into a new IntRef, and the last one is raised by 1, so {2,5}
        ''' becomes {2,6}.
        ''' </summary>
        Sub New(coords() As IntRef)
            MyBase.New()

            If coords IsNot Nothing Then
                _coord = CType(Array.CreateInstance(GetType(IntRef), coords.Count), IntRef())

                Dim i As Int32
                For i = 0 To coords.Length - 2
                    _coord(i) = New IntRef()
                    _coord(i)._val = coords(i)._val
                Next
                'blocchi sono trattati diversamente per pin
                _coord(i) = New IntRef()
                _coord(i)._val = coords(i)._val + 1
            End If

        End Sub

        Sub New(cp As Hierarchal)
        End Sub


        ''' <summary>
        ''' Goes through the overridable _mirror, so a subclass's own copying runs as well.
        ''' </summary>
        Sub New(cp As Hierarchal, _initialization_method As InitializationMethod)
            MyBase.New()

            _mirror(cp)
        End Sub

        ''' <summary>
        ''' The new array has the same length, and every slot is a fresh IntRef, so the copy and the
        ''' source never share slots.
        ''' </summary>
        Protected Sub _copy_coord(cp As Hierarchal)
            _coord = New IntRef(cp._coord.Length - 1) {}
            For i = 0 To _coord.Length - 1
                _coord(i) = New IntRef(cp._coord(i))
            Next
        End Sub

#End Region


#Region "Methods"

#Region "Handle Undo Handles"

        ''' <summary>
        ''' Hook that runs before coord changes; the base class does nothing here.
        ''' </summary>
        Public Overridable Sub _check_undo() Implements ComparableBaseOM._check_undo

        End Sub


#End Region


#Region "Copy"


        ''' <summary>
        ''' The cast throws if copy is not a Hierarchal. A source with no coords leaves this node's
        ''' _coord unchanged.
        ''' </summary>
        Public Overridable Sub _mirror(ByVal copy As ComparableBaseOM) Implements ComparableBaseOM._mirror
            If CType(copy, Hierarchal)._coord IsNot Nothing Then
                Me._copy_coord(CType(copy, Hierarchal))
            End If
        End Sub

#End Region


#End Region

#Region "Functions"

#Region "PresMode Undo Functions"


        Public Overridable Sub _presentation_mode_mirror_post_op(_original As CircuitOM) Implements ComparableBaseOM._presentation_mode_mirror_post_op

        End Sub

        Public Overridable Sub _presentation_mode_mirror_post_op_two(_original As CircuitOM) Implements ComparableBaseOM._presentation_mode_mirror_post_op_two

        End Sub

#End Region


        Property coord As IntRef() Implements ComparableBaseOM.coord
            Get
                Return _coord
            End Get
            Set(value As IntRef())
                ' Runs before the assignment, so an override still sees the old coordinates.
                _check_undo()
                _coord = value
            End Set
        End Property

        Public Property coord_no_order As IntRef()
            Get
                Return coord
            End Get
            Set(value As IntRef())
                _check_undo()
                ' Setting through coord means _check_undo runs twice on this path.
                coord = value
            End Set
        End Property

        ''' <summary>
        ''' A missing path on either side compares as equal. Otherwise values are compared pairwise
        ''' as UInt32 over the shared length, and then the shorter path sorts first: {1,2} &lt;
        ''' {1,3}, and {1,2} &lt; {1,2,0}.
        ''' </summary>
        Public Overridable Function CompareTo(ByVal other As ComparableBaseOM) As Integer Implements IComparable(Of ComparableBaseOM).CompareTo

            Dim _oth_coord = other.coord

            If _oth_coord Is Nothing Then
                Return 0
            ElseIf coord Is Nothing Then
                Return 0
            End If

            Dim count = coord.Length
            Dim count2 = _oth_coord.Length

            Dim x As UInt32, y As UInt32

            For i = 0 To Math.Min(count, count2) - 1

                x = CUInt(_coord(i)._val)
                y = CUInt(_oth_coord(i)._val)

                If x < y Then Return -1
                If x > y Then Return 1
            Next

            If count < count2 Then Return -1
            If count > count2 Then Return 1
            Return 0
        End Function


        ''' <summary>
        ''' A bare hierarchy node has no figure and so no box; BasicElement gives its figure's.
        ''' </summary>
        Public Overridable Property BoundingBox As MiviTro.Geometry.Box Implements ComparableBaseOM.BoundingBox
            Get
                Return Nothing
            End Get
            Set(value As MiviTro.Geometry.Box)
            End Set
        End Property

        Public Overridable Property _undo_active As Boolean Implements ComparableBaseOM._undo_active
            Get
                ' Undo is off while the root container is still deserializing, even if the flag is
                ' set.
                Return _active AndAlso Not RootContainer._deserializing
            End Get
            Set(value As Boolean)
                _active = value
            End Set
        End Property


#End Region
    End Class

    Friend Class PhaseFunction
        Public Shared Sub ChangeOfPhaseForSwitchboardHandler(_circuit As CircuitOM, _group As LayoutOM, _element As element, _root_container As RootContainer)
            ' Uses Or rather than OrElse, so _element.type is read even when the group is not a
            ' SwitchBoardOM.
            If TryCast(_group, SwitchBoardOM) Is Nothing Or _element.type = Electrical.TypeMeasurement.ThreeP Then Return
            If _root_container Is Nothing Then Return
            _group._check_undo()
            Dim _index As Integer = _group._index_of_incl(_circuit)
            ' Exits when the circuit is not in the group; _check_undo has already run by then.
            If _index = -1 Then Return
            'lettura fasi
            If _element.Parent.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.TreeNode AndAlso CType(_element.Parent, DistributionBoard).type = Electrical.TypeMeasurement.ThreeP AndAlso CType(_element.Parent, DistributionBoard).isSwitchboard Then
                Dim _v As Double = 0
                For Each _child As element In _element.Parent.Nodes
                    ' Adds each child's type divided by its parent's type. Subtracting 0.1 before
                    ' Ceiling lets a sum up to 0.1 over a whole number round down: 2.05 gives 2.
                    _v += _child.type / CType(_child.Parent, element).type
                    _child.next_way = CInt(System.Math.Ceiling(_v - 0.1))

                    If _child.type = Electrical.TypeMeasurement.ThreeP Then
                        ' A three-phase child sets the running sum back to the whole way it took.
                        _v = _child.next_way
                    Else
                        'aggiunto che il tipo precedente non possa essere 3 perche' in quel caso va aumentato di 1 per la fase
                        If CType(_element.Parent, DistributionBoard).type = Electrical.TypeMeasurement.ThreeP AndAlso _child.Index > 0 Then
                            Dim _child_prev As element = CType(_child.Parent.Nodes.Item(_child.Index - 1), element)
                            If _child_prev.type = Electrical.TypeMeasurement.SingleP Then
                                ' The value passed is the way just given to the child. When the
                                ' check passes, the child moves one way on and the sum grows by
                                ' 2/3.
                                If Electrical2OMeditionFunctions.IncreaseNextWayCheck(_child_prev, _child, CInt(System.Math.Ceiling(_v - 0.1))) Then
                                    _v += 2 / 3
                                    _child.next_way += 1
                                End If
                            End If
                        End If
                    End If
                Next
            End If


            ' Runs whether or not the renumbering block ran, as long as none of the early returns
            ' above was taken.
            _group.Internal._change_phase_at(_index, _element.WaysPosition)
        End Sub
    End Class
End Namespace
