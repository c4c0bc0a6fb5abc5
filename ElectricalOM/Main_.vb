' Handles the "replace and delete" drag-and-drop action for tree nodes in the main form, a partial
' Windows Forms class that also takes part in undo and redo. The handler reads the drag state kept
' on _MainForm (e_dropnode and e_targetnode). It tries the more specific replace routines first,
' and only if none of them takes over does it copy the dropped node and open an undo step.
Imports MiviTro.Actions
Imports MiviTro.Geometry
Imports MiviTro.Render
Imports Microsoft.VisualBasic.ApplicationServices
Imports MiviTro.Professional.Vector
Imports System.Threading.Thread
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports SchematicsVDF.SchematicsControl
Imports ElectricalOMCommon
Imports JalnoRix
Imports CyriRo
Imports ElectricalOMCommon.Tree
Imports DevExpress.XtraEditors
Imports PelmeRa
Imports DevExpress.XtraBars
Imports DevExpress.XtraSpreadsheet.Model
Imports System.Runtime.CompilerServices
Imports DevExpress.Utils
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraSpreadsheet.Commands
Imports DevExpress.LookAndFeel
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports System.Xml.XPath
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraSpreadsheet
Imports JalnoRix.BulkNumbering
Imports ElectricalOMCommon.Electrical2OMeditionFunctions
Imports System.IO.Path
Imports MiviTro.Serialize
Imports DevExpress.XtraGrid.Columns

Partial Public Class main
    Inherits System.Windows.Forms.Form
    Implements ElectricalOMCommon.Undo.IUndoRedo
    Implements ElectricalOMCommon.Undo.IUndoHistoryOwner

#Region "DnD"

    ''' <summary>
    ''' Besides clicks on AndDeleteToolStripMenuItem, the sender checks below also serve calls that
    ''' pass ΕπικόλησηΜεΑντικατάστασηToolStripMenuItem as sender.
    ''' </summary>
    Private Sub AndDeleteToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AndDeleteToolStripMenuItem.Click
        Dim ami1 As Integer

        ' Nothing happens unless the sender is that menu item or DragDropCheckFucntions returns
        ' True.
        If sender Is ΕπικόλησηΜεΑντικατάστασηToolStripMenuItem OrElse DragDropCheckFucntions() Then

            ' The dragged and target nodes must belong to the same TreeView, or the replace is
            ' refused. With no target node the exit further down applies.
            If _MainForm.e_targetnode IsNot Nothing AndAlso _MainForm.e_dropnode.TreeView IsNot _MainForm.e_targetnode.TreeView Then
                MessageBox.Show("This action cannot be allowed", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, System.Windows.Forms.MessageBoxOptions))
                Exit Sub
            End If

            ' The section-tap replace is skipped for the ΕπικόλησηΜεΑντικατάστασηToolStripMenuItem
            ' sender; a True result means that path did the work, so the handler stops.
            If sender IsNot ΕπικόλησηΜεΑντικατάστασηToolStripMenuItem AndAlso _try_section_tap_replace(True) Then Exit Sub
            ' Tried for either sender; True ends the handler before the generic copy below.
            If _replace_keeping_phases(sender, e, True) Then Exit Sub
            Dim old As ElectricalOMCommon.Tree.TreeNode = Nothing
            Dim old_old As ElectricalOMCommon.Tree.TreeNode = Nothing
            Dim _element As element

            ' Supply nodes are never a replace target.
            If _MainForm.e_targetnode Is Nothing OrElse _MainForm.e_targetnode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.supply Then Exit Sub

            Me.Cursor = Cursors.WaitCursor
            flag_do_refresh_panel = False

            Dim old_main As main = Nothing
            Dim old_paste_node As ElectricalOMCommon.Tree.TreeNode = Nothing

            If _MainForm.e_dropnode.TreeView IsNot _MainForm.e_targetnode.TreeView Then

                Dim ctrl As Control = _MainForm.e_dropnode.TreeView
                While (Not TypeOf (ctrl) Is ElectricalOM.main)
                    ctrl = ctrl.Parent
                End While
                old_main = ctrl
            End If

            _element = New element
            ' The element is built from the dragged node, with both copy flags set.
            _element = copy_any(_MainForm.e_dropnode, True, True)

            ' An undo step labelled "Replace and delete" is opened only for the AndDelete path,
            ' and its handle is kept in ami1.
            If sender IsNot ΕπικόλησηΜεΑντικατάστασηToolStripMenuItem Then ami1 = BeginUndo("Replace and delete", True, False)

        End If

    End Sub

#End Region

End Class
