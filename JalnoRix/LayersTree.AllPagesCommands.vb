' Two menu handlers each apply one operation to every layer node in TreeView1 by walking the tree
' depth-first from each root node. Each handler brackets its work between UnderSaveUndoAction
' calls with True and then False under the same label. Skip-print marks each node's vdLayer with a
' SkipPrint extended property. Frame update selects each node in turn and calls
' InsertReplaceFrame(False), with tree painting and document redraw suspended, and then restores
' the user's original selection.
Imports Microsoft.Win32
Imports JalnoRix.PlanDesign
Imports DevExpress.XtraRichEdit.Model.History
Imports MiviTro.Actions
Imports MiviTro.Actions.Tools
Imports MiviTro.AddIns
Imports MiviTro.Common
Imports MiviTro.Errors
Imports MiviTro.FileParsers.DWG
Imports MiviTro.FileParsers.DWG.Header
Imports MiviTro.FileParsers.DWG.TableRecords
Imports MiviTro.FileParsers.DWG.TreeStructure
Imports MiviTro.Generics
Imports MiviTro.Geometry
Imports MiviTro.GraphicSystem
Imports MiviTro.IO
Imports MiviTro.Localization
Imports MiviTro.ObjectPersist
Imports MiviTro.Professional
Imports MiviTro.Professional.ActionTools
Imports MiviTro.Professional.CADCurve
Imports MiviTro.Professional.ComponentOthers
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.Dialogs
Imports MiviTro.Professional.EventArgObjects
Imports MiviTro.Professional.ModeActions
Imports MiviTro.Professional.PropertyObjects
Imports MiviTro.Professional.TreeView
Imports MiviTro.Professional.TreeViewPanel
Imports MiviTro.Professional.Utilities
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Render
Imports MiviTro.Serialize
Imports MiviTro.SettingDesigner
Partial Public Class LayersTree
    Inherits System.Windows.Forms.UserControl

    Enum EnumLayerType
        Floor
        ElectricalDesign
    End Enum

#Region " Skip print all pages "
    Private Sub SkipPrintAllPagesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SkipPrintAllPagesToolStripMenuItem.Click
        ' The True call comes before any layer is changed and the matching False call after the
        ' whole walk, so every change sits between the pair.
        UnderSaveUndoAction(Plan, True, "Skip print all pages")

        For Each n As TreeNode In TreeView1.Nodes
            skipPrint(n)
        Next

        UnderSaveUndoAction(Plan, False, "Skip print all pages")
    End Sub
    ''' <summary>
    ''' Every node's Tag must hold a vdLayer: any other object makes CType throw
    ''' InvalidCastException.
    ''' </summary>
    Sub skipPrint(n As TreeNode)
        ' The flag is only ever set to True here, so layers already marked stay marked.
        CType(n.Tag, vdLayer).XProperties("SkipPrint") = True
        For Each nn As TreeNode In n.Nodes
            skipPrint(nn)
        Next
    End Sub
#End Region

#Region " Update frame all pages "
    Private Sub UpdateFrameToAllPagesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UpdateFrameToAllPagesToolStripMenuItem.Click
        UnderSaveUndoAction(Plan, True, "Update frame all pages")
        Plan.Cursor = Cursors.WaitCursor

        TreeView1.BeginUpdate()
        Plan.ActiveDoc.DisableRedraw = True
        ' The recursion moves SelectedNode to every node, so the user's selection is kept here and
        ' put back once the walk ends.
        Dim nn = TreeView1.SelectedNode
        For Each n As TreeNode In TreeView1.Nodes
            updateFrameAll(n)
        Next
        TreeView1.SelectedNode = nn
        TreeView1.EndUpdate()
        Plan.ActiveDoc.DisableRedraw = False

        UnderSaveUndoAction(Plan, False, "Update frame all pages")
        Plan.Cursor = Cursors.Default
    End Sub
    Sub updateFrameAll(n As TreeNode)
        ' Selecting the node is the only per-node input given to InsertReplaceFrame, and each
        ' parent is handled before its children.
        TreeView1.SelectedNode = n
        InsertReplaceFrame(False)
        For Each nn As TreeNode In n.Nodes
            updateFrameAll(nn)
        Next
    End Sub
#End Region

End Class
