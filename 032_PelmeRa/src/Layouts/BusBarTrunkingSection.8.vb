Imports PelmeRa.Bases
Imports PelmeRa.Elements
Imports PelmeRa.Extensions
Imports PelmeRa.Groups
Imports PelmeRa.Orchestration
Imports PelmeRa.Primitives
Imports PelmeRa.ToVDF
Imports PelmeRa.Utilities
Imports PelmeRa.Validation
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry

Namespace Layouts

''' <typeparam name="SourceType">The data-type of the source cubicle</typeparam>
''' <typeparam name="ContainerType">The parent generic type</typeparam>
<Serializable>
Partial Public Class BusBarTrunkingSection(Of SourceType As {Class, FeederOM, New}, ContainerType As {New, BasicContainer(Of CircuitOM), _ContainerPair}) _
    : Inherits ExtendedSourceToGroupPair(Of SourceType, ContainerType) : Implements BusBarTrunkingSectionOM

    ''' <summary>
    ''' Gets a value indicating whether a trunk that prevents insertion on side two is not available.
    ''' </summary>
    Public Function _trunk_occupies_side_two() As Boolean
        ' Side two counts as occupied when any trunk orientation that blocks insertion there is
        ' missing from the orientations available without considering circuits. An empty blocking
        ' list means it is never occupied.
        Dim _preventing_trunks As List(Of TrunkOrientation) = _trunks_preventing_insertion_from_orientation_to_side_two()
        Dim _available_trunks As List(Of TrunkOrientation) = _trunks_available_without_considering_circuits()

        For Each _orientation As TrunkOrientation In _preventing_trunks
            If Not _available_trunks.Contains(_orientation) Then Return True
        Next

        Return False
    End Function

    ''' <summary>
    ''' Gets a value indicating whether the specified boolean value can accept an insertion based on side one.
    ''' </summary>
    Public Function _can_accept_insertion_side_one() As Boolean
        Return If(_trunk_occupies_side_one(), False, True)

    End Function

    ''' <summary>
    ''' Gets a value indicating whether the specified boolean value can accept an insertion based on side two.
    ''' </summary>
    Public Function _can_accept_insertion_side_two() As Boolean
        Return If(_trunk_occupies_side_two(), False, True)

    End Function

    ''' <summary>
    ''' Applies the specified label to the Busbar Trunking System (BTS) section.
    ''' </summary>
    ''' <param name="_label">The label to apply. If <see langword="Nothing"/> or not provided, the label will be cleared.</param>
    Public Sub _apply_section_label(_label As String) Implements BusBarTrunkingSectionOM._apply_section_label

        ' The tree node description and the drawn label both receive the same value.
        TreeNode.DescriptionNoPrefix = _label

        Me._general_label(_label)
    End Sub

    ''' <summary>
    ''' Adds a label to the cubicle
    ''' </summary>
    Public Overridable Sub _apply_alternate_label(_label As String) Implements BusBarTrunkingSectionOM._apply_alternate_label

        Me._check_undo()


        Me.Internal._apply_alternate_label(_label)
    End Sub
    ''' <summary>
    ''' Hides the label using the layout
    ''' </summary>
    Public Overridable Sub _hide_alternate_label() Implements BusBarTrunkingSectionOM._hide_alternate_label

        Me._check_undo()

        Me.Internal._hide_alternate_label()
    End Sub

    ''' <summary>
    ''' Gets the dwg that provides the reference for style etc
    ''' Naturally, the document is provided from the parent
    ''' </summary>
    ''' <remarks>CALL NOTHING WILL WORK IF DOC IS NOT SET FIRST</remarks>
    Public Overrides Property Document() As MiviTro.Professional.vdObjects.vdDocument
        Get
            Return MyBase.Document
        End Get
        Set(ByVal value As MiviTro.Professional.vdObjects.vdDocument)
            ' The base document is set before the tap pairs are ensured, so Internal works against
            ' the new document.
            MyBase.Document = value

            ' Tap pairs are not ensured when the document is cleared or Internal does not exist
            ' yet.
            If value IsNot Nothing AndAlso Internal IsNot Nothing Then
                Internal._ensure_extra_tap_pairs()
            End If

        End Set

    End Property
    ''' <summary>
    ''' Taps the last symbol.
    ''' </summary>
    ''' <param name="_grip_selection"></param>
    ''' <remarks></remarks>
    Public Sub _tap_to_selection(_grip_selection As GripSelection)

        ' A section whose supply is occupied by a switchboard never navigates to a tapped circuit.
        If HasOccupiedSupplyBySwitchboard Then Return
        ' A negative clicked tap pair is clamped to the first pair; for example, -1 becomes 0.
        Dim tap_pair As Integer = Math.Max(0, Me.Internal._clicked_tap_pair)

        Dim _feeder_side As FeederSide
        ' SectionTapA is tested first, so when both tap flags are set, side one wins. With neither
        ' flag set, nothing is tapped.
        If _grip_selection.HasFlag(GripSelection.SectionTapA) Then
            _feeder_side = FeederSide.One
        ElseIf _grip_selection.HasFlag(GripSelection.SectionTapB) Then
            _feeder_side = FeederSide.Two
        Else
            Return
        End If

        Dim tapped_circuit = _tap_circuit(tap_pair, _feeder_side)

        ' If no circuit is tapped from that pair and side, the selection is left unchanged.
        If tapped_circuit Is Nothing Then Return

        'navigate to the node of the tapped circuit

        If tapped_circuit.TreeNode.Tag.Layer Is _obtain_root_container()._active_layer Then 'is the same layer - i.e. does not switch page

            ' On the active layer, selecting the node is enough and the flag is left untouched.
            _obtain_tree_view().SelectedNode = tapped_circuit.TreeNode

            Return

        End If

        'switch to other layer
        _obtain_root_container()._flag_dont_select_page_from_symbol_click = True

        ' The flag is raised only around this selection, so selecting the node on another layer
        ' does not also trigger the page selection that a symbol click would cause.
        _obtain_tree_view().SelectedNode = tapped_circuit.TreeNode


        ' Clearing the flag lets later symbol clicks select their page again.
        _obtain_root_container()._flag_dont_select_page_from_symbol_click = False


    End Sub

End Class
''' <summary>
'''  A Din Rail connects to starts a configuration
''' </summary>
''' <typeparam name="ContainerType"></typeparam>
<Serializable>
Public Class DinRail(Of ContainerType As {BasicContainer(Of CircuitOM), New}) _
    : Inherits ExtendedSourceToGroup(Of Feeder, ContainerType)

    ''' <inheritdoc />
    Public Overrides Sub GetObjectData(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext)


        MyBase.GetObjectData(info, context)

    End Sub

    ''' <summary>
    ''' Serialization constructor
    ''' </summary>
    ''' <param name="info"></param>
    ''' <param name="context"></param>
    ''' <remarks></remarks>
    Public Sub New(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext)
        MyBase.New(info, context)

    End Sub

    ''' <summary>
    ''' Constructor with the source kind
    ''' </summary>
    ''' <param name="source_kind"></param>
    ''' <remarks></remarks>
    Public Sub New(source_kind As String)
        MyBase.New(source_kind)


    End Sub

    ''' <summary>
    ''' Constructor with the source kind and relative placement
    ''' </summary>
    ''' <param name="source_kind"></param>
    ''' <param name="T1"></param>
    ''' <remarks></remarks>
    Public Sub New(source_kind As String, T1 As Algo.Relative)

        MyBase.New(source_kind, T1)


    End Sub

    ''' <summary>
    ''' Cloning constructor
    ''' </summary>
    ''' <param name="cp"></param>
    ''' <remarks></remarks>
    Public Sub New(cp As DinRail(Of ContainerType))
        MyBase.New(cp)


    End Sub

    ''' <summary>
    ''' Cloning constructor
    ''' </summary>
    ''' <param name="cp"></param>
    ''' <param name="_initialization_method"></param>
    ''' <remarks></remarks>
    Public Sub New(cp As DinRail(Of ContainerType), _initialization_method As InitializationMethod)
        MyBase.New(cp, _initialization_method)


    End Sub

End Class


End Namespace
