' Part of the generic BasicLayout class: pivot coordinates, counting switchboard supplies for
' display indices, module counts by phase, deep-copying and re-orienting conductor padding, moving
' elements between circuits, and the layout driver. The pX and pY setters call _check_undo before
' changing their fields. MoveElements resizes the target, copies devices, and suspends device
' installation with a Guid token, which it passes back once every element has moved. Both _l
' overloads run Layout. If Layout sets Rearrangement, they rerun once under a ForceLayout token
' and optionally clean up afterwards.
Imports System.Runtime.Serialization

Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports System.Runtime.CompilerServices
Imports PelmeRa.VDFTypes
Imports Wintellect.PowerCollections
Imports MiviTro.Geometry
Imports ElectricalOMCommon

Namespace Layouts

    ''' <summary>
    ''' Basic layout for all those layout elements
    ''' </summary>
    Partial Public MustInherit Class BasicLayout(Of SourceType As {Class, FeederOM, New})
        Inherits BasicGroup(Of SourceType)
        Implements LayoutOM, ISerializable

        '---------------------------------------------
        ' properties for pivot calculation
        '---------------------------------------------
#Region "properties for pivot calculation"

        ''' <summary>
        ''' The setter calls _check_undo only when the value actually changes, and before the field
        ''' is overwritten, so assigning the same value records nothing.
        ''' </summary>
        Protected Friend Property pX As Double Implements LayoutOM.pX
            Get
                Return _pX
            End Get
            Set(ByVal value As Double)
                If value <> _pX Then
                    _check_undo()
                    _pX = value
                End If
            End Set
        End Property

        ''' <summary>
        ''' Mirrors pX: _check_undo runs only on a real change and before _pY is overwritten.
        ''' </summary>
        Protected Friend Property pY As Double Implements LayoutOM.pY
            Get
                Return _pY
            End Get
            Set(ByVal value As Double)
                If value <> _pY Then
                    _check_undo()
                    _pY = value
                End If
            End Set
        End Property

        ''' <summary>
        ''' Unlike pX and pY, this setter does no undo check and no change test.
        ''' </summary>
        Public Property _bypass_repositioning As Boolean
            Get
                Return __bypass_repositioning
            End Get
            Set(ByVal value As Boolean)
                __bypass_repositioning = value
            End Set
        End Property

#End Region

        '---------------------------------------------
        ' related to preparations
        '---------------------------------------------
#Region "related to preparations"

        ''' <summary>
        ''' Condition for regrowing when pasting a section of equipments.
        ''' </summary>
        Protected Overridable Function _condition_for_regrow_if_undergoing_section_pasting(
                                            ByVal _root_container As RootContainer) As Object
            ' The Boolean is returned as Object. It is True only while the root container performs
            ' an extension action and NoRegrow is False.
            Return (_root_container._performing_extension_action AndAlso Not NoRegrow)
        End Function

        ''' <summary>
        ''' Counts the non-null, non-SingleSourceOM supplies of every switchboard in _dbs onto the
        ''' caller's _display_length, which is not reset. _display_index is set to the 1-based
        ''' running count where the matching Switchboards entry is _switchboard. Example: length
        ''' starts at 0 and supplies are [A, Nothing, B(SingleSource), C], with _switchboard at
        ''' index 3. The result is length 2 and index 2. If there is no match, _display_index is
        ''' left as passed in; if there are several matches, the last one wins.
        ''' </summary>
        Protected Sub _switchboards_padding_information_internal(ByVal _dbs As IEnumerable(Of CircuitOM), _
                                                        ByVal _source As LayoutOM, _
                                                        ByVal _switchboard As SwitchBoardOM, _
                                                        ByRef _display_index As UInt32, _
                                                        ByRef _display_length As UInt32, _
                                                        ByVal _side As FeederSide)

            Dim _circuit As LayoutOM
            Dim _switch_board As SwitchBoardOM
            Dim _distribution_circuit As CircuitOM
            Dim _s As BasicContainer(Of CircuitOM)

            For Each _distribution_circuit In _dbs
                _switch_board = TryCast(_distribution_circuit, SwitchBoardOM)

                ' Circuits that are not switchboards contribute nothing to the count.
                If _switch_board Is Nothing Then Continue For

                _s = _switch_board.Supplies
                For i As Integer = 0 To _s.Length - 1
                    _circuit = CType(_s(i), LayoutOM)

                    If _circuit Is Nothing Then Continue For

                    If TypeOf _circuit Is SingleSourceOM Then Continue For

                    ' The count is incremented before the match test, which makes the stored index
                    ' 1-based.
                    _display_length += 1UI

                    ' Switchboards is read with the same index i as Supplies, so the two are
                    ' treated as parallel arrays.
                    If _switch_board.Switchboards(i) Is _switchboard Then
                        _display_index = _display_length
                    End If
                Next

            Next
        End Sub

#End Region

        '---------------------------------------------
        ' related to pivot
        '---------------------------------------------
#Region "related pivot"


#End Region

        '-----------------------------
        ' managing extensions
        '-----------------------------
#Region "managing extensions"


#End Region

        '----------------------------------
        ' related to padding information copy
        '----------------------------------
#Region "related to padding informationi copy"

        ''' <summary>
        ''' Retrieves the number of modules
        ''' </summary>
        Public Shared Function _number_of_modules(ByVal kc As CircuitOM)
            ' Returns the number of phase conductors: 1 for single phases, 2 for pairs, 3 for
            ' L123. The function has no declared return type, so any other phase returns Nothing
            ' as Object.
            Select Case kc.Phase
                Case Global.ElectricalOMCommon.Elements.Phase.L1 : Return 1
                Case Global.ElectricalOMCommon.Elements.Phase.L2 : Return 1
                Case Global.ElectricalOMCommon.Elements.Phase.L3 : Return 1
                Case Global.ElectricalOMCommon.Elements.Phase.L12 : Return 2
                Case Global.ElectricalOMCommon.Elements.Phase.L13 : Return 2
                Case Global.ElectricalOMCommon.Elements.Phase.L23 : Return 2
                Case Global.ElectricalOMCommon.Elements.Phase.L123 : Return 3
            End Select
        End Function


        'retrieves a clone of the conductor_padding dictionary
        Public Overridable Function _copy_conductor_padding_dictionary() As DictionaryImplementation(Of PaddingKey, gPoint) Implements Primitives.LayoutOM._copy_conductor_padding_dictionary
            ' Builds a deep copy: every key is cloned with _clone and every non-null point with
            ' Clone. Null values are kept as null entries, so the copy has the same key set as
            ' _conductor_padding.
            Dim _result As DictionaryImplementation(Of PaddingKey, gPoint) = _
                        New DictionaryImplementation(Of PaddingKey, gPoint)
            Dim _pad As gPoint
            Dim _key As PaddingKey
            For Each kvp As KeyValuePair(Of PaddingKey, gPoint) In _conductor_padding
                _pad = kvp.Value
                _key = kvp.Key._clone()
                If _pad IsNot Nothing Then
                    _result.Item(_key) = _pad.Clone()
                Else
                    _result.Item(_key) = Nothing
                End If
            Next
            Return _result
        End Function

        Protected Overridable Function _corrected_conductor_padding_orientations(ByVal _new_padding As gPoint, _
                                                                                 ByVal _parent_orientation As Algo.Relative) As gPoint
            Dim _result As gPoint
            ' Keeps only the larger absolute component and puts it on the axis of the parent's
            ' side. For example, (3, -5) gives 5, which becomes (5,0,0) for Left, (-5,0,0) for
            ' Right, (0,-5,0) for Top and (0,5,0) for Bottom.
            Dim _distance As Double = Math.Max(Math.Abs(_new_padding.x), Math.Abs(_new_padding.y))
            ' The match is on the exact runtime type, so a subclass of these orientations matches
            ' no case and Nothing is returned.
            Select Case _parent_orientation.GetType()
                Case GetType(Algo.Left)
                    _result = New gPoint(_distance, 0, 0)
                Case GetType(Algo.Right)
                    _result = New gPoint(-_distance, 0, 0)
                Case GetType(Algo.Top)
                    _result = New gPoint(0, -_distance, 0)
                Case GetType(Algo.Bottom)
                    _result = New gPoint(0, +_distance, 0)
            End Select
            Return _result
        End Function

#End Region


        ''' <summary>
        ''' Moves the elements from the old circuit to the new.
        ''' </summary>
        ''' <param name="from_circuit">The circuit the elements are taken from.</param>
        ''' <param name="to_circuit">The circuit the elements are moved to.</param>
        Public Shared Sub MoveElements(ByVal from_circuit As LayoutOM, ByVal to_circuit As LayoutOM)
            Dim _list As BasicContainer(Of CircuitOM) = from_circuit.List
            Dim _t As CircuitOM
            Dim i As Integer
            Dim _placed_on_grid As Boolean
            Dim _fcr As Boolean
            ' The target is sized to the source length so that each index i used below exists in
            ' the target.
            to_circuit.Resize(from_circuit.List.Length)
            to_circuit.Internal._copy_devices(from_circuit.Internal)
            ' The returned Guid must be handed to EnableInstallDevices after the loop to resume
            ' device installation.
            Dim _new_id As Guid = to_circuit.DisableInstallDevices()
            For i = 0 To _list.Length - 1
                _t = _list.ActualStore(i)
                If _t Is Nothing Then Continue For
                ' A slot that is not collapsed counts as placed on the grid.
                _placed_on_grid = Not CBool(_list.Collapsed(i))
                ' Root-container membership is read before _RemoveNoLayout takes the element out
                ' of the source, so it reflects the state before removal.
                _fcr = CBool(CType(from_circuit, CircuitOM)._obtain_root_container()._contains_key(_t))
                from_circuit._RemoveNoLayout(_t, False)
                ' Grid elements are added without layout at the same index. They are then paged if
                ' they were in the root container, or collapsed otherwise. Elements that were not
                ' on the grid go through the regular Add.
                If _placed_on_grid Then
                    If _fcr Then
                        to_circuit._AddNoLayout(_t, CUInt(i))
                        to_circuit.PageInternal(CUInt(i))
                    Else
                        to_circuit._AddNoLayout(_t, CUInt(i))
                        to_circuit.Collapse(CUInt(i))
                    End If
                Else
                    to_circuit.Add(_t, CUInt(i))
                End If
            Next
            to_circuit.EnableInstallDevices(_new_id)
        End Sub

        '-----------------------------------
        ' related to layout    
        '-----------------------------------
#Region "related to layout"


        ''' <summary>
        ''' Layout can set Rearrangement to ask for another pass. The rerun happens under a
        ''' ForceLayout token and resets the flag first at each level. The inner call passes True
        ''' for clean-up, so _clean_up can run both inside the rerun and again here.
        ''' </summary>
        Protected Overridable Sub _l(ByVal _final_circuits As Boolean, Optional ByVal _do_clean_up As Boolean = True)
            Rearrangement = False  'form the standard end.
            Layout(_final_circuits)
            If Rearrangement Then  'we need to rerun the command
                Rearrangement = False
                Dim _id As Guid = ForceLayout()
                _l(False, True)  '04-02-2014
                DisableForceLayout(_id)
            End If
            '------------------------------------------------------
            If _do_clean_up Then _clean_up()
            '------------------------------------------------------
        End Sub

        ''' <summary>
        ''' This is the side-specific variant. Its rerun passes False for clean-up, so _clean_up
        ''' runs at most once, at the outermost call, when _do_clean_up is True.
        ''' </summary>
        Protected Overridable Sub _l(ByVal _final_circuits As Boolean, _
                                        ByVal _side As VDFTypes.FeederSide, _
                                        Optional ByVal _do_clean_up As Boolean = True)
            Rearrangement = False  'form the standard end.
            Layout(_side, _final_circuits)
            If Rearrangement Then  'we need to rerun the command
                Rearrangement = False
                Dim _id As Guid = ForceLayout()
                _l(False, _side, False) '04-02-2014
                DisableForceLayout(_id)
            End If
            '------------------------------------------------------
            If _do_clean_up Then _clean_up()
            '------------------------------------------------------
        End Sub

#Region "layout suite"


#End Region

#End Region

    End Class

End Namespace
