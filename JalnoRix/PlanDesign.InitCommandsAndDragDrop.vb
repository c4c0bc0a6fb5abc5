' Sets up a plan-drawing control once a document is open, and handles what is dropped or typed
' onto its drawing surface. InitCommands binds the drawing-command helper to the active document
' and registers this control in the shared document-to-plan map. With layer locking relaxed, it
' then relinks symbol and arrow blocks and external-reference paths, and finally clears the undo
' history. SaveToolStrip records each toolstrip's panel, location and child index in the registry
' under the toolstrip's name, and AddToolstripByPosition and FinilizeToolstripPossition read those
' values back. The drag-drop and key handlers share mode flags such as underSymbolFunction and
' OnActionGeneral with the rest of the class.
Imports CustomVDFObjects.Plan
Imports ElectricalOMCommon
Imports ExpandableGridView
Imports Microsoft.Win32
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.Constants
Imports MiviTro.Geometry
Imports vdControls
Imports System.IO


Partial Public Class PlanDesign
    Inherits System.Windows.Forms.UserControl

#Region "Initialization"
    ''' <summary>
    ''' OpenFilePath may be Nothing; the reference inserts in the loop below are then left
    ''' untouched. The init call must run first, because every later step goes through
    ''' _DrawingCommands.
    ''' </summary>
    Public Sub InitCommands(ByVal OpenFilePath As String)
        _DrawingCommands.init(DrawingCommands.ModuleParentEnum.Plan, ActiveDoc, VdFramedControl1.CommandLine,
                            PropertyGrid, BaseControl, _main, Me)

        LayersTree1.ActiveDoc = ActiveDoc
        ' Removing any existing entry first lets a document that is initialized again map to this
        ' control instead of failing on a duplicate key.
        If Functions.DOC_TO_PLAN.ContainsKey(ActiveDoc) Then Functions.DOC_TO_PLAN.Remove(ActiveDoc)
        Functions.DOC_TO_PLAN.Add(ActiveDoc, Me)

        _DrawingCommands.ResetOsnaps(True)
        LayersTree1.RebuildTree()

        ' This value is saved at the next step and restored after the relinking loop, so the loop
        ' alone runs with EnableAll.
        ActiveDoc.LockLayerMethod = MiviTro.Professional.vdObjects.vdDocument.LockLayerMethodEnum.EnableGetObjectSnap

        BaseControl.ContextMenuStrip = ContextMenuStripCommands
        SetContextMenustripImages()

        scir.RefreshValues()

        setCustomVDFSupportPath(False)

        SetXrefLayersVisibilityAndColour(False)
        _DrawingCommands.SaveLoadOsnapStatus(True, "PlanOsnaps")

        AddArrowBlock()

        ' FixingDuringInit stays True only while the loop below relinks blocks, so other members
        ' can tell this phase apart from user edits.
        Dim prev As MiviTro.Professional.vdObjects.vdDocument.LockLayerMethodEnum = ActiveDoc.LockLayerMethod
        FixingDuringInit = True
        ActiveDoc.LockLayerMethod = MiviTro.Professional.vdObjects.vdDocument.LockLayerMethodEnum.EnableAll
        ' Each model entity is checked once. Symbols get their blocks replaced by the same-named
        ' blocks in ActiveDoc.Blocks, and inserts of DXF_BLOCK_ blocks get their reference paths
        ' repaired.
        For Each fig As MiviTro.Professional.vdPrimaries.vdFigure In ActiveDoc.Model.Entities
            If TypeOf (fig) Is CustomVDFObjects.Plan.BaseSymbol Then
                Dim sy As CustomVDFObjects.Plan.BaseSymbol = fig
                If sy.Insert IsNot Nothing Then
                    If sy.Insert.Block IsNot Nothing Then
                        ' The insert and its old block are unregistered from the document before
                        ' the swap. If FindName finds no block of that name, the insert's Block
                        ' becomes Nothing.
                        sy.Insert.SetUnRegisterDocument(ActiveDoc)
                        sy.Insert.Block.SetUnRegisterDocument(ActiveDoc)
                        sy.Insert.Block = ActiveDoc.Blocks.FindName(sy.Insert.Block.Name)
                    End If
                End If
                ' This test sits inside the BaseSymbol branch, so only wire lines that are also
                ' symbols reach it. Both ends are rebound to the block named ArrowBlockName, and
                ' the lookup runs after AddArrowBlock was called above.
                If TypeOf (fig) Is CustomVDFObjects.Plan.WireLine Then
                    Dim wl As CustomVDFObjects.Plan.WireLine = fig
                    ' Only Block is checked for Nothing here; Arrow, ArrowStart and their Insert
                    ' are used directly.
                    wl.Arrow.Insert.SetUnRegisterDocument(ActiveDoc)
                    If wl.Arrow.Insert.Block IsNot Nothing Then
                        wl.Arrow.Insert.Block.SetUnRegisterDocument(ActiveDoc)
                    End If
                    wl.Arrow.Insert.Block = ActiveDoc.Blocks.FindName(CustomVDFObjects.Plan.BaseSymbol.ArrowBlockName)
                    wl.Arrow.Update()

                    wl.ArrowStart.Insert.SetUnRegisterDocument(ActiveDoc)
                    If wl.ArrowStart.Insert.Block IsNot Nothing Then
                        wl.ArrowStart.Insert.Block.SetUnRegisterDocument(ActiveDoc)
                    End If
                    wl.ArrowStart.Insert.Block = ActiveDoc.Blocks.FindName(CustomVDFObjects.Plan.BaseSymbol.ArrowBlockName)
                    wl.ArrowStart.Update()
                End If
            ElseIf TypeOf (fig) Is MiviTro.Professional.vdFigures.vdInsert Then
                If CType(fig, MiviTro.Professional.vdFigures.vdInsert).Block IsNot Nothing Then
                    If CType(fig, MiviTro.Professional.vdFigures.vdInsert).Block.Name.StartsWith("DXF_BLOCK_") Then

                        ' Any exception for one reference is swallowed, and the loop goes on with
                        ' the next entity.
                        Try
                            If IsNothing(OpenFilePath) Then Continue For
                            Dim RefFig As New ReferenceFigure(fig)
                            RefFig.OpenFilePath = OpenFilePath
                            Dim path = RefFig.Filename
                            ' With no Filename, the xref's file name is looked for next to the
                            ' opened file. For example, an open file in folder A and an xref path
                            ' ending in base.dwg give the candidate A\base.dwg. A missing
                            ' candidate leaves the block unchanged.
                            If path = "" Then
                                Dim filename = System.IO.Path.GetFileName(RefFig.insert.Block.ExternalReferencePath)
                                Dim tmpPath = System.IO.Path.GetDirectoryName(OpenFilePath) & "\" & filename
                                If System.IO.File.Exists(tmpPath) Then
                                    RefFig.insert.Block.ExternalReferencePath = tmpPath
                                    RefFig.insert.Block.IsXrefUnloaded = False
                                    ' ReloadXrefs is only ever set to True in this loop and is
                                    ' never reset here.
                                    ReloadXrefs = True
                                End If
                            Else
                                ' The comparison ignores case. The check on SupportPath keeps
                                ' the folder from being appended again on later loads.
                                If RefFig.insert.Block.ExternalReferencePath.ToLower <> path.ToLower Then
                                    ' The folder is added to SupportPath only when it is not
                                    ' already one of its ";"-separated entries. This match is
                                    ' exact and case-sensitive, unlike the path comparison above.
                                    If Array.IndexOf(ActiveDoc.SupportPath.Split(";"c), System.IO.Path.GetDirectoryName(path)) < 0 Then
                                        ActiveDoc.SupportPath &= ";" & System.IO.Path.GetDirectoryName(path)
                                    End If
                                    RefFig.insert.Block.ExternalReferencePath = path
                                    RefFig.insert.Block.IsXrefUnloaded = False
                                    ReloadXrefs = True
                                ElseIf CType(RefFig.insert.Block, vdPrimary).XProperties("XrefVersion") Is Nothing Then
                                    ReloadXrefs = True
                                    CType(RefFig.insert.Block, vdPrimary).XProperties("XrefVersion") = "7.7"
                                ElseIf CType(RefFig.insert.Block, vdPrimary).XProperties("XrefVersion") = "7.7" Then
                                    ReloadXrefs = True
                                End If
                            End If
                        Catch ex As Exception
                        End Try

                    End If
                End If
            End If
        Next
        ' This restores the EnableGetObjectSnap method set earlier.
        ActiveDoc.LockLayerMethod = prev
        FixingDuringInit = False

        SetMultiLineStyles()

        _DrawingCommands.ToolStripButtonSpaceGridSnap.Checked = True
        ActiveDoc.EnableAutoGripOn = True
        ActiveDoc.Update()

        ' Clearing the history after the relinking and style setup keeps those changes from being
        ' undone; refreshUndoRedo then updates the undo and redo buttons to match.
        ActiveDoc.UndoHistory.Clear()
        _DrawingCommands.refreshUndoRedo()
        _OnActionGeneral = False
    End Sub

#End Region


    ''' <summary>
    ''' Makes sure VDDIM_DEFAULT exists in the active document with a bounding box of non-zero
    ''' width, and copies it from the schematics control's document when it does not. Any failure is
    ''' swallowed and leaves the blocks as they were at that point, for example when the schematics
    ''' document lacks the block.
    ''' </summary>
    Public Sub fixVDDim()
        Try
            Dim mustcorrect As Boolean = False
            Dim blk As MiviTro.Professional.vdPrimaries.vdBlock = ActiveDoc.Blocks.FindName("VDDIM_DEFAULT")
            If blk Is Nothing Then
                mustcorrect = True
            Else
                ' An existing block whose bounding box has zero width is treated like a missing
                ' one and refilled.
                If blk.BoundingBox.Width = 0.0 Then
                    mustcorrect = True
                End If
            End If
            If mustcorrect Then
                ' Only the entities of this clone are used. Each one is cloned again and added to
                ' the target block, then unregistered and placed on layer "0".
                Dim nblk As vdBlock = _main.__schematics_control.ActiveDoc.Blocks.FindName("VDDIM_DEFAULT").Clone(ActiveDoc)
                If blk Is Nothing Then blk = ActiveDoc.Blocks.Add("VDDIM_DEFAULT")
                ' The old contents are removed before refilling, so a zero-width block ends up
                ' holding only the copied entities.
                blk.Entities.RemoveAll()
                For Each fig As vdFigure In nblk.Entities
                    Dim nf As vdFigure = fig.Clone(Nothing)
                    blk.Entities.AddItem(nf)
                    CType(nf, MiviTro.Professional.vdObjects.vdBaseObject).SetUnRegisterDocument(Nothing)
                    nf.Layer = ActiveDoc.Layers.FindName("0")
                Next
            End If

            ' The symbols library document gets its own clone, but only when it has no block of
            ' this name; an existing one is left as it is.
            If SymbolsLibraryControl.ActiveDoc.Blocks.FindName("VDDIM_DEFAULT") Is Nothing Then
                Dim nblk As vdBlock = _main.__schematics_control.ActiveDoc.Blocks.FindName("VDDIM_DEFAULT").Clone(SymbolsLibraryControl.ActiveDoc)
                SymbolsLibraryControl.ActiveDoc.Blocks.Add(nblk)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reads the _index, _loc_x and _loc_y values written by SaveToolStrip. tp must already have a
    ''' parent panel, so this runs after AddToolstripByPosition. A missing index value converts to
    ''' 0.
    ''' </summary>
    Public Sub FinilizeToolstripPossition(ByVal reg As Microsoft.Win32.RegistryKey, ByVal tp As System.Windows.Forms.ToolStrip)
        Dim idx As Integer = reg.GetValue(tp.Name & "_index")
        tp.Parent.Controls.SetChildIndex(tp, idx)

        tp.Location = New Point(reg.GetValue(tp.Name & "_loc_x"), reg.GetValue(tp.Name & "_loc_y"))
    End Sub
    ''' <summary>
    ''' position takes the panel names written by SaveToolStrip. Any other value adds tp to no
    ''' panel, though its location is still set.
    ''' </summary>
    Public Sub AddToolstripByPosition(ByVal reg As Microsoft.Win32.RegistryKey, ByVal tp As System.Windows.Forms.ToolStrip, ByVal position As String)
        If position = "top" Then
            ToolStripContainer1.TopToolStripPanel.Controls.Add(tp)
        ElseIf position = "left" Then
            ToolStripContainer1.LeftToolStripPanel.Controls.Add(tp)
        ElseIf position = "right" Then
            ToolStripContainer1.RightToolStripPanel.Controls.Add(tp)
        ElseIf position = "bottom" Then
            ToolStripContainer1.BottomToolStripPanel.Controls.Add(tp)
        End If
        tp.Location = New Point(reg.GetValue(tp.Name & "_loc_x"), reg.GetValue(tp.Name & "_loc_y"))
    End Sub
    ''' <summary>
    ''' Each toolstrip's value under its own name is its panel, and its suffixed values hold its
    ''' location and its index within the panel. Toolstrips sharing a Name overwrite each other's
    ''' entries.
    ''' </summary>
    Public Sub SaveToolStrip()
        Dim reg As Microsoft.Win32.RegistryKey = ElectricalOMCommon.Functions.ValitadeRegistry()
        For Each tp As System.Windows.Forms.ToolStrip In ToolStripContainer1.TopToolStripPanel.Controls
            reg.SetValue(tp.Name, "top")
            reg.SetValue(tp.Name & "_loc_x", tp.Location.X)
            reg.SetValue(tp.Name & "_loc_y", tp.Location.Y)
            reg.SetValue(tp.Name & "_index", tp.Parent.Controls.IndexOf(tp))
        Next
        For Each tp As System.Windows.Forms.ToolStrip In ToolStripContainer1.LeftToolStripPanel.Controls
            reg.SetValue(tp.Name, "left")
            reg.SetValue(tp.Name & "_loc_x", tp.Location.X)
            reg.SetValue(tp.Name & "_loc_y", tp.Location.Y)
            reg.SetValue(tp.Name & "_index", tp.Parent.Controls.IndexOf(tp))
        Next
        For Each tp As System.Windows.Forms.ToolStrip In ToolStripContainer1.BottomToolStripPanel.Controls
            reg.SetValue(tp.Name, "bottom")
            reg.SetValue(tp.Name & "_loc_x", tp.Location.X)
            reg.SetValue(tp.Name & "_loc_y", tp.Location.Y)
            reg.SetValue(tp.Name & "_index", tp.Parent.Controls.IndexOf(tp))
        Next
        For Each tp As System.Windows.Forms.ToolStrip In ToolStripContainer1.RightToolStripPanel.Controls
            reg.SetValue(tp.Name, "right")
            reg.SetValue(tp.Name & "_loc_x", tp.Location.X)
            reg.SetValue(tp.Name & "_loc_y", tp.Location.Y)
            reg.SetValue(tp.Name & "_index", tp.Parent.Controls.IndexOf(tp))
        Next

        ' This is the counterpart of the True call in InitCommands and uses the same "PlanOsnaps"
        ' key.
        _DrawingCommands.SaveLoadOsnapStatus(False, "PlanOsnaps")
    End Sub

    ''' <summary>
    ''' The width in centimetres becomes metres and is split evenly across two elements. For
    ''' example, cm = 20 gives dist = 0.2 and offsets of +0.1 and -0.1.
    ''' </summary>
    Private Sub AddWallStyle(ByVal doc As MiviTro.Professional.vdObjects.vdDocument, ByVal cm As Integer, ByVal name As String)
        Dim ms As New vdMultilineStyle(doc, name)
        ms.Flags = CType(273, VdMultilineFlags)
        ms.FillColor.SystemColor = Color.LightGray
        ms.Elements.Add(New vdMultilineStyleElement())
        ms.Elements.Add(New vdMultilineStyleElement())

        Dim dist As Double = cm
        dist /= 100.0
        ms.Elements(0).Offset = dist / 2.0
        ms.Elements(1).Offset = -1.0 * dist / 2.0
        ms.Elements(0).Offset = -1.0 * ms.Elements(1).Offset

        doc.MultilineStyles.Add(ms)
    End Sub
    ''' <summary>
    ''' Builds the same two-element symmetric style as AddWallStyle; the only difference is the
    ''' Flags value.
    ''' </summary>
    Private Sub AddTrunkingStyle(ByVal doc As MiviTro.Professional.vdObjects.vdDocument, ByVal cm As Integer, ByVal name As String)
        Dim ms As New vdMultilineStyle(doc, name)
        ms.Flags = CType(272, VdMultilineFlags)
        ms.FillColor.SystemColor = Color.LightGray
        ms.Elements.Add(New vdMultilineStyleElement())
        ms.Elements.Add(New vdMultilineStyleElement())

        Dim dist As Double = cm
        dist /= 100.0
        ms.Elements(0).Offset = dist / 2.0
        ms.Elements(1).Offset = -1.0 * dist / 2.0
        ms.Elements(0).Offset = -1.0 * ms.Elements(1).Offset

        doc.MultilineStyles.Add(ms)
    End Sub

#Region "DragDrop"
    ''' <summary>
    ''' The Move effect is granted only when the data holds a ListViewItem; otherwise Effect is left
    ''' as the framework set it. underSymbolFunction is cleared on every drag entry.
    ''' </summary>
    Private Sub vdfBaseControl_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles BaseControl.DragEnter
        underSymbolFunction = False
        Try
            Dim item As System.Windows.Forms.ListViewItem = e.Data.GetData(GetType(System.Windows.Forms.ListViewItem))
            If item IsNot Nothing Then
                e.Effect = DragDropEffects.Move
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' A drop is handled in one of three ways: as a file drop, as an element or db object, or as a
    ''' ListViewItem.
    ''' </summary>
    Private Sub vdfBaseControl_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles BaseControl.DragDrop
        underSymbolFunction = False
        Dim eff = e.Effect

        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim filename = CType(e.Data.GetData(DataFormats.FileDrop), String())
            ' Only the first dropped file is examined, because both branches leave the handler. A
            ' supported extension calls ActionRemoveAll and then inserts the file at scale 1.0.
            ' Any other extension ends the handler, so dropping a.txt and b.dwg together inserts
            ' nothing.
            For i = 0 To filename.Length - 1
                Dim file = filename(i)
                If file.ToLower.EndsWith(".dxf") Or
                file.ToLower.EndsWith(".dwg") Or
                file.ToLower.EndsWith(".dgn") Or
                file.ToLower.EndsWith(".png") Or
                file.ToLower.EndsWith(".jpg") Or
                file.ToLower.EndsWith(".jpeg") Or
                file.ToLower.EndsWith(".bmp") Then
                    ActiveDoc.ActionRemoveAll(True)
                    _DrawingCommands.InsertDwgDxf(file, 1.0)
                    Exit Sub
                End If
                Return
            Next
            Return
        End If

        'element from database or from schemas
        Dim allowInsertToPlan As Boolean = False
        ' The formats are scanned in order, and the first one that leads to drawing returns from
        ' the handler.
        Dim DF_len = e.Data.GetFormats().Length
        For i As Integer = 0 To DF_len - 1
            If e.Data.GetFormats()(i).Equals("ElectricalOMCommon.element") OrElse
                e.Data.GetFormats()(i).Equals("ElectricalOMCommon.db") Then
                ' Circuits are refreshed before the dropped object is linked. Without a selected
                ' library symbol, the handler shows an error, checks ShowSymbolButton and stops
                ' after linking.
                RefreshCircuits()
                Dim obje As element
                If e.Data.GetFormats()(i).Equals("ElectricalOMCommon.element") Then
                    obje = e.Data.GetData("ElectricalOMCommon.element")
                Else
                    obje = e.Data.GetData("ElectricalOMCommon.db")
                End If
                scir.LinkCircuit(obje)
                If SymbolsLibraryControl.Block Is Nothing Then
                    MessageBox.Show("Please select a symbol first!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ShowSymbolButton.Checked = True
                    Return
                End If

                allowInsertToPlan = True
                FromTreeDragDrop = True
            End If
            ' The ListViewItem is fetched again for each format, and a failed fetch simply leaves
            ' item as Nothing.
            Dim item As System.Windows.Forms.ListViewItem = Nothing
            Try
                item = e.Data.GetData(GetType(System.Windows.Forms.ListViewItem))
            Catch ex As Exception

            End Try
            ' Either a linked element or a dragged list item leads to drawing. With no library
            ' block, Exit For ends the handler without drawing.
            If allowInsertToPlan = True Or item IsNot Nothing Then
                'this must be called for every document because it uses the active document of the symbolslibrary
                SymbolsLibraryControl.PlanControl = Me
                If SymbolsLibraryControl.Block Is Nothing Then Exit For

                DrawElectricalSymbol()

                Return
            End If
        Next
    End Sub

#End Region
    ''' <summary>
    ''' Escape resets the interaction flags and hides the command menu. The Space, Ctrl+A and
    ''' function keys are mutually exclusive branches, while the Ctrl+Z check after them runs for
    ''' every key.
    ''' </summary>
    Private Sub BaseControl_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BaseControl.KeyDown
        If e.KeyCode = Keys.Escape Then
            underSymbolFunction = False
            NoMenu = False
            ContextMenuOpened = False
            OnActionGeneral = False
            ContextMenuStripCommands.Hide()
        ElseIf e.KeyCode = Keys.Space Then
            If symbolAwait Then
                ' Multiplying by -1 flips the sign, so repeated presses alternate between a value
                ' and its negative, for example 1 and -1.
                ElectricalOMCommon.DrawingFunctions.DrawingFunctions.ACTION_BlockInOut *= -1
                ActiveDoc.Redraw(True)
            ElseIf ElectricalOMCommon.DrawingFunctions.DrawingFunctions.ACTION_UNDER_WALL Then
                ' Space cycles the wall justification: Bottom → Top, Middle → Top, Top → Bottom. After one press it
                ' only alternates between Top and Bottom.
                If ElectricalOMCommon.DrawingFunctions.DrawingFunctions.ACTION_WALL_JUSTIFICATION = VdConstMultilineJustification.Bottom Then
                    ElectricalOMCommon.DrawingFunctions.DrawingFunctions.ACTION_WALL_JUSTIFICATION = VdConstMultilineJustification.Top
                ElseIf ElectricalOMCommon.DrawingFunctions.DrawingFunctions.ACTION_WALL_JUSTIFICATION = VdConstMultilineJustification.Middle Then
                    ElectricalOMCommon.DrawingFunctions.DrawingFunctions.ACTION_WALL_JUSTIFICATION = VdConstMultilineJustification.Top
                ElseIf ElectricalOMCommon.DrawingFunctions.DrawingFunctions.ACTION_WALL_JUSTIFICATION = VdConstMultilineJustification.Top Then
                    ElectricalOMCommon.DrawingFunctions.DrawingFunctions.ACTION_WALL_JUSTIFICATION = VdConstMultilineJustification.Bottom
                End If
                ActiveDoc.Redraw(True)
            End If
        ElseIf e.KeyCode = Keys.A AndAlso e.Control Then
            ' Ctrl+A selects every model entity that is not deleted, not hidden and not on a
            ' frozen, locked or off layer. It also leaves out symbols rejected by CheckFilterDraw
            ' and inserts of blocks whose names start with "_frame_box". Undo is suspended with a
            ' push and pop pair around the whole operation.
            SelectionCustom = True
            ActiveDoc.UndoHistory.PushEnable(False)
            _DrawingCommands.ClearSelections()
            Dim sel As vdSelection = _DrawingCommands.GetGripSelection(True)
            If Not sel Is Nothing Then
                ' Events are frozen while entities are added, and the selection handler is called
                ' once afterwards instead. It is called even when sel is Nothing.
                sel.FreezeEvents = True
                For Each entdv As MiviTro.Professional.vdPrimaries.vdFigure In ActiveDoc.Model.Entities
                    If entdv.Deleted Then Continue For
                    If entdv.Layer.Frozen Then Continue For
                    If entdv.Layer.Lock Then Continue For
                    If Not entdv.Layer.On Then Continue For
                    If entdv.visibility <> vdFigure.VisibilityEnum.Visible Then Continue For

                    Dim CanSelect As Boolean = True
                    If TypeOf entdv Is CustomVDFObjects.Plan.BaseSymbol AndAlso Not CheckFilterDraw(entdv) Then
                        CanSelect = False
                    ElseIf TypeOf entdv Is vdInsert AndAlso CType(entdv, vdInsert).Block IsNot Nothing AndAlso CType(entdv, vdInsert).Block.Name.StartsWith("_frame_box") Then
                        CanSelect = False
                    End If

                    If Not CanSelect Then Continue For
                    entdv.ShowGrips = True
                    sel.Add(entdv)
                Next
                sel.FreezeEvents = False
            End If
            SelectionCustom = False
            ActiveDoc_GripSelectionModified(ActiveDoc, ActiveDoc.ActiveLayOut, sel)
            ActiveDoc.Redraw(True)
            ActiveDoc.UndoHistory.PopEnable()
        ElseIf e.KeyCode = Keys.F8 Then
            ' Ortho mode is toggled with undo recording suspended, so the toggle adds no undo
            ' entry.
            ActiveDoc.UndoHistory.PushEnable(False)
            ActiveDoc.OrthoMode = Not ActiveDoc.OrthoMode
            ActiveDoc.UndoHistory.PopEnable()
        ElseIf e.KeyCode = Keys.F11 Then
            _DrawingCommands.ToolStripButtonOsnapTrack.Checked = Not _DrawingCommands.ToolStripButtonOsnapTrack.Checked
        ElseIf e.KeyCode = Keys.F12 Then
            _DrawingCommands.ToolStripButtonSpaceGridSnap.Checked = Not _DrawingCommands.ToolStripButtonSpaceGridSnap.Checked
        ElseIf e.KeyCode = Keys.F9 Then
            DraftingModelButton.Checked = Not DraftingModelButton.Checked
        ElseIf e.KeyCode = Keys.F3 Then
            ' F3 toggles object snaps. When snaps end up off while _prev_fig_space is set, the
            ' hatch grid is also cleared.
            _DrawingCommands.SetOsnapsEnable(Not _DrawingCommands.OsnapsEnable, _prev_fig_space IsNot Nothing)
            If Not _DrawingCommands.OsnapsEnable AndAlso _prev_fig_space IsNot Nothing Then
                ClearHatchGrid()
            End If
        End If
        ' During a polyline action, Ctrl+Z sends the "U" command string to the document.
        If ((UnderPolylineAction AndAlso e.Control) And e.KeyCode = Keys.Z) Then
            ActiveDoc.PostCommandActionString(BaseControl, "U")
        End If
    End Sub


End Class
