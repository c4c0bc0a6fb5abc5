' Holds the drawing toolbar of a user control that hosts a CAD document. init must run first: it
' stores the document, command line, property grid, base control and main form that every other
' routine here uses, shows or hides buttons for the calling module, and loads the command list
' into the command line. Most button handlers follow one path: record the sender in LastItem, call
' PrepareBeforeAction to cancel the pending action without undo entries, then post a named command
' string to the command line. GetGripSelection and ClearSelections share the per-layout grip
' selection set, which undo, redo and the ActionStart handler empty before the document changes.
Imports System.Reflection
Imports MiviTro.Professional.Control
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries

Partial Public Class DrawingCommands

    Inherits UserControl

    ''' <summary>
    ''' Sets the fields the toolbar handlers depend on, so it must run before any button is used. It
    ''' can be called again for another document: the hosted combo boxes are created only once and
    ''' on later calls are just pointed at the new document, which keeps ToolStripLayers from
    ''' collecting duplicate hosts and separators.
    ''' </summary>
    Public Sub init(ByVal _ModuleParent As ModuleParentEnum, ByVal doc As vdDocument, ByVal _commandline As MiviTro.Professional.vdCommandLine.vdCommandLine, ByVal _grid As vdPropertyGrid.vdPropertyGrid, ByVal basecontrol As MiviTroBaseControl, ByVal m As Form, Optional ByVal plan As Control = Nothing)
        _main = m
        _Plan = plan
        _base = basecontrol
        ModuleParent = _ModuleParent
        CommandLine = _commandline
        ActiveDoc = doc
        Grid = _grid
        doc.OsnapDialogButton = MouseButtons.None
        doc.OsnapDialogKey = Keys.None
        doc.ActionScaleMode = MiviTro.Professional.CommandActions.ActionGetTranfromSelection.ScaleModeFlag.FitToUserDefine
        doc.OrbitActionKey = CType(Integer.MaxValue, vdDocument.KeyWithMouseStroke)
        ToolStripEditActions.Enabled = True
        ToolStripButtonAllSymbols.Visible = False
        Grid.MaxSelectedObjectDisplay = 5000
        ' Revisions stays visible only for Schematics and Plan; the blocks below then hide or show
        ' further buttons, and a later block can change a button an earlier one set.
        ToolStripButtonRevisions.Visible = _ModuleParent = ModuleParentEnum.Schematics OrElse _ModuleParent = ModuleParentEnum.Plan
        If _ModuleParent <> ModuleParentEnum.Schematics Then
            ToolStripButtonSchematicSymbolsLegend.Visible = False
            ToolStripButtonAllSymbols.Visible = False
        End If
        If _ModuleParent = ModuleParentEnum.Schematics Then
            ToolStripButtonPFCPanel.Visible = True
            ToolStripButtonPan.Visible = False
        End If
        If _ModuleParent <> ModuleParentEnum.Plan Then
            ToolStripButtonLeader.Visible = False
            ToolStripButtonFlatten.Visible = False
            ToolStripButtonFixDimensions.Visible = False
            ToolStripButtonSpaceGridSnap.Visible = False
        End If
        If _ModuleParent = ModuleParentEnum.Plan Then
            ToolStripButtonRevisions.DisplayStyle = ToolStripItemDisplayStyle.Image
            ToolStripButtonPolarTrack.Visible = False
            ToolStripButtonBringFront.Visible = False
            ToolStripButtonSendBack.Visible = False
        End If

        ' GetDirectoryName returns the folder without a trailing separator, which is why the file
        ' names below are joined with a leading backslash.
        Dim appPath As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly().Location)
        ' In Schematics a filtered copy of Commands.txt is written to the data directory on every
        ' init, so edits made to that copy are overwritten from the file beside the executable.
        If _ModuleParent = ModuleParentEnum.Schematics Then
            Try
                Dim commands As New List(Of String)
                ' Any exception while reading or writing is caught and ignored, and loading below
                ' still runs; if the copy was never written, the file beside the executable is
                ' used.
                Dim lines() As String = System.IO.File.ReadAllLines(appPath & "\Commands.txt")
                For Each line As String In lines
                    ' A line is dropped when it begins with any listed prefix, and StartsWith here
                    ' is case-sensitive, so "insert" in lower case would be kept. The "ucs" test
                    ' is the only case-insensitive one and matches anywhere in the line: for
                    ' example "SetUcsIcon" is dropped while "InsertLine" is dropped only through
                    ' its "Insert" prefix.
                    If Not line.StartsWith("Open") AndAlso Not line.StartsWith("Save") AndAlso Not line.StartsWith("SaveAs") AndAlso Not line.StartsWith("New") AndAlso Not line.ToLower().Contains("ucs") AndAlso Not line.StartsWith("Cone") AndAlso Not line.StartsWith("Mesh") AndAlso Not line.StartsWith("Face") AndAlso Not line.StartsWith("Box") AndAlso Not line.StartsWith("Sphere") AndAlso Not line.StartsWith("Torus") AndAlso Not line.StartsWith("AddAttribute") AndAlso Not line.StartsWith("AddSectionClip") AndAlso Not line.StartsWith("Helix") AndAlso Not line.StartsWith("WriteBlock") AndAlso Not line.StartsWith("MakeBlock") AndAlso Not line.StartsWith("Insert") AndAlso Not line.StartsWith("PlineToMesh") AndAlso Not line.StartsWith("EditAttrib") AndAlso Not line.StartsWith("Thickness") AndAlso Not line.StartsWith("HideEdges") AndAlso Not line.StartsWith("RemoveFaces") AndAlso Not line.StartsWith("Slice") AndAlso Not line.StartsWith("Cut") AndAlso Not line.StartsWith("Volume") AndAlso Not line.StartsWith("Union") AndAlso Not line.StartsWith("Substraction") AndAlso Not line.StartsWith("ReverseSubsctraction") AndAlso Not line.StartsWith("Intersection") AndAlso Not line.StartsWith("PushPull") AndAlso Not line.StartsWith("View") Then
                        ' Whatever followed the ImagesFolder key is thrown away and rebuilt so the
                        ' copy points at the images folder beside the executable, e.g.
                        ' "ImagesFolder = C:\App\images" when appPath is C:\App.
                        If line.StartsWith("ImagesFolder") Then
                            commands.Add("ImagesFolder = " & appPath & "\images")
                        Else
                            commands.Add(line)
                        End If
                    End If
                Next
                ' The data directory is joined to the file name with no separator, so
                ' DataDirectory must return a path that already ends with one; the same holds at
                ' the Exists and LoadCommands calls below.
                System.IO.File.WriteAllLines(Functions.DataDirectory() & "Commands.txt", commands.ToArray())
            Catch ex As Exception
            End Try
        End If
        ' In Schematics, a Commands.txt in the data directory wins over the one beside the
        ' executable. Other modules always load the one beside the executable.
        If _ModuleParent = ModuleParentEnum.Schematics AndAlso System.IO.File.Exists(Functions.DataDirectory() & "Commands.txt") Then
            CommandLine.LoadCommands(Functions.DataDirectory(), "Commands.txt")
        Else
            CommandLine.LoadCommands(appPath, "Commands.txt")
        End If

        ' In both branches the handler is removed before it is added, so calling init again does
        ' not attach grid_ReadOnlyGeneral twice to FilterVisibilityProperty.
        If ModuleParent = ModuleParentEnum.Plan Then
            RemoveHandler Grid.FilterVisibilityProperty, AddressOf grid_ReadOnlyGeneral
            AddHandler Grid.FilterVisibilityProperty, AddressOf grid_ReadOnlyGeneral
            ToolStripButtonXrefSettings.Visible = True
        Else
            ToolStripButtonDisableSnapOnLockLayers.Visible = False
            RemoveHandler Grid.FilterVisibilityProperty, AddressOf grid_ReadOnlyGeneral
            AddHandler Grid.FilterVisibilityProperty, AddressOf grid_ReadOnlyGeneral
        End If

        ' Only ToolStripButton items are unchecked; separators and other item kinds in
        ' ToolStripOtherActions are left as they are.
        For Each item As ToolStripItem In ToolStripOtherActions.Items
            If TypeOf item Is ToolStripButton Then
                CType(item, ToolStripButton).Checked = False
            End If
        Next

        ' The line weight, linetype and colour combos are added to the end of ToolStripLayers in
        ' that order, with separators after the first two; SymbolBuilder gets none of them.
        If ModuleParent <> ModuleParentEnum.SymbolBuilder Then
            Dim host As ToolStripControlHost
            If mLineWeightComboBox Is Nothing Then
                mLineWeightComboBox = New vdLineWeightComboBox.vdLineWeightCombo()
                mLineWeightComboBox.Name = "vdLineWeightCombo1"
                mLineWeightComboBox.Size = New Drawing.Size(150, 21)
                mLineWeightComboBox.LineWeightDocument = doc
                host = New ToolStripControlHost(mLineWeightComboBox)
                host.AutoSize = False
                ToolStripLayers.Items.Add(host)
                ToolStripLayers.Items.Add(New ToolStripSeparator())
            Else
                mLineWeightComboBox.LineWeightDocument = doc
            End If
            If mLinetypeComboBox Is Nothing Then
                mLinetypeComboBox = New vdLinetypeComboBox.vdLinetypeCombo()
                mLinetypeComboBox.Name = "vdLineTypeCombo1"
                mLinetypeComboBox.Size = New Drawing.Size(200, 21)
                mLinetypeComboBox.LinetypesDocument = doc
                host = New ToolStripControlHost(mLinetypeComboBox)
                host.AutoSize = False
                ToolStripLayers.Items.Add(host)
                ToolStripLayers.Items.Add(New ToolStripSeparator())
            Else
                mLinetypeComboBox.LinetypesDocument = doc
            End If
            If mColorComboBox Is Nothing Then
                mColorComboBox = New vdColorComboBox.vdColorCombo()
                mColorComboBox.Name = "vdColorCombo1"
                mColorComboBox.Size = New Drawing.Size(271, 21)
                mColorComboBox.ColorDocument = doc
                host = New ToolStripControlHost(mColorComboBox)
                host.AutoSize = False
                ToolStripLayers.Items.Add(host)
            Else
                mColorComboBox.ColorDocument = doc
            End If
            ' The layers combo exists only in Plan. Inserting the separator at index 0 and then
            ' the host at index 0 leaves the layers combo first and the separator second, ahead of
            ' the combos added above.
            If ModuleParent = ModuleParentEnum.Plan Then
                If mLayersComboBox Is Nothing Then
                    ToolStripLayers.Items.Insert(0, New ToolStripSeparator())
                    mLayersComboBox = New vdLayersComboBox.vdLayersCombo()
                    mLayersComboBox.Name = "vdLayersCombo1"
                    mLayersComboBox.Size = New Drawing.Size(300, 21)
                    mLayersComboBox.LayersDocument = doc
                    host = New ToolStripControlHost(mLayersComboBox)
                    host.AutoSize = False
                    ToolStripLayers.Items.Insert(0, host)
                Else
                    mLayersComboBox.LayersDocument = doc
                End If
                mLayersComboBox.AutoSize = False
                ' Assumes the first child control of the layers combo is a ComboBox; its drop-down
                ' and width are set to match the 300-pixel host size given above.
                CType(mLayersComboBox.Controls(0), ComboBox).DropDownWidth = 300
                CType(mLayersComboBox.Controls(0), ComboBox).Width = 300
            End If
        End If

        ' Each font block checks for Nothing because a combo may never have been created, for
        ' example the layers combo outside Plan.
        If mLayersComboBox IsNot Nothing Then
            mLayersComboBox.Font = New Font("Arial", 8.0F, FontStyle.Regular)
            mLayersComboBox.LayerFont = New Font("Arial", 8.0F, FontStyle.Regular)
        End If
        If mColorComboBox IsNot Nothing Then
            mColorComboBox.Font = New Font("Arial", 8.0F, FontStyle.Regular)
        End If
        If mLineWeightComboBox IsNot Nothing Then
            mLineWeightComboBox.Font = New Font("Arial", 8.0F, FontStyle.Regular)
            mLineWeightComboBox.LineWeightFont = New Font("Arial", 8.0F, FontStyle.Regular)
        End If
        If mLinetypeComboBox IsNot Nothing Then
            mLinetypeComboBox.Font = New Font("Arial", 8.0F, FontStyle.Regular)
            mLinetypeComboBox.LinetypeFont = New Font("Arial", 8.0F, FontStyle.Regular)
        End If
        _initViewports()
    End Sub

#Region "FUNCTIONS REGION"

#Region "TOOLSTRIP ITEMS CLICK"
    Private Sub ToolStripButtonLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonLine.Click
        LastItem = sender
        PrepareBeforeAction()
        CommandLine.PostExecuteCommand("line")
    End Sub

    ''' <summary>
    ''' Cancels whatever action is pending before a new command is posted. Undo recording is
    ''' switched off while ActionRemoveLast runs and the redo stack is cleared, so the cancellation
    ''' leaves no undo entry and a redo cannot replay steps from before the new command. PushEnable
    ''' and PopEnable are paired so the earlier undo state comes back afterwards.
    ''' </summary>
    Private Sub PrepareBeforeAction()
        ActiveDoc.UndoHistory.PushEnable(False) 'disable undo history
        ActiveDoc.ActionRemoveLast(True)
        ActiveDoc.UndoHistory.ClearRedoStack()
        ActiveDoc.UndoHistory.PopEnable() 'enable undo history
    End Sub

    Private Sub ToolStripButtonPolyline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonPolyline.Click
        LastItem = sender
        PrepareBeforeAction()
        ' Or evaluates both flags; the command is skipped when either is set, yet LastItem and
        ' PrepareBeforeAction have already run, so the pending action is still cancelled.
        If Not (DrawingFunctions.DrawingFunctions.ACTION_UNDER_ROOM Or DrawingFunctions.DrawingFunctions.ACTION_UNDER_WIRING) Then
            CommandLine.PostExecuteCommand("polyline")
        End If
    End Sub

    Private Sub ToolStripButtonCurve_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonCurve.Click
        LastItem = sender
        PrepareBeforeAction()
        If Not (DrawingFunctions.DrawingFunctions.ACTION_UNDER_ROOM Or DrawingFunctions.DrawingFunctions.ACTION_UNDER_WIRING) Then
            CommandLine.PostExecuteCommand("cpolyline")
        End If
    End Sub

    Private Sub ToolStripButtonRectangle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonRectangle.Click
        LastItem = sender
        PrepareBeforeAction()
        CommandLine.PostExecuteCommand("rect")
    End Sub

    Private Sub ToolStripButtonCircle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonCircle.Click
        LastItem = sender
        PrepareBeforeAction()
        CommandLine.PostExecuteCommand("circle")
    End Sub

    Private Sub ToolStripButtonEllipse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonEllipse.Click
        LastItem = sender
        PrepareBeforeAction()
        CommandLine.PostExecuteCommand("ellipse")
    End Sub

    Private Sub ToolStripButtonLeader_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonLeader.Click
        LastItem = sender
        PrepareBeforeAction()
        CommandLine.PostExecuteCommand("leader")
    End Sub

    Private Sub ToolStripButtonCloud_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonCloud.Click
        LastItem = sender
        PrepareBeforeAction()
        CommandLine.PostExecuteCommand("cloud")
    End Sub

    ''' <summary>
    ''' Builds a new style in the target document and copies values by reflection: each property of
    ''' the original that can be both read and written is matched by name among the new style's
    ''' properties and set from the original's value. If the original is of a derived type,
    ''' properties that vdMultilineStyle lacks find no match and are skipped. The name passed to the
    ''' constructor can then be overwritten by a writable Name property.
    ''' </summary>
    Public Shared Function CloneMultilineStyle(ByVal original As vdMultilineStyle, ByVal Document As vdDocument) As vdMultilineStyle
        Dim newstyle As New vdMultilineStyle(Document, original.Name)
        For Each pi As PropertyInfo In original.GetType().GetProperties()
            If pi.CanRead AndAlso pi.CanWrite Then
                Dim pi1 As PropertyInfo
                For Each pi1 In newstyle.GetType().GetProperties()
                    If pi1.Name = pi.Name Then
                        pi1.SetValue(newstyle, pi.GetValue(original, Nothing), Nothing)
                        Exit For
                    End If
                Next pi1
            End If
        Next pi
        Return newstyle
    End Function

    Private Sub ToolStripButtonMultiLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonMultiLine.Click
        LastItem = sender
        PrepareBeforeAction()
        ' The wall flag is cleared before mline is posted, so the command does not start with the
        ' flag left over from an earlier action.
        DrawingFunctions.DrawingFunctions.ACTION_UNDER_WALL = False
        CommandLine.PostExecuteCommand("mline")
    End Sub

    Private Sub ToolStripButtonText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonText.Click
        LastItem = sender
        PrepareBeforeAction()
        CommandLine.PostExecuteCommand("mtext")
    End Sub

    Private Sub ToolStripButtonFilletRadious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonFilletRadious.Click
        LastItem = sender
        PrepareBeforeAction()
        CommandLine.PostExecuteCommand("filletex")
    End Sub

    Private Sub ToolStripButtonChamfer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonChamfer.Click
        LastItem = sender
        PrepareBeforeAction()
        CommandLine.PostExecuteCommand("chamfer")
    End Sub

    Private Sub ToolStripButtonJoin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonJoin.Click
        LastItem = sender
        PrepareBeforeAction()
        CommandLine.PostExecuteCommand("join")
    End Sub

    Private Sub ToolStripButtonArc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonArc.Click
        LastItem = sender
        PrepareBeforeAction()
        CommandLine.PostExecuteCommand("arc")
    End Sub

    Private Sub ToolStripButtonMove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonMove.Click
        LastItem = sender
        PrepareBeforeAction()
        CommandLine.PostExecuteCommand("move")
    End Sub

    Private Sub ToolStripButtonCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonCopy.Click
        LastItem = sender
        PrepareBeforeAction()
        CommandLine.PostExecuteCommand("copy")
    End Sub

    Private Sub ToolStripButtonRotate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonRotate.Click
        LastItem = sender
        PrepareBeforeAction()
        CommandLine.PostExecuteCommand("rotate")
    End Sub

    Private Sub ToolStripButtonMirror_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonMirror.Click
        LastItem = sender
        PrepareBeforeAction()
        CommandLine.PostExecuteCommand("mirror")
    End Sub

    Private Sub ToolStripButtonScale_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonScale.Click
        LastItem = sender
        PrepareBeforeAction()
        CommandLine.PostExecuteCommand("scale")
    End Sub

    Private Sub ToolStripButtonScaleReference_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonScaleReference.Click
        LastItem = sender
        PrepareBeforeAction()
        CommandLine.PostExecuteCommand("scale_reference")
    End Sub

    Private Sub ToolStripButtonEditText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonEditText.Click
        LastItem = sender
        PrepareBeforeAction()
        CommandLine.PostExecuteCommand("eom_insert_text")
    End Sub

    Private Sub ToolStripButtonErase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonErase.Click
        LastItem = sender
        PrepareBeforeAction()
        CommandLine.PostExecuteCommand("erase")
    End Sub

    Private Sub ToolStripButtonBringFront_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonBringFront.Click
        LastItem = sender
        PrepareBeforeAction()
        CommandLine.PostExecuteCommand("bring_front")
    End Sub

    Private Sub ToolStripButtonSendBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonSendBack.Click
        LastItem = sender
        PrepareBeforeAction()
        CommandLine.PostExecuteCommand("send_back")
    End Sub

    Private Sub ToolStripButtonHatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonDrawHatch.Click
        LastItem = sender
        PrepareBeforeAction()
        ' Both hatch buttons post the same bhatch command; isHatchFromPoint is what tells them
        ' apart, so it must be set before the command is posted.
        isHatchFromPoint = False
        CommandLine.PostExecuteCommand("bhatch")
    End Sub

    Private Sub ToolStripButtonHatchFromPoint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonHatchFromPoint.Click
        LastItem = sender
        PrepareBeforeAction()
        isHatchFromPoint = True
        CommandLine.PostExecuteCommand("bhatch")
    End Sub

    ''' <summary>
    ''' A button is enabled only when its stack holds at least one entry. The result is copied to
    ''' the main form's bar buttons except in SymbolBuilder, so both sets of controls agree.
    ''' </summary>
    Sub refreshUndoRedo()
        Me.ToolStripButtonRedo.Enabled = Me.ActiveDoc.UndoHistory.RedoStackLength <> 0
        Me.ToolStripButtonUndo.Enabled = Me.ActiveDoc.UndoHistory.UndoStackLength <> 0
        If ModuleParent <> ModuleParentEnum.SymbolBuilder Then
            Functions._GlobalData._MainFormObject.BarButtonItemRedo.Enabled = Me.ToolStripButtonRedo.Enabled
            Functions._GlobalData._MainFormObject.BarButtonItemUndo.Enabled = Me.ToolStripButtonUndo.Enabled
        End If
    End Sub
#End Region
#Region "GRID EVENTS"

    ''' <summary>
    ''' Finds the grip selection set of the active layout and viewport by name. With a layout handle
    ''' string H and no active viewport the name is "VDGRIPSET_H"; with a viewport handle V it is
    ''' "VDGRIPSET_HV". Returns Nothing when there is no document, or when the set is missing and
    ''' Create is False. When ToList is given, every figure in the set is appended to it, without
    ''' clearing what it already holds.
    ''' </summary>
    Public Function GetGripSelection(ByVal Create As Boolean, Optional ByRef ToList As List(Of vdFigure) = Nothing) As vdSelection
        Dim selection As vdSelection
        If (Me.ActiveDoc Is Nothing) Then
            selection = Nothing
            Return selection
        End If
        Dim name As String
        name = "VDGRIPSET_" & Me.ActiveDoc.ActiveLayOut.Handle.ToStringValue & If(Me.ActiveDoc.ActiveLayOut.ActiveViewPort Is Nothing, "", Me.ActiveDoc.ActiveLayOut.ActiveViewPort.Handle.ToStringValue)
        selection = Me.ActiveDoc.Selections.FindName(name)
        If (Create AndAlso selection Is Nothing) Then
            selection = Me.ActiveDoc.Selections.Add(name)
        End If
        If (selection IsNot Nothing AndAlso ToList IsNot Nothing) Then
            Dim figure As vdFigure
            For Each figure In selection
                ToList.Add(figure)
            Next
        End If
        Return selection
    End Function

    Private Sub ActiveDocument_ActionStart(ByVal sender As System.Object, ByVal actionName As String, ByRef cancel As Boolean)
        Dim doc As vdDocument = TryCast(sender, vdDocument)
        ' Only a selection action whose name ends in ActionSelectEntities is handled, and only
        ' when sending "grip" to the document returns True; the grip sets are then emptied and the
        ' overall active action is finished at once.
        If (actionName.EndsWith("ActionSelectEntities") AndAlso doc.SendCommandActionString("grip")) Then
            Dim action As MiviTro.Actions.BaseAction = doc.ActiveLayOut.OverAllActiveAction
            Me.ClearSelections()
            action.FinishAction(action)
        End If
    End Sub

    ''' <summary>
    ''' Empties the grip set and the previous-selection set without recording undo entries.
    ''' </summary>
    Sub ClearSelections()
        Dim doCreate As Boolean = False
        ' The first lookup does not create the set, so an absent grip set leaves everything
        ' untouched and no empty set is added.
        If (Me.GetGripSelection(doCreate, Nothing) Is Nothing) Then
            Exit Sub
        End If
        Me.Grid.SelectedObject = Nothing
        Me.ActiveDoc.UndoHistory.PushEnable(False)
        Dim selection As vdSelection
        Dim exist As vdSelection
        Dim VarList As List(Of vdFigure) = Nothing
        selection = Me.GetGripSelection(False, VarList)
        If (selection IsNot Nothing) Then
            Dim figure As vdFigure
            ' Events are frozen while grips are hidden and the set is emptied, then unfrozen; the
            ' grid is cleared before the change and again after the refresh.
            selection.FreezeEvents = True
            For Each figure In selection
                figure.ShowGrips = False
            Next
            selection.RemoveAll()
            selection.FreezeEvents = False
        End If
        exist = Me.ActiveDoc.Selections.FindName("VDRAW_PREVIOUS_SELSET")
        If (exist IsNot Nothing) Then
            exist.FreezeEvents = True
            exist.RemoveAll()
            exist.FreezeEvents = False
        End If
        Me._base.ReFresh()
        Me.Grid.SelectedObject = Nothing
        Me.ActiveDoc.UndoHistory.PopEnable()
    End Sub
#End Region

    Private Sub ToolStripButtonUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonUndo.Click
        ' In Plan, while the plan control reports an action in progress, Undo does not undo
        ' document changes: during a polyline action it sends "U" to the running action, and
        ' otherwise does nothing.
        If ModuleParent = ModuleParentEnum.Plan AndAlso _Plan IsNot Nothing AndAlso CBool(_Plan.OnActionGeneral) Then
            If CBool(_Plan.UnderPolylineAction) Then
                ActiveDoc.PostCommandActionString(_base, "U")
            End If
            Exit Sub
        End If
        ' Grip sets are emptied before undo or redo changes the document.
        ClearSelections()
        CommandLine.PostExecuteCommand("undo")
    End Sub

    Private Sub ToolStripButtonRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonRedo.Click
        ' Redo is blocked completely while the plan control reports an action in progress, unlike
        ' Undo, which still forwards "U" during a polyline action.
        If ModuleParent = ModuleParentEnum.Plan AndAlso _Plan IsNot Nothing AndAlso CBool(_Plan.OnActionGeneral) Then Exit Sub
        ClearSelections()
        CommandLine.PostExecuteCommand("redo")
    End Sub

    Private Sub ToolStripButtonZoomAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonZoomAll.Click
        CommandLine.PostExecuteCommand("zoome")
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonPan.Click
        CommandLine.PostExecuteCommand("pan")
    End Sub

    ''' <summary>
    ''' In Schematics the layer is looked up through the main form's schematics control, starting
    ''' from its active layer; in every other module it is the document's ActiveLayer.
    ''' </summary>
    Function getDocActiveLayer() As vdLayer
        If ModuleParent = ModuleParentEnum.Schematics Then
            Return _main._schematics_control._ptr_root._find_background_from_layer(_main._schematics_control._ptr_root._active_layer)
        Else
            Return ActiveDoc.ActiveLayer
        End If
    End Function

#End Region

End Class
