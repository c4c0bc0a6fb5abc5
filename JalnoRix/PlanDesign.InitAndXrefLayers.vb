' Sets up the plan-design control and the drawing-library helpers around it. Init configures the
' framed drawing control, its document defaults, the symbol library, the property panels, the
' layers tree and the toolstrips, keeping undo recording disabled until the end. The
' multiline-style methods move styles between the active document and the library file at
' Library._multi_line, or build a default style set when that file is missing. The Xref methods
' find inserts whose block name starts with "DXF_BLOCK_" and pass each one to ReferenceFigure to
' apply layer visibility and/or colour. InitToolStrips takes three toolstrips out of the
' drawing-commands control and places them either at positions saved in the registry or in a
' default arrangement.
Imports System.ComponentModel

Imports ElectricalOMCommon.DrawingCommands
Imports ElectricalOMCommon.DrawingFunctions.DrawingFunctions


Imports System.Runtime.CompilerServices
Imports System.IO
Imports System.Threading
Imports ElectricalOMCommon
Imports MiviTro.Professional.vdObjects
Partial Public Class PlanDesign
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' One-time setup of the control. main is late-bound and must expose FromOpen: when it is
    ''' False, a fresh layer tree with Floor and Electrical layers is built and new-plan units are
    ''' applied, otherwise both steps are skipped. underInit stays True while the document, panels,
    ''' commands and toolstrips are built, and is cleared once the settings and units buttons exist.
    ''' </summary>
    Public Sub Init(ByVal main As Object, ByVal ReportViewer As Object)

        ' This is a shared property, so cross-thread checks are turned off for every Windows Forms
        ' control in the process, not only this one.
        System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = False
        underInit = True
        _main = main
        _ReportViewer = ReportViewer
        SymbolsLibrary = New ElectricalOMCommon.SymbolsLibrary
        SymbolsLibrary.SymbolsLibraryControl1.BuilderSelector = SymbolsLibrary

        SymbolsLibrary.SymbolsLibraryControl1.PlanControl = Me


        SymbolsLibrary.SymbolsLibraryControl1.ContextMenuStrip1.Visible = False
        SymbolsLibrary.SymbolsLibraryControl1.GroupBoxInsertionSettings.Visible = False
        ' Clearing the combo first makes its items exactly the category list, with no leftovers
        ' from the designer or an earlier call.
        SymbolsLibrary.SymbolsLibraryControl1.ComboBox1.Items.Clear()
        For Each category As String In ElectricalOMCommon.SymbolsLibraryControlPlanTAB.categories
            SymbolsLibrary.SymbolsLibraryControl1.ComboBox1.Items.Add(category)
        Next

        setFrameOptions()

        VdFramedControl1.ShowMenu(False)
        VdFramedControl1.SetStatusBarOption(vdControls.vdFramedControl.StatusBarOptions.All, False)
        VdFramedControl1.SetStatusBarOption(vdControls.vdFramedControl.StatusBarOptions.OrthoButton, True)
        ListControls(VdFramedControl1)
        VdFramedControl1.CommandLine.Height = 20
        VdFramedControl1.CommandLine.MaxNumberOfCommandsShown = 3
        CommandLine = VdFramedControl1.CommandLine
        ' The splitter is changed only when the command line's grandparent really is a
        ' SplitContainer. Fixing it and narrowing it to 1 pixel keeps the 20-pixel command-line
        ' height set above from being dragged.
        If Not CommandLine.Parent Is Nothing AndAlso Not CommandLine.Parent.Parent Is Nothing AndAlso TypeOf CommandLine.Parent.Parent Is System.Windows.Forms.SplitContainer Then
            Dim sc = CType(VdFramedControl1.CommandLine.Parent.Parent, System.Windows.Forms.SplitContainer)
            CType(CommandLine.Parent.Parent, System.Windows.Forms.SplitContainer).IsSplitterFixed = True
            CType(CommandLine.Parent.Parent, System.Windows.Forms.SplitContainer).SplitterWidth = 1
            CType(CommandLine.Parent.Parent, System.Windows.Forms.SplitContainer).BorderStyle = BorderStyle.FixedSingle
        End If

        VdFramedControl1.SetLayoutStyle(vdControls.vdFramedControl.LayoutStyle.PropertyGrid, False)


        BaseControl = VdFramedControl1.BaseControl
        ' Turns off undo recording for everything Init changes in the document. It is paired with
        ' PopEnable at the end of the method, so none of these setup assignments become undoable
        ' steps.
        Me.vdfBaseControl.ActiveDocument.UndoHistory.PushEnable(False)
        Me.vdfBaseControl.ActiveDocument.ShowUCSAxis = False

        Me.ActiveDoc = Me.vdfBaseControl.ActiveDocument


        Me.ApplyFastDrawing()


        Me.ActiveDoc.GroupGrips = vdDocument.GroupGripsEnum.AllEntities


        Me.ActiveDoc.FreezeGridEvents = False
        Me.ActiveDoc.ActivePenWidth = 0
        ActiveDoc.CloudDistance = 0.25
        ActiveDoc.GridMeasure.GridColor.SystemColor = Drawing.Color.DimGray
        ActiveDoc.GridMeasure.TextColor.SystemColor = Drawing.Color.DimGray

        ' Any value that SetActiveDocDefaults sets for the grid, snap or osnap properties is
        ' overwritten by the assignments that follow, because they run after it.
        SetActiveDocDefaults(ActiveDoc, ModuleParentEnum.Plan)
        Me.ActiveDoc.GridMeasure.LineWeightMinor = MiviTro.Professional.Constants.VdConstLineWeight.LW_0
        Me.ActiveDoc.GridMeasure.LineWeight = MiviTro.Professional.Constants.VdConstLineWeight.LW_0
        Me.ActiveDoc.GridMeasure.DisplayText = False
        Me.ActiveDoc.GridMeasure.MinGridLineDistance = 5
        Me.ActiveDoc.GridMeasure.Visible = False
        Me.ActiveDoc.SnapSpaceX = 0.1
        Me.ActiveDoc.SnapSpaceY = 0.1
        Me.ActiveDoc.SnapMode = False
        Me.ActiveDoc.GlobalRenderProperties.EnableMiddleGripForPolylines = True
        Me.ActiveDoc.GlobalRenderProperties.EnableMiddleGripForLines = True
        Me.ActiveDoc.OsnapDialogKey = Nothing
        Me.ActiveDoc.OrbitActionKey = Int32.MaxValue
        Me.ActiveDoc.EnableActiveLayerFrozen = True
        Me.ActiveDoc.EnableAutoFocus = True
        ActiveDoc.GlobalRenderProperties.SelectionPreview = MiviTro.Render.vdRenderGlobalProperties.SelectionPreviewFlags.ON
        ActiveDoc.GlobalRenderProperties.SelectionPreviewBreakDrawTime = 40

        ActiveDoc.GlobalRenderProperties.ShowGripsOnActions = True
        Me.ActiveDoc.FilletRadius = 0.1
        Me.ActiveDoc.OsnapModePreserve = True
        Me.ActiveDoc.osnapMode = MiviTro.Geometry.OsnapMode.None

        ElectricalOMCommon.Library._initialize_symbols(Me.vdfBaseControl.ActiveDocument, False, True, False)

        Me._DrawingCommands.ToolStripButtonExplode.Visible = True
        Me._DrawingCommands.ToolStripButtonArea.Visible = True
        Me._DrawingCommands.ToolStripButtonDistance.Visible = True
        Me._DrawingCommands.ToolStripButtonLeader.Visible = True
        Me._DrawingCommands.ToolStripButtonDimAngular.Visible = True
        Me._DrawingCommands.ToolStripButtonDimensionAlighned.Visible = True
        Me._DrawingCommands.ToolStripButtonDimStyle.Visible = True

        Me._DrawingCommands.ToolStripButtonOrthoMode.Visible = False
        ' Only the first dimension style is checked, and its text height becomes 0.2 only when it
        ' is named "STANDARD". Any other first style, or an empty collection, is left alone.
        If Me.ActiveDoc.DimStyles.Count > 0 AndAlso ActiveDoc.DimStyles(0).Name = "STANDARD" Then
            ActiveDoc.DimStyles(0).TextHeight = 0.2
        End If


        Me._DrawingCommands.ToolStripButtonLeader.Visible = True
        Me._DrawingCommands.ToolStripButtonBoundingBox.Visible = False
        _DrawingCommands.ToolStripButtonBackround.Visible = False

        ActiveDoc.MirrorText = False

        Me._DrawingCommands.Dock = DockStyle.Fill
        Dim CustomItems As New List(Of ToolStripItem)

        ' The plan reference is assigned before Init so that the library control can reach this
        ' plan while it initialises. It is then docked to fill Panel2.
        SymbolsLibraryControl.PlanControl = Me
        SymbolsLibraryControl.Init()
        Me.SplitContainer5.Panel2.Controls.Add(Me.SymbolsLibraryControl)
        Me.SymbolsLibraryControl.Dock = DockStyle.Fill

        AddArrowBlock() '--> add arrow for grips
        setCustomVDFSupportPath()
        Me.ActiveDoc.Groups.IgnoreGroups = True
        Me.ActiveDoc.Groups.SupportUndoWrite = False
        ActiveDoc.FreezeEntityDrawEvents.Push(False)
        Me.InsertProperties = New SymbolInsertProperties(Me)
        Me.ArrayProperties = New SymbolArrayProperties(Me)
        Me.sgen = New SymbolGeneralProperties(Me)
        Me.WiringProperties = New WiringProperties(Me)
        Me.scir = New SymbolCircuitProperties(Me)
        ' grou and scir.SymbolMeasurement1 refer to the same object after this line, so a change
        ' made through either field is seen by both.
        Me.grou = Me.scir.SymbolMeasurement1

        Me.LayersTree1.Plan = Me

        ' For a new plan, the tree is bound to the document, and a gray "Floor" layer and a red
        ' "Electrical" layer are created. The floor layer's name is passed when the electrical
        ' layer is added, and RebuildTree refreshes the display afterwards.
        If Not main.FromOpen Then
            LayersTree1.init(Me.ActiveDoc)
            Dim mL = LayersTree1.AddFloorLayer(New vdColor(Drawing.Color.Gray), "Floor")
            LayersTree1.AddElectricalLayer(mL.Name, New vdColor(Drawing.Color.Red), "Electrical", -1)
            LayersTree1.RebuildTree()
        End If


        ' Layer "0" is unlocked for both new and opened plans.
        Me.ActiveDoc.Layers.FindName("0").Lock = False

        Me.SplitContainerElectricalTools.Panel2Collapsed = True
        Me.InitProperties({Me.scir}, True)

        Me.InitCommands(Nothing)
        Me.InitToolStrips()
        Me.AddPlanSettingsButton()
        Me.AddUnitsStatusButton()


        Me.underInit = False

        Me.PropertyGrid.UseGroupItems = True
        Me.TabPageProperties.Controls.Add(Me.PropertyGrid)
        Me.removePg()
        ' Any failure while loading the saved "PlanDesign" palette options is swallowed, so Init
        ' carries on with the defaults already set above.
        Try
            ElectricalOMCommon.PaletteOptions.LoadOptions(Me.ActiveDoc, "PlanDesign")
        Catch ex As Exception
        End Try

        ' Both layer combos are owner-drawn through the same DrawItem handler, so the move and
        ' copy lists look alike.
        Me.ToolStripComboBoxMoveToLayer.ComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        AddHandler Me.ToolStripComboBoxMoveToLayer.ComboBox.DrawItem, AddressOf ToolStripComboBoxMoveToLayer_DrawItem
        Me.ToolStripComboBoxCopyToLayer.ComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        AddHandler Me.ToolStripComboBoxCopyToLayer.ComboBox.DrawItem, AddressOf ToolStripComboBoxMoveToLayer_DrawItem

        ' The default code page for drawing text is set to the ansi_1253 constant.
        ActiveDoc.FileProperties.DefaultDrawingCodePage = MiviTro.Render.grTextStyle.VdConstCodePage.ansi_1253
        ' Units are applied only for a new plan. An opened plan keeps whatever units its document
        ' already holds.
        If Not main.FromOpen Then
            Me.ApplyUnitsForNewPlan()
        End If
        ' Restores the undo-enable state pushed at the start of Init. Undo recording therefore
        ' resumes only after all the setup above.
        Me.ActiveDoc.UndoHistory.PopEnable()

    End Sub

    ''' <summary>
    ''' Exports to the library: the library file is opened, a clone of each active-document
    ''' multiline style whose name is not yet in it is added, the file is saved back and the number
    ''' added is shown. Styles already in the library with the same name are never overwritten. If
    ''' the file does not exist, nothing is done and no message appears.
    ''' </summary>
    Private Sub ToolStripButtonMultiLineStyleImport_Click(sender As Object, e As EventArgs) Handles ToolStripButtonMultiLineStyleImport.Click

        If File.Exists(ElectricalOMCommon.Library._multi_line) Then
            Dim doc = New MiviTro.Professional.Components.vdDocumentComponent
            doc.Document.Open(ElectricalOMCommon.Library._multi_line)
            Dim count As Integer = 0
            For Each m As MiviTro.Professional.vdPrimaries.vdMultilineStyle In ActiveDoc.MultilineStyles
                If doc.Document.MultilineStyles.FindName(m.Name) Is Nothing Then
                    Dim newMspace = ElectricalOMCommon.DrawingCommands.CloneMultilineStyle(m, doc.Document)
                    doc.Document.MultilineStyles.Add(newMspace)
                    count += 1
                End If
            Next
            doc.Document.SaveAs(ElectricalOMCommon.Library._multi_line)
            System.Windows.Forms.MessageBox.Show("Added: " & count & " Multiline styles into the library", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    ''' <summary>
    ''' Imports from the library. When the file exists, its active style replaces any same-named
    ''' style in the active document and becomes the active style, and every other library style
    ''' also replaces its namesake. On a name clash the library wins, which is the opposite of the
    ''' export, which never overwrites. When the file is missing, a default library is built and
    ''' saved instead, and the active document is not changed.
    ''' </summary>
    Public Sub SetMultiLineStyles()
        If File.Exists(ElectricalOMCommon.Library._multi_line) Then
            Dim src = New MiviTro.Professional.Components.vdDocumentComponent
            src.Document.Open(ElectricalOMCommon.Library._multi_line)
            If ActiveDoc.MultilineStyles.FindName(src.Document.ActiveMultiLineStyle.Name) IsNot Nothing Then
                ActiveDoc.MultilineStyles.RemoveItem(ActiveDoc.MultilineStyles.FindName(src.Document.ActiveMultiLineStyle.Name))
            End If
            Dim newMspace = ElectricalOMCommon.DrawingCommands.CloneMultilineStyle(src.Document.ActiveMultiLineStyle, ActiveDoc)
            ActiveDoc.MultilineStyles.Add(newMspace)
            ActiveDoc.ActiveMultiLineStyle = newMspace
            For Each m As MiviTro.Professional.vdPrimaries.vdMultilineStyle In src.Document.MultilineStyles
                ' The library's active style was already cloned and made active above. Without
                ' this skip, FindName would find that new clone and remove it, leaving the active
                ' style pointing at a removed item.
                If m.Name = src.Document.ActiveMultiLineStyle.Name Then Continue For
                If ActiveDoc.MultilineStyles.FindName(m.Name) IsNot Nothing Then
                    ActiveDoc.MultilineStyles.RemoveItem(ActiveDoc.MultilineStyles.FindName(m.Name))
                End If
                Dim mspace = ElectricalOMCommon.DrawingCommands.CloneMultilineStyle(m, ActiveDoc)
                ActiveDoc.MultilineStyles.Add(mspace)
            Next
        Else
            Dim src = New MiviTro.Professional.Components.vdDocumentComponent
            ' Six wall styles and six trunking styles are created. Trunking names are ten times
            ' the numeric argument, so AddTrunkingStyle with 5 gives "T50", and wall names match
            ' the argument, so 5 gives "W5".
            AddWallStyle(src.Document, 5, "W5")
            AddWallStyle(src.Document, 10, "W10")
            AddWallStyle(src.Document, 20, "W20")
            AddWallStyle(src.Document, 30, "W30")
            AddWallStyle(src.Document, 40, "W40")
            AddWallStyle(src.Document, 50, "W50")
            AddTrunkingStyle(src.Document, 5, "T50")
            AddTrunkingStyle(src.Document, 10, "T100")
            AddTrunkingStyle(src.Document, 20, "T200")
            AddTrunkingStyle(src.Document, 30, "T300")
            AddTrunkingStyle(src.Document, 40, "T400")
            AddTrunkingStyle(src.Document, 50, "T500")
            src.Document.SaveAs(ElectricalOMCommon.Library._multi_line)
        End If
    End Sub

    ''' <summary>
    ''' Makes sure the executable's folder, with a trailing backslash, is in the document's
    ''' semicolon-separated SupportPath. If the path is empty it becomes that folder alone. If it is
    ''' "X" it becomes "X;" plus the folder. If the folder already appears anywhere as a substring,
    ''' nothing changes.
    ''' </summary>
    Public Sub setCustomVDFSupportPath(Optional updateDocument As Boolean = True)
        Dim pathString As String = System.IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath) & "\"
        If VdFramedControl1.BaseControl.ActiveDocument.SupportPath Is Nothing OrElse VdFramedControl1.BaseControl.ActiveDocument.SupportPath.Length = 0 Then
            VdFramedControl1.BaseControl.ActiveDocument.SupportPath = pathString
        ElseIf Not VdFramedControl1.BaseControl.ActiveDocument.SupportPath.Contains(pathString) Then
            If Not VdFramedControl1.BaseControl.ActiveDocument.SupportPath.EndsWith(";") Then VdFramedControl1.BaseControl.ActiveDocument.SupportPath &= ";"
            VdFramedControl1.BaseControl.ActiveDocument.SupportPath &= pathString
        End If
        ' Passing False skips the document Update, so a caller can batch several changes before
        ' refreshing.
        If updateDocument Then VdFramedControl1.BaseControl.ActiveDocument.Update()
    End Sub

    ''' <summary>
    ''' Only inserts whose block name starts with "DXF_BLOCK_" are treated as references. A Nothing
    ''' argument fails the TypeOf test and is ignored. The redraw still happens when requested, even
    ''' if nothing was changed.
    ''' </summary>
    Public Sub SetXrefLayersVisibility(f As MiviTro.Professional.vdFigures.vdInsert, Optional redraw As Boolean = True)
        If TypeOf f Is MiviTro.Professional.vdFigures.vdInsert AndAlso f.Block.Name.StartsWith("DXF_BLOCK_") Then
            Dim r = New ReferenceFigure(f)
            r.SetLayersVisibility()
        End If
        If redraw Then
            Me.ActiveDoc.Redraw(True)
        End If
    End Sub
    Public Sub SetXrefLayersColor(f As MiviTro.Professional.vdFigures.vdInsert, Optional redraw As Boolean = True)
        If TypeOf f Is MiviTro.Professional.vdFigures.vdInsert AndAlso f.Block.Name.StartsWith("DXF_BLOCK_") Then
            Dim r = New ReferenceFigure(f)
            r.SetLayersColor()
        End If
        If redraw Then
            Me.ActiveDoc.Redraw(True)
        End If
    End Sub
    ''' <summary>
    ''' This overload scans every entity in model space and redraws once after the loop, not once
    ''' per insert.
    ''' </summary>
    Public Sub SetXrefLayersVisibility(Optional redraw As Boolean = True)
        For Each f As MiviTro.Professional.vdPrimaries.vdFigure In Me.ActiveDoc.Model.Entities
            If TypeOf f Is MiviTro.Professional.vdFigures.vdInsert AndAlso CType(f, MiviTro.Professional.vdFigures.vdInsert).Block.Name.StartsWith("DXF_BLOCK_") Then
                Dim r = New ReferenceFigure(f)
                r.SetLayersVisibility()
            End If
        Next
        If redraw Then
            Me.ActiveDoc.Redraw(True)
        End If
    End Sub
    Public Sub SetXrefLayersColor(Optional redraw As Boolean = True)
        For Each f As MiviTro.Professional.vdPrimaries.vdFigure In Me.ActiveDoc.Model.Entities
            If TypeOf f Is MiviTro.Professional.vdFigures.vdInsert AndAlso CType(f, MiviTro.Professional.vdFigures.vdInsert).Block.Name.StartsWith("DXF_BLOCK_") Then
                Dim r = New ReferenceFigure(f)
                r.SetLayersColor()
            End If
        Next
        If redraw Then
            Me.ActiveDoc.Redraw(True)
        End If
    End Sub
    ''' <summary>
    ''' Does both passes in one scan: visibility is applied before colour for each reference insert,
    ''' followed by a single optional redraw.
    ''' </summary>
    Public Sub SetXrefLayersVisibilityAndColour(Optional redraw As Boolean = True)
        For Each f As MiviTro.Professional.vdPrimaries.vdFigure In Me.ActiveDoc.Model.Entities
            If TypeOf f Is MiviTro.Professional.vdFigures.vdInsert AndAlso CType(f, MiviTro.Professional.vdFigures.vdInsert).Block.Name.StartsWith("DXF_BLOCK_") Then
                Dim r = New ReferenceFigure(f)
                r.SetLayersVisibility()
                r.SetLayersColor()
            End If
        Next
        If redraw Then
            Me.ActiveDoc.Redraw(True)
        End If
    End Sub

    ''' <summary>
    ''' Any exception anywhere in the layout is swallowed, so a broken registry entry or a missing
    ''' control leaves the toolstrips wherever they ended up instead of stopping the caller.
    ''' </summary>
    Public Sub InitToolStrips()
        Try
            ' regkey is used below without a Nothing check. If ValitadeRegistry returns Nothing,
            ' the outer Catch ends the method after the toolstrips have been detached.
            Dim regkey = ElectricalOMCommon.Functions.ValitadeRegistry()
            Me._DrawingCommands.ToolStripEditActions.GripStyle = ToolStripGripStyle.Visible
            Me._DrawingCommands.ToolStripEditActions.Stretch = False
            Me._DrawingCommands.ToolStripEditActions.LayoutStyle = ToolStripLayoutStyle.StackWithOverflow
            ' Each strip is taken out of the drawing-commands control so that it can be
            ' re-parented into ToolStripContainer1's panels below.
            Me._DrawingCommands.Controls.Remove(Me._DrawingCommands.ToolStripEditActions)

            Me._DrawingCommands.ToolStripLayers.LayoutStyle = ToolStripLayoutStyle.StackWithOverflow
            Me._DrawingCommands.ToolStripLayers.GripStyle = ToolStripGripStyle.Visible
            Me._DrawingCommands.ToolStripLayers.Stretch = False
            Me._DrawingCommands.Controls.Remove(Me._DrawingCommands.ToolStripLayers)

            Me._DrawingCommands.ToolStripOtherActions.LayoutStyle = ToolStripLayoutStyle.StackWithOverflow
            Me._DrawingCommands.ToolStripOtherActions.Stretch = False
            Me._DrawingCommands.ToolStripOtherActions.GripStyle = ToolStripGripStyle.Visible
            Me._DrawingCommands.Controls.Remove(Me._DrawingCommands.ToolStripOtherActions)

            Me._DrawingCommands.ToolStripButtonXRef.DisplayStyle = ToolStripItemDisplayStyle.Image
            Me._DrawingCommands.ToolStripButtonXRefBind.DisplayStyle = ToolStripItemDisplayStyle.Image
            Me._DrawingCommands.ToolStripButtonXrefSettings.DisplayStyle = ToolStripItemDisplayStyle.Image

            Me._DrawingCommands.ToolStripOtherActions.Items.Remove(Me._DrawingCommands.ToolStripButtonXRef)
            ' Inserting at 0, 1 and 2 puts XRef, Bind and Settings at the front of
            ' ToolStripBuildingTools, in that order.
            Me.ToolStripBuildingTools.Items.Insert(0, Me._DrawingCommands.ToolStripButtonXRef)
            Me._DrawingCommands.ToolStripOtherActions.Items.Remove(Me._DrawingCommands.ToolStripButtonXRefBind)
            Me.ToolStripBuildingTools.Items.Insert(1, Me._DrawingCommands.ToolStripButtonXRefBind)
            Me._DrawingCommands.ToolStripOtherActions.Items.Remove(Me._DrawingCommands.ToolStripButtonXrefSettings)
            Me.ToolStripBuildingTools.Items.Insert(2, Me._DrawingCommands.ToolStripButtonXrefSettings)

            Dim valitadeReg As Boolean = True
            ' Only the edit-actions entry decides whether a saved layout exists. The other entries
            ' are read with GetValue and may be Nothing when passed on.
            If regkey.GetValue(Me._DrawingCommands.ToolStripEditActions.Name) IsNot Nothing Then
                Try
                    Me.ToolStripContainer1.SuspendLayout()
                    AddToolstripByPosition(regkey, Me._DrawingCommands.ToolStripEditActions, regkey.GetValue(Me._DrawingCommands.ToolStripEditActions.Name))
                    AddToolstripByPosition(regkey, Me._DrawingCommands.ToolStripLayers, regkey.GetValue(Me._DrawingCommands.ToolStripLayers.Name))
                    AddToolstripByPosition(regkey, Me._DrawingCommands.ToolStripOtherActions, regkey.GetValue(Me._DrawingCommands.ToolStripOtherActions.Name))

                    ' All five strips are first placed by their saved values, and each is
                    ' finalised only after all five have been placed.
                    AddToolstripByPosition(regkey, Me.ToolStripBuildingTools, regkey.GetValue(Me.ToolStripBuildingTools.Name))
                    AddToolstripByPosition(regkey, Me.ToolStripBuildingTools2, regkey.GetValue(Me.ToolStripBuildingTools2.Name))

                    FinilizeToolstripPossition(regkey, Me._DrawingCommands.ToolStripEditActions)
                    FinilizeToolstripPossition(regkey, Me._DrawingCommands.ToolStripLayers)
                    FinilizeToolstripPossition(regkey, Me._DrawingCommands.ToolStripOtherActions)

                    FinilizeToolstripPossition(regkey, Me.ToolStripBuildingTools)
                    FinilizeToolstripPossition(regkey, Me.ToolStripBuildingTools2)
                    ' This is reached only if all ten placement calls succeed. An exception
                    ' part-way through leaves valitadeReg True, so the default layout is applied
                    ' over whatever was partly restored.
                    valitadeReg = False
                Catch ex As Exception
                End Try
                ' This sits outside the inner Try, so layout resumes whether or not the restore
                ' failed.
                Me.ToolStripContainer1.ResumeLayout(True)
            Else
                valitadeReg = True
            End If
            If valitadeReg Then
                ' Each strip is removed from whatever parent a partial restore gave it before it
                ' is added to its default panel. Edit and layers go to the top panel, and other
                ' actions go to the right panel.
                If Me._DrawingCommands.ToolStripEditActions.Parent IsNot Nothing Then Me._DrawingCommands.ToolStripEditActions.Parent.Controls.Remove(Me._DrawingCommands.ToolStripEditActions)
                Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me._DrawingCommands.ToolStripEditActions)

                If Me._DrawingCommands.ToolStripLayers.Parent IsNot Nothing Then Me._DrawingCommands.ToolStripLayers.Parent.Controls.Remove(Me._DrawingCommands.ToolStripLayers)
                Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me._DrawingCommands.ToolStripLayers)

                If Me._DrawingCommands.ToolStripOtherActions.Parent IsNot Nothing Then Me._DrawingCommands.ToolStripOtherActions.Parent.Controls.Remove(Me._DrawingCommands.ToolStripOtherActions)
                Me.ToolStripContainer1.RightToolStripPanel.Controls.Add(Me._DrawingCommands.ToolStripOtherActions)

            End If

        Catch ex As Exception

        End Try
    End Sub
End Class
