' Drag-and-drop handlers for TreeView1, which let a tree node be moved onto another node. ItemDrag
' stores the dragged node in _MainForm.e_dropnode and draws a preview bitmap of its icon and text
' into _MainForm.PictureBox1. It then starts DoDragDrop, which blocks until the drag ends, so
' DragEnter, DragOver and DragLeave all run inside that call. DragEnter and DragOver do nothing
' unless PictureBox1 holds an image, so ItemDrag must set the preview first. DragOver moves the
' preview with the cursor, records the hovered node in s_targetnode or e_targetnode, and vetoes
' illegal drops by setting the effect to None.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolBar
Imports ElectricalOMCommon
Imports System.Management
Imports ElectricalOM.Tree
Imports DevExpress.XtraEditors
Imports DevExpress.XtraReports.UserDesigner.HFDesigner
Imports ElectricalOMCommon.Undo
Partial Public Class main
    Inherits System.Windows.Forms.Form
    Implements IUndoRedo, IUndoHistoryOwner

    Sub TreeView1_ItemDrag(sender As Object, e As System.Windows.Forms.ItemDragEventArgs) Handles _TreeView1.ItemDrag

        Dim bmp As Bitmap

        If TypeOf e.Item Is ElectricalOMCommon.Tree.TreeNode Then

            Try

                ' While the circuit-edit tab is selected and its caption contains an asterisk, no
                ' drag starts from the tree.
                If TabControl2.SelectedTab Is TabPageCircuitEdit Then
                    If TabPageCircuitEdit.Text.Contains("*") Then
                        Exit Sub
                    End If

                End If


                Dim g As Graphics
                Dim treeview_Y_Offset As Single


                bmp = Nothing

                ' Picks the image list and the vertical text offset that match the tree's font
                ' size, so the preview looks like a tree row. If no size matches, the offset stays
                ' 0 and activeImageList keeps its earlier value.
                If TreeView1.Font.Size = 13.3F Then
                    treeview_Y_Offset = 6
                    activeImageList = ImageList6
                ElseIf TreeView1.Font.Size = 10 Then 'Norma
                    treeview_Y_Offset = 3
                    activeImageList = ImageList1
                ElseIf TreeView1.Font.Size = 9 Then 'Piccola
                    treeview_Y_Offset = 1
                    activeImageList = ImageList2
                ElseIf TreeView1.Font.Size = 7 Then 'Molto piccola
                    treeview_Y_Offset = 0.5
                    activeImageList = ImageList5
                End If

                ' Supply and Spare nodes never start a drag. RCD nodes fall through without a
                ' bitmap, so they never start one either. DB nodes clear s_dropnode but leave
                ' d_dropnode as it was, while other nodes clear both.
                If e.Item.name.startswith("Supply") Then
                    Exit Sub
                ElseIf e.Item.name.startswith("DB") Then
                    _MainForm.e_dropnode = e.Item
                    _MainForm.s_dropnode = Nothing

                    ' The bitmap is as wide as the node's bounds plus one indent. The icon is
                    ' drawn at x=0 and the text at x=Indent, so a 120x18 node with Indent 19 gives
                    ' a 139x18 bitmap.
                    bmp = New Bitmap(_MainForm.e_dropnode.Bounds.Width + TreeView1.Indent, _MainForm.e_dropnode.Bounds.Height)
                    g = Graphics.FromImage(bmp)
                    g.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
                    g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit
                    g.DrawImage(activeImageList.Images.Item(e.Item.imageindex), 0, 0)
                    Using textBrush As New SolidBrush(TreeView1.ForeColor)
                        g.DrawString(_MainForm.e_dropnode.Text, TreeView1.Font, textBrush, TreeView1.Indent, treeview_Y_Offset)
                    End Using
                    g.Dispose()
                ElseIf e.Item.name.startswith("Spare") Then
                    Exit Sub
                Else
                    If Not e.Item.name.startswith("Spare") And Not e.Item.name.startswith("RCD") Then
                        _MainForm.e_dropnode = e.Item
                        _MainForm.d_dropnode = Nothing
                        _MainForm.s_dropnode = Nothing
                        bmp = New Bitmap(_MainForm.e_dropnode.Bounds.Width + TreeView1.Indent, _MainForm.e_dropnode.Bounds.Height)
                        g = Graphics.FromImage(bmp)
                        g.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
                        g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit

                        g.DrawImage(activeImageList.Images.Item(e.Item.imageindex), 0, 0)
                        Using textBrush As New SolidBrush(TreeView1.ForeColor)
                            g.DrawString(_MainForm.e_dropnode.Text, TreeView1.Font, textBrush, TreeView1.Indent, treeview_Y_Offset)
                        End Using
                        g.Dispose()
                    End If
                End If

                If Not e.Item.name.startswith("Spare") And Not e.Item.name.startswith("RCD") And bmp IsNot Nothing Then

                    Try
                        ' The preview box takes the bitmap's size, then is made 2 pixels shorter
                        ' and 3 wider, so a 139x18 bitmap gives a 142x16 box.
                        _MainForm.PictureBox1.Image = Nothing
                        _MainForm.PictureBox1.Image = bmp
                        _MainForm.PictureBox1.Size = bmp.Size
                        _MainForm.PictureBox1.Height -= 2
                        _MainForm.PictureBox1.Width += 3
                    Catch ex As Exception
                    End Try

                    ' The node object itself is the drag data. DragEnter later accepts it by its
                    ' format name.
                    TreeView1.DoDragDrop(e.Item, DragDropEffects.All)
                End If

                ' Runs only after DoDragDrop has returned. The Try absorbs the case where no
                ' bitmap was built and bmp is still Nothing.
                Try : bmp.Dispose() : Catch ex As Exception : End Try

            Catch ex As Exception
            End Try

            Try
                ' Hides the preview once the drag is over, whether it ended in a drop, a cancel or
                ' an early exit.
                _MainForm.PictureBox1.Visible = False
            Catch ex As Exception
            End Try

        End If

    End Sub

    Sub TreeView1_Dragleave(ByVal sender As Object, ByVal e As System.EventArgs) Handles _TreeView1.DragLeave

        ' Clears the in-drag flag that DragEnter and DragOver set, so the tree no longer treats
        ' itself as under a node drag.
        TreeView1.UnderTreeNodeDragDrop = False

        Try
            _MainForm.PictureBox1.Image = Nothing
            _MainForm.PictureBox1.Visible = False
        Catch ex As Exception
        End Try
    End Sub
    Sub TreeView1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles _TreeView1.DragEnter
        Dim formatName As Object
        Dim dragAllowed As Boolean = False
        ' The drag is accepted if any format offered by the data matches one of the two element or
        ' db format names.
        For i As Integer = 0 To e.Data.GetFormats().Length - 1
            formatName = e.Data.GetFormats()(i)
            If e.Data.GetFormats()(i).Equals("ElectricalOMCommon.element") OrElse e.Data.GetFormats()(i).Equals("ElectricalOMCommon.db") Then

                dragAllowed = True
            End If
        Next i

        If dragAllowed Then

            Try
                ' Exit Sub here leaves the whole handler, so with no preview image the in-drag
                ' flag below is not set.
                If _MainForm.PictureBox1.Image Is Nothing Then Exit Sub
                ' Converts the screen cursor to form coordinates by subtracting the form's
                ' position, then offsets by 5 right and 20 up. With the mouse at (500,300) and the
                ' form at (100,50), the box goes to (405,230).
                _MainForm.PictureBox1.Left = MousePosition.X - _MainForm.Left + 5
                _MainForm.PictureBox1.Top = MousePosition.Y - _MainForm.Top - 20
                _MainForm.PictureBox1.Visible = True

                ' Drawing mode is switched off as soon as a drag enters the tree, even if
                ' positioning the preview fails.
                If DrawingModeEnabled Then
                    DrawingModeEnabled = False

                End If


            Catch ex As Exception
                DrawingModeEnabled = False


            End Try


            TreeView1.UnderTreeNodeDragDrop = True
        End If
    End Sub

    Sub TreeView1_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles _TreeView1.DragOver
        Dim TargetNodeAt As ElectricalOMCommon.Tree.TreeNode
        Try
            If _MainForm.PictureBox1.Image Is Nothing Then Exit Sub
            If DrawingModeEnabled Then
                DrawingModeEnabled = False
            End If


            ' A dragged db marked as a busbar trunking section can never be dropped anywhere.
            If TypeOf _MainForm.e_dropnode Is db AndAlso DirectCast(_MainForm.e_dropnode, db).BusBarTrunkingSection Then
                e.Effect = DragDropEffects.None

                Exit Sub
            End If


            _TreeView1.UnderTreeNodeDragDrop = True

            Try

                _MainForm.PictureBox1.Left = MousePosition.X - _MainForm.Left + 5
                _MainForm.PictureBox1.Top = MousePosition.Y - _MainForm.Top - 20
            Catch ex As Exception
            End Try

            Dim tv As ElectricalOMCommon.Tree.TreeView = DirectCast(sender, ElectricalOMCommon.Tree.TreeView)
            ' The event's X and Y are screen coordinates, so they are converted to tree-client
            ' coordinates before any hit test.
            Dim QPoint As Point = DirectCast(sender, ElectricalOMCommon.Tree.TreeView).PointToClient(New Point(e.X, e.Y))

            ' Within the top 80 pixels, each DragOver moves the selection up one node: to the
            ' previous sibling, or else to the parent unless that parent is a Supply. If no node
            ' is selected, the exception is caught and the handler ends.
            If QPoint.Y <= 80 Then

                If tv.SelectedNode.Index > 0 Then
                    tv.SelectedNode = tv.SelectedNode.Parent.Nodes(tv.SelectedNode.Index - 1)
                Else
                    If tv.SelectedNode.Parent.TreeNodeType <> ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Supply Then
                        tv.SelectedNode = TreeView1.SelectedNode.Parent
                    End If
                End If

            End If


            ' Within 5 pixels of the left edge, the tree is scrolled fully left with a Win32
            ' horizontal-scroll message.
            If QPoint.X <= 5 Then
                SendMessage(tv.Handle, WM_HSCROLL, SB_LEFT, 0)
            End If

            ' Within 5 pixels of the right edge, the selected node is brought into view.
            If QPoint.X >= tv.Width - 5 Then
                If TreeView1.SelectedNode IsNot Nothing Then TreeView1.SelectedNode.EnsureVisible()
            End If


            ' GetNodeAt returns Nothing over empty space, and then none of the branches below
            ' changes the effect.
            TargetNodeAt = DirectCast(tv.GetNodeAt(QPoint), ElectricalOMCommon.Tree.TreeNode)

            If TargetNodeAt IsNot Nothing AndAlso TargetNodeAt.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Supply Then

                ' The hovered supply is stored and selected, so it is highlighted as the drop
                ' target.
                _MainForm.s_targetnode = DirectCast(tv.GetNodeAt(QPoint), ElectricalOMCommon.supply)

                If tv.SelectedNode IsNot _MainForm.s_targetnode Then
                    tv.SelectedNode = _MainForm.s_targetnode
                End If

                If _MainForm.e_dropnode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Element Then

                    If _MainForm.s_targetnode.Nodes.Count > 0 Then
                        If _MainForm.e_dropnode IsNot _MainForm.s_targetnode.Nodes(0) Then
                            e.Effect = Windows.Forms.DragDropEffects.All
                        End If
                        e.Effect = Windows.Forms.DragDropEffects.None
                    Else
                        e.Effect = Windows.Forms.DragDropEffects.All
                    End If


                Else
                    e.Effect = Windows.Forms.DragDropEffects.None
                End If

                e.Effect = Windows.Forms.DragDropEffects.None


            ElseIf TargetNodeAt IsNot Nothing AndAlso TargetNodeAt.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Element Then

                ' The effect starts as All, and each rule below can only veto it.
                _MainForm.e_targetnode = DirectCast(tv.GetNodeAt(QPoint), ElectricalOMCommon.element)
                e.Effect = Windows.Forms.DragDropEffects.All

                ' A node dropped on itself is refused. So is any target directly under a supply,
                ' and any target db that is a busbar trunking section.
                If _MainForm.e_targetnode Is _MainForm.e_dropnode Then
                    e.Effect = Windows.Forms.DragDropEffects.None

                Else


                    If _MainForm.e_targetnode.Parent.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Supply Then
                        e.Effect = Windows.Forms.DragDropEffects.None
                    ElseIf TypeOf _MainForm.e_targetnode Is db AndAlso DirectCast(_MainForm.e_targetnode, db).BusBarTrunkingSection Then
                        e.Effect = Windows.Forms.DragDropEffects.None


                    ElseIf _MainForm.e_dropnode.type <> _MainForm.e_targetnode.type Then


                        ' Counts how many of the dragged node and the target have an element-type
                        ' parent. Nodes of different type may swap places only when both do: a
                        ' dragged node under a supply and a target under an element give i=1, so
                        ' the drop is refused.
                        Dim i As Int16 = 0


                        If _MainForm.e_dropnode.Parent.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Element Then
                            i += 1
                        End If
                        If _MainForm.e_targetnode.Parent.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Element Then
                            i += 1
                        End If
                        If i < 2 Then
                            e.Effect = Windows.Forms.DragDropEffects.None
                        End If

                    Else : e.Effect = Windows.Forms.DragDropEffects.All

                    End If


                End If


                ' An element-type node directly under a supply cannot be moved.
                If _MainForm.e_dropnode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Element AndAlso _MainForm.e_dropnode.Parent.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Supply Then
                    e.Effect = Windows.Forms.DragDropEffects.None
                End If

                If _MainForm.e_dropnode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DB Then
                    ' The parent is cast to db, so a parent of any other type throws. The
                    ' exception is caught and the handler ends with the effect it had reached.
                    If DirectCast(_MainForm.e_dropnode.Parent, ElectricalOMCommon.db).isSwitchboard Then
                        With _MainForm.e_dropnode
                            ' A motor whose switchboard parent has kind "103" cannot be moved.
                            If .TypeElement.IsMotor And DirectCast(.Parent, ElectricalOMCommon.db).kind = "103" Then
                                e.Effect = Windows.Forms.DragDropEffects.None
                            End If
                        End With
                    End If
                End If
                If _MainForm.e_dropnode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DB Then 'impedisce lo spostamento dalla circuito ad un quadro ausiliari
                    If _MainForm.e_targetnode.Parent IsNot Nothing AndAlso _MainForm.e_targetnode.Parent.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Element Then
                        ' Refuses the drop when the target sits in a switchboard of kind "101".
                        If DirectCast(_MainForm.e_targetnode.Parent, ElectricalOMCommon.db).isSwitchboard And DirectCast(_MainForm.e_targetnode.Parent, ElectricalOMCommon.db).kind = "101" Then
                            e.Effect = Windows.Forms.DragDropEffects.None
                        End If
                    End If
                End If

                If _MainForm.e_dropnode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DB Then
                    ' PFC and spare DB nodes may only move among siblings under the same parent.
                    If _MainForm.e_dropnode.TypeElement.IsPFC Or _MainForm.e_dropnode.TypeElement.IsSpare Then  'impedisce lo spostamento dalla circuito ad un quadro ausiliari
                        If _MainForm.e_dropnode.Parent IsNot _MainForm.e_targetnode.Parent Then
                            e.Effect = Windows.Forms.DragDropEffects.None
                        End If
                    End If
                End If

                ' Selecting the target highlights where the drop would land.
                tv.SelectedNode = _MainForm.e_targetnode
            ElseIf TargetNodeAt IsNot Nothing Then

                ' Nodes that are neither supplies nor elements are cast to element. A node that is
                ' not an element throws, and the exception is caught, so the drop keeps the effect
                ' it had before.
                _MainForm.e_targetnode = DirectCast(TargetNodeAt, ElectricalOMCommon.element)
                e.Effect = Windows.Forms.DragDropEffects.All
                If _MainForm.e_targetnode Is _MainForm.e_dropnode Then
                    e.Effect = Windows.Forms.DragDropEffects.None

                End If


                ' Unlike the element branch, this one requires both nodes to have element-type
                ' parents even when their types are equal.
                Dim i As Int16 = 0


                If _MainForm.e_dropnode.Parent.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Element Then
                    i += 1
                End If
                If _MainForm.e_targetnode.Parent.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Element Then
                    i += 1
                End If
                If i < 2 Then
                    e.Effect = Windows.Forms.DragDropEffects.None
                End If

                If _MainForm.e_dropnode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Element AndAlso _MainForm.e_dropnode.Parent.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Supply Then
                    e.Effect = Windows.Forms.DragDropEffects.None
                End If

                If _MainForm.e_dropnode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DB Then
                    If _MainForm.e_dropnode.TypeElement.IsPFC Or _MainForm.e_dropnode.TypeElement.IsSpare Then  'impedisce lo spostamento dalla circuito ad un quadro ausiliari
                        If _MainForm.e_dropnode.Parent IsNot _MainForm.e_targetnode.Parent Then
                            e.Effect = Windows.Forms.DragDropEffects.None
                        End If
                    End If
                End If
                ' Highlights the hovered node as the prospective drop target.
                tv.SelectedNode = _MainForm.e_targetnode
            End If

        Catch ex As Exception : End Try


    End Sub

End Class
