Imports System.Runtime.Serialization
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Electrical2OMeditionFunctions
Imports ElectricalOMCommon.Tree
Imports PelmeRa.Elements.Functions
Imports PelmeRa.Groups
Imports PelmeRa.Layouts.Algo
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports Wintellect.PowerCollections

Namespace Layouts
Partial Public Class SourceToSupply(Of SourceType As {New, Class, FeederOM}, _
    ContainerType As {New, BasicContainer(Of CircuitOM)})
    Inherits BaseExtensionBoard(Of SourceType, ContainerType)
    Implements SwitchBoardOM
    Implements ISerializable
#Region "Presentation mode"
    Protected Sub _prepare_supplies_for_presentation_mode()
        Dim _root_container = _obtain_root_container()
        For Each _supply In _supplies
            If _supply IsNot Nothing Then
                If Not _root_container._has_presentation_mode(_supply) Then
                    _root_container._add_presentation_mode(_supply, _get_copy(_supply))
                End If
            End If
        Next
    End Sub
#End Region
#Region "Size"
    Protected Sub _initialize_supplies_indices_array()
        _check_undo()
        If TypeOf _supplies Is WaysContainer(Of CircuitOM) Then
            ' Three-phase boards (ways containers) keep one index slot per phase, so 3 slots, and
            ' single-phase boards keep 1. Any existing indices are discarded.
            _supplies_indices = CType(Array.CreateInstance(GetType(Object), 3), Object())
        Else
            _supplies_indices = CType(Array.CreateInstance(GetType(Object), 1), Object())
        End If
    End Sub
#End Region
    Protected Function _obtain_supply_node(ByVal _supply As supply) As Object
        If _single_ph Then
            Return _obtain_single_ph_supply_node(_supply)
        Else
            Return _obtain_three_ph_supply_node(_supply)
        End If
    End Function

#Region "Management of supplyies"

#End Region
#Region "Manual mode"
#End Region
#Region "Drawing of conductors"
    Public Overrides Sub RaiseDrawConductorAbove(Optional ByVal force As Boolean = False) Implements Primitives.GroupOM.RaiseDrawConductorAbove
        If _condition_to_raise_draw_conductor() Then
            MyBase.RaiseDrawConductorAbove(force)
        End If
    End Sub
    Public Sub RaiseDrawConductorForSelf() Implements Primitives.SwitchBoardOM.RaiseDrawConductorForSelf
        ' The _drawing_conductor flag stops a nested call from drawing the same supplies again
        ' while this pass is running.
        If Not _drawing_conductor Then
            If _condition_to_raise_draw_conductor() Then
                _drawing_conductor = True
                Dim _managed_conductor_drawn As Boolean = False
                For _index As Integer = 0 To _supplies.Length - 1
                    Dim _supply = CType(_supplies(_index), LayoutOM)
                    If _supply IsNot Nothing AndAlso Not _supply.BegunDispose Then
                        If TypeOf _supply Is SingleSourceOM = False And _supply.Layer Is Layer Then
                            If Not _condition_not_to_draw_conductor_for_presentation_mode(_supply) Then
                                _check_undo()
                                'its' dealt with from the management part of the code
                                If _is_managed_pair(_supply, _index) AndAlso Not IsManualMode AndAlso Not _managed_conductor_drawn Then
                                    _supply.DrawConductorGroupsAutoMode(_switchboards(_index))
                                    _managed_conductor_drawn = True
                                Else
                                    _supply.DrawConductorGroups(_switchboards(_index))
                                End If
                            End If
                        End If
                    End If
                Next
                _drawing_conductor = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' returns a list of managed pairs. In case the _argument named managed is true then it returns the triplets based
    ''' on the condition for the consideration of a managed pair.
    ''' </summary>
    ''' <param name="_manager">the one acting as manager for the conductors</param>
    ''' <returns>list of managed pairs, based on the condition to be imposed for such functionality</returns>
    ''' <remarks>the condition for no managed pairs to be reported,from the current point of extension and up the switchboards
    ''' next to the manager.</remarks>
    Protected Function _obtain_managed_pairs_internal(ByVal _manager As LayoutOM, Optional ByVal _unmanaged As Boolean = False) As List(Of Triplet)
        Dim _supplies_pairs As New List(Of Triplet) 'it returns pair indices
        Dim _upstream_effective_supply As LayoutOM
        Dim _effective_supply As LayoutOM
        For _index As Integer = 0 To _supplies.Length - 1
            _effective_supply = CType(_supplies(_index), LayoutOM)
            If _effective_supply IsNot Nothing AndAlso Not TypeOf _effective_supply Is SingleSourceOM Then
                ' A supply acting as an extension is compared through its upstream board, so an
                ' extension of the manager counts as the manager itself.
                If _effective_supply._acting_extension Then
                    _upstream_effective_supply = CType(CType(_effective_supply, ExtensionBoardOM)._obtain_upstream_db(), LayoutOM)
                Else
                    _upstream_effective_supply = _effective_supply
                End If
                If Not _unmanaged Then
                    If _upstream_effective_supply Is _manager AndAlso _condition_for_managed_conductors() Then
                        _supplies_pairs.Add(New Triplet(_effective_supply, _switchboards(_index), _supplies_indices(_index)))
                    End If
                Else
                    ' With _unmanaged set this gives exactly the supplies left out when it is not
                    ' set. Both forms pick from the same supplies, skipping Nothing and single
                    ' sources.
                    If Not _upstream_effective_supply Is _manager Or Not _condition_for_managed_conductors() Then
                        _supplies_pairs.Add(New Triplet(_effective_supply, _switchboards(_index), _supplies_indices(_index)))
                    End If
                End If
            End If
        Next
        ' List.Sort is not stable. Entries with equal _index can come back in any order relative
        ' to each other.
        _supplies_pairs.Sort(Function(x, y)
                                 If x._index < y._index Then
                                     Return -1
                                 ElseIf x._index = y._index Then
                                     'ok, definitely it is a problem!but we allow ourselves the chance to free the switchboard although it may consists of groups
                                     'with the same grouping
                                     Return 0
                                 Else
                                     Return 1
                                 End If
                             End Function)
        Return _supplies_pairs
    End Function

    Protected Function _obtain_pairs_internal() As List(Of Triplet) Implements SwitchBoardOM._obtain_pairs_internal
        'retrieve only active supplies if double or triple switchboarda
        Dim _result As New List(Of Triplet)
        For _k As Integer = 0 To _switchboards.Length - 1
            'if i is 1 maximum we get it similar to the ones previous. If this part is overriden for example for the triple switchboard one, then the connections 0-1(center-left) are formed.
            If _switchboards(_k) IsNot Nothing Then
                Dim _supply = CType(_supplies(_k), CircuitOM)
                Dim _sbrd = TryCast(_supply, SwitchBoardOM)
                ' A supply that is itself a switchboard is replaced by its active switchboard, so
                ' the pair links to the board actually in use.
                If _sbrd IsNot Nothing Then
                    _supply = _sbrd.ActiveSwitchboard
                End If
                ' In manual mode managed pairs are kept as well, because no automatic pass will
                ' draw them.
                If Not _is_managed_pair(CType(_supply, LayoutOM), _k) OrElse IsManualMode Then
                    If TypeOf _supply Is SingleSourceOM = False Then
                        _result.Add(New Triplet(CType(_supply, LayoutOM), CType(Me, LayoutOM), _supplies_indices(_k)))
                    End If
                End If
            End If
        Next
        ' Reversed layouts reverse the order of the pairs. A single pair is left as it is.
        If Internal._determine_if_reversed_layout() AndAlso _result.Count > 1 Then
            _result.Reverse()
        End If
        Return _result
    End Function
    Protected Function _check_that_padding_should_not_change(ByVal _pairs As List(Of Triplet)) As Boolean
        ' This is true only when there is exactly one pair and a padding already exists for it. In
        ' that case the coupled arrangement keeps the existing padding and returns early.
        If _pairs.Count = 1 Then
            If ConductorPadding(CType(_pairs(0)._supply, CircuitOM), _pairs(0)._index) IsNot Nothing Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function
    Protected Function _is_managed_pair(ByVal _effective_supply As LayoutOM, ByVal _supply_index As Integer) As Boolean
        ' The managed list always comes from the central switchboard. It is rebuilt on every call
        ' by walking the whole chain to the right, so this costs one full walk per supply checked.
        ' A pair matches only when both the supply object and its phase index agree.
        Dim _list = _obtain_central_switchboard()._obtain_managed_pairs(LayoutManager, False)
        For Each i In _list
            If i._supply Is _effective_supply AndAlso i._index = _supplies_indices(_supply_index) Then
                Return True
            End If
        Next
        Return False
    End Function
#End Region
#Region "Untethered control"
#End Region
    Protected Overridable Sub _install_power_supply_post_op(ByVal supply As CircuitOM, ByVal _index As UInteger)
        Dim _circuit = CType(supply, LayoutOM)
        ' Nothing is redone while a circuit is being copied or several sources are being copied
        ' in.
        If Not _circuit.Copying AndAlso Not RootContainer.CopyingAddingMultiSources Then
            DeleteConductors()
            ' The flag is cleared before Regrow, so the regrow happens only once after leaving
            ' extension mode.
            If __formerly_extension Then
                __formerly_extension = False
                LayoutManager.Regrow()
            Else
                RaiseNeedLayout()
                RaiseDrawConductorAbove(False)
            End If
            ' In manual mode the paddings are prepared here before the redraw, because no
            ' automatic pass will prepare them.
            If IsManualMode Then
                _prepare_conductor_paddings()
                RaiseDrawConductor()
            End If
        End If
    End Sub
End Class
End Namespace
