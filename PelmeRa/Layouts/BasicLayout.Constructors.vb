' Builds and configures a generic board layout. The constructors each point the four layout
' delegates at the Algo stub routines and clear transparent mode and reorientation before defaults
' or copied settings are applied. SetBreadth and _apply_board_shape_from change the board's
' dimensions, with _check_undo called before any field is touched. SetBreadth then regrows the
' layout and repairs bridges while Algo's position lock is open. Conductor padding is turned into
' strings for saving, and conductor visibility across pages is handled according to the layout's
' orphaned and untethered state.
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports System.Runtime.Serialization
Imports MiviTro.Geometry
Imports Wintellect.PowerCollections

Namespace Layouts
    Partial Public MustInherit Class BasicLayout(Of SourceType As {Class, FeederOM, New})
        Inherits BasicGroup(Of SourceType)
        Implements LayoutOM
        ''' <summary>
        ''' Only a call made while _lock_no_restore is Nothing creates a new Guid, stores it as the
        ''' lock and sets _no_restore. Any later call leaves the stored lock and the flag unchanged
        ''' and creates no new token.
        ''' </summary>
        Public Function DisableRestore() As Guid Implements Primitives.ExposedLayoutOM.DisableRestore
            If _lock_no_restore Is Nothing Then
                Dim restoreLock = Guid.NewGuid()
                _lock_no_restore = restoreLock
                _no_restore = True
                Return restoreLock
            End If
        End Function
        Public ReadOnly Property NoRestore As Boolean
            Get
                Return _no_restore
            End Get
        End Property
        ''' <summary>
        ''' Any change that would leave the standard breadth below 1.5 is ignored completely. For
        ''' example, with a breadth of 4, an extra of -3 gives 1, so nothing happens. An extra of 1
        ''' gives a breadth of 5 and adds Math.Round(1/3, 2) = 0.33 to the way width.
        ''' </summary>
        Public Sub SetBreadth(extra_breadth As Double, heighScale As Boolean) Implements Primitives.LayoutOM.SetBreadth
            If _final_circuit_standard_breadth + extra_breadth >= 1.5 Then
                _check_undo()
                _final_circuit_standard_breadth += extra_breadth
                _way_width += Math.Round(extra_breadth / 3, 2)
                ' The position lock is opened for the whole regrow sequence and closed again at
                ' the end. Update must run before the first Regrow, and heighScale only adds a
                ' second Regrow pass. Bridges are repaired before the small three-phase check,
                ' which may trigger one more Regrow.
                Algo._possition_locked = False
                Update()
                Regrow()
                If heighScale Then Regrow()
                FixBridges()
                If CheckTwoSidesSmall3ph() Then Regrow()
                Algo._possition_locked = True
            End If
        End Sub
        Public Sub _apply_board_shape_from(_other As LayoutOM) Implements LayoutOM._apply_board_shape_from
            ' A null source, or this layout itself, is skipped, so copying onto itself makes no
            ' undo step.
            If _other IsNot Nothing AndAlso _other IsNot Me Then
                _check_undo()
                _mirror_padding(_other)
                WayWidth = _other.WayWidth
                FinalCircuitStandardBreadth = _other.FinalCircuitStandardBreadth
                CompactedMode = _other.CompactedMode
                CType(Me, GroupOM).Small3ph = _other.Small3ph
                Untethered = _other.Untethered

                Dim _other_custom = TryCast(_other.Internal, CustomFeeder)
                Dim _this_custom = TryCast(Internal, CustomFeeder)
                ' Scale, way height and custom ways are copied only when both internals are
                ' CustomFeeder. If this layout is also a LeveledOM, every lower level gets the
                ' source's way height as well.
                If _other_custom IsNot Nothing AndAlso _this_custom IsNot Nothing Then
                    _this_custom.HeightScale = _other_custom.HeightScale
                    _this_custom.WidthScale = _other_custom.WidthScale
                    _this_custom._way_height = _other_custom._way_height
                    _this_custom.CustomWays = _other_custom.CustomWays
                    Dim _this_custom_lowered = TryCast(Me, LeveledOM)
                    If _this_custom_lowered IsNot Nothing Then
                        For Each _level In _this_custom_lowered.LowerLevels
                            _level._way_height = _other_custom._way_height
                        Next
                    End If
                End If

            End If
        End Sub
        Public Sub FixBridges()
            ' Calls _reset_connections_from_index once for each entry that
            ' _position_information(False) returns, in the order given.
            Dim _position_information_s = _position_information(False)
            For Each _position_information As PositionInformation In _position_information_s
                _reset_connections_from_index(_position_information._index)
            Next
        End Sub
        ''' <summary>
        ''' These values match the limits used elsewhere: the way width starts at 1.5, and the
        ''' standard breadth of 4 is above the 1.5 floor that SetBreadth enforces.
        ''' </summary>
        Protected Overridable Sub _default_padding_internal()
            _way_width = 1.5
            _final_circuit_standard_breadth = 4
            fpX = 1.5
            fpY = 1.5 'default padding
        End Sub
        Private Sub LayoutOM_default_padding()
            _default_padding()
        End Sub

#Region "Deserialization And Serialization"
        ''' <summary>
        ''' Each padding point is turned into a string by _serialize_gpoint under the same key. An
        ''' empty _conductor_padding gives an empty dictionary.
        ''' </summary>
        Protected Function _serialize_conductor_padding() As Dictionary(Of PaddingKey, String)
            Dim _result As New RootContainer.ExtendedDictionary(Of PaddingKey, String)
            Dim _gpoint_s As String
            For Each _key In _conductor_padding
                Dim _gpoint = _key.Value
                _gpoint_s = VDFTypes.Serialization._serialize_gpoint(_gpoint)
                _result(_key.Key) = _gpoint_s
            Next
            Return _result
        End Function
#End Region

        Public Sub New(Doc As Object)
            MyBase.New(Doc)
            ' Every constructor sets these same stub delegates and flags, so a layout never starts
            ' with a null delegate, whichever overload is used.
            _prelayout_handler_after = Function() Nothing
            _ft = New _LayoutTranslate(AddressOf Algo.StubPoint)
            _fl = New _Layout(AddressOf Algo.StubLayout)
            _ff = New _LayoutFinalCircuit(AddressOf Algo.StubFeeder)
            _fi = New _LayoutFinalCircuitAt(AddressOf Algo.StubFeederIndex)
            _TransparentMode = False

            _undergoing_reorientation = False
            _Defaults()
        End Sub
        Public Sub New()
            _prelayout_handler_after = Function() Nothing
            _ft = New _LayoutTranslate(AddressOf Algo.StubPoint)
            _fl = New _Layout(AddressOf Algo.StubLayout)
            _ff = New _LayoutFinalCircuit(AddressOf Algo.StubFeeder)
            _fi = New _LayoutFinalCircuitAt(AddressOf Algo.StubFeederIndex)
            _TransparentMode = False
            _undergoing_reorientation = False
            _Defaults()
        End Sub
        Protected Sub _default_copy_constructor(cp As BasicLayout(Of SourceType))
            ' _Defaults runs first, and the copied fields then overwrite the values it set.
            ' _for_reset is cloned rather than shared, so later changes to the copy do not reach
            ' cp.
            _Defaults()
            _pad_for_copy = cp._pad_for_copy
            If cp._for_reset IsNot Nothing Then
                _for_reset = cp._for_reset.Clone()
            End If
            _compacted_mode = cp._compacted_mode
            _straight_layout = cp._straight_layout
            pX = cp.pX
            pY = cp.pY
            _way_width = cp._way_width
            _final_circuit_standard_breadth = cp._final_circuit_standard_breadth
        End Sub
        Public Sub New(cp As BasicLayout(Of SourceType))
            MyBase.New(cp)
            _prelayout_handler_after = Function() Nothing
            _ft = New _LayoutTranslate(AddressOf Algo.StubPoint)
            _fl = New _Layout(AddressOf Algo.StubLayout)
            _ff = New _LayoutFinalCircuit(AddressOf Algo.StubFeeder)
            _fi = New _LayoutFinalCircuitAt(AddressOf Algo.StubFeederIndex)
            _TransparentMode = False

            _undergoing_reorientation = False
            _default_copy_constructor(cp)
        End Sub
        Public Sub New(cp As BasicLayout(Of SourceType), _initialization_method As Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
            _prelayout_handler_after = Function() Nothing
            _ft = New _LayoutTranslate(AddressOf Algo.StubPoint)
            _fl = New _Layout(AddressOf Algo.StubLayout)
            _ff = New _LayoutFinalCircuit(AddressOf Algo.StubFeeder)
            _fi = New _LayoutFinalCircuitAt(AddressOf Algo.StubFeederIndex)
            _TransparentMode = False
            _undergoing_reorientation = False
            ' An undo copy takes cp's full state through _mirror. Any other initialization method
            ' copies only the settings in _default_copy_constructor.
            If _initialization_method = Elements.InitializationMethod.ForUndo Then
                _mirror(cp)
            Else
                _default_copy_constructor(cp)
            End If
        End Sub
        Public Sub New(source_kind As String)
            MyBase.New(source_kind)
            _prelayout_handler_after = Function() Nothing
            _ft = New _LayoutTranslate(AddressOf Algo.StubPoint)
            _fl = New _Layout(AddressOf Algo.StubLayout)
            _ff = New _LayoutFinalCircuit(AddressOf Algo.StubFeeder)
            _fi = New _LayoutFinalCircuitAt(AddressOf Algo.StubFeederIndex)
            _TransparentMode = False

            _undergoing_reorientation = False
            _Defaults()
        End Sub
#Region "Connectivity Functions"
#End Region

        Protected Overridable Sub _handle_conductors_on_separate_pages(_hide_conductor As Boolean)
            ' Nothing is done for an orphaned layout. Otherwise the internal handler runs when the
            ' separate-pages condition holds, or when the layout is untethered even if it does
            ' not.
            If Not Orphaned Then
                If _condition_conductors_on_separate_pages() Then
                    _handle_conductors_on_separate_pages_internal(_hide_conductor)
                Else
                    If Untethered Then
                        _handle_conductors_on_separate_pages_internal(_hide_conductor)
                    End If
                End If
            End If
        End Sub
        ''' <summary>
        ''' Calls _ShowConductor directly; the tree node argument is not passed on.
        ''' </summary>
        Public Overridable Sub ShowConductor(node As ElectricalOMCommon.Tree.TreeNode) Implements Primitives.LayoutOM.ShowConductor
            _ShowConductor()
        End Sub
    End Class
End Namespace
