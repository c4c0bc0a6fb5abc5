' Keeps one shared clipboard of figures for each module, Schematic, Plan and SymbolBuilder, and
' handles the Delete, Ctrl+Z and Ctrl+Y keys, property-grid filtering and teardown for the drawing
' control. ClipCopy fills the current module's entry from the grip selection. ClipPaste only
' checks that entry and posts a command-line command that runs later. Both use the shared
' CopyFiguresModules dictionary, so a copy made in one control instance can be pasted in another
' of the same module. _null detaches the combos and grid from the document before it disposes the
' control.
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.Control
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdCommandLine
Imports System.Windows.Forms
Imports vdLinetypeComboBox
Imports vdLayersComboBox
Imports vdColorComboBox
Imports vdLineWeightComboBox
Imports CustomVDFObjects.Plan
Imports MiviTro.Serialize

Partial Public Class DrawingCommands
    Inherits System.Windows.Forms.UserControl

    Public WithEvents ToolStripButtonBringFront As System.Windows.Forms.ToolStripButton
    Public WithEvents ToolStripButtonSendBack As System.Windows.Forms.ToolStripButton
    Public WithEvents ToolStripButtonScaleReference As System.Windows.Forms.ToolStripButton
    Public WithEvents ToolStripButtonClipCut As System.Windows.Forms.ToolStripButton
    Public WithEvents ToolStripButtonSpaceGridSnap As System.Windows.Forms.ToolStripButton
    Public WithEvents ToolStripButtonAdditionalCircuitReferences As System.Windows.Forms.ToolStripButton
    Public WithEvents ToolStripButtonOsnapTrack As System.Windows.Forms.ToolStripButton
    Public WithEvents ToolStripButtonPolarTrack As System.Windows.Forms.ToolStripButton

#Region "Copy - Paste"
    ''' <summary>
    ''' The dictionary is created lazily, with keys for only the three modules, on the first copy.
    ''' When isCut is set, the selected figures are also removed as one undoable step.
    ''' </summary>
    Public Shared Sub ClipCopy(_DrawingCommands As DrawingCommands, isCut As Boolean)
        If DrawingCommands.CopyFiguresModules Is Nothing Then
            DrawingCommands.CopyFiguresModules = New Dictionary(Of ModuleParentEnum, List(Of vdFigure))
            DrawingCommands.CopyFiguresModules.Add(ModuleParentEnum.Schematic, New List(Of vdFigure))
            DrawingCommands.CopyFiguresModules.Add(ModuleParentEnum.Plan, New List(Of vdFigure))
            DrawingCommands.CopyFiguresModules.Add(ModuleParentEnum.SymbolBuilder, New List(Of vdFigure))
        End If

        Dim selected_figures As New List(Of vdFigure)
        Dim selection As vdSelection = _DrawingCommands.GetGripSelection(False, Nothing)
        If Not selection Is Nothing Then
            For Each figure As vdFigure In selection
                ' The clipboard stores the Clone(Nothing) result rather than the selected figure
                ' itself.
                selected_figures.Add(figure.Clone(Nothing))
            Next
        End If
        ' The module's list is replaced, not appended to. An empty or missing selection stores an
        ' empty list, so ClipPaste's Count > 0 test then skips pasting.
        DrawingCommands.CopyFiguresModules(_DrawingCommands.ModuleParent) = selected_figures
        ' Only Plan copies record the document's unit factor. Copies from other modules leave the
        ' earlier CopyPlanUnitFactor value in place.
        If _DrawingCommands.ModuleParent = DrawingCommands.ModuleParentEnum.Plan Then DrawingCommands.CopyPlanUnitFactor = CustomVDFObjects.Plan.PlanUnits.Factor(_DrawingCommands.ActiveDoc)
        If isCut AndAlso Not selection Is Nothing Then
            ' PushEnable(True) and PopEnable bracket the deletion so undo recording is on while it
            ' runs. The matching StoreUndoGroup(True/False) calls group every Deleted flag into
            ' one "Clip cut" undo entry.
            _DrawingCommands.ActiveDoc.UndoHistory.PushEnable(True)
            _DrawingCommands.ActiveDoc.UndoHistory.StoreUndoGroup(True, "Clip cut")
            For Each fig As vdFigure In selection
                fig.Deleted = True
            Next
            _DrawingCommands.ActiveDoc.UndoHistory.StoreUndoGroup(False, "Clip cut")
            _DrawingCommands.ActiveDoc.UndoHistory.PopEnable()
            _DrawingCommands.ActiveDoc.Redraw(True)
        End If
    End Sub
    Public Shared Sub ClipPaste(_DrawingCommands As DrawingCommands)
        ' Pasting needs a clipboard that has been created and a non-empty list for this control's
        ' module. A copy made in Plan therefore never pastes into Schematic.
        If Not DrawingCommands.CopyFiguresModules Is Nothing AndAlso DrawingCommands.CopyFiguresModules(_DrawingCommands.ModuleParent).Count > 0 Then
            _DrawingCommands.PrepareBeforeAction()
            ' Undo recording is turned on before "eom_clippaste" is posted. The posted command
            ' does the insertion later, through the command line.
            _DrawingCommands.ActiveDoc.UndoHistory.PushEnable(True)
            _DrawingCommands.CommandLine.PostExecuteCommand("eom_clippaste")
        End If
    End Sub

#End Region

#Region "Controls visibility"
    ''' <summary>
    ''' Runs on _base's KeyDown. Shortcuts are ignored while _underAction is set. In the Schematic
    ''' module they work only when the schematics control is in drawing mode.
    ''' </summary>
    Private Sub BaseControl_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles _base.KeyDown
        If Not _underAction Then
            Dim _continue As Boolean = True
            If ModuleParent = ModuleParentEnum.Schematic Then
                _continue = False
                If _main._schematics_control.DrawingMode Then
                    _continue = True
                End If
            End If
            If _continue Then
                If e.KeyCode = Keys.Delete Then
                    Dim selection As vdSelection = GetGripSelection(False, Nothing)
                    If Not selection Is Nothing AndAlso selection.Count > 0 Then
                        ' Erasing goes through the Erase toolbar button after confirmation, so it
                        ' takes the same path as a click.
                        If System.Windows.Forms.MessageBox.Show("Confirm erase selected figures", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.OK Then
                            ToolStripButtonErase.PerformClick()
                            _base.ReFresh()
                            ActiveDoc.Redraw(True)
                        End If
                    End If
                    ' Delete is marked handled even when nothing was selected or the user
                    ' cancelled.
                    e.Handled = True
                ElseIf e.KeyCode = Keys.Z And e.Control Then
                    ' Ctrl+Z and Ctrl+Y also reuse the toolbar buttons rather than calling undo or
                    ' redo directly.
                    ToolStripButtonUndo.PerformClick()
                    e.Handled = True
                ElseIf e.KeyCode = Keys.Y And e.Control Then
                    ToolStripButtonRedo.PerformClick()
                    e.Handled = True
                End If
            End If
        End If
    End Sub
#End Region

#Region "Control Elements Declaration"
    Public WithEvents CommandLine As vdCommandLine
    Public WithEvents ActiveDoc As vdDocument
    Public WithEvents Grid As vdPropertyGrid.vdPropertyGrid

    ''' <summary>
    ''' Handler for Grid.FilterVisibilityProperty. It hides a property when its name and any filter
    ''' entry contain one another, ignoring case. For example, the entry "Color" hides "TrueColor",
    ''' and the entry "LineTypeScale" hides "LineType".
    ''' </summary>
    Private Sub grid_ReadOnlyGeneral(ComponentTypeName As String, PropertyName As String, ByRef isvisible As Boolean)

        isvisible = True
        For Each str As String In DrawingCommands.FilterVisibilityProperties
            If str.ToLower.Contains(PropertyName.ToLower) OrElse PropertyName.ToLower.Contains(str.ToLower) Then
                isvisible = False
                Exit For
            End If
        Next

    End Sub
#End Region

#Region "Control Elements Declaration"
    Public WithEvents mLineWeightComboBox As vdLineWeightCombo

    Public WithEvents mLinetypeComboBox As vdLinetypeCombo

    Public WithEvents mLayersComboBox As vdLayersCombo

    Public WithEvents mColorComboBox As vdColorCombo

    Public WithEvents _base As MiviTroBaseControl

#End Region

    ''' <summary>
    ''' Each combo's document is cleared before the combo is disposed. The grid handler is removed
    ''' and its SelectedObject cleared, then the references are set to Nothing and the control
    ''' disposes itself. Any exception is caught and ignored, which stops the remaining steps.
    ''' </summary>
    Public Sub _null()
        Try
            If Not mLinetypeComboBox Is Nothing Then mLinetypeComboBox.LinetypesDocument = Nothing
            If Not mLineWeightComboBox Is Nothing Then mLineWeightComboBox.LineWeightDocument = Nothing
            If Not mLayersComboBox Is Nothing Then mLayersComboBox.LayersDocument = Nothing
            If Not mColorComboBox Is Nothing Then mColorComboBox.ColorDocument = Nothing
            If Not mLineWeightComboBox Is Nothing Then mLineWeightComboBox.Dispose()
            If Not mLinetypeComboBox Is Nothing Then mLinetypeComboBox.Dispose()
            If Not mLayersComboBox Is Nothing Then mLayersComboBox.Dispose()
            If Not mColorComboBox Is Nothing Then mColorComboBox.Dispose()
            If Not Grid Is Nothing Then
                If ModuleParent = ModuleParentEnum.Plan Then
                    RemoveHandler Grid.FilterVisibilityProperty, AddressOf grid_ReadOnlyGeneral
                Else
                    RemoveHandler Grid.FilterVisibilityProperty, AddressOf grid_ReadOnlyGeneral
                End If
                Grid.SelectedObject = Nothing
            End If
            mLineWeightComboBox = Nothing
            mLinetypeComboBox = Nothing
            mLayersComboBox = Nothing
            mColorComboBox = Nothing
            _main = Nothing
            _base = Nothing
            ModuleParent = Nothing
            CommandLine = Nothing
            ActiveDoc = Nothing

            Me.Dispose()
        Catch ex As Exception
        End Try
    End Sub

End Class
