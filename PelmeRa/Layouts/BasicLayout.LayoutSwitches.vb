' Holds the layout's suspension switches, undo-aware properties and padding helpers. Layout,
' regrow and after-layout handling are each suspended by a Disable call that stores a fresh Guid
' as a lock object and sets a flag. Only the matching Guid passed back to the paired Enable call
' clears that flag. Property setters call _check_undo before changing a backing field, and only
' when the value actually differs.
Imports ElectricalOMCommon
Imports PelmeRa.Primitives
Imports PelmeRa.Elements
Imports MiviTro.Geometry
Imports PelmeRa.Layouts.Algo
Imports MiviTro.Serialize
Imports PelmeRa.VDFTypes
Imports PelmeRa.Chain

Namespace Layouts
    
    Partial Public MustInherit Class BasicLayout(Of SourceType As {New, Class, FeederOM})
        Inherits Groups.BasicGroup(Of SourceType)
        Implements LayoutOM

#Region ":--- Readonly properties"

        Public Property LastLayoutPadding As Double Implements LayoutOM.LastLayoutPadding
            Get
                Return _last_layout_padding
            End Get
            Set(value As Double)
                ' Assigning the current value skips _check_undo, so repeated identical assignments
                ' record nothing for undo.
                If Not value = _last_layout_padding Then
                    _check_undo()
                    _last_layout_padding = value
                End If
            End Set
        End Property
#End Region

#Region ":--- Readwrite properties"
        ''' <summary>
        ''' Auto-implemented, so unlike the neighbouring properties a change here never calls
        ''' _check_undo.
        ''' </summary>
        Public Property _disableDisplacmentForReconnectinOrphan As Boolean Implements LayoutOM._disableDisplacmentForReconnectinOrphan

        Public Property ForceHideWays As Boolean Implements LayoutOM.ForceHideWays
            Get
                Return _force_hide_ways
            End Get
            Set(value As Boolean)
                If Not value = _force_hide_ways Then
                    _check_undo()
                    _force_hide_ways = value
                End If
            End Set
        End Property

        Protected _tethering_distribution_circuits As Boolean

        Protected _placed_switchboards As List(Of SwitchBoardOM)
        Protected _untethering_distribution_circuits As Boolean
        ''' <summary>
        ''' Returns True in two cases: a non-null circuit that is not a GroupOM and whose way
        ''' _way_not_shown reports hidden under CompactedMode, or a null circuit while
        ''' _compacted_mode is set. Groups never satisfy the first case, so they return False.
        ''' </summary>
        Public Overridable Function _condition_for_clear_way(_kc As CircuitOM) As Boolean Implements LayoutOM._condition_for_clear_way
            If Not _kc Is Nothing AndAlso Not TypeOf (_kc) Is GroupOM AndAlso CBool(PelmeRa.Elements.Functions._way_not_shown(_kc, CompactedMode)) Then
                Return True
            ElseIf _kc Is Nothing And _compacted_mode Then
                Return True
            End If
            Return False
        End Function
        Public Overridable Sub _make_downstream_db_manual_mode(Optional _side As FeederSide = FeederSide.One) Implements LayoutOM._make_downstream_db_manual_mode
            Dim trp As List(Of Triplet) = Nothing
            ' The triplet list comes back through trp but is not used here; only the returned
            ' circuits are switched.
            Dim lst As List(Of CircuitOM) = _obtain_managed_dbs(trp, _side, True)
            For Each item In lst
                ' The board is set to manual mode before its conductors are handed to
                ' RootContainer, so each board's own flag and its conductors' flags are handled as
                ' one step.
                item.IsManualMode = True 'Assume all supply must be in manual mode
                RootContainer._make_conductors_non_manualmode(item)
            Next
        End Sub
#End Region

#Region ":--- Padding & Layout Dependents"

#Region ":--- XML Reader"


#End Region


#Region ":--- Conductor padding"

        Protected Sub _replace_all_conductor_paddings(_new_circuit As CircuitOM) Implements LayoutOM._replace_all_conductor_paddings
            ' Undo is recorded once for the whole sweep, even when Atoms is empty and no loop pass
            ' runs.
            _check_undo()
            Dim _cct As CircuitOM
            Dim layout_ As LayoutOM
            For i As Integer = 0 To Atoms.Length - 1
                ' Each atom index is resolved to its circuit, and only results that also implement
                ' LayoutOM are asked to swap the padding that refers to this layout for one tied
                ' to _new_circuit.
                _cct = _circuit_extended(CUInt(i), False)
                layout_ = TryCast(_cct, LayoutOM)
                If Not layout_ Is Nothing Then
                    layout_._replace_conductor_padding(Me, _new_circuit, -1, -1)
                End If
            Next
        End Sub
#End Region


#End Region

#Region ":--- Dependents on underlying layout"

#Region ":--- Disable / Enable discovers"
        Protected _no_layout_handler_after As Boolean
        Protected _lock_layout_handler_after As Object
        ''' <summary>
        ''' While a lock is already held, no new lock is taken, and the result is not the holding
        ''' Guid. Passing that result to EnableLayoutHandlerAfter therefore leaves the suspension in
        ''' place.
        ''' </summary>
        Public Function DisableLayoutHandlerAfter() As Guid Implements LayoutOM.DisableLayoutHandlerAfter
            If _lock_layout_handler_after Is Nothing Then
                Dim res As Guid = Guid.NewGuid
                _lock_layout_handler_after = res
                _no_layout_handler_after = True
                Return res
            End If
        End Function

        Public Sub EnableLayoutHandlerAfter(_guid As Guid) Implements LayoutOM.EnableLayoutHandlerAfter
            If Not _lock_layout_handler_after Is Nothing Then
                ' The lock is a boxed Guid, so Equals compares Guid values. A wrong token leaves
                ' both the lock and the flag unchanged.
                If _lock_layout_handler_after.Equals(_guid) Then
                    _lock_layout_handler_after = Nothing
                    _no_layout_handler_after = False
                End If
            End If
        End Sub

        Protected _no_handler As Boolean
        Protected _lock_no_handler As Object
        Public _disable_circuit_add_remove_handler As Boolean
        Protected _disable_add_remove_lock As Object

        Protected _no_layout As Boolean
        Protected _lock_no_layout As Object
        ''' <summary>
        ''' Same token scheme as DisableLayoutHandlerAfter: only the first caller gets the Guid that
        ''' can re-enable layout through EnableLayout.
        ''' </summary>
        Public Function DisableLayout() As Guid Implements LayoutOM.DisableLayout
            If _lock_no_layout Is Nothing Then
                Dim res As Guid = Guid.NewGuid
                _lock_no_layout = res
                _no_layout = True
                Return res
            End If
        End Function

        Public Sub EnableLayout(_guid As Guid) Implements LayoutOM.EnableLayout
            If Not _lock_no_layout Is Nothing Then
                If _lock_no_layout.Equals(_guid) Then
                    _lock_no_layout = Nothing
                    _no_layout = False
                End If
            End If
        End Sub

        Protected _no_regrow As Boolean
        Protected _lock_no_regrow As Object
        ''' <summary>
        ''' Only the holder of the returned Guid can lift the regrow suspension through
        ''' EnableRegrow.
        ''' </summary>
        Public Function DisableRegrow() As Guid Implements LayoutOM.DisableRegrow
            If _lock_no_regrow Is Nothing Then
                Dim res As Guid = Guid.NewGuid
                _lock_no_regrow = res
                _no_regrow = True
                Return res
            End If
        End Function

        Public Sub EnableRegrow(_guid As Guid) Implements LayoutOM.EnableRegrow
            If Not _lock_no_regrow Is Nothing Then
                If _lock_no_regrow.Equals(_guid) Then
                    _lock_no_regrow = Nothing
                    _no_regrow = False
                End If
            End If
        End Sub

        Protected _no_restore As Boolean
        Protected _lock_no_restore As Object

        ''' <summary>
        ''' Clears _no_restore only when _guid matches the Guid stored in _lock_no_restore.
        ''' </summary>
        Public Sub EnableRestore(_guid As Guid) Implements Primitives.ExposedLayoutOM.EnableRestore
            If Not _lock_no_restore Is Nothing Then
                If _lock_no_restore.Equals(_guid) Then
                    _lock_no_restore = Nothing
                    _no_restore = False
                End If
            End If
        End Sub
#End Region

#End Region



#Region ":---Default padding"
        Protected Overridable Sub _default_padding() Implements LayoutOM._default_padding
            ' The shared defaults are applied first, and then pX and pY are overwritten with 5.5.
            ' Whatever _default_padding_internal set for those two values is therefore replaced.
            _default_padding_internal()
            pX = 5.5
            pY = 5.5
        End Sub
#End Region




    End Class
End Namespace
