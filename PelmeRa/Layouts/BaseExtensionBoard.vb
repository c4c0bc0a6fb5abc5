' Lays out a board that can either act as a normal group or stand in as an extension of a parent
' group. Each layout override checks _acting_extension: when it is set, the board refreshes itself
' with Update, sometimes rebuilding extensions first, finds its own position in _effective_group
' and passes the request to the parent with that position. Otherwise it defers to the base class.
' Upstream queries climb through chains of extension boards by recursion until they reach the
' first parent that is not acting as an extension.
Imports ElectricalOMCommon
Imports MiviTro.Geometry
Imports PelmeRa.Elements
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports PelmeRa.Groups
Imports System.Runtime.Serialization
Imports PelmeRa.Layouts.Algo

Namespace Layouts

    <Serializable>
    Partial Public Class BaseExtensionBoard(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New}) : Inherits DynamicExtendedSourceToGroup(Of SourceType, ContainerType) : Implements ExtensionBoardOM

        ''' <summary>
        ''' Empty hook that subclasses can override. This class never calls it.
        ''' </summary>
        Protected Overridable Sub _remove_extension_cable_parent()
        End Sub

        Public Overridable Sub _force_extension_layout() Implements ExtensionBoardOM._force_extension_layout
            ' Untethered is cleared before the internal step runs, so that step always sees it as
            ' False.
            If Untethered Then Untethered = False
            _force_extension_layout_internal()
        End Sub

        Public Overridable Sub _force_normal_layout() Implements ExtensionBoardOM._force_normal_layout
            _force_normal_layout_internal()
        End Sub

#Region "Overrides"


        Public Overrides Sub LayoutFinalCircuit(circuit As CircuitOM, Optional _handle_adjustment As Boolean = True)
            ' In compacted mode only circuits marked for forced display are laid out, and all
            ' others return at once.
            If CompactedMode AndAlso Not circuit._forced_display Then Return
            If _acting_extension Then
                Update()
                Dim xLayoutManager = _effective_group()
                ' CType returns Nothing when the group is Nothing, and the check below then skips
                ' the forwarding.
                Dim _ExtDB = CType(xLayoutManager, ExtendableOM)
                If _ExtDB IsNot Nothing Then
                    ' The parent gets two positions: the circuit's index in this board's Atoms and
                    ' this board's index in the parent. For example, a circuit at Atoms index 2 on
                    ' a board at parent index 5 is forwarded as (circuit, 2, Me, 5).
                    Dim _dbIndex = _effective_group()._index_of_incl(Me)
                    Dim _ViewIndex = Atoms.IndexOf(circuit)
                    _ExtDB.LayoutFinalCircuitFromExtensionBoard(circuit, CType(_ViewIndex, UInt32), Me, CType(_dbIndex, UInt32))
                End If
            Else
                MyBase.LayoutFinalCircuit(circuit, _handle_adjustment)
            End If
        End Sub

        Public Overrides Sub LayoutFinalCircuitFromExtensionBoard(circuit As CircuitOM, index As UInteger, _extension_board As LayoutOM,
                                                                  _extension_index As UInteger, Optional _handle_adjustment As Boolean = True)

            If _acting_extension Then
                Update()
                Dim xLayoutManager = _effective_group()
                Dim _ExtDB = CType(xLayoutManager, ExtendableOM)
                If _ExtDB IsNot Nothing Then
                    ' In a nested chain the original circuit index and originating board pass
                    ' through unchanged. Only the extension index is replaced with this board's
                    ' position, so the top group still learns which board the circuit came from.
                    Dim _dbIndex = CType(xLayoutManager, GroupOM)._index_of_incl(Me)
                    _ExtDB.LayoutFinalCircuitFromExtensionBoard(circuit, index, _extension_board, CType(_dbIndex, UInt32), _handle_adjustment)
                End If
            Else
                MyBase.LayoutFinalCircuitFromExtensionBoard(circuit, index, _extension_board, _extension_index, _handle_adjustment)
            End If

        End Sub

        Public Overrides Sub LayoutDistributionCircuitFromExtensionBoard(circuit As CircuitOM,
            index As UInteger, _extension_board As LayoutOM, _extension_index As UInteger)

            If _acting_extension Then
                ' The group is read before _replace_extensions and Update run, so forwarding
                ' targets the parent as it was found before the rebuild.
                Dim xLayoutManager = _effective_group()
                Internal._replace_extensions()
                Update()
                Dim _ExtDB = CType(xLayoutManager, ExtendableOM)
                If _ExtDB IsNot Nothing Then
                    Dim _dbIndex = CType(xLayoutManager, GroupOM)._index_of_incl(Me)
                    _ExtDB.LayoutDistributionCircuitFromExtensionBoard(circuit, index, _extension_board, CType(_dbIndex, UInt32))
                End If
            Else
                MyBase.LayoutDistributionCircuitFromExtensionBoard(circuit, index, _extension_board, _extension_index)
            End If

        End Sub

        ''' <summary>
        ''' MyBase sends the call to the base RaiseNeedLayout and skips any override of it in this
        ''' class or in derived classes.
        ''' </summary>
        Protected Overridable Sub _RaiseNeedLayoutInternal()
            MyBase.RaiseNeedLayout()
        End Sub

        Public Overrides Sub _RaiseDrawConductor()
            MyBase._RaiseDrawConductor()
        End Sub

        ''' <summary>
        ''' Walks up from this board while the current layout is acting as an extension. The results
        ''' come back through the ByRef arguments: _supply is the first non-extension layout
        ''' reached, _index is the position at the last hop, and _eside is the side at that
        ''' position.
        ''' </summary>
        Protected Function _upstream_index(ByRef _supply As LayoutOM, ByRef _index As UInt32, ByRef _eside As FeederSide) As UInt32 Implements ExtensionBoardOM._upstream_index
            Dim _layout As LayoutOM = Me
            Do While _layout._acting_extension = True
                Dim _circuit = CType(_layout, CircuitOM)
                Dim _switchboard = TryCast(_layout, SwitchBoardOM)
                ' A circuit with no group ends the walk, and _supply is then left on a layout that
                ' is still acting as an extension.
                If _circuit.Group Is Nothing Then Exit Do
                If _switchboard Is Nothing Then
                    _layout = _circuit.Group
                    _index = _layout._index_of_incl(_circuit)
                Else
                    _layout = _switchboard.LayoutManager
                    _index = _switchboard.LayoutManagerFromIndex
                End If
                If _layout Is Nothing Then
                    ' The fallback reads the Tag of this board's own tree node parent, not the
                    ' parent of the layout reached so far.
                    _layout = CType(TreeNode.Parent.Tag, LayoutOM)
                    _index = _layout._index_of_incl(_circuit)
                End If
                _eside = _layout._side(_index)
            Loop
            _supply = _layout
        End Function

#End Region



        ''' <summary>
        ''' In extension mode the rearranging pass is replaced by a plain distribution layout, and
        ''' _do_clean_up is not used.
        ''' </summary>
        Protected Overrides Sub LayoutDistributionCircuitWithRearrangement(circuit As CircuitOM, Optional _do_clean_up As Boolean = True)
            If _acting_extension Then
                LayoutDistributionCircuit(circuit)
            Else
                MyBase.LayoutDistributionCircuitWithRearrangement(circuit, _do_clean_up)
            End If
        End Sub

        Protected Overrides Sub LayoutDistributionCircuitWithRearrangement(circuit As CircuitOM, index As UInteger, Optional _do_clean_up As Boolean = True)
            If _acting_extension Then
                LayoutDistributionCircuit(circuit, index)
            Else
                MyBase.LayoutDistributionCircuitWithRearrangement(circuit, index, _do_clean_up)
            End If
        End Sub

        ''' <summary>
        ''' The parent reruns layout only on the side where this board sits, found from the board's
        ''' index in the parent.
        ''' </summary>
        Protected Overrides Sub RunLayoutPass(_final_circuits As Boolean, Optional _do_clean_up As Boolean = True)
            If _acting_extension Then
                Dim _parent_juncture = _effective_group()
                Internal._replace_extensions()
                Update()
                If Not _parent_juncture Is Nothing Then
                    _parent_juncture._RunLayout(_parent_juncture._side(_parent_juncture._index_of_incl(Me)), _final_circuits)
                End If
            Else
                MyBase.RunLayoutPass(_final_circuits, _do_clean_up)
            End If
        End Sub

        Protected Overrides Sub RunLayoutPass(_final_circuits As Boolean, _side As FeederSide, Optional _do_clean_up As Boolean = True)
            If _acting_extension Then
                Dim _parent_juncture = _effective_group()
                ' Extensions are rebuilt only for _side, but the parent still reruns the side this
                ' board occupies in it.
                Internal._replace_extensions(_side)
                Update()
                If Not _parent_juncture Is Nothing Then
                    _parent_juncture._RunLayout(_parent_juncture._side(_parent_juncture._index_of_incl(Me)), _final_circuits)
                End If
            Else
                MyBase.RunLayoutPass(_final_circuits, _side, _do_clean_up)
            End If
        End Sub

        ''' <summary>
        ''' Each level recurses through its own parent. The first non-extension ancestor returns the
        ''' databases for the side on which its child sits.
        ''' </summary>
        Public Overridable Function _retrieve_all_dbs() As Object Implements ExtensionBoardOM._retrieve_all_dbs
            Dim _parent = _effective_group()
            If _parent._acting_extension Then
                Return CType(_parent, ExtensionBoardOM)._retrieve_all_dbs()
            Else
                Return _parent._obtain_all_dbs(_parent._side(_parent._index_of_incl(Me)))
            End If
        End Function

        ''' <summary>
        ''' Returns Nothing when there is no group. Otherwise it returns the nearest ancestor that
        ''' is not acting as an extension.
        ''' </summary>
        Public Overridable Function _obtain_upstream_db() As Object Implements ExtensionBoardOM._obtain_upstream_db
            Dim _parent = _effective_group()
            If _parent Is Nothing Then
                Return Nothing
            ElseIf _parent._acting_extension Then
                Return CType(_parent, ExtensionBoardOM)._obtain_upstream_db()
            Else
                Return _parent
            End If
        End Function

    End Class

End Namespace
