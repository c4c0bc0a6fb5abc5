' Part of a generic layout class that exposes stored padding offsets, writes its layout and
' padding state into a SerializationInfo, rebuilds conductor padding from strings, and reacts when
' circuits are tethered, untethered or drawn in manual mode. Tether and untether both change the
' circuit set first, then rerun padding adjustment, then call AfterModification. Label moves and
' label location lookups take a grip selection array and use only its elements 1 and 2. Manual
' conductor drawing is guarded by a flag, so a call made while drawing is already under way does
' nothing.
Imports PelmeRa.DeviceModule
Imports PelmeRa.Graphics
Imports PelmeRa.Groups
Imports PelmeRa.Layout.Menu
Imports PelmeRa.Elements
Imports PelmeRa.Primitives
Imports PelmeRa.Schematics
Imports PelmeRa.Serialization
Imports PelmeRa.VDFTypes
Imports PelmeRa.Internals
Imports MiviTro.Geometry
Imports PelmeRa.VDF
Imports MiviTro.Serialize
Imports PelmeRa.Schematics.SelectionCase
Imports PelmeRa.Layout
Imports System.Runtime.Serialization
Imports PelmeRa.Layouts
Imports PelmeRa.Layouts.SwitchBoards
Imports PelmeRa.VDFTypes.Serialization

Namespace Layouts
    Public MustInherit Partial Class BasicLayout(Of SourceType As {Class, FeederOM, New}) : Inherits BasicGroup(Of SourceType) : Implements LayoutOM, ISerializable

        ''' <summary>
        ''' The padding getters return the stored fields unchanged, and GetObjectData writes the
        ''' same fields; the switchboard pair is Overridable, unlike the module pair.
        ''' </summary>
        Public Overridable ReadOnly Property SwitchboardspX As Double Implements LayoutOM.SwitchboardspX
            Get
                Return switchboards_pX
            End Get
        End Property

        Public Overridable ReadOnly Property SwitchboardspY As Double Implements LayoutOM.SwitchboardspY
            Get
                Return switchboards_pY
            End Get
        End Property

        Public ReadOnly Property ModulespX As Double Implements LayoutOM.ModulespX
            Get
                Return modules_pX
            End Get
        End Property

        Public ReadOnly Property ModulespY As Double Implements LayoutOM.ModulespY
            Get
                Return modules_pY
            End Get
        End Property

        ''' <summary>
        ''' Runs as the handler of the dictionary's _deserialized_event and replaces
        ''' _conductor_padding with a new dictionary, so earlier entries are always discarded.
        ''' </summary>
        Protected Sub _deserialize_conductor_padding(_gpoints As RootContainer.ExtendedDictionary(Of PaddingKey, String))
            Dim nValues As Integer = _gpoints.Count
            Dim _entry As KeyValuePair(Of PaddingKey, String)
            _conductor_padding = New Dictionary(Of PaddingKey, gPoint)()
            ' The Count check only skips the loop, so empty input still leaves an empty, non-null
            ' dictionary.
            If nValues > 0 Then
                For Each _entry In _gpoints
                    Dim str As String = _entry.Value
                    ' Entries whose string is Nothing are skipped, so their keys are absent from
                    ' the rebuilt padding rather than mapped to a default point.
                    If Not IsNothing(str) Then
                        _conductor_padding(_entry.Key) = _deserialize_gpoint(str)
                    End If
                Next
            End If
            ' Detaching the handler makes the rebuild run once per dictionary, even if the event
            ' is raised again.
            RemoveHandler _gpoints._deserialized_event, AddressOf _deserialize_conductor_padding
        End Sub

        ''' <summary>
        ''' Base state is written first, then each field under a fixed name; reading code must use
        ''' the same names, noting that pX and pY are stored as lowercase "px" and "py".
        ''' </summary>
        Public Overrides Sub GetObjectData(info As System.Runtime.Serialization.SerializationInfo, context As StreamingContext) Implements ISerializable.GetObjectData
            MyBase.GetObjectData(info, context)
            info.AddValue("_way_width", _way_width)
            info.AddValue("_final_circuit_standard_breadth", _final_circuit_standard_breadth)
            info.AddValue("px", pX)
            info.AddValue("py", pY)
            info.AddValue("fpx", fpx)
            info.AddValue("fpy", fpy)
            info.AddValue("switchboards_pX", switchboards_pX)
            info.AddValue("switchboards_pY", switchboards_pY)
            info.AddValue("modules_pX", modules_pX)
            info.AddValue("modules_pY", modules_pY)
            info.AddValue("lowerModules_pX", lowerModules_pX)
            info.AddValue("lowerModules_pY", lowerModules_pY)
            ' Conductor padding is stored in the form returned by _serialize_conductor_padding,
            ' not as the live dictionary.
            info.AddValue("_conductor_padding", _serialize_conductor_padding())
            info.AddValue("_compacted_mode", _compacted_mode)
            info.AddValue("_last_layout_padding", _last_layout_padding)
        End Sub

        ''' <summary>
        ''' Builds the union of the source's bounding box and the box of each module whose
        ''' representation is not NoModule; modules drawn as NoModule do not enlarge it.
        ''' </summary>
        Public ReadOnly Property SourceWithFinalCircuits As Box Implements LayoutOM.SourceWithFinalCircuits
            Get
                Dim res As New Box()
                With res
                    .AddBox(_source.BoundingBox)
                    For Each _model_circuit In Atoms.Modules.Where(Function(x) Not x.GraphicRepresentation = PelmeRa.VDFTypes.ModuleGraphicRepresentation.NoModule)
                        .AddBox(_model_circuit.BoundingBox)
                    Next
                End With
                Return res
            End Get
        End Property

#Region "Override"

#Region "Tether and untether capabilities"

        Public Sub _do_the_untether(_circuit As CircuitOM) Implements LayoutOM._do_the_untether
            _PageCircuitInternal(_circuit)
            _padding_adjustment_handler()
            AfterModification()
        End Sub

        Public Sub _do_the_tether(_circuit As CircuitOM) Implements LayoutOM._do_the_tether
            _RestoreCircuitInternal(_circuit)
            _padding_adjustment_handler()
            AfterModification()
        End Sub

#End Region


        ''' <summary>
        ''' True only when the layout is not orphaned, has an effective group, and that group sits
        ''' on a different Layer than this layout.
        ''' </summary>
        Protected Overridable Function _condition_conductors_on_separate_pages()
            Return Not Orphaned AndAlso Not _effective_group() Is Nothing AndAlso Not DirectCast(_effective_group(), BaseOM).Layer Is Layer
        End Function

        ''' <summary>
        ''' Asks the effective group to hide or show the conductor at this layout's index within
        ''' that group; with no group nothing happens.
        ''' </summary>
        Protected Overridable Sub _handle_conductors_on_separate_pages_internal(_hide_conductor As Boolean)
            Dim _lay As LayoutOM = _effective_group()
            If Not _lay Is Nothing Then
                If _hide_conductor Then
                    _lay._hide_conductor_on_separate_page(_lay._index_of(Me))
                Else
                    _lay._show_conductor_on_separate_page(_lay._index_of(Me))
                End If
            End If
        End Sub

        Public Overridable Sub ShowConductor()
            _ShowConductor()
        End Sub

        Public Overridable Sub HideConductor() Implements LayoutOM.HideConductor
            _HideConductor()
        End Sub
#End Region

        ''' <summary>
        ''' Element 1 of the grip selection identifies the element and element 2 is passed through;
        ''' element 0 is not read.
        ''' </summary>
        Public Overridable Sub MoveDeviceLabelAt(_grip_selection As Object(), _cursor_pos As gPoint) Implements LayoutOM.MoveDeviceLabelAt
            MoveDeviceLabelAt(_grip_selection(1), _grip_selection(2), _cursor_pos)
        End Sub

        Public Overridable Sub MoveExternalDeviceLabelAt(_grip_selection As Object(), _cursor_pos As gPoint) Implements LayoutOM.MoveExternalDeviceLabelAt
            MoveExternalDeviceLabelAt(_grip_selection(1), _grip_selection(2), _cursor_pos)
        End Sub

        ''' <summary>
        ''' Element 1 is resolved to both an internal index and a feeder side, then element 2 is
        ''' passed with them to the internal lookup.
        ''' </summary>
        Public Overridable Function DeviceLabelLocation(_grip_selection As Object()) Implements LayoutOM.DeviceLabelLocation
            Dim _internal_element_index As UInteger = _internal_index(_grip_selection(1))
            Dim _fir_side As FeederSide = _side(_grip_selection(1))
            Return Internal._device_label_location(_internal_element_index, _grip_selection(2), _fir_side)
        End Function

        Public Overridable Function ExternalDeviceLabelLocation(_grip_selection As Object()) Implements LayoutOM.ExternalDeviceLabelLocation
            Dim _internal_element_index As UInteger = _internal_index(_grip_selection(1))
            Dim _fir_side As FeederSide = _side(_grip_selection(1))
            Return Internal._external_device_label_location(_internal_element_index, _grip_selection(2), _fir_side)
        End Function

        Public Sub _draw_conductors_manual_mode() Implements LayoutOM._draw_conductors_manual_mode
            ' The flag blocks re-entry, for example if RaiseDrawConductor leads back into this
            ' method.
            If Not _drawing_conductors_manual_mode Then
                _drawing_conductors_manual_mode = True
                Dim pos_info = _position_information()
                For Each _pos_info In pos_info
                    Dim _layout_circuit = TryCast(_pos_info._circuit, LayoutOM)
                    ' A circuit is redrawn when it is a LayoutOM in manual mode, or when it is a
                    ' SwitchBoardOM whatever its mode.
                    If (Not _layout_circuit Is Nothing AndAlso _pos_info._circuit.IsManualMode) _
                        Or (Not TryCast(_layout_circuit, SwitchBoardOM) Is Nothing) Then
                        _pos_info._circuit.RaiseDrawConductor()
                    End If
                Next
                ' The flag is cleared so later calls can draw again.
                _drawing_conductors_manual_mode = False
            End If
        End Sub

    End Class

End Namespace
