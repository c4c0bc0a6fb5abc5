' Searches the tree's nodes for terminal objects or terminal folders, descending through folders,
' and stores the outcome in the form's isOkForReporting field rather than in a return value.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing


Imports System.Xml.XPath

Imports DevExpress.XtraEditors
Imports ElectricalOMCommon
Imports ElectricalOMCommon.UpgradeManager


Partial Public Class main
    Inherits System.Windows.Forms.Form
    Implements ElectricalOMCommon.Undo.IUndoRedo
    Implements ElectricalOMCommon.Undo.IUndoHistoryOwner


#Region "Variables"

#End Region

#Region "Functions"

    ''' <summary>
    ''' Always returns 0; callers must read isOkForReporting, which this method only sets to True
    ''' and never clears.
    ''' </summary>
    Private Function checkIsOkForReporting(db As ElectricalOMCommon.db)
        If isOkForReporting Then Return 0
        For Each node As ElectricalOMCommon.Tree.TreeNode In db.Nodes
            If node.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.netTerminalsObject OrElse node.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.netTerminalsFolder Then
                isOkForReporting = True
            End If
        Next
        If isOkForReporting Then Return 0

        For Each node As ElectricalOMCommon.Tree.TreeNode In db.Nodes
            If node.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.folder Then
                ' After a match, remaining sibling folders are still visited but return at the
                ' first check.
                Call checkIsOkForReporting(node)
            End If
        Next
        Return 0
    End Function

#End Region

#Region "Routines"

#End Region

End Class
