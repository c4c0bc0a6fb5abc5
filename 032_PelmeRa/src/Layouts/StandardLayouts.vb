Imports ElectricalOMCommon
Imports PelmeRa.Primitives
Imports PelmeRa.Elements
Imports PelmeRa.Groups
Imports PelmeRa.VDFTypes
Imports PelmeRa.Misc

Namespace Layouts

<Serializable()> _
Public MustInherit Class StandardLayout(Of SourceType As {FeederOM, New})
    Inherits BasicLayout(Of SourceType)

    Protected Overrides Sub _ReorientateDependent(ByVal who As CircuitOM, ByVal index As UInt32)
        If Not who.NoLayoutDependents Then
            Dim owner = TryCast(who, LayoutOM)
            If owner Is Nothing Then
                who.LayoutDependentFigure(Internal.ECSMatrix, VDFTypes.FeederSide.One)
            Else
                ' Retained orientation is ignored while the owner is acting as an extension.
                If Not who.RetainOrientation Or owner._acting_extension Then
                    If TypeOf who.TreeNode Is db Then
                        With DirectCast(who.TreeNode, db)
                            If .OrientationAvailable Then
                                _make_orientation(who, ._ecs_matrix)
                                ' The stored matrix is used once; later calls fall back to keeping
                                ' the current orientation until OrientationAvailable is set again.
                                .OrientationAvailable = False
                            Else
                                _make_orientation_same(who, False, False)
                            End If

                        End With
                    Else
                        _make_orientation_same(who, False, False)
                    End If
                End If
            End If
            ' Runs on every path where dependents are not suppressed, including circuits that are
            ' not LayoutOM.
            who.LayoutDependentReceiver(T1)
            who.Update()
        Else
            ' NoLayoutDependents is a one-shot flag: it suppresses a single reorientation and is
            ' cleared here so the next call lays out normally.
            who.NoLayoutDependents = False
        End If
        ' RetainOrientation is cleared on every call, so it only protects the orientation for one
        ' reorientation.
        who.RetainOrientation = False
    End Sub
    Public Overrides Sub _AddNoLayout(ByVal who As CircuitOM, ByVal index As UInt32)
        ' Copied circuits skip reorientation and keep the orientation they arrive with.
        If Not Copying Then _ReorientateDependent(who, index)
        MyBase._AddNoLayout(who, index)
    End Sub
    Public Overrides Sub _CollapseNoLayout(ByVal index As UInt32)
        Dim ck As CircuitOM = _circuit(index)
        ' Phase is read before MyBase.Collapse runs, so the internal collapse gets the value the
        ' circuit at index had beforehand.
        Dim ph = ck.Phase
        MyBase.Collapse(index)
        _CollapseInternalNoLayout(index, ph, VDFTypes.FeederSide.One)
    End Sub

End Class

<Serializable()> _
Public MustInherit Class DistributionCircuit(Of SourceType As {FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
    Inherits StandardLayout(Of SourceType)

    Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        MyBase.GetObjectData(info, context)
    End Sub

    Public Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context)
    End Sub
    Public Sub New(ByVal Doc As Object)
        MyBase.New(Doc)
        Atoms = New ContainerType
        ManagedSwitchboards = New ContainerType
        AllSwitchboards = New ContainerType
        _connect_handlers()
        Size()
    End Sub
    Public Sub New()
        Atoms = New ContainerType
        ManagedSwitchboards = New ContainerType
        AllSwitchboards = New ContainerType
        _connect_handlers()
        Size()
    End Sub
    Protected Sub _default_copy_constructor(ByVal cp As DistributionCircuit(Of SourceType, ContainerType))
        ' New containers are created first, so the copy never shares container instances with cp;
        ' only the contents are taken over.
        Atoms = New ContainerType : ManagedSwitchboards = New ContainerType : AllSwitchboards = New ContainerType
        Atoms.InitializeFrom(cp.Atoms)
        ManagedSwitchboards.InitializeFrom(cp.ManagedSwitchboards)
        AllSwitchboards.InitializeFrom(cp.AllSwitchboards)
        _connect_handlers()
        Size()
    End Sub
    Public Sub New(ByVal cp As DistributionCircuit(Of SourceType, ContainerType))
        MyBase.New(cp)
        _default_copy_constructor(cp)
    End Sub
    Public Sub New(ByVal cp As DistributionCircuit(Of SourceType, ContainerType), ByVal _initialization_method As InitializationMethod)
        MyBase.New(cp, _initialization_method)
        ' For undo, this constructor neither creates the containers nor connects their handlers.
        If _initialization_method = InitializationMethod.ForUndo Then Exit Sub
        _default_copy_constructor(cp)
    End Sub
    Public Sub New(ByVal source_kind As String)
        MyBase.New(source_kind)
        Atoms = New ContainerType
        ManagedSwitchboards = New ContainerType
        AllSwitchboards = New ContainerType
        _connect_handlers()
        Size()
    End Sub
    Public Sub New(ByVal source_kind As String, ByVal _T1 As Algo.Relative)
        MyBase.New(source_kind, _T1)
        Atoms = New ContainerType
        ManagedSwitchboards = New ContainerType
        AllSwitchboards = New ContainerType
        _connect_handlers()
        Size()
    End Sub
    Protected Overridable Sub Size()
        _resize_graphic_extended()
    End Sub

#Region "Event handlers"
    <System.Runtime.Serialization.OnDeserialized()> _
    Public Sub _on_deserialized_callback(ByVal context As System.Runtime.Serialization.StreamingContext)
        ' The serialization constructor does not connect handlers, so they are attached once
        ' deserialization finishes.
        _connect_handlers()
    End Sub
#Region "Delegates"
    Private Function _padding_lambda() As BasicContainer(Of CircuitOM).RemovedEventHandler
        Return Sub() _padding_adjustment_handler()
    End Function
    Private Function _added_lambda() As BasicContainer(Of CircuitOM).AddedEventHandler
        Return Sub() _padding_adjustment_handler()
    End Function
    Private Function _resized_lambda() As BasicContainer(Of CircuitOM).ResizedEventHandler
        Return Sub(index, sender) Resize(index, sender)
    End Function
    Private Function _resized_padding_lambda() As BasicContainer(Of CircuitOM).ResizedEventHandler
        Return Sub() _padding_adjustment_handler()
    End Function
    Private Function _length_changing_lambda() As BasicContainer(Of CircuitOM).LengthChangingEventHandler
        Return AddressOf _LengthChangingHandler
    End Function
#End Region
    Public Overrides Sub _prepare_for_undo_redo()
        MyBase._prepare_for_undo_redo()
    End Sub
#Region "Connection of internal Handlers"
    'Connection of Required Event Handlers
    Overloads Sub _connect_handlers()
        AddHandler Atoms.Added, _added_lambda()
        AddHandler Atoms.Removed, _padding_lambda()
        AddHandler Atoms.Resized, _resized_lambda()
        ' Handlers run in the order they are added, so Resize runs before the padding adjustment.
        AddHandler Atoms.Resized, _resized_padding_lambda()
        AddHandler Atoms.LengthChanging, _length_changing_lambda()
        ' On Atoms.Added, padding is adjusted before CircuitAddedHandler runs.
        AddHandler Atoms.Added, AddressOf CircuitAddedHandler
        AddHandler Atoms.Removed, AddressOf ResetConnectionsHandler
        AddHandler AllSwitchboards.Added, AddressOf AllSwitchboardsAddedHandler
        AddHandler AllSwitchboards.Removed, AddressOf ResetConnectionsHandler
        AddHandler AllSwitchboards.Added, _added_lambda()
        AddHandler AllSwitchboards.Removed, _padding_lambda()
    End Sub
    'Disconnection of the Required Event Handlers
    Overloads Sub _disconnect_handlers()
        RemoveHandler Atoms.Added, _added_lambda()
        RemoveHandler Atoms.Removed, _padding_lambda()
        RemoveHandler Atoms.Resized, _resized_lambda()
        RemoveHandler Atoms.Resized, _resized_padding_lambda()
        RemoveHandler Atoms.LengthChanging, _length_changing_lambda()
        RemoveHandler Atoms.Added, AddressOf CircuitAddedHandler
        RemoveHandler Atoms.Removed, AddressOf ResetConnectionsHandler
        RemoveHandler AllSwitchboards.Added, AddressOf AllSwitchboardsAddedHandler
        RemoveHandler AllSwitchboards.Removed, AddressOf ResetConnectionsHandler
        RemoveHandler AllSwitchboards.Added, _added_lambda()
        RemoveHandler AllSwitchboards.Removed, _padding_lambda()
    End Sub
    Overrides Sub _virtual_connect_handlers()
        MyBase._virtual_connect_handlers()
        _connect_handlers()
    End Sub
    Overrides Sub _virtual_disconnect_handlers()
        MyBase._virtual_disconnect_handlers()
        _disconnect_handlers()
    End Sub
    Protected Overrides Sub _connect_containers_handlers()
        _connect_handlers()
    End Sub
    Protected Overrides Sub _disconnect_containers_handlers()
        _disconnect_handlers()
    End Sub
#End Region
    Protected Overridable Sub _post_add_calculations(ByVal node As ElectricalOMCommon.TREE.TreeNode)
        ' During auto import, the editor, recalculation and save below are skipped for each added
        ' node.
        If ElectricalOMCommon.GlobalData._flag_under_auto_import Then Exit Sub
        ' This only applies when this layout's node is a busbar trunking system or section and the
        ' added node is a busbar trunking section.
        If TreeNode.TreeView IsNot Nothing AndAlso TypeOf TreeNode Is ElectricalOMCommon.db AndAlso (DirectCast(TreeNode, ElectricalOMCommon.db).BusBarTrunkingSystem OrElse DirectCast(TreeNode, ElectricalOMCommon.db).BusBarTrunkingSection) AndAlso TypeOf node Is ElectricalOMCommon.db AndAlso DirectCast(node, ElectricalOMCommon.db).BusBarTrunkingSection Then
            ' The new section is selected before the editor's button is clicked, so the click runs
            ' with that node selected.
            TreeNode.TreeView.SelectedNode = node
            ' FromCableChange is true only for the duration of this click.
            ElectricalOMCommon.Functions._ActiveMain.DBCircuitEditor1.FromCableChange = True
            ElectricalOMCommon.Functions._ActiveMain.DBCircuitEditor1._Button1_Click(Nothing, Nothing)
            ElectricalOMCommon.Functions._ActiveMain.DBCircuitEditor1.FromCableChange = False

            ' Calculations are updated after the editor step, and the save check follows them.
            ElectricalOMCommon.Functions._ActiveMain.updatecalcs()

            ElectricalOMCommon.Functions._ActiveMain.is_save()
        End If
    End Sub
#End Region

End Class
End Namespace
