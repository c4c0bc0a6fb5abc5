' A form that hosts the Plan3D viewer and drives it from a toolbar, a checkbox and a checked list
' of tree nodes. The view buttons turn perspective off, collapse the side panel and apply a fixed
' view, while the checkbox switches between that panel with a walk-through and a plain view. Each
' list node's Name is matched against the keys of Plan3D.Groups: checked nodes show their figures,
' and the selected checked node becomes the highlighted group. Most handlers finish with a forced
' redraw of the active document.
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.Utilities
Imports MiviTro.Geometry



Public Class Plan3DViewer

    ''' <summary>
    ''' Closing is set before the document's actions are removed, so the flag is already true while
    ''' that removal runs.
    ''' </summary>
    Private Sub Plan3DViewer_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Plan3D.Closing = True
        Me.Plan3D.ActiveDoc.ActionRemoveAll(False)
    End Sub

    ''' <summary>
    ''' The 3D scene is built on Shown rather than Load, whose handler is empty, and only after
    ''' Plan3D's Parent is set to this form.
    ''' </summary>
    Private Sub Plan3DViewer_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Plan3D.Parent = Me
        Plan3D.Build3D(Me)
    End Sub

    ''' <summary>
    ''' The view buttons first untick CheckBox1; if it was ticked, its CheckedChanged handler also
    ''' collapses the panel and turns perspective off, and the next two lines repeat this so it
    ''' holds when it was already unticked.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton1.Click
        Me.CheckBox1.Checked = False
        Me.Plan3D.ActiveDoc.PerspectiveMod = MiviTro.Render.vdRender.VdConstPerspectiveMod.PerspectOFF
        Me.SplitContainer1.Panel1Collapsed = True
        MiviTro.Professional.ActionUtilities.vdCommandAction.View3D_VISE(Me.Plan3D.ActiveDoc)
    End Sub

    Private Sub ToolStripButton2_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton2.Click
        Me.CheckBox1.Checked = False
        Me.Plan3D.ActiveDoc.PerspectiveMod = MiviTro.Render.vdRender.VdConstPerspectiveMod.PerspectOFF
        Me.SplitContainer1.Panel1Collapsed = True
        MiviTro.Professional.ActionUtilities.vdCommandAction.View3D_VFront(Me.Plan3D.ActiveDoc)
    End Sub

    Private Sub ToolStripButton3_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton3.Click
        Me.CheckBox1.Checked = False
        Me.Plan3D.ActiveDoc.PerspectiveMod = MiviTro.Render.vdRender.VdConstPerspectiveMod.PerspectOFF
        Me.SplitContainer1.Panel1Collapsed = True
        MiviTro.Professional.ActionUtilities.vdCommandAction.View3D_VTop(Me.Plan3D.ActiveDoc)
    End Sub

    ''' <summary>
    ''' Panel1 is shown only while the box is ticked, and the splitter is pinned on every change.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox1.CheckedChanged
        Me.SplitContainer1.Panel1Collapsed = Not Me.CheckBox1.Checked
        Me.SplitContainer1.IsSplitterFixed = True
        If Me.CheckBox1.Checked Then
            Me.Plan3D.WalkThrough()
        Else
            Me.Plan3D.ActiveDoc.PerspectiveMod = MiviTro.Render.vdRender.VdConstPerspectiveMod.PerspectOFF
        End If
    End Sub

    Private Sub Plan3DViewer_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub ToolStripButtonXRef_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButtonXRef.CheckedChanged
        If (Me.Plan3D IsNot Nothing) AndAlso (Me.Plan3D.ActiveDoc IsNot Nothing) Then
            Me.Plan3D.ActiveDoc.Redraw(True)
        End If
    End Sub

    ''' <summary>
    ''' Visibility follows each node's checked state, and nodes whose Name has no group key are
    ''' skipped.
    ''' </summary>
    Sub RefreshVisible()
        For Each C As TreeNode In Me.CheckedListBox1.Items
            Dim Checked As Boolean = Me.CheckedListBox1.CheckedItems.Contains(C)
            If Me.Plan3D.Groups.ContainsKey(C.Name) Then
                For Each F As vdFigure In Me.Plan3D.Groups(C.Name)
                    If Checked Then
                        F.visibility = vdFigure.VisibilityEnum.Visible
                    Else
                        F.visibility = vdFigure.VisibilityEnum.Invisible
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' The highlight is cleared first, so it stays Nothing unless the selected node is both checked
    ''' and has a matching group.
    ''' </summary>
    Sub SetHightlight()
        Me.Plan3D.hightLight = Nothing
        Dim C As TreeNode = TryCast(Me.CheckedListBox1.SelectedItem, TreeNode)
        If C IsNot Nothing Then
            If Me.CheckedListBox1.CheckedItems.Contains(C) AndAlso Me.Plan3D.Groups.ContainsKey(C.Name) Then
                Me.Plan3D.hightLight = Me.Plan3D.Groups(C.Name)
            End If
        End If
    End Sub

    Private Sub ToolStripButtonHighlight_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButtonHighlight.Click
        SetHightlight()
        Me.Plan3D.ActiveDoc.Redraw(True)
    End Sub

    ''' <summary>
    ''' Zooms to the selected checked group by merging every figure's bounding box and mapping the
    ''' merged box through View2WorldMatrix before using its corners as the zoom window.
    ''' </summary>
    Private Sub ToolStripButton5_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton5.Click
        Dim C As TreeNode = TryCast(Me.CheckedListBox1.SelectedItem, TreeNode)
        If C IsNot Nothing Then
            If Me.CheckedListBox1.CheckedItems.Contains(C) AndAlso Me.Plan3D.Groups.ContainsKey(C.Name) Then
                Dim B As New Box
                For Each F As vdFigure In Me.Plan3D.Groups(C.Name)
                    B.AddBox(F.BoundingBox)
                Next
                B.TransformBy(Me.Plan3D.ActiveDoc.View2WorldMatrix)
                Me.Plan3D.ActiveDoc.ZoomWindow(B.Min, B.Max)
                Me.Plan3D.ActiveDoc.Redraw(True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Visibility is refreshed before the highlight, and both are drawn by one redraw.
    ''' </summary>
    Private Sub CheckedListBox1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles CheckedListBox1.SelectedIndexChanged
        RefreshVisible()
        SetHightlight()
        Me.Plan3D.ActiveDoc.Redraw(True)
    End Sub

    ''' <summary>
    ''' One handler serves both buttons: items are checked only when the sender is the check-all
    ''' button, so the other button unchecks every item; the highlight is not recomputed here.
    ''' </summary>
    Private Sub ToolStripButtonCheckAll_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButtonCheckAll.Click, ToolStripButtonUnCheckAll.Click
        For I As Integer = 0 To Me.CheckedListBox1.Items.Count - 1
            Me.CheckedListBox1.SetItemChecked(I, (sender Is Me.ToolStripButtonCheckAll))
        Next
        RefreshVisible()

        Me.Plan3D.ActiveDoc.Redraw(True)
    End Sub

    ''' <summary>
    ''' An unchecked button gives Wire2d rendering, a checked one ShadeOn.
    ''' </summary>
    Private Sub ToolStripButtonSchade_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButtonSchade.CheckedChanged
        If (Me.Plan3D IsNot Nothing) AndAlso (Me.Plan3D.ActiveDoc IsNot Nothing) Then
            If Me.ToolStripButtonSchade.Checked = False Then
                Me.Plan3D.ActiveDoc.Model.RenderMode = MiviTro.Render.vdRender.Mode.Wire2d
            Else
                Me.Plan3D.ActiveDoc.Model.RenderMode = MiviTro.Render.vdRender.Mode.ShadeOn
            End If
            Me.Plan3D.ActiveDoc.Redraw(True)
        End If
    End Sub


    ''' <summary>
    ''' Saves the current scene as a JPEG using the size of the Plan3D control.
    ''' </summary>
    Private Sub ToolStripButton4_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButtonSave.Click

        Dim dialog As New SaveFileDialog()
        dialog.FileName = "Plan3D_scene.jpg"
        dialog.Filter = "Image file|*.jpg"

        If dialog.ShowDialog(Me) = DialogResult.OK Then
            Try
                Using bmp As Bitmap = New Bitmap(Me.Plan3D.Width, Me.Plan3D.Height)

                    ' The palette background is set to white only for the render and restored
                    ' before the file is written.
                    Dim originalBackgroundColor As System.Drawing.Color = Me.Plan3D.ActiveDoc.Palette.Background
                    Me.Plan3D.ActiveDoc.Palette.Background = Color.White

                    Me.Plan3D.ActiveDoc.Model.RenderToBitmap(bmp)

                    Me.Plan3D.ActiveDoc.Palette.Background = originalBackgroundColor

                    ' The image is always written as JPEG, whatever extension is typed in the
                    ' dialog.
                    bmp.Save(dialog.FileName, System.Drawing.Imaging.ImageFormat.Jpeg)
                End Using

                MessageBox.Show("Image saved!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Catch exp As Exception
                MessageBox.Show("Error: " & exp.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

    End Sub

End Class
