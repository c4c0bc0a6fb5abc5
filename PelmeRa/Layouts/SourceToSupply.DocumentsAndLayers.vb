' Keeps the board's supplies and neighbouring switchboards in step with it. It records supply
' indices, finds a spare tree node, chooses the tree node that receives supply-side devices, and
' rebuilds incomer and supply-side devices while both layouts are switched off. Layer changes
' spread from this board to its single-source supplies, then to inactive boards in _switchboards
' and the next and previous boards, then to coupled boards, with _making_layer guarding against
' re-entry. Document assignment reaches every supply of this board and of its neighbours, and
' adding a supply matches orientation and size before the supply enters the container and the
' figure group.
Imports PelmeRa.Primitives
Imports PelmeRa.Groups
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Geometry
Imports MiviTro.Professional.ComponentOthers
Imports MiviTro.Professional.dSectionPool
Imports PelmeRa.FigureOM
Imports ElectricalOMCommon.Tree
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Elements
Imports System.Windows.Forms
Imports MiviTro.Actions
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Render
Imports MiviTro.Professional.Constants
Imports MiviTro.Generics
Imports ElectricalOMCommon.bars
Imports PelmeRa.VDFTypes

Namespace Layouts
    
    Partial Public Class SourceToSupply(Of SourceType As {Class, New, FeederOM},
                                           ContainerType As {New, BasicContainer(Of CircuitOM)})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM

#Region "install power supply"
        ''' <summary>
        ''' Stores from_index at slot index of _supplies_indices after the undo check; index must
        ''' lie within that array or the assignment throws.
        ''' </summary>
        Protected Sub _set_from_index(index As UInt32, from_index As Object)
            _check_undo()
            Me._supplies_indices(index) = from_index
        End Sub

#End Region

#Region "spare node for switchboard"

        Private _autoSpare As ElectricalOMCommon.Tree.TreeNode
        ''' <summary>
        ''' This is a plain stored value; getAutoSpareNodeFromAll is the lookup that prefers a spare
        ''' already shown in a tree view.
        ''' </summary>
        Public Property AutoSpareNode As ElectricalOMCommon.Tree.TreeNode Implements SwitchBoardOM.AutoSpareNode
            Get
                Return _autoSpare
            End Get
            Set(value As ElectricalOMCommon.Tree.TreeNode)
                _autoSpare = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the first switchboard's spare that is attached to a tree view, otherwise this
        ''' board's own spare, which may be Nothing or detached.
        ''' </summary>
        Public Function getAutoSpareNodeFromAll() As ElectricalOMCommon.Tree.TreeNode Implements Primitives.SwitchBoardOM.getAutoSpareNodeFromAll

            ' Each board is cast to SwitchBoardOM, so a member of another type throws
            ' InvalidCastException. Boards are tried in list order and the first attached spare
            ' wins.
            For Each sb In Switchboards
                Dim swt = CType(sb, SwitchBoardOM)
                If swt.AutoSpareNode IsNot Nothing Then
                    If swt.AutoSpareNode.TreeView IsNot Nothing Then
                        Return swt.AutoSpareNode
                    End If
                End If
            Next
            Return _autoSpare
        End Function

#End Region

#Region "supply side elements handling "

        ''' <summary>
        ''' Picks the parent node for supply-side devices; the fallback reads
        ''' _former_active_switchboard._val, which must then be set.
        ''' </summary>
        Protected Function _treenode_for_supply_side_devices() As ElectricalOMCommon.Tree.TreeNode

            ' When this board is not in _switchboards, devices go under the former active
            ' switchboard's node.
            If Not _switchboards.Contains(CType(Me, CircuitOM)) Then
                Return _former_active_switchboard._val.TreeNode
            End If
            Return Me.TreeNode

        End Function
        ''' <summary>
        ''' An Object argument of Nothing converts to 0 for _from_index.
        ''' </summary>
        Protected Sub _device_preparations(supply As CircuitOM,
                                           ByVal _index As UInt32,
                                           ByVal _from_index As UInt32,
                                           ByVal _secondary_supply As Boolean)

            Dim supply_root_container As RootContainer = _obtain_root_container()


            ' Nothing is prepared while there is no root container or while it is copying the
            ' database.
            If supply_root_container IsNot Nothing AndAlso Not supply_root_container._copying_db Then
                _check_undo()
                Dim _layout_supply As LayoutOM = CType(supply, LayoutOM)
                ' Both layouts are disabled before either device set is rebuilt, and each is
                ' re-enabled with the token its DisableLayout returned. There is no Try/Finally,
                ' so an exception in _incomer_devices or _supply_side_devices leaves both layouts
                ' disabled.
                Dim guid_1 = DisableLayout()
                Dim guid_2 = _layout_supply.DisableLayout()
                _incomer_devices()
                _supply_side_devices(_layout_supply, _from_index, _secondary_supply)
                EnableLayout(guid_1)
                _layout_supply.EnableLayout(guid_2)
            End If

        End Sub
#End Region

#Region "variations in type "

        Public Overrides Sub RemoveFigure()
            ' Returns early while figures are being added or removed; otherwise the supplies'
            ' figures are removed before the base class removes this board's own.
            If _adding_removing_figures Then Exit Sub

            Me._remove_figures_supplies()
            MyBase.RemoveFigure()
        End Sub
#End Region

#Region "cumulative"



#End Region

#Region "document"

        Protected Sub _document_switchboards(_doc As vdDocument)
            For Each sbrd_sb In _switchboards
                Dim sbrd = CType(sbrd_sb, SourceToSupply(Of SourceType, ContainerType))

            Next
        End Sub
#End Region

#Region "layer"
        ''' <summary>
        ''' Only inactive switchboards take the layer here, including the previous and next ones.
        ''' </summary>
        Protected Sub _make_layer_inactive_switchboards(_layer As vdLayer)

            ' A Nothing slot casts to Nothing and is skipped, while a slot of another type makes
            ' CType throw. Only each board's source receives the layer.
            For i = 0 To _switchboards.Length - 1
                Dim sbrd = CType(_switchboards(i), SourceToSupply(Of SourceType, ContainerType))
                If Not sbrd Is Nothing Then
                    If sbrd._is_active = False Then
                        sbrd._source.Layer = _layer
                    End If
                End If

            Next
            ' The next and previous boards get the same inactive-only treatment even when they are
            ' not in _switchboards.
            Dim sbrd_1 = CType(_switchboard_next._val, SourceToSupply(Of SourceType, ContainerType))
            If Not sbrd_1 Is Nothing Then
                If sbrd_1._is_active = False Then
                    sbrd_1._source.Layer = _layer
                End If
            End If


            sbrd_1 = CType(_switchboard_previous._val, SourceToSupply(Of SourceType, ContainerType))
            If Not sbrd_1 Is Nothing Then
                If sbrd_1._is_active = False Then
                    sbrd_1._source.Layer = _layer
                End If
            End If
        End Sub
        ''' <summary>
        ''' The base class puts this board on the layer first. After that, only supplies that are
        ''' SingleSourceOM take it, and supplies of other types keep their current layer.
        ''' </summary>
        Sub MakeLayerForSelf(layer As vdLayer, _post_op As Boolean) Implements Primitives.SwitchBoardOM.MakeLayerForSelf

            MyBase.MakeLayerInternal(layer, _post_op)
            For i = 0 To _supplies.Length - 1
                Dim item = CType(_supplies(i), LayoutOM)
                If Not item Is Nothing Then
                    If TypeOf item Is SingleSourceOM Then
                        CType(item, BaseOM).Layer = layer
                    End If
                End If
            Next
        End Sub
        Protected Overrides Sub MakeLayerInternal(layer As vdLayer, _post_op As Boolean)
            ' _making_layer stops loops when coupled boards reach this board again.
            If Not _making_layer Then
                ' The order is self, then inactive boards, then coupled boards. The flag is
                ' cleared only after a normal return, so an exception in any step leaves it set
                ' and later calls do nothing.
                _making_layer = True
                MakeLayerForSelf(layer, _post_op)
                _make_layer_inactive_switchboards(layer)
                _make_layer_coupled_switchboards(layer, _post_op)
                _making_layer = False
            End If

        End Sub
#End Region

#Region "document supplies"
        Public Overridable Sub _document_supplies(doc As vdDocument)

            ' Every non-null supply gets the document, and the cast to CircuitOM throws for any
            ' other type. supply.Phase is read late-bound on an Object.
            For Each supply As Object In _supplies
                If Not supply Is Nothing Then

                    If TypeOf supply Is SingleSourceOM Then
                        ' The board's phase follows each supply that is not temporarily imported,
                        ' so the last such supply in the list decides it.
                        If Not CType(supply, SingleSourceOM)._tempImportedSource Then
                            Source.Phase = supply.Phase
                        End If

                    End If
                    CType(supply, CircuitOM).Source.Document = doc

                End If
            Next

            ' Supplies of coupled neighbour boards are moved to the same document.
            If SwitchboardPrevious IsNot Nothing Then
                If SwitchboardPrevious.TreeNode IsNot Nothing Then
                    Dim sb = CType(SwitchboardPrevious.TreeNode.Tag, SwitchBoardOM)
                    ' Neighbour supplies are enumerated as SingleSourceOM, so a supply of another
                    ' type throws InvalidCastException. The neighbour board itself is reached
                    ' through TreeNode.Tag.
                    For Each supply As SingleSourceOM In sb.Supplies
                        If supply IsNot Nothing Then
                            supply.Source.Document = doc
                        End If
                    Next
                End If

            End If

            If SwitchboardNext IsNot Nothing Then
                If SwitchboardNext.TreeNode IsNot Nothing Then
                    Dim sb = CType(SwitchboardNext.TreeNode.Tag, SwitchBoardOM)
                    For Each supply As SingleSourceOM In sb.Supplies
                        If supply IsNot Nothing Then
                            supply.Source.Document = doc
                        End If
                    Next
                End If

            End If

        End Sub
#End Region

#Region "remove add to supply sbs "
        Protected Sub _remove_to_supply_nodes(supply As GroupOM)
            ' Nothing is raised when no tree view is found. IndexOf returns -1 when this board's
            ' node is not a direct child of the supply node, for example when it sits one level
            ' deeper.
            Dim layout As ElectricalOMCommon.Tree.TreeView = _obtain_tree_view()
            Dim base = CType(supply, CircuitOM)
            If layout IsNot Nothing Then
                Dim supply_node = base.TreeNode
                ' Removal is raised only if this board's node sits directly under the supply's
                ' node.
                If Not supply_node.Nodes.IndexOf(TreeNode) = -1 Then
                    layout.RaiseNeedsRemoval(supply_node, TreeNode)
                End If
            End If
        End Sub
#End Region

#Region "supply management "
        ''' <summary>
        ''' Example: a copying SingleSourceOM supply, added while this board is not copying, has its
        ''' orientation matched but is not resized, and is still added to the container and group.
        ''' And evaluates both operands, so Copying is read even for other supply types.
        ''' </summary>
        Protected Sub _add_supply(supply As CircuitOM, u As UInt32)
            _check_undo()
            Dim supply_group = CType(supply, GroupOM)
            Dim _ph As Phase = supply.Phase
            Dim _copying As Boolean = CType(supply, LayoutOM).Copying
            ' Orientation is matched only for a single source when this board itself is not
            ' copying. Resizing is skipped when the supply is copying.
            If TypeOf supply Is SingleSourceOM And Not Copying Then
                Me._make_orientation_same(supply)
            End If
            If Not _copying Then
                Me._handle_resizing(supply, u)

            End If
            ' The container step runs before the supply's figure is added to this board's group.
            _add_supply_to_container(supply, u)

            Me._add_supply_figure_to_group(supply)
        End Sub

#End Region

    End Class


End Namespace
