' The partial DrawingCommands control keeps the active document's object-snap, ortho, tracking and
' grid settings in step with a row of toolbar toggle buttons, flattens figures onto z = 0, and
' inserts external drawing, PDF or image files. SetOsnaps builds the document's osnap mask from
' the buttons, and LoadOsnapsFromDocument copies the mask back onto the buttons. While it does so,
' it raises underLoadSnapsFromDoc so the shared CheckedChanged handler cannot write a half-loaded
' mask back. Each settings change is wrapped in UndoHistory.PushEnable(False)/PopEnable so
' toggling a setting never becomes an undo step. The Xref button collects files and passes each
' one to InsertDwgDxf.
Imports System.IO
Imports MiviTro.Actions
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdCommandLine
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries

Partial Public Class DrawingCommands
    Inherits System.Windows.Forms.UserControl

#Region " General Members "

    'this value sets to main page's onactiongeneral flag when something new happens in active doc
    Public Sub SetOnActionGeneralPlan()
        ' Only a Plan parent is affected; for any other module parent the call does nothing.
        If ModuleParent = ModuleParentEnum.Plan Then
            _Plan.OnActionGeneral = False
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Sets the z of each defining point to 0 for the first type test that matches, then calls
    ''' Update so the figure recalculates. Types not listed are left unchanged. Hatches and inserts
    ''' recurse into their child figures, so nested blocks are flattened to any depth.
    ''' </summary>
    Public Sub FlattenFigure(ByVal f As vdFigure)
        If TypeOf (f) Is vdLine Then
            Dim line As vdLine = CType(f, vdLine)
            line.EndPoint.z = 0
            line.StartPoint.z = 0
            line.Update()
        ElseIf TypeOf (f) Is vdRect Then
            Dim rect As vdRect = CType(f, vdRect)
            rect.InsertionPoint.z = 0
            rect.Update()
        ElseIf TypeOf (f) Is vdEllipse Then
            Dim ell As vdEllipse = CType(f, vdEllipse)
            ell.Center.z = 0
            ell.Update()
        ElseIf TypeOf (f) Is vdCircle Then
            Dim circ As vdCircle = CType(f, vdCircle)
            circ.Center.z = 0
            circ.Update()
        ElseIf TypeOf (f) Is vdArc Then
            Dim arc As vdArc = CType(f, vdArc)
            arc.Center.z = 0
            arc.Update()
        ElseIf TypeOf (f) Is vdText Then
            Dim text As vdText = CType(f, vdText)
            text.InsertionPoint.z = 0
            text.Update()
        ElseIf TypeOf (f) Is vdMText Then
            Dim mtext As vdMText = CType(f, vdMText)
            mtext.InsertionPoint.z = 0
            mtext.Update()
        ElseIf TypeOf (f) Is vdImage Then
            Dim image As vdImage = CType(f, vdImage)
            ' The insertion point is reached through the vdRect view of the image.
            CType(image, vdRect).InsertionPoint.z = 0
            image.Update()
        ElseIf TypeOf (f) Is vdAttrib Then
            Dim attrib As vdAttrib = CType(f, vdAttrib)
            CType(attrib, vdText).InsertionPoint.z = 0
            attrib.Update()
        ElseIf TypeOf (f) Is vdLeader Then
            Dim leader As vdLeader = CType(f, vdLeader)
            For Each v As Vertex In leader.VertexList
                v.z = 0
            Next
            leader.Update()
        ElseIf TypeOf (f) Is vdDimension Then
            Dim dimtext As vdDimension = CType(f, vdDimension)
            dimtext.DefPoint1.z = 0
            dimtext.DefPoint2.z = 0
            dimtext.DefPoint3.z = 0
            dimtext.DefPoint4.z = 0
            dimtext.LinePosition.z = 0
            dimtext.TextPosition.z = 0
            dimtext.Update()
        ElseIf TypeOf (f) Is vdMultiline Then
            Dim multiline As vdMultiline = CType(f, vdMultiline)
            For Each v As Vertex In multiline.VertexList
                v.z = 0
            Next
            multiline.Update()
        ElseIf TypeOf (f) Is vdPolyline Then
            Dim polyline As vdPolyline = CType(f, vdPolyline)
            For Each v As Vertex In polyline.VertexList
                v.z = 0
            Next
            polyline.Update()
        ElseIf TypeOf (f) Is vdPolyhatch Then
            Dim hatch As vdPolyhatch = CType(f, vdPolyhatch)
            ' Each boundary curve set of the hatch is flattened before the hatch itself is
            ' updated.
            For Each plyc As vdCurves In hatch.PolyCurves
                For Each ent As vdFigure In plyc
                    Call FlattenFigure(ent)
                Next
            Next
            hatch.Update()
        ElseIf TypeOf (f) Is vdInsert Then
            Dim insert As vdInsert = CType(f, vdInsert)
            ' The block's entities are edited in place on insert.Block, not on a copy made for
            ' this insert.
            insert.InsertionPoint.z = 0
            For Each ent As vdFigure In insert.Block.Entities
                Call FlattenFigure(ent)
            Next
            insert.Update()
        End If
    End Sub

#Region " Osnaps "

    ''' <summary>
    ''' Rebuilds the osnap mask and then reapplies ortho and tracking from the buttons. Grid
    ''' visibility and snap are reapplied too unless gridCheck is False. SnapMode is on when either
    ''' the grid button or the space-grid-snap button is checked, e.g. grid off and space snap on
    ''' gives SnapMode True.
    ''' </summary>
    Public Sub ResetOsnaps(Optional ByVal gridCheck As Boolean = True)
        SetOsnaps()
        ' Undo recording is suspended so these setting writes leave no undo entry; each PushEnable
        ' here is paired with the PopEnable below.
        ActiveDoc.UndoHistory.PushEnable(False)
        ActiveDoc.OrthoMode = ToolStripButtonOrthoMode.Checked
        ActiveDoc.OsnapTrack = ToolStripButtonOsnapTrack.Checked
        If gridCheck Then
            ActiveDoc.GridMeasure.Visible = ToolStripButtonShowGrid.Checked
            ActiveDoc.SnapMode = ToolStripButtonShowGrid.Checked OrElse ToolStripButtonSpaceGridSnap.Checked
        End If
        ActiveDoc.UndoHistory.PopEnable()
    End Sub

    ''' <summary>
    ''' When osnaps are turned off, the choice between DISABLE and NONE is made here. DISABLE is
    ''' used only when SkipDisable is False and more than one overall action is active; the current
    ''' action also loses its osnap points and is hidden. SetOsnaps always runs afterwards, so the
    ''' button Enabled states follow the new flag either way.
    ''' </summary>
    Public Sub SetOsnapsEnable(ByVal b As Boolean, Optional ByVal SkipDisable As Boolean = False)
        OsnapsEnable = b
        If Not OsnapsEnable Then
            ActiveDoc.UndoHistory.PushEnable(False)
            ' The AndAlso chain stops before Count when the collection is Nothing.
            If Not SkipDisable AndAlso ActiveDoc.ActionLayout.OverAllActiveActions IsNot Nothing AndAlso ActiveDoc.ActionLayout.OverAllActiveActions.Count > 1 Then
                ActiveDoc.osnapMode = OsnapMode.DISABLE
                Dim action As BaseAction =
                    ActiveDoc.ActiveLayOut.OverAllActiveAction

                If action IsNot Nothing Then
                    action.SetOsnapPoints(Nothing, Nothing)
                    action.Hide()
                End If
            Else
                ActiveDoc.osnapMode = OsnapMode.NONE
            End If
            ActiveDoc.UndoHistory.PopEnable()

        End If
        SetOsnaps()
    End Sub

    ''' <summary>
    ''' Returns at once with no document or while LoadOsnapsFromDocument is setting buttons, which
    ''' would otherwise re-enter here through CheckedChanged. The mask starts at NONE and each
    ''' checked button ORs in its flag, so End and Mid checked gives END Or MID.
    ''' </summary>
    Public Sub SetOsnaps()
        If ActiveDoc Is Nothing OrElse underLoadSnapsFromDoc Then
            Return
        End If
        ActiveDoc.UndoHistory.PushEnable(False)
        ActiveDoc.osnapMode = OsnapMode.NONE

        If ToolStripButtonTanget.Checked Then
            ActiveDoc.osnapMode = ActiveDoc.osnapMode Or OsnapMode.TANG

        Else
            ActiveDoc.osnapMode = ActiveDoc.osnapMode And Not OsnapMode.TANG
        End If
        ToolStripButtonTanget.Enabled = OsnapsEnable
        If ToolStripButtonEndPoint.Checked Then
            ActiveDoc.osnapMode = ActiveDoc.osnapMode Or OsnapMode.[END]
        Else
            ActiveDoc.osnapMode = ActiveDoc.osnapMode And Not OsnapMode.[END]
        End If
        ToolStripButtonEndPoint.Enabled = OsnapsEnable
        If ToolStripButtonMidPoint.Checked Then
            ActiveDoc.osnapMode = ActiveDoc.osnapMode Or OsnapMode.MID
        Else
            ActiveDoc.osnapMode = ActiveDoc.osnapMode And Not OsnapMode.MID
        End If
        ToolStripButtonMidPoint.Enabled = OsnapsEnable
        If ToolStripButtonNearestPoint.Checked Then
            ActiveDoc.osnapMode = ActiveDoc.osnapMode Or OsnapMode.NEA
        Else
            ActiveDoc.osnapMode = ActiveDoc.osnapMode And Not OsnapMode.NEA
        End If
        ToolStripButtonNearestPoint.Enabled = OsnapsEnable
        If ToolStripButtonNode.Checked Then
            ActiveDoc.osnapMode = ActiveDoc.osnapMode Or OsnapMode.NODE
        Else
            ActiveDoc.osnapMode = ActiveDoc.osnapMode And Not OsnapMode.NODE
        End If
        ToolStripButtonNode.Enabled = OsnapsEnable
        If ToolStripButtonPerpendicular.Checked Then
            ActiveDoc.osnapMode = ActiveDoc.osnapMode Or OsnapMode.PER
        Else
            ActiveDoc.osnapMode = ActiveDoc.osnapMode And Not OsnapMode.PER
        End If
        ToolStripButtonPerpendicular.Enabled = OsnapsEnable
        If ToolStripButtonIntersectionPoint.Checked Then
            ActiveDoc.osnapMode = ActiveDoc.osnapMode Or OsnapMode.INTERS
        Else
            ActiveDoc.osnapMode = ActiveDoc.osnapMode And Not OsnapMode.INTERS
        End If
        ToolStripButtonIntersectionPoint.Enabled = OsnapsEnable
        If ToolStripButtonCenterPoint.Checked Then
            ActiveDoc.osnapMode = ActiveDoc.osnapMode Or OsnapMode.CEN
        Else
            ActiveDoc.osnapMode = ActiveDoc.osnapMode And Not OsnapMode.CEN
        End If
        ToolStripButtonCenterPoint.Enabled = OsnapsEnable
        If ToolStripButtonQuadrant.Checked Then
            ActiveDoc.osnapMode = ActiveDoc.osnapMode Or OsnapMode.QUA
        Else
            ActiveDoc.osnapMode = ActiveDoc.osnapMode And Not OsnapMode.QUA
        End If
        ToolStripButtonQuadrant.Enabled = OsnapsEnable
        ' EXTENSION is always cleared here, whatever the extension button's check state.
        ActiveDoc.osnapMode = ActiveDoc.osnapMode And Not OsnapMode.EXTENSION

        ToolStripButtonExtension.Enabled = OsnapsEnable
        ' Space grid snap contributes the same NEA bit as the nearest-point button.
        If ToolStripButtonSpaceGridSnap.Checked Then
            ActiveDoc.osnapMode = ActiveDoc.osnapMode Or OsnapMode.NEA
        End If
        ToolStripButtonSpaceGridSnap.Enabled = OsnapsEnable

        ActiveDoc.OsnapTrack = ToolStripButtonOsnapTrack.Checked
        ' With osnaps disabled, the mask built above is replaced outright. The buttons keep their
        ' check states, so enabling again restores the same mask.
        If Not OsnapsEnable Then
            ' DISABLE is chosen only when an overall action exists and more than one is active;
            ' otherwise the mask becomes NONE.
            If ActiveDoc.ActiveLayOut.OverAllActiveAction IsNot Nothing AndAlso ActiveDoc.ActionLayout.OverAllActiveActions.Count > 1 Then
                ActiveDoc.osnapMode = OsnapMode.DISABLE
            Else
                ActiveDoc.osnapMode = OsnapMode.NONE
            End If

        End If
        ActiveDoc.UndoHistory.PopEnable()
    End Sub

    ''' <summary>
    ''' Mirrors the document's mask onto the buttons. Each button is checked when its bit is set and
    ''' enabled unless the mask is exactly DISABLE or NONE. A mask of END alone checks only End and
    ''' enables every button.
    ''' </summary>
    Public Sub LoadOsnapsFromDocument()
        ' Set first so the CheckedChanged events raised below return early in SetOsnaps instead of
        ' rewriting the mask.
        underLoadSnapsFromDoc = True

        ToolStripButtonTanget.Checked = ActiveDoc.osnapMode.HasFlag(OsnapMode.TANG)
        ToolStripButtonTanget.Enabled = Not (ActiveDoc.osnapMode = OsnapMode.DISABLE OrElse ActiveDoc.osnapMode = OsnapMode.NONE)

        ToolStripButtonEndPoint.Checked = ActiveDoc.osnapMode.HasFlag(OsnapMode.[END])
        ToolStripButtonEndPoint.Enabled = Not (ActiveDoc.osnapMode = OsnapMode.DISABLE OrElse ActiveDoc.osnapMode = OsnapMode.NONE)

        ToolStripButtonMidPoint.Checked = ActiveDoc.osnapMode.HasFlag(OsnapMode.MID)
        ToolStripButtonMidPoint.Enabled = Not (ActiveDoc.osnapMode = OsnapMode.DISABLE OrElse ActiveDoc.osnapMode = OsnapMode.NONE)

        ToolStripButtonNearestPoint.Checked = ActiveDoc.osnapMode.HasFlag(OsnapMode.NEA)
        ToolStripButtonNearestPoint.Enabled = Not (ActiveDoc.osnapMode = OsnapMode.DISABLE OrElse ActiveDoc.osnapMode = OsnapMode.NONE)

        ToolStripButtonNode.Checked = ActiveDoc.osnapMode.HasFlag(OsnapMode.NODE)
        ToolStripButtonNode.Enabled = Not (ActiveDoc.osnapMode = OsnapMode.DISABLE OrElse ActiveDoc.osnapMode = OsnapMode.NONE)

        ToolStripButtonNode.Checked = ActiveDoc.osnapMode.HasFlag(OsnapMode.NODE)
        ToolStripButtonNode.Enabled = Not (ActiveDoc.osnapMode = OsnapMode.DISABLE OrElse ActiveDoc.osnapMode = OsnapMode.NONE)

        ToolStripButtonPerpendicular.Checked = ActiveDoc.osnapMode.HasFlag(OsnapMode.PER)
        ToolStripButtonPerpendicular.Enabled = Not (ActiveDoc.osnapMode = OsnapMode.DISABLE OrElse ActiveDoc.osnapMode = OsnapMode.NONE)

        ToolStripButtonIntersectionPoint.Checked = ActiveDoc.osnapMode.HasFlag(OsnapMode.INTERS)
        ToolStripButtonIntersectionPoint.Enabled = Not (ActiveDoc.osnapMode = OsnapMode.DISABLE OrElse ActiveDoc.osnapMode = OsnapMode.NONE)

        ToolStripButtonCenterPoint.Checked = ActiveDoc.osnapMode.HasFlag(OsnapMode.CEN)
        ToolStripButtonCenterPoint.Enabled = Not (ActiveDoc.osnapMode = OsnapMode.DISABLE OrElse ActiveDoc.osnapMode = OsnapMode.NONE)

        ToolStripButtonQuadrant.Checked = ActiveDoc.osnapMode.HasFlag(OsnapMode.QUA)
        ToolStripButtonQuadrant.Enabled = Not (ActiveDoc.osnapMode = OsnapMode.DISABLE OrElse ActiveDoc.osnapMode = OsnapMode.NONE)

        ToolStripButtonExtension.Checked = ActiveDoc.osnapMode.HasFlag(OsnapMode.EXTENSION)
        ToolStripButtonExtension.Enabled = Not (ActiveDoc.osnapMode = OsnapMode.DISABLE OrElse ActiveDoc.osnapMode = OsnapMode.NONE)

        ' NEA also drives the space-grid-snap button, so it shows checked whenever nearest is on.
        ToolStripButtonSpaceGridSnap.Checked = ActiveDoc.osnapMode.HasFlag(OsnapMode.NEA)
        ToolStripButtonSpaceGridSnap.Enabled = Not (ActiveDoc.osnapMode = OsnapMode.DISABLE OrElse ActiveDoc.osnapMode = OsnapMode.NONE)

        ' Cleared only after every button is set; from here on, button changes reach the document
        ' again.
        underLoadSnapsFromDoc = False
    End Sub


#End Region

    ''' <summary>
    ''' Applies tracking immediately, outside the undo history.
    ''' </summary>
    Private Sub ToolStripButtonOsnapTrack_CheckedChanged(sender As Object, e As EventArgs) Handles ToolStripButtonOsnapTrack.CheckedChanged
        ActiveDoc.UndoHistory.PushEnable(False)
        ActiveDoc.OsnapTrack = ToolStripButtonOsnapTrack.Checked
        ActiveDoc.UndoHistory.PopEnable()
    End Sub

    ''' <summary>
    ''' Applies ortho immediately, outside the undo history.
    ''' </summary>
    Private Sub ToolStripButtonOrthoMode_CheckedChanged(sender As Object, e As EventArgs) Handles ToolStripButtonOrthoMode.CheckedChanged
        ActiveDoc.UndoHistory.PushEnable(False)
        ActiveDoc.OrthoMode = ToolStripButtonOrthoMode.Checked
        ActiveDoc.UndoHistory.PopEnable()
    End Sub

    ''' <summary>
    ''' One handler serves every osnap button and rebuilds the whole mask, rather than toggling only
    ''' the bit of the button that changed.
    ''' </summary>
    Private Sub ToolStripButtonEndPoint_CheckedChanged(sender As Object, e As EventArgs) Handles ToolStripButtonEndPoint.CheckedChanged, ToolStripButtonMidPoint.CheckedChanged, ToolStripButtonNearestPoint.CheckedChanged, ToolStripButtonPerpendicular.CheckedChanged, ToolStripButtonCenterPoint.CheckedChanged, ToolStripButtonIntersectionPoint.CheckedChanged, ToolStripButtonNode.CheckedChanged, ToolStripButtonTanget.CheckedChanged, ToolStripButtonExtension.CheckedChanged, ToolStripButtonQuadrant.CheckedChanged, ToolStripButtonSpaceGridSnap.CheckedChanged
        SetOsnaps()
    End Sub

    ''' <summary>
    ''' Bound to CheckedChanged, not Click. The redraw makes the grid change visible at once, and
    ''' snap stays on while space grid snap is checked even if the grid is hidden.
    ''' </summary>
    Public Sub ToolStripButtonShowGrid_Click(sender As Object, e As EventArgs) Handles ToolStripButtonShowGrid.CheckedChanged
        ActiveDoc.UndoHistory.PushEnable(False)
        ActiveDoc.GridMeasure.Visible = ToolStripButtonShowGrid.Checked
        ActiveDoc.SnapMode = ToolStripButtonShowGrid.Checked OrElse ToolStripButtonSpaceGridSnap.Checked
        ActiveDoc.Redraw(True)
        ActiveDoc.UndoHistory.PopEnable()
    End Sub


    ''' <summary>
    ''' Flips the shared BoundingBoxShow flag and redraws so the change shows.
    ''' </summary>
    Private Sub ToolStripButtonBoundingBox_Click(sender As Object, e As EventArgs) Handles ToolStripButtonBoundingBox.Click
        BoundingBoxShow = Not BoundingBoxShow
        ActiveDoc.Redraw(True)
    End Sub

    Private Sub ToolStripButtonTrim_Click(sender As Object, e As EventArgs) Handles ToolStripButtonTrim.Click
        ' The pressed button is recorded in LastItem before PrepareBeforeAction runs; trim is then
        ' started as a posted command-line command.
        LastItem = sender
        Call PrepareBeforeAction()
        CommandLine.PostExecuteCommand("trim")
    End Sub

#Region " Insert Xref "

    ''' <summary>
    ''' Walks the list returned by GetImageDecoders and returns the first entry whose FormatID
    ''' equals the format's Guid, or Nothing when none matches.
    ''' </summary>
    Private Function GetEncoder(ByVal format As System.Drawing.Imaging.ImageFormat) As System.Drawing.Imaging.ImageCodecInfo
        Dim codecs As System.Drawing.Imaging.ImageCodecInfo() = System.Drawing.Imaging.ImageCodecInfo.GetImageDecoders()
        Dim codec As System.Drawing.Imaging.ImageCodecInfo
        For Each codec In codecs
            If codec.FormatID = format.Guid Then
                Return codec
            End If
        Next codec
        Return Nothing
    End Function

    Private Sub ToolStripButtonXRef_Click(sender As Object, e As EventArgs) Handles ToolStripButtonXRef.Click

        ' Running actions are removed before the dialog opens.
        ActiveDoc.ActionRemoveAll(True)

        Dim openFile As New OpenFileDialog
        ' The three filter groups are concatenated with "|" into one filter string; selecting
        ' several files is allowed.
        openFile.Filter = "Drawing files(*.dxf;*.dwg;*.dgn)|*.dxf;*.dwg;*.dgn;"
        openFile.Filter &= "|PDF files(*.pdf)|*.pdf;"
        openFile.Filter &= "|Image files(*.jpg;*.jpeg;*.png;*.bmp)|*.jpg;*.jpeg;*.png;*.bmp;"
        openFile.Title = "Xref file browser"
        openFile.Multiselect = True
        Dim result As DialogResult = openFile.ShowDialog
        If result = Windows.Forms.DialogResult.OK Then
            ' With several files selected, each one is inserted in turn.
            For Each fileName As String In openFile.FileNames
                ' Every file is inserted at scale 1.0; a cancelled dialog inserts nothing.
                InsertDwgDxf(fileName, 1.0)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Uses a temporary block that references the file, so the user can place it interactively
    ''' through CmdInsert and its point, scales and rotation can be read back. The temporary insert
    ''' and block are then removed. Inside one "Insert Xref" undo group, a clone of the block under
    ''' a fresh name and a new insert with the captured placement are added.
    ''' </summary>
    Private Sub InsertDwgDxf_obs(ByVal file As String, ByVal scale As Double)

        ' External references must be allowed to load for the block to read the file.
        ActiveDoc.DisableExternalReferencesLoad = False

        Dim bl As vdBlock = ActiveDoc.Blocks.Add("DXF_BLOCK_" & getGUID(False))
        bl.InitializeProperties()
        bl.ExternalReferencePath = file
        ' The origin is put at the lower corner of the block's bounding box, so that corner lands
        ' on the picked insertion point.
        bl.Origin = bl.Entities.GetBoundingBox(True, True).Min
        bl.Update()
        Me.Cursor = Cursors.Default
        If ActiveDoc.CommandAction.CmdInsert(bl.Name, "USER", scale, scale, 0R) = True Then
            ' Relies on the insert just created by CmdInsert being the last model entity.
            Dim entity As vdInsert = ActiveDoc.Model.Entities.Last
            Dim p As New gPoint(entity.InsertionPoint)
            Dim yscale As Double = entity.Yscale
            Dim xscale As Double = entity.Xscale
            Dim rot As Double = entity.Rotation
            ActiveDoc.Blocks.RemoveItem(bl)
            ActiveDoc.Model.Entities.RemoveItem(entity)
            ' Redo is cleared and recording re-enabled so the grouped steps below form one
            ' undoable insert.
            ActiveDoc.UndoHistory.ClearRedoStack()
            ActiveDoc.UndoHistory.PushEnable(True)
            ActiveDoc.UndoHistory.StoreUndoGroup(True, "Insert Xref")
            ' Cloned after the temporary block has been removed; the new GUID-based name keeps it
            ' distinct.
            Dim nb As vdBlock = bl.Clone(ActiveDoc)
            nb.Name = "DXF_BLOCK_" & getGUID(False)
            ActiveDoc.Blocks.AddItem(nb)
            Dim sd As New vdInsert
            sd.SetUnRegisterDocument(ActiveDoc)
            sd.setDocumentDefaults()
            sd.Block = nb
            ' The captured point is passed through the layout's User2WorldMatrix before being
            ' assigned.
            sd.InsertionPoint = ActiveDoc.ActiveLayOut.User2WorldMatrix.Transform(p)
            sd.PenColor.ByBlock = True
            sd.Yscale = yscale
            sd.Xscale = xscale
            sd.Rotation = rot
            ' The insert's label keeps the chosen file path.
            sd.Label = file
            ActiveDoc.Model.Entities.AddItem(sd)

            ' When the stored path differs from the chosen file but names the same file, the
            ' file's folder is appended to the support path. The entry check avoids adding it
            ' twice.
            If Not String.Compare(file, bl.ExternalReferencePath, True) = 0 _
                AndAlso Path.GetFileName(file).ToLower = Path.GetFileName(bl.ExternalReferencePath).ToLower Then
                Dim dirPath As String = Path.GetDirectoryName(file)
                ' The support path is split on ";" and the folder is appended only if no entry
                ' matches it exactly.
                If Array.IndexOf(ActiveDoc.SupportPath.Split(";"c), dirPath) < 0 Then
                    ActiveDoc.SupportPath &= ";" & dirPath
                End If
            End If

            ActiveDoc.UndoHistory.StoreUndoGroup(False, "Insert Xref")
            ActiveDoc.UndoHistory.PopEnable()
            Me.Cursor = Cursors.WaitCursor
            ' The wait cursor stays on while the block reloads its external reference.
            sd.Block.XrefReLoad()

            Me.Cursor = Cursors.Default
        End If
        ' Runs whether or not CmdInsert succeeded, so the temporary block is also removed after a
        ' cancelled insert.
        ActiveDoc.Blocks.RemoveItem(bl)

    End Sub

#End Region

End Class
