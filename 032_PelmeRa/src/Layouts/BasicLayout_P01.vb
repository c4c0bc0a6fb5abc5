Imports MiviTro.Render
Imports MiviTro.Geometry
Imports MiviTro.Serialize
Imports MiviTro.Professional.Constants
Imports PelmeRa.VDFTypes
Imports PelmeRa.VDF_X_IO
Imports MiviTro.Actions
Imports Microsoft.VisualBasic.FileIO
Imports MiviTro.Professional.Utilities
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.CollectionObjects
Imports MiviTro.Professional.ThirdLevelCollections
Imports MiviTro.Professional.ControlCollections
Imports MiviTro.Professional.ThirdPartyPublicMembers
Imports PrimitivesOM = PelmeRa.Primitives
Imports System.Windows.Forms
Imports System.Collections.Generic
Imports ElectricalOMCommon
Imports PelmeRa.Layouts
Imports PelmeRa.Layouts.Algo
Imports PelmeRa.Layouts.Helper
Imports PelmeRa.OE
Imports PelmeRa.Groups
Imports ElectricalOMCommon.Tree
Imports Wintellect.PowerCollections

Namespace Layouts
    <Serializable()> _
    Partial Public MustInherit Class BasicLayout(Of SourceType As {Class, PrimitivesOM.FeederOM, New})
        Inherits BasicGroup(Of SourceType)
        Implements PrimitivesOM.LayoutOM

        ''' <summary>
        ''' Walks the first container by index and falls back to the second container at the
        ''' same index when a slot is empty. The second container therefore needs at least as
        ''' many slots. Only groups are counted: a plain group counts 1 and an extension adds
        ''' its own module total. Example: two plain groups and one extension of 4 modules give
        ''' 6. Slots empty in both containers are skipped.
        ''' </summary>
        Protected Function _total_number_of_modules_alt_internal(_container As BasicContainer(Of PrimitivesOM.CircuitOM), _second_container As BasicContainer(Of PrimitivesOM.CircuitOM)) As UInt32
            Dim _total As UInt32 = 0
            Dim _atom As PrimitivesOM.CircuitOM
            For i As Integer = 0 To _container.Length - 1
                _atom = _container(i)
                If _atom Is Nothing Then _atom = _second_container(i)
                If TypeOf _atom Is PrimitivesOM.GroupOM Then
                    If Not _is_extension(_atom) Then
                        _total += 1
                    Else
                        _total += DirectCast(_atom, PrimitivesOM.LayoutOM).TotalNumberOfModules()
                    End If
                End If
            Next
            Return _total
        End Function

        ''' <summary>
        ''' The module count is the number of boards used for supply-side padding on the given
        ''' side, which is side One by default.
        ''' </summary>
        Protected Overridable Function _retrieve_number_of_modules(Optional ByVal _side As FeederSide = FeederSide.One) As UInt32
            Return _obtain_all_dbs_for_supply_side_padding(_side).Count
        End Function

        Private Function __retrieve_number_of_modules(_side As FeederSide) As UInt32 Implements PrimitivesOM.LayoutOM._retrieve_number_of_modules
            Return _retrieve_number_of_modules(_side)
        End Function

        ''' <summary>
        ''' X and Y padding are always equal. Example: 2 modules, 1 switch and 0 lower modules
        ''' give 1 + minPadding + 2 × modulesAdjustment + 1 × switchesAdjustment on each axis.
        ''' </summary>
        Protected Sub _set_padding_internal(_number_of_modules As UInt32, _number_of_switches As UInt32, _lower_modules As Int32)

            ' Drawing adjustments
            _check_undo()
            modules_pX = Algo.modulesAdjustment * _number_of_modules
            modules_pY = Algo.modulesAdjustment * _number_of_modules

            lowerModules_pX = Algo.modulesAdjustment * _lower_modules
            lowerModules_pY = Algo.modulesAdjustment * _lower_modules

            switchboards_pX = Algo.switchesAdjustment * _number_of_switches
            switchboards_pY = Algo.switchesAdjustment * _number_of_switches

            PositionX = 1 + Algo.minPadding + modules_pX + lowerModules_pX + switchboards_pX
            PositionY = 1 + Algo.minPadding + modules_pY + lowerModules_pY + switchboards_pY
        End Sub

        Public Overridable Sub _padding_adjustment_handler()
            _check_undo()
            ' Recomputed from the current counts, so call this after circuits or switchboards
            ' have changed.
            _set_padding_internal(_retrieve_number_of_modules(), _find_number_of_switches(), _obtain_lower_modules())
        End Sub

        Protected Overrides Sub _post_add_remove_switchboard_op()
            ' The base runs first so that the padding sees the switchboard count after the
            ' change.
            MyBase._post_add_remove_switchboard_op()
            _padding_adjustment_handler()
        End Sub

        Private Function _determine_run_layout_after_removal(ByVal where As PrimitivesOM.CircuitOM) As Boolean
            ' Only groups need a full layout run after removal. Other circuits are handled by
            ' HandleAdjustment.
            If TypeOf where Is PrimitivesOM.GroupOM Then Return True
            Return False
        End Function

        ''' <summary>
        ''' Adds an element in the last position of the level at the side determined automatically.
        ''' </summary>
        ''' <param name="where">Atom to add.</param>
        ''' <remarks>Elements need to be attached to the parent TreeNode element before adding.
        ''' </remarks>
        Public Overrides Function AddInternal(ByVal where As PrimitivesOM.CircuitOM) As UInt32
            _check_undo()
            MyBase.AddInternal(where)
            ' Terminal and preparation are skipped while copying, but the initial layout
            ' always runs.
            If Not Copying Then
                where.Terminal(Nothing, Nothing)
                where.Internal._preparations()
            End If

            _SendForInitialLayout(where)
        End Function

        ''' <summary>
        ''' Adds an element at the given index position. calculates automatically which side it belongs to.
        ''' </summary>
        ''' <param name="where">Atom to add</param>
        ''' <param name="idx">Index position to be added in.</param>
        ''' <remarks>Elements need to be attached to the parent TreeNode element before adding.
        ''' </remarks>
        Public Overrides Sub AddInternal(ByVal where As PrimitivesOM.CircuitOM, ByVal idx As UInt32)
            _check_undo()
            MyBase.AddInternal(where, idx)
            If Not Copying Then
                where.Terminal(Nothing, Nothing)
                where.Internal._preparations()
            End If

            _SendForInitialLayout(where, idx)
        End Sub

        ''' <summary>
        ''' Returns a boxed Boolean. A regrow is needed in compacted mode for a group or a
        ''' force-displayed atom, for any atom hidden in normal mode, and in normal mode for a
        ''' non-group whose element type is three-phase. The TypeElement null test keeps the
        ''' last check from dereferencing Nothing.
        ''' </summary>
        Protected Function _condition_for_regrow_on_removal(ByVal where As PrimitivesOM.CircuitOM) As Object
            Return (CompactedMode And (TypeOf where Is PrimitivesOM.GroupOM OrElse where._forced_display)) OrElse where._hidden_for_normal_mode OrElse (Not CompactedMode AndAlso Not TypeOf where Is PrimitivesOM.GroupOM AndAlso DirectCast(where.TreeNode, element).TypeElement IsNot Nothing AndAlso DirectCast(where.TreeNode, element).TypeElement.ThreePhaseSetting = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.ThreePhases)
        End Function


        ''' <summary>
        ''' Removes an element determining automatically the side it belongs to and adjusts the size of the layout, adjusting the padding
        ''' </summary>
        ''' <param name="where">Atom to be removed. Looks for its current index position in the correct list</param>
        ''' <remarks>Regrows the layout, runs the layout or calls HandleAdjustment at the end of the procedure.
        ''' </remarks>
        Public Overrides Sub _Remove(ByVal where As PrimitivesOM.CircuitOM, Optional dispose As Boolean = True)
            _check_undo()
            ' The index has to be read before the base removal, because the atom cannot be
            ' found once it is gone. The side is then worked out from that old index.
            Dim _index As Integer = _index_of(where)
            MyBase._Remove(where, dispose)
            Dim _spotSide As FeederSide = _side(_index)
            ' Regrow is skipped for Small3ph layouts while an open/close switch is in
            ' progress, and control drops through to the layout or adjustment instead. A
            ' regrow ends the method, so neither of those runs after it.
            If _condition_for_regrow_on_removal(where) AndAlso (Not Small3ph OrElse Not GlobalData.UnderOpenCloseSwitch) Then
                Regrow()
                Return
            End If

            If _determine_run_layout_after_removal(where) Then
                _RunLayout(_spotSide, True)
            Else
                HandleAdjustment(_spotSide)
            End If
        End Sub
        ''' <summary>
        ''' Removes an element determining automatically the side it belongs to and readjust the diagram padding
        ''' </summary>
        ''' <param name="where">Atom to be removed.</param>
        ''' <param name="idx">Where to remove.</param>
        ''' <remarks>Regrows the layout, resets the breadth, runs the layout or calls HandleAdjustment at the end of the procedure.
        ''' </remarks>
        Public Overrides Sub _Remove(ByVal where As PrimitivesOM.CircuitOM, ByVal idx As UInt32, Optional dispose As Boolean = True)
            _check_undo()
            MyBase._Remove(where, idx, dispose)
            If TypeOf where Is PrimitivesOM.SwitchBoardOM Then
                Dim _root_container As RootContainer = _obtain_root_container()
                ' Sections are re-evaluated unless the root container is changing its active
                ' supply. An orphan switchboard action forces them to be re-evaluated anyway.
                ' Nothing happens without a root container.
                If _root_container IsNot Nothing AndAlso (Not _root_container._changing_active_supply OrElse _root_container.UnderOrphanSwitchboardAction) Then
                    DirectCast(where, PrimitivesOM.SwitchBoardOM)._condition_for_sections()
                End If
            End If
            Dim _spotSide As FeederSide = _side(idx)
            If _condition_for_regrow_on_removal(where) AndAlso (Not Small3ph OrElse Not GlobalData.UnderOpenCloseSwitch) Then
                Regrow()
            ElseIf Me.CheckTwoSidesSmall3ph() Then
                Me.SetBreadth(0, False)
            ElseIf _determine_run_layout_after_removal(where) Then
                _RunLayout(_spotSide, True)
            Else
                HandleAdjustment(_spotSide)
            End If

        End Sub

        Public Function CheckTwoSidesSmall3ph() As Boolean
            ' True only for a Small3ph session node that is not a switchboard and whose kind
            ' is not "0".
            If Me.Small3ph AndAlso Me.TreeNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.session AndAlso Not DirectCast(Me.TreeNode, DistributionBoard).isSwitchboard AndAlso DirectCast(Me.TreeNode, DistributionBoard).kind <> "0" Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Pastes an element determining side automatically and sends it for initial layout.
        ''' </summary>
        ''' <param name="where">Atom to paste in group</param>
        Public Overloads Overrides Sub _Paste(ByVal where As PrimitivesOM.CircuitOM)
            _check_undo()
            MyBase._Paste(where)
            _SendForInitialLayout(where)

        End Sub

        ''' <summary>
        ''' Pastes an element under the given index and sends it for initial layout.
        ''' </summary>
        ''' <param name="where">Atom to paste in group.</param>
        ''' <param name="idx">Index position to paste the element.</param>
        Public Overloads Overrides Sub _Paste(ByVal where As PrimitivesOM.CircuitOM, ByVal idx As UInt32)
            _check_undo()
            MyBase._Paste(where, idx)
            _SendForInitialLayout(where, idx)
        End Sub

        ''' <summary>
        ''' Cuts an element, determining automatically the side it belongs to, disconnecting it from the document so that it can be pasted in another document
        ''' </summary>
        ''' <param name="where">Atom to be cut from layout.</param>
        ''' <remarks>Regrows the layout, runs the layout or calls HandleAdjustment at the end of the procedure.
        ''' </remarks>
        Public Overrides Sub CutInternal(ByVal where As PrimitivesOM.CircuitOM)
            _check_undo()
            ' Index and side are taken before the base cut, while the atom is still in its
            ' list. Unlike _Remove, the regrow here is not suppressed for Small3ph during an
            ' open/close switch.
            Dim _index As Integer = _index_of(where)
            Dim _spotSide As FeederSide = _side(_index)
            MyBase.CutInternal(where, _index)

            If _condition_for_regrow_on_removal(where) Then
                Regrow()
            Else
                If _determine_run_layout_after_removal(where) Then
                    _RunLayout(_spotSide, True)
                Else
                    HandleAdjustment(_spotSide)
                End If
            End If

        End Sub

        ''' <summary>
        ''' Cuts an element in the given index position, disconnecting it from the document, so that it can be pasted in other document
        ''' </summary>
        ''' <param name="where">Atom to be cut from layout</param>
        ''' <param name="_index">Index of the element to be cut.</param>
        ''' <remarks>Regrows the layout, runs the layout or calls HandleAdjustment at the end of the procedure.
        ''' </remarks>
        Public Overrides Sub CutInternal(ByVal where As PrimitivesOM.CircuitOM, ByVal _index As UInt32)
            _check_undo()
            MyBase.CutInternal(where, _index)
            ' The side comes from the caller's index, so the index must be the one the atom
            ' held before the cut.
            Dim _spotSide As FeederSide = _side(_index)
            If _condition_for_regrow_on_removal(where) Then
                Regrow()
            ElseIf _determine_run_layout_after_removal(where) Then
                _RunLayout(_side(_index), True)
            Else
                HandleAdjustment(_spotSide)
            End If

        End Sub

        ''' <summary>
        ''' The NoLayout variants do no layout or padding work. The caller must follow them with
        ''' a layout run, Regrow or HandleAdjustment.
        ''' </summary>
        Public Overridable Function _AddNoLayout(ByVal where As PrimitivesOM.CircuitOM) As UInt32 Implements PrimitivesOM.LayoutOM._AddNoLayout
            _check_undo()
            Return MyBase.AddInternal(where)
        End Function

        Public Overridable Sub _AddNoLayout(ByVal where As PrimitivesOM.CircuitOM, ByVal idx As UInt32) Implements PrimitivesOM.LayoutOM._AddNoLayout
            _check_undo()
            MyBase.AddInternal(where, idx)
        End Sub

        Public Overrides Sub _AddCopy(where As PrimitivesOM.CircuitOM, idx As UInteger)
            ' An occupied slot makes this a silent no-op. Padding is recomputed only when the
            ' copy was actually added.
            If Me.Atoms(idx) Is Nothing Then
                _check_undo()
                MyBase._AddCopy(where, idx)
                _padding_adjustment_handler()
            End If
        End Sub

        Public Overridable Sub _RemoveNoLayout(where As PrimitivesOM.CircuitOM, Optional dispose As Boolean = True) Implements PrimitivesOM.LayoutOM._RemoveNoLayout
            _check_undo()
            MyBase._Remove(where, dispose)
        End Sub

        ''' <summary>
        ''' Removes an element of the diagram but without having to run any procedure for layout and padding adjustment.
        ''' </summary>
        ''' <param name="where">Element to remove</param>
        ''' <param name="index">Index position of the element to remove.</param>
        ''' <remarks>It should never be used alone without being wrapped with a procedure to adjust the layout of the model. </remarks>
        Public Overridable Sub _RemoveNoLayout(where As PrimitivesOM.CircuitOM, index As UInt32, Optional dispose As Boolean = True) Implements PrimitivesOM.LayoutOM._RemoveNoLayout
            _check_undo()
            MyBase._Remove(where, index, dispose)
        End Sub

        Public Overridable Sub _PasteNoLayout(where As PrimitivesOM.CircuitOM) Implements PrimitivesOM.LayoutOM._PasteNoLayout
            _check_undo()
            MyBase._Paste(where)
        End Sub

        Public Overridable Sub _PasteNoLayout(where As PrimitivesOM.CircuitOM, idx As UInt32) Implements PrimitivesOM.LayoutOM._PasteNoLayout
            _check_undo()
            MyBase._Paste(where, idx)
        End Sub

        Public Sub _CutNoLayout(where As PrimitivesOM.CircuitOM) Implements PrimitivesOM.LayoutOM._CutNoLayout
            _check_undo()
            MyBase.CutInternal(where)
        End Sub

        Public Sub _CutNoLayout(where As PrimitivesOM.CircuitOM, index As UInt32) Implements PrimitivesOM.LayoutOM._CutNoLayout
            _check_undo()
            MyBase.CutInternal(where)
        End Sub

        Public Overrides Property Origin(Optional _cond As Boolean = False) As gPoint
            Get
                Return MyBase.Origin(_cond)
            End Get
            Set(ByVal value As gPoint)
                ' A point equal to the current origin under PointsEqual with 6 is ignored, so
                ' repeated sets of the same point never reach the base setter.
                If RootContainer.PointsEqual(value, Me.Origin(), 6) Then
                    Return
                End If
                MyBase.Origin(_cond) = value
            End Set
        End Property

        Public Property _Origin As gPoint Implements PrimitivesOM.LayoutOM._Origin
            Get
                ' Unlike Origin, this accessor always passes False and has no equality check.
                Return MyBase.Origin(False)
            End Get
            Set(ByVal value As gPoint)
                MyBase.Origin(False) = value
            End Set
        End Property

        Protected Function _begin_displacement() As Guid
            Dim _root_container As RootContainer = Me._obtain_root_container()
            ' When the collection lock cannot be obtained, no boards are registered as
            ' displaced.
            Dim _locking As Object = _root_container._lock_dbs_collection()
            If _locking Is Nothing Then
                Return Nothing
            End If
            Dim _dblist As New Bag(Of PrimitivesOM.CircuitOM)
            ' The displaced set is every restricted group below this layout, plus this layout
            ' itself.
            For Each _atom As PrimitivesOM.CircuitOM In _root_container._below_groups_restricted(Me)
                _dblist.Add(_atom)
            Next

            _dblist.Add(Me)
            _root_container._put_displaced_dbs(_dblist, _locking)
            Return _locking
        End Function

        Protected Sub _finish_displacement(_lock As Guid)

            _obtain_root_container()._unlock_dbs_collection(_lock)

        End Sub

        Public Overrides WriteOnly Property Displacement(Optional _cond As Boolean = False) As Object

            Set(ByVal value As Object)
                ' The lock is held across the base displacement, the layout and the box
                ' displacement, then released. The value must be a gPoint or the DirectCast
                ' throws.
                Dim _locking As Guid = _begin_displacement()
                MyBase.Displacement(False) = value
                Layout(DirectCast(value, gPoint).x, DirectCast(value, gPoint).y)
                BoxDisplacement(DirectCast(value, gPoint))
                _finish_displacement(_locking)
            End Set

        End Property

        Public Overrides WriteOnly Property QuickDisplacement As Object

            Set(value As Object)
                ' No locking and no box displacement here, and QuickLayout is used in place of
                ' Layout. value.x is resolved late-bound.
                MyBase.Displacement(False) = value
                QuickLayout(value.x, value.y)
            End Set

        End Property

        Public Overridable Sub AfterModification() Implements PrimitivesOM.LayoutOM.AfterModification
            ' Propagation stops at the first parent on a different layer.
            ' _no_layout_handler_after suppresses the whole chain.
            If Not _no_layout_handler_after Then
                Update()
                If _parent IsNot Nothing AndAlso _parent.Layer Is Me.Layer Then
                    _parent.AfterModification()
                End If
            End If
        End Sub

        Public Overrides Sub CableSymbolization(Optional redraw As Boolean = True, Optional for_refresh As Boolean = False)
            If Not Copying Then
                ' The base is told not to redraw, so the single Update below redraws after the
                ' group has been notified.
                MyBase.CableSymbolization(False, for_refresh)
                If Group IsNot Nothing Then
                    Group._db_cable_change(Me)
                End If
                Update()
            End If
        End Sub

        Public Sub _notify_other_pages() Implements PrimitivesOM.LayoutOM._notify_other_pages
            Dim _out_group As PrimitivesOM.CircuitOM

            Dim _root_container As RootContainer = _obtain_root_container()
            For i As Integer = 0 To Atoms.Length - 1
                _out_group = Me._circuit_extended(i, False)
                Dim _extension As PrimitivesOM.GroupOM = TryCast(_out_group, PrimitivesOM.GroupOM)
                ' Labels are rebuilt for extended circuits the root container knows and for
                ' untethered extensions, which can be on other pages.
                If (_out_group IsNot Nothing AndAlso _root_container._contains_key(_out_group)) OrElse (_extension IsNot Nothing AndAlso _extension.Untethered) Then
                    _out_group._recreate_db_labels()
                End If
            Next

            If TypeOf Me.TreeNode Is DistributionBoard Then
                ' Busbar trunking systems also refresh the labels of their section boards.
                If DirectCast(Me.TreeNode, DistributionBoard).BusBarTrunkingSystem Then
                    For Each s As Tree.TreeNode In Me.TreeNode.Nodes
                        If TypeOf s Is DistributionBoard AndAlso DirectCast(s, DistributionBoard).BusBarTrunkingSection Then RecreateSectionsLabels(s)
                    Next
                End If
            End If

        End Sub

        ''' <summary>
        ''' Recurses through nested trunking sections. For a section, s.Tag must hold its
        ''' LayoutOM.
        ''' </summary>
        Public Sub RecreateSectionsLabels(ByVal s As DistributionBoard)

            If s.BusBarTrunkingSection Then
                Dim _layout As PrimitivesOM.LayoutOM = s.Tag

                For Each dbs As PrimitivesOM.CircuitOM In _layout.Circuits
                    If TypeOf dbs Is PrimitivesOM.LayoutOM Then
                        dbs._recreate_db_labels()
                    End If
                Next

                For Each _subgroup In _layout.ListAllSwitchboards
                    _subgroup._recreate_db_labels()
                Next
            End If

            For Each x As element In s.Nodes
                If TypeOf x Is DistributionBoard AndAlso DirectCast(x, DistributionBoard).BusBarTrunkingSection Then
                    RecreateSectionsLabels(x)
                End If
            Next

        End Sub

        Protected Overridable Sub _general_description_internal()
            If Group IsNot Nothing Then
                Group._db_description_change(Me)
            End If

            _notify_other_pages()
        End Sub

        Private Function _own_label_text() As String
            ' Falls back to the rectangle's label when there is no direct label. If neither
            ' can be read it returns Nothing.
            Try
                If Internal._label_one Is Nothing Then
                    Return Internal._label_rectangle._label_one.TextString
                End If
                Return Internal._label_one.TextString
            Catch
                Return Nothing
            End Try
        End Function

        Public Overrides Sub GeneralDescription(Optional calcUpdate As Boolean = False)
            ' Supplies take their label from the supply description, with no comparison
            ' against the old text.
            If TreeNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.supply Then
                Internal._general_label(DirectCast(TreeNode, supply).Description)
            Else
                If calcUpdate Then
                    Dim _standard_description As String = DirectCast(TreeNode, element).getDescriptionForSchematic(False, False)
                    Dim _old_description As String = Nothing
                    Try
                        If Internal._label_one Is Nothing Then
                            _old_description = Internal._label_rectangle._label_one.TextString
                            Dim _mtext As vdMText = Internal._label_rectangle._label_one
                        Else
                            _old_description = Internal._label_one.TextString
                            Dim _mtext As vdMText = Internal._label_one
                        End If
                    Catch ex As Exception
                    End Try
                    ' If the old label is unreadable or already current, the method returns
                    ' early. It then skips both the relabel and the notification of the group
                    ' and other pages.
                    If _old_description Is Nothing OrElse _old_description = _standard_description Then
                        Return
                    End If
                    Internal._general_label(_standard_description)
                    ' On the calcUpdate path the notification happens only here, after a real
                    ' change.
                    Me._general_description_internal()
                Else
                    Dim _standard_description As String = DirectCast(TreeNode, element).getDescriptionForSchematic(False, False)
                    ' With SkipUnchangedSchematicLabels set, an unchanged label is not
                    ' rewritten, but the notification below still runs.
                    If (Not ElectricalOMCommon.Functions.SkipUnchangedSchematicLabels OrElse _own_label_text() <> _standard_description) Then
                        Internal._general_label(_standard_description)
                    End If
                End If


            End If
            If Not calcUpdate Then
                _general_description_internal()
            End If
        End Sub

        Public Sub TransformerSymbol()
            Dim _node As ElectricalOMCommon.DistributionBoard = TreeNode
            Dim __name As String = Nothing
            ' Nothing is done unless the symbol insert and its block exist.
            If Internal IsNot Nothing AndAlso Internal._insert IsNot Nothing AndAlso Internal._insert.block IsNot Nothing Then
                __name = Me.Internal._insert.Block.Name
            End If
            If __name IsNot Nothing Then
                Dim __correct As String = "B8F20483383A3EE4BDA05815" ' generic value for inital transformer

                ' Split-phase takes precedence over isolated. Otherwise the generic initial
                ' block is kept.
                If _node.IsSplitPhase Then
                    __correct = CentreTapTransformer.TransformerBlockFor(_node)
                ElseIf _node.TransformerIsolated Then
                    __correct = "IsolatingTransformer"
                End If

                ' The symbol is replaced only when the block differs, and undo is recorded
                ' just before the change.
                If __correct <> __name Then
                    _check_undo()
                    Internal._symbol_update(__correct)
                End If
            End If
        End Sub

        Public Overridable Sub _handle_cpd(ByVal node As ElectricalOMCommon.element, ByVal index As UInt32)
            If Not Copying Then
                Dim _lindex As Object
                Dim _properties As LabelProperties
                ' The existing device is always removed first. Its label index and properties
                ' come back ByRef and are passed to the install, so a reinstalled device keeps
                ' them.
                _remove_protective_device_cpd(index, _lindex, _properties)
                ' A device at the load end is not reinstalled here.
                If node.useCPD AndAlso Not node.cpd_load_end Then
                    _install_protective_device_cpd(node, index, _lindex, _properties)
                End If
            End If
        End Sub

        Protected Function _obtain_special_device_one() As VDFTypes.Device
            ' Example: a PrimaryMVA of 250 gives "250 MVAsc".
            Dim _device_type As String = DirectCast(TreeNode, supply).PrimaryMVA & " MVAsc"
            Return New VDFTypes.PowerSource.SpecialDeviceOne("MVA", _device_type)
        End Function

        Protected Function _obtain_special_device_two() As VDFTypes.Device
            Dim _answer As VDFTypes.Device
            Dim _in_supply As DeviceIn = DirectCast(TreeNode, supply).EACProtectionDeviceIn
            ' Without an EAC protection device the result is Nothing.
            If _in_supply IsNot Nothing Then
                _answer = New VDFTypes.PowerSource.SpecialDeviceTwo(_in_supply.SymbolName, _in_supply.getShortDescription(DirectCast(TreeNode, supply).EACdeviceSettings, DirectCast(TreeNode, supply).EACProtectionDevicePoles, DirectCast(TreeNode, supply).ParallelProtection, False, False, Nothing, False, False, True, Nothing, False, Nothing, False))
            End If
            Return _answer
        End Function

        Protected Function _obtain_special_device_three() As VDFTypes.Device
            Return New VDFTypes.PowerSource.SpecialDeviceThree("E2C278988EB584B86D73D366", "Meter")
        End Function

        Protected Function _obtain_special_device_four() As VDFTypes.Device
            Dim _main As supply = TreeNode
            Dim _answer As VDFTypes.Device

            Dim _corrected_text As String = ""
            ' Example: a single 25 mm² cable gives "Meter Tails" then "25mm²". Two in parallel
            ' give "2x25mm²" on the second line.
            If _main.CableSelectionMeterTail.Parallel = 1 Then
                _corrected_text = "Meter Tails" & vbCrLf & _main.CableSelectionMeterTail.S & "mm²"
            Else
                _corrected_text = "Meter Tails" & vbCrLf & _main.CableSelectionMeterTail.Parallel & "x" & _main.CableSelectionMeterTail.S & "mm²"
            End If
            ' Three-phase layouts use a different meter-tail block from all other phases.
            If Me.Phase = Elements.Phase.ThreePhases Then
                _answer = New VDFTypes.PowerSource.SpecialDeviceFour("4C1ED2C23E68193AD45BA890", _corrected_text)
            Else
                _answer = New VDFTypes.PowerSource.SpecialDeviceFour("585C70BAE1E05317C5120FA2", _corrected_text)
            End If

            Return _answer
        End Function
        Protected Overridable Sub _remove_special_device_one(ByRef _lindex As Object, ByRef _label_properties As LabelProperties)

            ' The ByRef outputs let a caller reinstall the device with the same label index
            ' and properties.
            Source.RemoveSpecialDeviceOne(_lindex, _label_properties)

        End Sub

    End Class
End Namespace
