Imports System.Runtime.InteropServices.ComTypes
Imports DevExpress.Utils.Extensions
Imports DevExpress.XtraGrid.Drawing
Imports DevExpress.XtraSpreadsheet.Model
Imports ElectricalOM.SchematicsControl.Primitives
Imports ElectricalOMCommon
Imports JalnoRix.My.Resources
Imports PelmeRa.Blocks.BlockOM
Imports PelmeRa.Primitives
Imports PelmeRa.Visualization.Differences
Imports PelmeRa.VisualizationElectricalVDF
Imports CyriRo.GEMCMaster
Imports Newtonsoft.Json.Linq
Imports MiviTro.Render
Imports MiviTro.Serialize

Partial Public Class main
    Inherits System.Windows.Forms.Form

    Partial Public Class MultiSourcesUndoAction
        Inherits ElectricalOMCommon.Undo.BaseUndoAction
    End Class

    ''' <summary>
    ''' Undo action with replacement of properties for the given node.
    ''' </summary>
    Public Class ReplacePropertiesUndoAction
        Inherits ElectricalOMCommon.Undo.BaseUndoAction

        ''' <summary>
        ''' A reference to the given main.
        ''' </summary>
        Protected _main As main

        ''' <summary>
        ''' A reference to the given node.
        ''' </summary>
        Protected _node As Tree.TreeNode

        ''' <summary>
        ''' New properties node.
        ''' </summary>
        Private Function _new_properties_node(_main As main, node As Tree.TreeNode) As Tree.TreeNode

            'Add the new properties node
            If (node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db) Then
                Return _main.copy_db(node, False, True, False, False, Nothing, False, Nothing, Nothing, Nothing, 0)
            ElseIf (node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element) Then
                Return _main.copy_element(node, True, False, Nothing, False)
            ElseIf (node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.spare) Then
                Return _main.copy_spare(node, True)
            ElseIf (node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.supply) Then
                ' The last argument is False here; the schematic-update variant passes True.
                Return _main.copy_supply(node, False, False, Nothing, False)
            End If

            ' Any other node type ends here, so the constructor throws and no undo action is
            ' created for that node.
            Throw New Exception("Element cannot be added to the Undo history")
        End Function

        ''' <summary>
        ''' Defines Undo/Redo by replacing the Properties Node with the stored state
        ''' </summary>
        Public Sub New(main As main, properties_node As Tree.TreeNode, node As Tree.TreeNode)

            'Replace the Properties Node
            _node = node
            _main = main
            ' The stored state is built from properties_node now, when the action is created, so
            ' later edits to that node do not change what undo restores.
            Dim newPropertiesNode = _new_properties_node(main, properties_node)
            ' The stored node takes its Name from the source node, so the restored state keeps
            ' that name.
            newPropertiesNode.Name = properties_node.Name
            _undo =
                Function()
                    Return _undo_internal(newPropertiesNode)
                End Function
        End Sub

        ''' <summary>
        ''' Applies the undo.
        ''' </summary>
        Private Function _undo_internal(_properties_node As Tree.TreeNode) As Boolean
            ' The current state of _node must be captured before the stored state is written into
            ' it below; otherwise redo would have nothing to go back to.
            Dim previousPropertiesNode = _new_properties_node(_main, _node)
            ' Redo is set only on the first undo. Later runs, including those started by redo
            ' itself, keep the first capture, so undo and redo swap between two fixed states.
            If (_redo Is Nothing) Then
                _redo =
                    Function()
                        Return _undo_internal(previousPropertiesNode)
                    End Function
            End If

            'Parse the node
            If (CType(_properties_node, Tree.TreeNode).TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db) Then
                ' Here _node is the target, where the snapshot calls pass Nothing, so the existing
                ' tree node receives the properties and references to it stay the same.
                _main.copy_db(CType(_properties_node, db), False, True, False, False, _node, False, Nothing, Nothing, Nothing, 0)

                'Update information for the node
                CType(_node, element).RefreshNote(False)
                ' The node text is refreshed after the properties are copied, so the tree shows
                ' the restored values.
                element.SetNodeText(_node, True, _main.getTreeShowOptions(False), False)

            ElseIf (_properties_node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element) Then

                'Update the properties
                _main.copy_element(_properties_node, True, False, _node, False)

                'Update information for the node
                CType(_node, element).RefreshNote(False)
                element.SetNodeText(_node, True, _main.getTreeShowOptions(False), False)

            ElseIf (_properties_node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.supply) Then
                ' The supply branch copies properties only and does not refresh the note or node
                ' text.
                _main.copy_supply(_properties_node, True, False, _node, True)
            End If
        End Function
    End Class

    ''' <summary>
    ''' Undo action with replacement of properties (redraw Figures) for the given node.
    ''' </summary>
    Public Class ReplacePropertiesWithSchematicUpdateUndoAction
        Inherits ElectricalOMCommon.Undo.BaseUndoAction

        ''' <summary>
        ''' A reference to the given main.
        ''' </summary>
        Protected _main As main

        ''' <summary>
        ''' A reference to the given node.
        ''' </summary>
        Protected _node As Tree.TreeNode

        ''' <summary>
        ''' New properties node.
        ''' </summary>
        Private Function _new_properties_node(_main As main, node As Tree.TreeNode) As Tree.TreeNode

            'Add the new properties node
            If (node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db) Then
                Return _main.copy_db(node, False, True, False, False, Nothing, False, Nothing, Nothing, Nothing, 0)
            ElseIf (node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element) Then
                Return _main.copy_element(node, True, False, Nothing, False)
            ElseIf (node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.spare) Then
                Return _main.copy_spare(node, True)
            ElseIf (node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.supply) Then
                ' The last argument is True here, unlike the plain variant.
                Return _main.copy_supply(node, False, False, Nothing, True)
            End If

            Throw New Exception("Element cannot be added to the Undo history")
        End Function

        ''' <summary>
        ''' Defines Undo/Redo by replacing the Properties Node with the stored state
        ''' </summary>
        Public Sub New(main As main, properties_node As Tree.TreeNode, node As Tree.TreeNode)

            'Replace the Properties Node
            _node = node
            _main = main
            ' The snapshot is taken at construction, before any undo runs, as in the plain
            ' variant.
            Dim newPropertiesNode = _new_properties_node(main, properties_node)
            newPropertiesNode.Name = properties_node.Name
            _undo =
                Function()
                    Return _undo_internal(newPropertiesNode)
                End Function
        End Sub

        ''' <summary>
        ''' Applies the undo.
        ''' </summary>
        Private Function _undo_internal(_properties_node As Tree.TreeNode) As Boolean
            ' The current state of _node is captured before it is overwritten, so redo can restore
            ' it.
            Dim previousPropertiesNode = _new_properties_node(_main, _node)
            ' Only the first undo sets redo, so undo and redo always alternate between the same
            ' two states.
            If (_redo Is Nothing) Then
                _redo =
                    Function()
                        Return _undo_internal(previousPropertiesNode)
                    End Function
            End If

            'Parse the node
            If (CType(_properties_node, Tree.TreeNode).TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db) Then
                _main.copy_db(CType(_properties_node, db), False, True, False, False, _node, False, Nothing, Nothing, Nothing, 0)

                'Update information for the node
                CType(_node, element).RefreshNote(False)
                ' The node text is refreshed after the copy, so the tree reflects the restored
                ' properties.
                element.SetNodeText(_node, True, _main.getTreeShowOptions(False), False)

            ElseIf (_properties_node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element) Then

                'Update the properties
                _main.copy_element(_properties_node, True, False, _node, False)

                'Update information for the node
                CType(_node, element).RefreshNote(False)
                element.SetNodeText(_node, True, _main.getTreeShowOptions(False), False)

            ElseIf (_properties_node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.supply) Then
                _main.copy_supply(_properties_node, True, False, _node, True)

            End If
        End Function
    End Class

End Class
