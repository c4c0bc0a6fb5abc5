' Adds to the plan designer control a toolbar export that writes each chosen layer-tree node to
' its own DWG or DXF file, plus toolbar setup and two toggle handlers. The export fills a
' selection dialog from the layer tree and asks for a folder. For each chosen node it makes that
' node the tree's selection, copies the visible model entities of the active document into a new
' document, strips extended properties, renames layers, optionally scales, zooms and saves.
' ListControls builds the Symbols, filter and drafting toolbar items whose CheckedChanged handlers
' appear below. Both handlers ignore changes while underInit is set.
Imports MiviTro.Professional.ActionUtilities
Imports MiviTro.Professional.Actions
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.ControlCollection
Imports MiviTro.Professional.Components
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports System.IO.Compression
Imports MiviTro.Professional.vdVisualElements
Imports CustomVDFObjects.Plan
Imports MiviTro.Professional.Printing

Partial Public Class PlanDesign
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Tree selection, layout, painting, cursor and undo recording are all changed first and
    ''' restored at the end. Each output file is named from the folder, a running counter and the
    ''' node's converted name: with folder C:\Out, the second selected node and a converted title
    ''' "Ground", the DWG file is C:\Out\EOM_2_Ground.dwg.
    ''' </summary>
    Private Sub ToolStripButtonExportSelected_Click(sender As Object, e As System.EventArgs) Handles ToolStripButtonExportSelected.Click
        ' The demo check runs before any state is changed, so leaving here needs no restoring.
        If IsDemo Then
            MessageBox.Show("License restriction. Action denied.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' Set once the success path has already restored the tree. This stops the block after the
        ' Try from restoring it a second time.
        Dim tmexport As Boolean = False
        LayersTree1.SuspendLayout()
        ElectricalOMCommon.ControlSuspendLayout.SuspendPaint(LayersTree1)
        Me.Cursor = Cursors.WaitCursor
        ' Undo recording is off while nodes are reselected and documents built. The matching
        ' PopEnable near the end still runs after an error, because the outer Catch handles the
        ' error and does not rethrow it.
        Me.ActiveDoc.UndoHistory.PushEnable(False)
        ' Saved because the loop below changes SelectedNode once per exported node.
        Dim tmsn = LayersTree1.TreeView1.SelectedNode
        Try
            Dim expcount As Integer = 0
            Dim ls As New LayersSelectionForPrint
            ' Only top-level nodes are passed in, each with Nothing as the second argument.
            For Each item As TreeNode In LayersTree1.TreeView1.Nodes
                ls.Fill(item, Nothing)
            Next
            Dim fbd As New FolderBrowserDialog


            If ls.ShowDialog = Windows.Forms.DialogResult.OK Then
                If fbd.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Dim i As Integer = 0
                    ' Each node has its own Try, so a failure skips only that node. The counter i
                    ' has already been increased by then, so file numbers follow the position in
                    ' the selection, while expcount counts only successful saves.
                    For Each item In ls.LayersSelected
                        Try

                            LayersTree1.TreeView1.SelectedNode = item
                            i += 1
                            ' A new component gives an empty document for each node, and the
                            ' ExportDoc field is replaced on every pass.
                            Dim component As New vdDocumentComponent
                            ExportDoc = component.Document
                            ' Units are set to millimetres only when IsMm reports that for the
                            ' active document; otherwise the new document keeps its own default.
                            If IsMm(ActiveDoc) Then
                                ExportDoc.InsUnits = vdDocument.InsUnitsEnum.Millimeters
                            End If
                            Dim exportExt As String = "dwg"
                            ' RadioButton2 selects DXF; in every other case the file is DWG.
                            If ls.RadioButton2.Checked Then exportExt = "dxf"
                            Dim layerTitle As String = ElectricalOMCommon.Functions.convertStringToValidFileName(item.Tag.XProperties("Name"))

                            ExportDoc.FileName = fbd.SelectedPath & "\" & "EOM_" & i & "_" & layerTitle & "." & exportExt

                            ' Custom objects that are still present in the document are exploded
                            ' when it is saved.
                            ExportDoc.ExplodeCustomObjectsOnSave = True
                            For Each ent As vdFigure In ActiveDoc.Model.Entities
                                ' Entities on frozen or switched-off layers, deleted entities and
                                ' entities whose bounding box is not normal are left out.
                                If Not ent.Layer.Frozen AndAlso Not ent.Deleted AndAlso ent.Layer.On AndAlso ent.BoundingBox.IsNormal Then
                                    ' Symbols are written as their exploded pieces, and only when
                                    ' Printable; symbols that are not printable are dropped.
                                    If TypeOf ent Is BaseSymbol Then
                                        If CType(ent, BaseSymbol).Printable Then
                                            For Each el As vdFigure In ent.Explode
                                                ' Each exploded piece is attached to the export
                                                ' document before it is added to its entities.
                                                el.SetUnRegisterDocument(Me.ExportDoc)
                                                ExportDoc.Model.Entities.AddItem(el)
                                            Next
                                        End If
                                    ElseIf TypeOf ent Is PlanViewport Then
                                        ' Viewports are handled entirely by ExportViewport, which
                                        ' writes into the export document.
                                        ExportViewport(ent, ExportDoc)
                                    ElseIf TypeOf ent Is CustomVDFObjects.Schematic.SchematicContentFigure Then
                                        For Each el As vdFigure In ent.Explode
                                            el.SetUnRegisterDocument(Me.ExportDoc)
                                            ExportDoc.Model.Entities.AddItem(el)
                                        Next
                                    ElseIf TypeOf ent Is vdInsert AndAlso CType(ent, vdInsert).Block IsNot Nothing AndAlso CType(ent, vdInsert).Block.Name.StartsWith("_frame_box") Then
                                        If ent.Layer Is ActiveDoc.ActiveLayer Then

                                            ExportDoc.Model.Entities.AddItem(CType(ent, vdPrimary).Clone(ExportDoc))
                                            Dim llist As vdEntities = ent.Explode
                                            If llist IsNot Nothing Then
                                                For Each l As vdFigure In llist
                                                    If TypeOf l Is vdInsert Then
                                                        l.PenWidth = 0.0
                                                        ExportDoc.Blocks.AddItem(CType(CType(l, vdInsert).Block, vdPrimary).Clone(ExportDoc))
                                                    End If
                                                Next
                                            End If
                                        End If


                                    ElseIf TypeOf ent Is vdInsert AndAlso CType(ent, vdInsert).Block IsNot Nothing AndAlso CType(ent, vdInsert).Block.Name.StartsWith("DXF_BLOCK") Then
                                        ' Entities on visible, unfrozen layers of the external
                                        ' reference are copied and moved by the insert's ECS
                                        ' matrix, so they land where the insert placed them. The
                                        ' insert itself is not added.
                                        If CType(ent, vdInsert).Block.ExternalReference IsNot Nothing Then
                                            For Each exe As vdFigure In CType(ent, vdInsert).Block.ExternalReference.Model.Entities
                                                If Not exe.Layer.Frozen AndAlso exe.Layer.On Then
                                                    Dim cln As vdFigure = CType(exe, vdPrimary).Clone(ExportDoc)
                                                    cln.Transformby(ent.ECSMatrix)
                                                    ExportDoc.Model.Entities.AddItem(cln)
                                                End If
                                            Next
                                        End If


                                        'draw multilines
                                    ElseIf TypeOf ent Is vdMultiline Then
                                        ' A multiline style is copied the first time its name is
                                        ' met. Later multilines that use the same style find the
                                        ' copy already there.
                                        If ExportDoc.MultilineStyles.FindName(CType(ent, vdMultiline).MultilineStyle.Name) Is Nothing Then
                                            Dim mlt As vdMultilineStyle = ElectricalOMCommon.DrawingCommands.CloneMultilineStyle(ActiveDoc.MultilineStyles.FindName(CType(ent, vdMultiline).MultilineStyle.Name), ExportDoc)
                                            ExportDoc.MultilineStyles.Add(mlt)
                                        End If
                                        Dim mline As vdMultiline = CType(ent, vdPrimary).Clone(ExportDoc)
                                        ExportDoc.Model.Entities.AddItem(mline)
                                    ElseIf TypeOf ent Is vdPolyhatch Then
                                        ' A hatch is exploded. Any polyhatch among the pieces is
                                        ' exploded again, and each of its parts takes a clone of
                                        ' that polyhatch's pen colour before it is copied.
                                        For Each hatchlist As vdFigure In ent.Explode
                                            If TypeOf hatchlist Is vdPolyhatch Then
                                                For Each hatch As vdFigure In hatchlist.Explode
                                                    hatch.PenColor = hatchlist.PenColor.Clone
                                                    ExportDoc.Model.Entities.AddItem(CType(hatch, vdPrimary).Clone(ExportDoc))
                                                Next
                                            Else
                                                ExportDoc.Model.Entities.AddItem(CType(hatchlist, vdPrimary).Clone(ExportDoc))
                                            End If
                                        Next
                                        'else if hatch at drafting model, larger on screen
                                    ElseIf TypeOf ent Is vdPolyline AndAlso CType(ent, vdPrimary).XProperties("Space") IsNot Nothing AndAlso CType(ent, vdPrimary).XProperties("GridMode") IsNot Nothing AndAlso CType(ent, vdPrimary).XProperties("GridMode") = True AndAlso CType(ent, vdPolyline).HatchProperties IsNot Nothing Then
                                        Dim hatch As vdPrimary = CType(ent, vdPrimary).Clone(ExportDoc)
                                        CType(hatch, vdPolyline).HatchProperties.FillBkColor = New vdColor(CType(193, vdColor.ColorType))
                                        CType(hatch, vdPolyline).HatchProperties.FillColor = New vdColor(vdColor.ColorType.ByLayer)
                                        CType(hatch, vdPolyline).HatchProperties.Solid2dTransparency = 255
                                        CType(hatch, vdPolyline).HatchProperties.FillBkColor.AlphaBlending = 0
                                        CType(hatch, vdPolyline).HatchProperties.FillColor.AlphaBlending = 255
                                        ExportDoc.Model.Entities.AddItem(hatch)
                                    Else
                                        ' After cloning, a dimension's text height is copied from
                                        ' the source so that it keeps the same value.
                                        Dim clonedEnt As vdPrimary = CType(ent, vdPrimary).Clone(ExportDoc)
                                        If TypeOf clonedEnt Is vdDimension Then CType(clonedEnt, vdDimension).TextHeight = CType(ent, vdDimension).TextHeight
                                        ExportDoc.Model.Entities.AddItem(clonedEnt)
                                    End If
                                End If
                            Next
                            For Each imgdf As vdImageDef In ExportDoc.Images
                                Try
                                    ' Only the first image definition that points at the
                                    ' application's own PNG under ApplicationData is marked
                                    ' deleted. An error while checking one image is ignored and
                                    ' the loop moves on to the next.
                                    If imgdf.FileName = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "GARVAVIK Ltd", "ElectricalOM", "ElectricalOM.png") Then imgdf.Deleted = True : Exit For
                                Catch ex As Exception

                                End Try

                            Next
                            ' Extended properties are removed from blocks, layers and entities, so
                            ' none of the application's attached data is written to the file.
                            For Each bl As vdBlock In ExportDoc.Blocks
                                bl.XProperties.RemoveAll()
                            Next
                            For Each lyr As vdLayer In ExportDoc.Layers
                                lyr.Lock = False
                                lyr.XProperties.RemoveAll()
                                ' Every layer except "0" gets "_" plus a value from getGUID(True)
                                ' appended to its name, so "Walls" becomes "Walls_" followed by
                                ' that value. Layers are also unlocked.
                                If Not lyr.Name = "0" Then lyr.Name &= "_" & ElectricalOMCommon.Functions.getGUID(True)
                            Next
                            For Each ent As vdFigure In ExportDoc.Model.Entities
                                ent.XProperties.RemoveAll()
                            Next

                            'scale drawing
                            If ls.CheckBoxScale.Checked Then
                                ' Scaling applies only when the box is checked and the factor is
                                ' not 1. The matrix scales X and Y by the factor and leaves Z
                                ' unchanged: with a factor of 2, a point at (10, 5) moves to (20,
                                ' 10).
                                If ls.NumericUpDownScale.Value <> 1 Then
                                    Dim scal As New vdSelection("sc")
                                    For Each ent As vdFigure In ExportDoc.Model.Entities
                                        scal.Add(ent)
                                    Next
                                    Dim scaleentered As Double = Convert.ToDouble(ls.NumericUpDownScale.Value)

                                    Dim mat As New MiviTro.Geometry.Matrix
                                    mat.ScaleMatrix(scaleentered, scaleentered, 1)
                                    scal.Transformby(mat)
                                End If
                            End If

                            ' The view is fitted to the finished content before saving.
                            ExportDoc.ZoomExtents()

                            ' SaveEx reports success as a Boolean, and only a successful save is
                            ' counted.
                            If vdCommandAction.SaveEx(ExportDoc) Then expcount += 1
                        Catch ex As Exception

                        End Try
                    Next

                    ' The success path restores the saved selection, layout and painting before
                    ' the completion message is shown.
                    tmexport = True
                    LayersTree1.TreeView1.SelectedNode = tmsn
                    LayersTree1.ResumeLayout()
                    ElectricalOMCommon.ControlSuspendLayout.ResumePaint(LayersTree1, True)
                    MessageBox.Show("Export completed: " & CType(expcount, String), "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
            fbd.Dispose()
            ls.Dispose()

        Catch ex As Exception
            MessageBox.Show("Export error " & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Reached after a cancelled dialog or an error. It restores the tree and also resumes
        ' layout and painting on _DrawingCommands.
        If Not tmexport Then
            LayersTree1.TreeView1.SelectedNode = tmsn
            LayersTree1.ResumeLayout()
            ElectricalOMCommon.ControlSuspendLayout.ResumePaint(LayersTree1, True)
            _DrawingCommands.ResumeLayout()
            ElectricalOMCommon.ControlSuspendLayout.ResumePaint(_DrawingCommands, True)
        End If
        Me.ActiveDoc.UndoHistory.PopEnable()
        Me.Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' Turns on the status bar, command line and both scroll bars, and hides the layout tabs and
    ''' the property grid.
    ''' </summary>
    Public Sub setFrameOptions()
        'Frame and Layout Options
        VdFramedControl1.SetLayoutStyle(vdControls.vdFramedControl.LayoutStyle.StatusBar, True)
        VdFramedControl1.SetLayoutStyle(vdControls.vdFramedControl.LayoutStyle.CommandLine, True)
        VdFramedControl1.SetLayoutStyle(vdControls.vdFramedControl.LayoutStyle.LayoutTab, False)
        VdFramedControl1.SetLayoutStyle(vdControls.vdFramedControl.LayoutStyle.PropertyGrid, False)
        VdFramedControl1.SetLayoutStyle(vdControls.vdFramedControl.LayoutStyle.HorizodalScroll, True)
        VdFramedControl1.SetLayoutStyle(vdControls.vdFramedControl.LayoutStyle.VericalScroll, True)
    End Sub

    Private Sub SplitContainer5_SplitterMoved(sender As Object, e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer5.SplitterMoved
        ' The frame layout is applied again every time the splitter moves.
        setFrameOptions()
    End Sub
    ''' <summary>
    ''' Searches the child controls depth first and does not enter property grids. At a ToolStrip it
    ''' adds the custom items and then exits. Exit Sub ends only the current call, so callers higher
    ''' in the recursion keep looping over their remaining children.
    ''' </summary>
    Public Sub ListControls(ByVal c As Control)
        For Each cc As Control In c.Controls
            If TypeOf cc Is ToolStrip Then
                Dim ts1 As ToolStrip = cc
                Dim tst As New ToolStripSeparator
                ts1.Items.Add(tst)
                DraftingModelButton = New ToolStripButton("Drafting OFF", My.Resources.pencil16)
                DraftingModelButton.ImageScaling = ToolStripItemImageScaling.None
                DraftingModelButton.Margin = New Padding(4, 1, 0, 2)
                DraftingModelButton.ToolTipText = "Show length and angle when drawing lines"
                DraftingModelButton.CheckOnClick = True
                ts1.Items.Add(DraftingModelButton)
                DraftingModelSettingsButton = New ToolStripButton("Drafting Settings...")
                DraftingModelSettingsButton.Visible = False
                ts1.Items.Add(DraftingModelSettingsButton)
                Dim tst23 As New ToolStripSeparator
                ts1.Items.Insert(0, tst23)
                ShowSymbolButton = New ToolStripButton("Symbols", My.Resources.electrical_symbol)
                ShowSymbolButton.Checked = True
                ShowSymbolButton.CheckOnClick = True
                ' The two inserts at index 0 leave ShowSymbolButton first, followed by the
                ' separator and then the original items.
                ts1.Items.Insert(0, ShowSymbolButton)

                Dim tst45 As New ToolStripSeparator
                ts1.Items.Insert(2, tst45)
                Dim lbltstf As New ToolStripLabel("Filter symbols")
                ' The label and separator inserted at index 2, followed by the combo box at index
                ' 3, give this order: Symbols, separator, label, combo box, separator, original
                ' items.
                ts1.Items.Insert(2, lbltstf)
                ToolStripComboBoxFilters = New ElectricalOMCommon.ComboboxNoScrollToolStrip
                'Add items to the comboBox
                ToolStripComboBoxFilters.DropDownStyle = ComboBoxStyle.DropDownList
                ToolStripComboBoxFilters.Items.Add("No filters")
                ToolStripComboBoxFilters.Items.Add("Selected circuit with distribution")
                ToolStripComboBoxFilters.Items.Add("Selected circuit in active page")
                ToolStripComboBoxFilters.Items.Add("Printed only")
                ToolStripComboBoxFilters.Items.Add("Non-printed")
                ToolStripComboBoxFilters.Items.Add("Assigned only")
                ToolStripComboBoxFilters.Items.Add("Non-assigned")
                ' Index 0 starts the filter at "No filters".
                ToolStripComboBoxFilters.SelectedIndex = 0
                ts1.Items.Insert(3, ToolStripComboBoxFilters)

                ' AutoSize must be off for the fixed width of 200 to take effect.
                ToolStripComboBoxFilters.AutoSize = False
                ToolStripComboBoxFilters.Width = 200
                ToolStripComboBoxFilters.DropDownWidth = 200


                ' All buttons, labels and combo boxes get the same small font, including the items
                ' that were already on the strip. Any label whose text ends with "Display" is
                ' cleared.
                For Each item As ToolStripItem In ts1.Items
                    If TypeOf item Is ToolStripButton Then
                        CType(item, ToolStripButton).Font = New Font("Microsoft Sans Serif", 8)

                    ElseIf TypeOf item Is ToolStripLabel Then
                        CType(item, ToolStripLabel).Font = New Font("Microsoft Sans Serif", 8)
                        If CType(item, ToolStripLabel).Text.EndsWith("Display") Then CType(item, ToolStripLabel).Text = ""
                    ElseIf TypeOf item Is ToolStripComboBox Then
                        CType(item, ToolStripComboBox).Font = New Font("Microsoft Sans Serif", 8)
                    End If
                Next
                Exit Sub
            End If
            If Not (TypeOf cc Is vdPropertyGrid.vdPropertyGrid) Then
                ListControls(cc)
            End If
        Next
    End Sub

    Private Sub ShowSymbolButton_CheckedChanged(sender As Object, e As System.EventArgs) Handles ShowSymbolButton.CheckedChanged
        If underInit Then Exit Sub
        ' The symbol panel is collapsed whenever the button is unchecked. Because the button
        ' starts checked, the panel starts visible.
        SplitContainer5.Panel2Collapsed = Not ShowSymbolButton.Checked
    End Sub

    ''' <summary>
    ''' Turns polar tracking on the active document on or off to match the button, with undo
    ''' recording suspended while the settings change.
    ''' </summary>
    Private Sub DraftingModelButton_CheckedChanged(sender As Object, e As System.EventArgs) Handles DraftingModelButton.CheckedChanged
        If underInit Then Exit Sub
        DraftingModelButton.Text = If(DraftingModelButton.Checked = True, "Drafting ON", "Drafting OFF")
        Me.ActiveDoc.UndoHistory.PushEnable(False)
        Me.ActiveDoc.PolarTrack = DraftingModelButton.Checked
        ' The track angle is set to 1 degree only the first time. The Tag marks that this has been
        ' done, so later toggles do not reset the angle.
        If DraftingModelButton.Tag Is Nothing Then
            Me.ActiveDoc.PolarTrackAngle = Globals.DegreesToRadians(1.0)
            DraftingModelButton.Tag = 1
        End If
        Me.ActiveDoc.PolarTrackLock = True
        Me.ActiveDoc.PolarTrackActionFlag = PolarTrackActionFlags.None
        Me.ActiveDoc.UndoHistory.PopEnable()
        ' The settings button is shown only while drafting is on.
        DraftingModelSettingsButton.Visible = DraftingModelButton.Checked
    End Sub
End Class
