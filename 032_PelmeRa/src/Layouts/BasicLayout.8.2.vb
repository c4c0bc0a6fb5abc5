Imports PelmeRa.Groups.Add
Imports PelmeRa.VDFTypes
Imports MiviTro.Actions
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdFigures
Imports System.Runtime.Serialization
Imports ElectricalOMCommon.Attributes
Imports ElectricalOMCommon.EnumHelper
Imports ElectricalOMCommon.Units
Imports ElectricalOMCommon.Quality
Imports ElectricalOMCommon.Undo
Imports ElectricalOMCommon.Elements

Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.Groups.With
Imports PelmeRa.VDFRendering
Imports MiviTro.Generics
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.vdFigures.ObjStyleCalculator
Imports MiviTro.Render

Namespace Layouts

    <Serializable()> Partial Public MustInherit Class BasicLayout(Of SourceType As {New, Class, FeederOM})
        Inherits BasicGroup(Of SourceType)
        Implements LayoutOM
        Implements ISerializable

        Public Overridable Sub _put_into_presentation_mode()

            ' Calling again while already in presentation mode does nothing.
            If _presentation_mode Then Exit Sub

            ' Positions are captured before any state changes. They are used later to prepare
            ' downstream items and clear ways.
            Dim positions As List(Of PositionInformation) = _position_information(False)

            ' Regrow and layout are held off while the flags below change, then one Regrow at the
            ' end redraws everything once.
            Dim _guid As Guid = DisableRegrow()
            Dim _guid2 As Guid = DisableLayoutHandlerAfter()
            Dim _guid3 As Guid = DisableLayout()

            Internal._unforce_appearance_all_external_devices()
            CompactedMode = False ' It is required at this point to be set to False
            _presentation_mode = True
            Untethered = False ' It is also required at this point to be set to False
            IsManualMode = False ' Manual mode must be false.
            Internal._way_height = 10 ^ -8 ' Way height is always equal to a minimum
            Internal._presentation_mode = True ' It must be set before we call the regrow command.
            _handle_orientation_for_presentation_mode()
            _create_layer_for_presentation()
            _prepare_presentation_downstream(positions)
            _restore_all_ways()
            _clear_ways_for_presentation(positions)

            ' Each Enable takes the Guid returned by its matching Disable.
            EnableRegrow(_guid)
            EnableLayoutHandlerAfter(_guid2)
            EnableLayout(_guid3)
            Regrow()

        End Sub
        ReadOnly Property PresentationMode As Boolean Implements LayoutOM.PresentationMode
            Get
                Return _presentation_mode
            End Get
        End Property
        Sub _hide_conductor_on_separate_page(ByVal _index As Integer)

            ' Runs before anything changes, the same as in the show counterpart.
            _check_undo()

            Dim _conductor = _circuit_extended(_index, False)
            Dim _phase As Phase = _conductor.Phase

            ' The public index is turned into an internal index and a feeder side, which the
            ' device manager and the connection reset both use.
            Dim _temp_index As UInt32 = _internal_index(_index)
            Dim _feeder_side As FeederSide = _side(_index)

            CType(Internal, DeviceManager)._hide_conductor_on_separate_page(_temp_index, _feeder_side)

            ' Connections from the conductor's phase are reset after the device manager has
            ' changed the page.
            _reset_all_connections_from_phase(_temp_index, _phase, _feeder_side)

        End Sub
        Sub _show_conductor_on_separate_page(ByVal _index As Integer)

            _check_undo()

            Dim _conductor = _circuit_extended(_index, False)
            Dim _phase As Phase = _conductor.Phase
            ' Showing needs the conductor's tree node; hiding does not.
            Dim _tn As ElectricalOMCommon.db = _conductor.TreeNode

            Dim _temp_index As UInt32 = _internal_index(_index)
            Dim _feeder_side As FeederSide = _side(_index)
            CType(Internal, DeviceManager)._show_conductor_on_separate_page(_tn, _temp_index, _feeder_side)

            _reset_all_connections_from_phase(_temp_index, _phase, _feeder_side)

        End Sub
        Class _conductor_padding_action
            Inherits BaseUndoAction

            Private _conductor_padding As gPoint
            Private _supply As CircuitOM
            Private _circuit As LayoutOM
            Private _index As UInt32
            Public Sub New(ByVal conductor_padding As gPoint,
                           ByVal supply As CircuitOM,
                           ByVal circuit As LayoutOM,
                           ByVal index As UInt32)
                _conductor_padding = conductor_padding
                _supply = supply
                _circuit = circuit
                _index = index
            End Sub
            ''' <summary>
            ''' Swaps the stored padding with the live one, so Undo and Redo can share this method.
            ''' Each call leaves the value it replaced ready for the next call.
            ''' </summary>
            Sub _perform()
                Dim _temp As gPoint = _conductor_padding
                Dim _temp_conductor_padding = _circuit.ConductorPadding(_supply, _index)
                If _temp_conductor_padding IsNot Nothing Then
                    ' Clones keep the stored padding from sharing an instance with the layout's
                    ' live value. Nothing is kept as Nothing, not skipped.
                    _conductor_padding = _temp_conductor_padding.Clone
                Else
                    _conductor_padding = Nothing
                End If
                If _temp IsNot Nothing Then
                    _circuit.ConductorPadding(_supply, _index) = _temp.Clone
                Else
                    _circuit.ConductorPadding(_supply, _index) = Nothing
                End If
            End Sub
            Public Overrides Function Undo() As Boolean
                _perform()
            End Function
            Public Overrides Function Redo() As Boolean
                _perform()
            End Function
        End Class

    End Class
End Namespace
