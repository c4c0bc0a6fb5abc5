' Keeps a switchboard in step with its supplies and its coupled neighbours. Incomer device refresh
' runs with layout suspended on the group and the board. Document changes are pushed to the
' coupled switchboards and the supplies, and layer changes spread outward along the previous and
' next chains. Supplies sit in slots, and _supplies_indices holds each slot's stored index at the
' same position. The stored manager and active-supply slots are shifted down with _correct_index
' when supplies are renumbered.
Imports System.Runtime.InteropServices
Imports ElectricalOMCommon.Tree
Imports PelmeRa.VDFTypes
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports ElectricalOMCommon.Elements
Imports ElectricalOMCommon
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.Constants
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdFigures

Namespace Layouts
    Partial Public Class SourceToSupply(Of SourceType As {Class, New, FeederOM}, ContainerType As {New, BasicContainer(Of CircuitOM)})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM
        ''' <summary>
        ''' Each DisableLayout result is kept and later handed back to its matching EnableLayout
        ''' call. The incomer handlers and the supply replacement therefore all run inside one
        ''' suspended stretch.
        ''' </summary>
        Protected Sub _incomer_devices()
            _check_undo()
            Dim groupLayoutId As Object
            ' When there is no Group, groupLayoutId stays Nothing.
            If Group IsNot Nothing Then groupLayoutId = Group.DisableLayout()
            Dim id As Guid = DisableLayout()
            ' The conductor handler runs only while the source shows its conductor. Isolator,
            ' earth and short-circuit handling run every time.
            If Source.ConductorShown Then
                _incomer_conductor_handler()
            End If
            _IncomerIsolatorHandler()
            _IncomerEarthHandler()
            _IncomerSCHandler()
            _replace_supplies(True, False)
            Dim _g3 As Guid
            ' If there was no Group when layout was disabled, the empty Guid is passed.
            If Group IsNot Nothing Then
                Group.EnableLayout(If(groupLayoutId Is Nothing, _g3, CType(groupLayoutId, Guid)))
            End If
            EnableLayout(id)
        End Sub
        Public Sub _RemoveFigure() Implements Primitives.SwitchBoardOM._RemoveFigure
            _source.RemoveFigure()
        End Sub
        Protected Sub _remove_figures_supplies()
            ' Boards that are not the active switchboard leave their supplies' figures untouched.
            If Not _active_switchboard Then Return
            ' _adding_removing_figures stays True for the whole loop and is cleared once it ends.
            _adding_removing_figures = True
            Dim temp_supply As SingleSourceOM
            For i As Integer = 0 To _supplies.Length - 1
                ' Slots that are empty or hold something other than a SingleSourceOM become
                ' Nothing here and are skipped.
                temp_supply = TryCast(_supplies(i), SingleSourceOM)
                ' The active supply keeps its figure.
                If Not temp_supply Is Nothing And Not temp_supply Is _active_supply._val Then
                    temp_supply.RemoveFigure()
                End If
            Next
            _adding_removing_figures = False
        End Sub
        Public Overrides ReadOnly Property Cumulative As Algo.Cumulative Implements Primitives.LayoutOM.Cumulative
            Get
                Return Algo._cumulative(T1)
            End Get
        End Property
        Public Overrides Property Document As MiviTro.Professional.vdObjects.vdDocument
            Get
                Return MyBase.Document
            End Get
            Set(value As MiviTro.Professional.vdObjects.vdDocument)
                ' This guard stops re-entry when the base setter or the supplies set the document
                ' back on this board.
                If _setting_document Then Return
                _setting_document = True
                MyBase.Document = value
                ' The coupled switchboards get the new document before the supplies do.
                _document_switchboards(value)
                _document_supplies(value)
                _setting_document = False
            End Set
        End Property
        Public Overloads Overrides Property Layer(Optional ByVal _post_op As Boolean = False) As MiviTro.Professional.vdPrimaries.vdLayer Implements Primitives.BaseOM.Layer
            Get
                Return MyBase.Layer
            End Get
            Set(ByVal value As MiviTro.Professional.vdPrimaries.vdLayer)
                ' _self_layer blocks re-entry during the base set, and _no_layer turns layer
                ' changes off.
                If Not _self_layer AndAlso Not _no_layer Then
                    ' Undo is recorded before the re-entry flag is raised and the base layer is
                    ' replaced.
                    _check_undo_layer()
                    _self_layer = True
                    ' _post_op is passed unchanged to the base property.
                    MyBase.Layer(_post_op) = value
                    _self_layer = False
                End If
            End Set
        End Property
        Protected Overrides Function _condition_for_change_of_layer() As Boolean
            Dim cn As RootContainer = _obtain_root_container()
            ' A missing root container does not block the change. Only _no_layer or an
            ' active-supply change in progress returns False.
            If _no_layer OrElse (Not cn Is Nothing AndAlso cn._changing_active_supply) Then
                Return False
            End If
            Return True
        End Function
        Public Overrides Function _layer_ok() As Boolean Implements Primitives.GroupOM._layer_ok
            Dim cn As RootContainer = _obtain_root_container()
            ' Unlike _condition_for_change_of_layer, this refuses during an active-supply change
            ' only when more than one supply exists.
            If _no_layer OrElse (_supplies.Count > 1 AndAlso Not cn Is Nothing AndAlso cn._changing_active_supply) Then
                Return False
            End If
            Return True
        End Function
        Public Sub _make_layer_from_left(ByVal _new_layer As vdLayer, _post_op As Boolean, Optional ByVal _inclusive As Boolean = True) Implements Primitives.SwitchBoardOM._make_layer_from_left
            ' Passing _inclusive as False skips this board but still walks left. Every board
            ' further left is always called with True.
            If _inclusive Then MakeLayerForSelf(_new_layer, _post_op)
            ' The recursion stops at the first board whose _previous_switchboard holds Nothing.
            If Not _previous_switchboard._val Is Nothing Then
                _get_active_previous()._make_layer_from_left(_new_layer, _post_op, True)
            End If
        End Sub
        Public Sub _make_layer_from_right(ByVal _new_layer As vdLayer, _post_op As Boolean, Optional ByVal _inclusive As Boolean = True) Implements Primitives.SwitchBoardOM._make_layer_from_right
            If _inclusive Then MakeLayerForSelf(_new_layer, _post_op)
            ' The rightward walk mirrors the leftward one and stops at the first board with no
            ' next switchboard.
            If Not _next_switchboard._val Is Nothing Then
                _get_active_next()._make_layer_from_right(_new_layer, _post_op, True)
            End If
        End Sub
        ''' <summary>
        ''' This board's own layer is left alone. Only boards on either side are relayered.
        ''' </summary>
        Protected Sub _make_layer_coupled_switchboards(ByVal _new_layer As vdLayer, _post_op As Boolean)
            ' Each direction walks outward only, left through previous and right through next, so
            ' the chains never turn back toward this board.
            If Not _previous_switchboard._val Is Nothing Then _get_active_previous()._make_layer_from_left(_new_layer, _post_op, True)
            If Not _next_switchboard._val Is Nothing Then _get_active_next()._make_layer_from_right(_new_layer, _post_op, True)
        End Sub
        Protected Sub _remove_to_supply_sbs(ByVal supply As GroupOM, ByVal _from_index As UInteger)
            supply._remove_to_supply_sbs(_from_index)
        End Sub
        Protected Sub _remove_to_all_supply_sbs()
            Dim temp_sup As LayoutOM
            For i As Integer = 0 To _supplies.Length - 1
                temp_sup = _supplies(i)
                If Not temp_sup Is Nothing Then
                    ' Each supply is given the stored index from the same slot position in
                    ' _supplies_indices.
                    temp_sup._remove_to_supply_sbs(_supplies_indices(i))
                End If
            Next
        End Sub
        Protected Overridable Sub _add_supply_to_container(ByVal supply As CircuitOM, u As UInteger)
            _supplies.Q(u, supply)
        End Sub
        Protected Sub _remove_supply_from_root_container(ByVal _supply As CircuitOM)
            ' Supplies that are not SingleSourceOM are never taken out of the root container.
            If TypeOf _supply Is SingleSourceOM Then
                Dim cn As RootContainer = _obtain_root_container()
                ' List and IndexOf are reached through Object, so they are resolved at run time.
                Dim root_list As Object = cn.List
                Dim ind As Object = root_list.IndexOf(_supply)
                ' The supply is removed only if the root list holds it.
                If Not ind = -1 Then
                    cn._RemoveNoLayout(_supply, True)
                End If
            End If
        End Sub
        Protected Sub _delete_conductor_from_supply(ByVal u As UInteger)
            Source.DeleteConductor(u)
        End Sub
        Protected Sub _handle_supply_switchboard(ByVal _supply As CircuitOM, ByVal u As UInteger)
            ' Only supplies that are themselves switchboards are told about the removal, with the
            ' slot and this board.
            Dim sb_supply As SwitchBoardOM = TryCast(_supply, SwitchBoardOM)
            If Not sb_supply Is Nothing Then
                sb_supply._switchboard_removed_handler(u, Me)
            End If
        End Sub
        Protected Sub _shift_down_indices(ByVal u As UInteger)
            ' Worked example: with _number() = 3 and u = 3, n is 6, so a stored index of 6 becomes
            ' 3 and 9 becomes 6, while 0 is left alone.
            Dim n As UInteger = u + _number()
            Dim ptr_integer As Ptr(Of Integer)
            Dim temp As UInteger
            ' A value of -1 means no layout manager or no active supply. It is skipped so it is
            ' never shifted.
            If _layout_manager_supply_index._val <> -1 Then
                ptr_integer = _layout_manager_supply_index
                ' The Ptr value is copied into a UInteger local, adjusted by _correct_index and
                ' written back through the same Ptr.
                temp = ptr_integer._val
                _correct_index(temp, n)
                ptr_integer._val = temp
            End If
            ' The active-supply slot is corrected against the same n, separately from the
            ' layout-manager slot.
            If _active_supply_index._val <> -1 Then
                ptr_integer = _active_supply_index
                temp = ptr_integer._val
                _correct_index(temp, n)
                ptr_integer._val = temp
            End If
        End Sub
    End Class
End Namespace
