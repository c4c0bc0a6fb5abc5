' Partial class SingleSource is a power-source layout tied to one switchboard. Device install and
' remove calls whose grip-selection array carries a FeederSide at index 3 go to the base overloads
' with fixed arguments; other arrays pass through unchanged. Layout either hands off to
' switchboard handling or runs a directional placement algorithm chosen by the runtime type of T1,
' then draws conductors. Both adjustment handlers simply re-run Layout. When a tree node is added,
' _NodeAddedSwitchBoard links or creates a switchboard, installs this source into it while regrow
' is suspended, then shifts the board by how far this source's origin moved.
Imports System
Imports System.Linq
Imports System.Collections.Generic
Imports Microsoft.VisualBasic
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry
Imports PelmeRa.Primitives
Imports ElectricalOMCommon.Tree
Imports ElectricalOMCommon
Imports PelmeRa.Elements


Namespace Layouts
    
    Partial Public Class SingleSource
        Inherits PowerSource(Of VDFTypes.PowerSource, Groups.Container(Of CircuitOM))
        Implements Primitives.SingleSourceOM

#Region "fields"


#End Region

#Region "serialization"


        ''' <summary>
        ''' Deserialization constructor: the base restores its own state first, then the
        ''' "_switch_board" entry is cast to SwitchBoardOM. A stored value of any other type throws
        ''' InvalidCastException.
        ''' </summary>
        Public Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.__switch_board = CType(info.GetValue("_switch_board", GetType(Object)), SwitchBoardOM)
        End Sub

#End Region

#Region "constructors"


#End Region

#Region "properties"


#End Region

#Region "ISingleSourceOM"

#End Region


#Region "ILayoutOM"
        ''' <summary>
        ''' The getter prefers the active switchboard of _switch_board. When that is Nothing it
        ''' falls back to the first atom, which may itself be Nothing or any circuit. The setter
        ''' calls _check_undo while the old value is still in place, then assigns.
        ''' </summary>
        Public Overrides Property switch_board() As Object Implements Primitives.SingleSourceOM.switch_board
            Get
                If (Me._switch_board IsNot Nothing) Then Return _switch_board.ActiveSwitchboard
                Return Me.Atoms(0)
            End Get
            Set(ByVal value As Object)
                Me._check_undo()
                Me._switch_board = value
            End Set
        End Property

#End Region

#Region "IPowerSource Members"


        ''' <summary>
        ''' Update runs after the base re-orientation so the figures reflect the new matrix.
        ''' </summary>
        Public Overrides Sub ReorientateFigures(ByVal M As Matrix)
            MyBase.ReorientateFigures(M)
            Me.Update()
        End Sub

#End Region

#Region "ISupplyDistribution Members"

        ''' <summary>
        ''' Installs an element to the supply side 1
        ''' </summary>
        ''' <param name="device">The element to be installed</param>
        ''' <param name="_grip_selection">An object implementing the element <see cref="VDFTypes.FeederSide" />. The 0 element is skipped</param>
        ''' <remarks>The most general install method for IPowerSource elements. Should be preferred over the other methods</remarks>
        Public Overrides Sub InstallDeviceAt(ByVal device As VDFTypes.ProtectiveDevice, _grip_selection() As Object)
            ' Only indices 1 to 3 are read, and each is converted to UInteger. For example, {x, 2,
            ' 5, side} calls the base with 2, 5, the numeric value of side, and FeederSide.One. An
            ' array shorter than four, or one whose fourth item is not a FeederSide, goes to the
            ' generic overload instead.
            If (_grip_selection.Length >= 4) AndAlso (TypeOf _grip_selection(3) Is VDFTypes.FeederSide) Then
                MyBase.InstallDeviceAt(device, CUInt(_grip_selection(1)), CUInt(_grip_selection(2)), CUInt(_grip_selection(3)), VDFTypes.FeederSide.One)
            Else
                MyBase.InstallDeviceAt(device, _grip_selection)
            End If
        End Sub

        ''' <summary>
        ''' Installs an external element to the supply side 1
        ''' </summary>
        ''' <param name="device">The element to be installed</param>
        ''' <param name="_grip_selection">An object implementing the element <see cref="VDFTypes.FeederSide" />. The 0 element is skipped</param>
        ''' <remarks>The most general install method for IPowerSource elements. Should be preferred over the other methods</remarks>
        Public Overrides Sub InstallExternalDeviceAt(ByVal device As VDFTypes.ProtectiveDevice, _grip_selection() As Object)
            ' Unlike InstallDeviceAt, the fourth item is passed as a FeederSide (through an
            ' Integer conversion) and the final argument is 0, not FeederSide.One.
            If (_grip_selection.Length >= 4) AndAlso (TypeOf _grip_selection(3) Is VDFTypes.FeederSide) Then
                MyBase.InstallExternalDeviceAt(device, CUInt(_grip_selection(1)), CUInt(_grip_selection(2)), CType(CInt(CType(_grip_selection(3), VDFTypes.FeederSide)), VDFTypes.FeederSide), 0)
            Else
                MyBase.InstallExternalDeviceAt(device, _grip_selection)
            End If
        End Sub

        ''' <summary>
        ''' Removes an element from the supply side 1
        ''' </summary>
        ''' <param name="_grip_selection">An object implementing the element <see cref="VDFTypes.FeederSide" />. The 0 element is skipped</param>
        ''' <remarks>The most general method for IPowerSource elements. Should be prefered over the other methods</remarks>
        Public Overrides Sub RemoveDeviceAt(_grip_selection() As Object)
            ' This uses the same argument mapping as InstallDeviceAt, without the device.
            If (_grip_selection.Length >= 4) AndAlso (TypeOf _grip_selection(3) Is VDFTypes.FeederSide) Then
                MyBase.RemoveDeviceAt(CUInt(_grip_selection(1)), CUInt(_grip_selection(2)), CUInt(_grip_selection(3)), VDFTypes.FeederSide.One)
            Else
                MyBase.RemoveDeviceAt(_grip_selection)
            End If
        End Sub

        ''' <summary>
        ''' Removes an external element from the supply side 1
        ''' </summary>
        ''' <param name="_grip_selection">An object implementing the element <see cref="VDFTypes.FeederSide" />. The 0 element is skipped</param>
        ''' <remarks>The most general method for IPowerSource elements. Should be prefered over the other methods</remarks>
        Public Overrides Sub RemoveExternalDeviceAt(_grip_selection() As Object)
            ' This uses the same argument mapping as InstallExternalDeviceAt: the FeederSide is
            ' passed through and the final argument is 0.
            If (_grip_selection.Length >= 4) AndAlso (TypeOf _grip_selection(3) Is VDFTypes.FeederSide) Then
                MyBase.RemoveExternalDeviceAt(CUInt(_grip_selection(1)), CUInt(_grip_selection(2)), CType(CInt(CType(_grip_selection(3), VDFTypes.FeederSide)), VDFTypes.FeederSide), 0)
            Else
                MyBase.RemoveExternalDeviceAt(_grip_selection)
            End If
        End Sub

#End Region

#Region "ILayout Members"


        ''' <summary>
        ''' The request is forwarded only when a root container exists, neither this source nor the
        ''' root has NoLayout set, and the target is a LayoutOM. Otherwise the call is silently
        ''' dropped.
        ''' </summary>
        Public Overrides Sub _SendForLayout(ByVal where As CircuitOM)
            Dim _rc As RootContainer = Me._obtain_root_container()
            If Not (_rc Is Nothing) AndAlso ((Not Me._no_layout) And (Not _rc.NoLayout)) Then
                Dim _layout As LayoutOM = TryCast(where, LayoutOM)
                If Not (_layout Is Nothing) Then
                    MyBase._d(where, True)
                End If
            End If
        End Sub

        Public Overrides Sub _SendForLayout(ByVal where As CircuitOM, ByVal index As UInteger)
            Dim _rc As RootContainer = Me._obtain_root_container()
            ' The guards are the same as in the overload above, and the index is passed through to
            ' _d unchanged.
            If Not (_rc Is Nothing) AndAlso ((Not Me._no_layout) And (Not Me._obtain_root_container().NoLayout)) Then
                Dim _layout As LayoutOM = TryCast(where, LayoutOM)
                If Not (_layout Is Nothing) Then
                    MyBase._d(where, index, True)
                End If
            End If
        End Sub
        ''' <summary>
        ''' There are three cases. If the first atom is a switchboard, it is handled as one. If the
        ''' first atom is any other circuit, it is placed and conductors are drawn. If there is no
        ''' first atom, the stored switchboard is handled when present; otherwise nothing happens.
        ''' </summary>
        Public Overrides Sub Layout(Optional ByVal _final_circuits As Boolean = True)
            If Me.Atoms(0) IsNot Nothing Then
                Dim _sboard As SwitchBoardOM = TryCast(Me.Atoms(0), SwitchBoardOM)
                If Not (_sboard Is Nothing) Then
                    Me._handle_switchboard(_sboard)
                Else
                    ' _running_layout is true only while _playout places the first atom inside the
                    ' Internal bounding box at pX, pY.
                    Me._running_layout = True
                    Dim _internal = Me.Internal
                    Me._playout(Me.Atoms(0), _internal, _internal.BoundingBox, Me.pX, Me.pY)
                    Me._running_layout = False
                    ' Conductors are drawn after the flag is cleared, using all atoms with the
                    ' first atom as the starting point.
                    Me._pdraw_conductor(Me.Atoms, Me.Internal, Me.Atoms(0))
                End If
            ElseIf Not (Me.__switch_board Is Nothing) Then
                Me._handle_switchboard(Me.__switch_board)
            End If
        End Sub

        Protected Overrides Sub _playout(ByVal atom As CircuitOM, ByVal _source As Object, ByVal groupbox As Box, ByVal pX As Double, ByVal pY As Double)
            ' The comparison uses the exact runtime type of T1. Left and Right pair with Vertical,
            ' and Bottom and Top pair with Horizontal. Any other type, including subclasses of
            ' these, matches no branch, so no placement happens.
            Dim _mod As System.Type = Me.T1.GetType()
            If _mod Is GetType(Algo.Left) Then
                Algo._mgl(Of Algo.Left, Algo.Vertical)._LayoutPowerSource(atom,
                            _source,
                            groupbox,
                            pX,
                            pY)
            ElseIf _mod Is GetType(Algo.Right) Then
                Algo._mgl(Of Algo.Right, Algo.Vertical)._LayoutPowerSource(atom,
                            _source,
                            groupbox,
                            pX,
                            pY)
            ElseIf _mod Is GetType(Algo.Bottom) Then
                Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._LayoutPowerSource(atom,
                            _source,
                            groupbox,
                            pX,
                            pY)
            ElseIf _mod Is GetType(Algo.Top) Then
                Algo._mgl(Of Algo.Top, Algo.Horizontal)._LayoutPowerSource(atom,
                            _source,
                            groupbox,
                            pX,
                            pY)
            End If
        End Sub

        ''' <summary>
        ''' The side argument is ignored; any distribution adjustment re-runs the whole Layout.
        ''' </summary>
        Public Overrides Sub _HandleAdjustmentDistributionCircuits(Optional ByVal _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
            Me.Layout()
        End Sub

        ''' <summary>
        ''' The side argument is ignored here too, so this behaves the same as the handler above.
        ''' </summary>
        Public Overrides Sub _HandleAdjustment(Optional ByVal _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
            Me.Layout()
        End Sub
#End Region

#Region "ILayoutFig"


#End Region


#Region "IExtendedLayoutOM"


        ''' <summary>
        ''' Collapse is a no-op for this class, and the index is ignored.
        ''' </summary>
        Public Overrides Sub Collapse(ByVal index As UInteger) Implements Primitives.GroupOM.Collapse
            Return
        End Sub

        ''' <summary>
        ''' Expand is a no-op for this class, and the index is ignored.
        ''' </summary>
        Public Overrides Sub Expand(ByVal index As UInteger) Implements Primitives.GroupOM.Expand
            Return
        End Sub

#End Region

#Region "IExpandableOM"

#End Region


#Region "IBasicLayoutOM"


#End Region

#Region "ExposedLayoutOM"


        ''' <summary>
        ''' The branch depends on whether the node already carries a CircuitOM in ExtendedTag. An
        ''' existing circuit is reattached at a tree-derived index; otherwise a new switchboard is
        ''' built from the node.
        ''' </summary>
        Protected Overridable Sub _NodeAddedSwitchBoard(ByVal node As ElectricalOMCommon.Tree.TreeNode)
            Dim _db As Object = node
            Dim _circuit As CircuitOM
            ' This index is measured relative to this source's own tree node, and only the
            ' existing-circuit branch uses it.
            Dim index As UInteger = Me._find_real_index_from_node_index(node, Me._source.TreeNode)

            Dim _rc As RootContainer = Me._obtain_root_container()

            _circuit = TryCast(node.ExtendedTag, CircuitOM)

            If Not _circuit Is Nothing Then
                ' The origin is captured before installing so that the movement caused by the
                ' install can be measured afterwards.
                Dim _origin = New gPoint(Me.Origin(_cond:=False))

                _apply_phase(_circuit, node)

                ' The implicit conversion throws InvalidCastException if the tagged circuit is not
                ' a SwitchBoardOM.
                Dim _switchboard As SwitchBoardOM = _circuit
                ' Regrow is suspended only if it was not already. The returned Guid is later
                ' handed back to EnableRegrow. When NoRegrow was already set, regrow is left alone
                ' and no Regrow call is made here.
                Dim _disabled As Boolean = _switchboard.NoRegrow
                Dim _guid_switchboard As Guid

                If Not _disabled Then _guid_switchboard = _switchboard.DisableRegrow()

                ' A normal add matches orientation, installs at the computed index, and selects
                ' this source's node. When copying, the source is installed at position 0 with no
                ' orientation change and no selection.
                If Not Me.Copying Then
                    Me._make_orientation_same(_circuit, False, False)
                    _switchboard.InstallPowerSupply(Me, Me._obtain_root_container(), index, Nothing)
                    Me.TreeNode.TreeView.SelectedNode = Me.TreeNode()
                Else
                    _switchboard.InstallPowerSupplyAt(Me, 0, Me._obtain_root_container(), index)
                End If

                If Not _disabled Then
                    _switchboard.EnableRegrow(_guid_switchboard)
                    _switchboard.Regrow()
                End If

                ' The offset is old origin minus new origin. For example, if the origin moves from
                ' (10,0) to (4,0), then (6,0) is passed to _origin_internal.
                _origin -= Me.Origin(_cond:=False)
                _switchboard._origin_internal(_origin)
                _switchboard.Update()
            Else
                ' For a new node, the switchboard is linked to the node in both directions and
                ' inherits this source's phase. Extension boards first get normal-layout fields
                ' applied.
                _circuit = Me._create_switchboard_from_node(node)
                If TypeOf _circuit Is Primitives.ExtensionBoardOM Then
                    CType(_circuit, Primitives.ExtensionBoardOM)._apply_fields_normal_layout()
                End If

                _circuit.TreeNode = node
                node.ExtendedTag = _circuit
                _circuit.Phase = Me.Phase
                Dim _switchboard As SwitchBoardOM = _circuit

                ' Regrow is suspended unconditionally here, because the board was just created.
                Dim _regrow_guid = _switchboard.DisableRegrow()
                Dim _orig = New gPoint(Me.Origin(_cond:=False))


                Dim _doc As MiviTro.Professional.vdObjects.vdDocument = Me.Document

                ' The install position comes from the first free index for the board's phase, not
                ' from the tree-derived index computed above.
                _switchboard.InstallPowerSupply(Me, Me._obtain_root_container(), Me._first_available_index(_circuit.Phase), Nothing)

                ' The label comes from the node's schematic description. The cast throws if the
                ' TreeNode is not an element.
                _switchboard.Internal._general_label(CType(_switchboard.TreeNode, ElectricalOMCommon.element).getDescriptionForSchematic())

                _switchboard.EnableRegrow(_regrow_guid)
                _switchboard.Regrow()

                ' The same origin-difference shift as in the existing-circuit branch is applied to
                ' the new board.
                _orig -= Me.Origin(_cond:=False)
                _switchboard._origin_internal(_orig)
                _switchboard.Update()

                Me.TreeNode.TreeView.SelectedNode = Me.TreeNode()

            End If

        End Sub


#Region "IExposedLayoutOM"


#End Region

#End Region

    End Class

End Namespace
