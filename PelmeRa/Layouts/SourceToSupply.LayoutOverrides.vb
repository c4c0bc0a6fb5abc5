' Layout and switchboard-access overrides for a board that may sit in a chain of coupled
' switchboards, where one board is central. Most layout, adjustment and modification entry points
' check `_is_central`. A non-central board calls `Update` and hands the work to the board returned
' by `_obtain_central_switchboard`, so layout runs once for the whole chain. Neighbours are
' reached through the previous/next wrappers, and recursive walks along them gather boards,
' circuits or a board at a given distance.
Imports PelmeRa.ElectricObjects
Imports PelmeRa.VDFTypes
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.Elements

Imports MiviTro.Geometry

Namespace Layouts
    
    Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM

#Region "Overrides"

#Region "Obtain Managed DBS"

#Region "Obtain Parent DBs"


#End Region

#End Region



        ''' <summary>
        ''' Walks rightwards through coupled boards, adding a Triplet of (`_source`, board, Nothing)
        ''' and the board itself for each board visited. Recursive calls use the default
        ''' `_inclusive` of True, so only the starting board can be skipped.
        ''' </summary>
        Protected Sub _add_from_coupled_switchboards_right(_pairs As List(Of Triplet), _list As List(Of CircuitOM), _source As CircuitOM, Optional _inclusive As Boolean = True) Implements SwitchBoardOM._add_from_coupled_switchboards_right

            ' In a single-line If, the colon puts both the Add to `_pairs` and the Add to `_list`
            ' under the condition.
            If _inclusive Then _pairs.Add(New Triplet(_source, Me, Nothing)) : _list.Add(Me) ''' Consider the new pair

            ' Recursion needs both a value in `_next_switchboard` and an active next board.
            ' `_get_active_next` is evaluated twice.
            If _next_switchboard._val IsNot Nothing Then
                If _get_active_next() IsNot Nothing Then _get_active_next()._add_from_coupled_switchboards_right(_pairs, _list, _source)
            End If

        End Sub

        ''' <summary>
        ''' Builds one list from the left-hand result followed by the right-hand result. `AddRange`
        ''' appends, so left entries come first.
        ''' </summary>
        Protected Function _obtain_all_dbs_internal() As List(Of CircuitOM)

            Dim _list_right As List(Of CircuitOM) = _obtain_all_dbs_from_right()
            Dim _return_list As List(Of CircuitOM) = _obtain_all_dbs_from_left(False)
            _return_list.AddRange(_list_right)

            Return _return_list

        End Function

#End Region

#Region "Placement"


#End Region

#Region "Coupled Devices"


#End Region

#Region "Layout"


#Region "Layout Final Circuit"

        ''' <summary>
        ''' Layout Final Circuit
        ''' </summary>
        ''' <param name="circuit"></param>
        Protected Overrides Sub LayoutFinalCircuitIfVisible(circuit As CircuitOM)

            ' `DisableLayoutHandlerAfter` returns a token that is passed back to re-enable the
            ' handler. Laying out with the handler off keeps after-modification handling from
            ' firing mid-layout.
            Dim g = DisableLayoutHandlerAfter()
            Me.LayoutFinalCircuit(circuit)
            EnableLayoutHandlerAfter(g)
            ' The central board adjusts itself. Any other board refreshes itself first, then asks
            ' the central board to adjust the whole chain.
            If _is_central Then
                Me._handle_adjustment_dbs(True)
            Else
                Me.Update()
                _obtain_central_switchboard._handle_adjustment_dbs(True)
            End If
        End Sub

        ''' <summary>
        ''' Layout Final Circuit
        ''' </summary>
        ''' <param name="circuit"></param>
        ''' <param name="index"></param>
        Protected Overrides Sub LayoutFinalCircuitIfVisible(circuit As CircuitOM, index As UInteger)

            Dim g = DisableLayoutHandlerAfter()
            Me.LayoutFinalCircuit(circuit, index)
            EnableLayoutHandlerAfter(g)

            If _is_central Then
                ' This overload calls the base `_handle_adjustment_dbs` directly, while the
                ' overload without an index calls it through `Me`.
                MyBase._handle_adjustment_dbs(True)
            Else
                Me.Update()
                _obtain_central_switchboard._handle_adjustment_dbs(True)
            End If
        End Sub

        Protected Overrides Sub LayoutDistributionCircuitWithRearrangement(circuit As CircuitOM, Optional _do_clean_up As Boolean = True)
            ' A non-central board does no layout itself; it passes the circuit to the central
            ' board. The central board then always runs the base layout with clean-up True,
            ' whatever `_do_clean_up` holds.
            If Not (Me._is_central) Then
                _obtain_central_switchboard._SendForLayout(circuit)
                Exit Sub
            End If
            MyBase.LayoutDistributionCircuitWithRearrangement(circuit, True)
        End Sub

        ''' <summary>
        ''' Distribution Circuit Layout
        ''' </summary>
        ''' <param name="circuit"></param>
        ''' <param name="index"></param>
        Protected Overrides Sub LayoutDistributionCircuitWithRearrangement(circuit As CircuitOM, index As UInteger, Optional _do_clean_up As Boolean = True)
            ' As in the overload above, `index` and `_do_clean_up` are not forwarded when the
            ' circuit goes to the central board.
            If Not (Me._is_central) Then
                _obtain_central_switchboard._SendForLayout(circuit)
                Exit Sub
            End If
            MyBase.LayoutDistributionCircuitWithRearrangement(circuit, index, True)
        End Sub

        ''' <summary>
        ''' Layout Final and Maybe Distribution Circuits either from Atomic Supplies or Distribution Extension
        ''' </summary>
        ''' <param name="_final_circuits"></param>
        Protected Overrides Sub RunLayoutPass(_final_circuits As Boolean, Optional _do_clean_up As Boolean = True)
            ' A non-central board asks the central board for a full layout run. `_final_circuits`
            ' and `_do_clean_up` are not passed on.
            If Not (Me._is_central) Then
                Me.Update()
                DirectCast(_obtain_central_switchboard, LayoutOM)._RunLayout(True)
                Exit Sub
            End If
            MyBase.RunLayoutPass(_final_circuits, _do_clean_up)
        End Sub

        ''' <summary>
        ''' Layout Final and Maybe Distribution Circuits either from Atomic Supplies or Distribution Extension
        ''' </summary>
        ''' <param name="_final_circuits"></param>
        ''' <param name="_side"></param>
        Protected Overrides Sub RunLayoutPass(_final_circuits As Boolean, _side As FeederSide, Optional _do_clean_up As Boolean = True)
            ' `_side` is also dropped here: the central board runs its whole layout rather than
            ' one side.
            If Not (Me._is_central) Then
                Me.Update()
                DirectCast(_obtain_central_switchboard, LayoutOM)._RunLayout(True)
                Exit Sub
            End If
            MyBase.RunLayoutPass(_final_circuits, _side, _do_clean_up)
        End Sub

        ''' <summary>
        ''' Reset Layout of Manager
        ''' </summary>
        ''' <param name="_side"></param>
        Public Overrides Sub _HandleAdjustment(Optional _side As FeederSide = FeederSide.One) Implements Primitives.LayoutOM._HandleAdjustment
            ' Adjustment is delegated to the central board. In both branches the `_side` argument
            ' is not passed on, so the default side is used.
            If Not (Me._is_central) Then
                Me.Update()
                DirectCast(_obtain_central_switchboard, LayoutOM)._HandleAdjustment()
                Exit Sub
            End If
            MyBase._HandleAdjustment()
        End Sub

        ''' <summary>
        ''' Reset Layout of Manager
        ''' </summary>
        ''' <param name="_side"></param>
        Public Overrides Sub _HandleAdjustmentDistributionCircuits(Optional _side As FeederSide = FeederSide.One) Implements Primitives.LayoutOM._HandleAdjustmentDistributionCircuits
            ' Same delegation pattern as `_HandleAdjustment`, restricted to distribution circuits;
            ' `_side` is again not forwarded.
            If Not (Me._is_central) Then
                Me.Update()
                DirectCast(_obtain_central_switchboard, LayoutOM)._HandleAdjustmentDistributionCircuits()
                Exit Sub
            End If
            MyBase._HandleAdjustmentDistributionCircuits()
        End Sub

        ''' <summary>
        ''' Layout final circuit depending on the supply index and the extension
        ''' </summary>
        ''' <param name="circuit"></param>
        ''' <param name="index"></param>
        ''' <param name="_extension_board"></param>
        Public Overrides Sub LayoutFinalCircuitFromExtensionBoard(circuit As CircuitOM, index As UInteger, _extension_board As LayoutOM, _extension_index As UInteger, Optional _handle_adjustment As Boolean = True)
            ' `_no_layout` suppresses this method entirely.
            If _no_layout Then Exit Sub

            ' `handler` is only assigned and used on non-central boards; the central board lays
            ' out with its handler left enabled.
            Dim handler As Guid
            If Not Me._is_central Then
                handler = DisableLayoutHandlerAfter()
            End If
            ' The base call always gets False for adjustment, whatever `_handle_adjustment` holds.
            ' A non-central board then asks the central board to adjust the chain.
            MyBase.LayoutFinalCircuitFromExtensionBoard(circuit, index, _extension_board, _extension_index, False)
            If Not Me._is_central Then
                EnableLayoutHandlerAfter(handler)
                Me._obtain_central_switchboard._handle_adjustment_dbs(True)
            End If
        End Sub

#End Region

#Region "Layout Distribution Circuit"


#End Region

        Public Overrides Sub AfterModification() Implements Primitives.LayoutOM.AfterModification
            ' `_under_after_modification` guards against re-entry, for example when the central
            ' board's handling calls back into this board.
            If Not Me._no_layout_handler_after AndAlso Not Me._under_after_modification Then

                Me._under_after_modification = True

                ' The Finally clears the guard even on the Exit Sub path or an exception, so later
                ' modifications are not blocked.
                Try
                    Me.Update()

                    ' A non-central board forwards the notification to the central board and stops
                    ' there.
                    If Not (Me._is_central) Then
                        _obtain_central_switchboard.AfterModification()
                        Exit Sub
                    End If

                    Dim _supply_layout_manager = Me.LayoutManager

                    ' The layout manager is notified only when it exists and shares this board's
                    ' layer.
                    If _supply_layout_manager IsNot Nothing AndAlso _supply_layout_manager.Layer Is Me.Layer Then _supply_layout_manager.AfterModification()

                Finally
                    Me._under_after_modification = False
                End Try

            End If
        End Sub

#End Region

#Region "Atoms Extension Recover"


        Protected Overrides Function _obtain_atoms_extended() As IEnumerable(Of CircuitOM)

            ' The right-hand atoms form the base list, and the left-hand atoms are inserted at
            ' index 0, giving left-then-right order.
            Dim e As List(Of CircuitOM) = _obtain_atoms_extended_from_right()
            e.InsertRange(0, _obtain_atoms_extended_from_left(False))

            Return e

        End Function

#End Region

#Region "Access Switchboards"

#Region "From InterField"

        ''' <summary>
        ''' Returns the wrapped value, which can be Nothing when there is no next board.
        ''' </summary>
        Public ReadOnly Property _next_board() As SwitchBoardOM Implements SwitchBoardOM._next_board
            Get
                Return _switchboard_next._val
            End Get
        End Property
        Public ReadOnly Property _previous_board() As SwitchBoardOM Implements SwitchBoardOM._previous_board
            Get
                Return _switchboard_previous._val
            End Get
        End Property

#End Region


        Public Function _placing_switchboard() As Boolean Implements SwitchBoardOM._placing_switchboard

            Return _placing

        End Function

        ''' <summary>
        ''' Walks `_diff` steps to the left and returns the found board through the ByRef argument.
        ''' For example, with `_diff` = 2 this board passes 1 to its previous board, which passes 0
        ''' to its own previous. That board then writes its active switchboard into `_switchboard`.
        ''' </summary>
        Public Function _retrieve_switchboard_from_left(_diff As UInteger, ByRef _switchboard As SwitchBoardOM) As Object Implements Primitives.SwitchBoardOM._retrieve_switchboard_from_left

            If _diff = 0 Then
                _switchboard = _retrieve_active_switchboard()
            Else
                _diff -= 1

                _get_active_previous._retrieve_switchboard_from_left(_diff, _switchboard)
            End If

        End Function

        Public Function _retrieve_switchboard(_index As UInteger, ByRef _switchboard As SwitchBoardOM) As Boolean Implements Primitives.SwitchBoardOM._retrieve_switchboard

            ' A board that is not coupled now and was not coupled before answers with itself and
            ' returns False. Otherwise the lookup by index runs and True is returned.
            If Not (_coupled) And Not (_coupled_previously) Then
                _switchboard = Me : Return False
            End If

            _retrieve_switchboard_internal(_index, _switchboard)

            Return True

        End Function

#Region "Left or Right Replacement"


#End Region


#End Region

#Region "Inherited Interface"

        Public ReadOnly Property LayoutManagerSupplyIndex() As Integer Implements SwitchBoardOM.LayoutManagerSupplyIndex
            Get
                ' The supply index is read from the central board, so every board in a coupled
                ' chain reports the same value.
                If Not Me._is_central Then
                    Return _obtain_central_switchboard.LayoutManagerSupplyIndex
                End If
                Return _layout_manager_supply_index._val
            End Get
        End Property

#End Region

    End Class
End Namespace
