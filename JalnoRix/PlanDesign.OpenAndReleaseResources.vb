' Opens a drawing file into the plan's active document, rebinds multiline styles, handles external
' references and applies units and drawing settings. If the open fails, it reports an error,
' disposes the base control and asks the main form to close the plan. The file also keeps the
' circuit list in step with edits and adds a filled arrow block to the document once.
' ReleaseResources tears down the panels, dialogs, forms and timer the plan holds. It captures the
' base control before clearing fields so the control can still be disposed afterwards.
Imports System.IO
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.Constants
Imports MiviTro.Geometry
Imports MiviTro.Professional.Control
Imports ElectricalOMCommon
Imports CustomVDFObjects.Plan

Partial Public Class PlanDesign
    Inherits System.Windows.Forms.UserControl
    Implements IViewportHost

#Region "Properties"

#End Region

    ''' <summary>
    ''' ReleaseResources reads this before clearing BaseControl, so the framed control's base
    ''' control can still be disposed.
    ''' </summary>
    Public ReadOnly Property vdfBaseControl As MiviTro.Professional.Control.MiviTroBaseControl
        Get
            Return VdFramedControl1.BaseControl
        End Get
    End Property

    Public Sub Open(filename As String, dir As String, EOM_File As String)
        ' Marks an open in progress; it is cleared only at the end of a successful load.
        underOpen = True

        If File.Exists(filename) Then

            ' Redraw and undo recording are suspended so the fix-ups below are neither drawn
            ' piecemeal nor recorded as undo steps; PushEnable is paired with the PopEnable after
            ' the final redraw.
            ActiveDoc.DisableRedraw = True
            ActiveDoc.UndoHistory.PushEnable(False)

            If ActiveDoc.Open(filename) Then

                InitCommands(EOM_File)
                'check if Multiline styles currects
                For Each ent As vdFigure In ActiveDoc.Model.Entities
                    If TypeOf ent Is vdMultiline Then
                        Dim m As vdMultiline = ent
                        ' Rebinds each multiline to the document's own style of the same name;
                        ' when no style of that name is found, the multiline keeps the style it
                        ' loaded with.
                        Dim mst As vdMultilineStyle = ActiveDoc.MultilineStyles.FindName(m.MultilineStyle.Name)
                        If mst IsNot Nothing Then
                            m.MultilineStyle = mst
                        End If
                    End If
                Next

                ' ReloadXrefs is a one-shot request: it is cleared after reloading, so the next
                ' open takes the other branch, which only hides nested references in blocks named
                ' with the DXF_BLOCK prefix and ignores failures block by block.
                If ReloadXrefs Then
                    DrawingCommands.ReLoadXrefs(ActiveDoc, Me)
                    ActiveDoc.Redraw(True)
                    ReloadXrefs = False
                Else
                    For Each blk As vdBlock In ActiveDoc.Blocks
                        If blk IsNot Nothing AndAlso blk.Name.StartsWith("DXF_BLOCK") Then
                            Try
                                DrawingCommands.HideXrefXrefs(blk)
                            Catch ex As Exception
                            End Try
                        End If
                    Next
                End If

                ' The view matrix is reset to a new Matrix before units and fast-drawing settings
                ' are applied.
                ActiveDoc.World2ViewMatrix = New Matrix

                ApplyUnitsAfterOpen()
                ApplyFastDrawing()
            Else

                ' A failure while closing the wait form is ignored so the error message is still
                ' shown.
                Try
                    _main.CloseWaitFormForPlanMessage()
                Catch ex As Exception

                End Try

                Dim msgstr As String = $"Error loading CAD Plan project!{vbCrLf}{vbCrLf}Please get in touch with support@vendor.example and send a copy of this file to investigate the issue.{vbCrLf}{vbCrLf}The CAD Plan design data is kept as it is in the file when the project is saved."
                MessageBox.Show(msgstr, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

                ' The document is cleared and the base control disposed with layout and painting
                ' suspended, then the main form closes the plan and the method returns early.
                ActiveDoc = Nothing
                BaseControl.SuspendLayout()
                ControlSuspendLayout.SuspendPaint(BaseControl)
                BaseControl.Dispose()
                BaseControl = Nothing
                _main.ClosePlan()
                Exit Sub
            End If
            ActiveDoc.DisableRedraw = False
            ActiveDoc.Redraw(True)
            ActiveDoc.UndoHistory.PopEnable()

            underOpen = False
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the circuit list only when the circuit helper exists and the group helper is not
    ''' applying measurements; the helper is marked dirty before repopulating.
    ''' </summary>
    Public Sub RefreshCircuits()
        If scir IsNot Nothing Then
            If Not (grou IsNot Nothing AndAlso grou.UnderApplyMeasurements) Then
                scir.Dirty = True
                scir.PopulateCircuits()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only marks circuits dirty, leaving the rebuild to a later RefreshCircuits call.
    ''' </summary>
    Public Sub DirtyCircuits()
        If scir IsNot Nothing Then
            scir.Dirty = True
        End If
    End Sub

    ''' <summary>
    ''' Toolbar state is saved in its own Try so a failure there cannot stop the release; the rest
    ''' shares one Try, so an exception silently skips the remaining steps.
    ''' </summary>
    Public Sub ReleaseResources()

        Try
            SaveToolStrip()
        Catch ex As Exception
        End Try

        Try

            ' The shared copied-layer data is cleared only when it came from this plan's document,
            ' so a copy taken from another plan survives.
            If LayersTree.copy_layer IsNot Nothing AndAlso LayersTree.copy_layer.Document Is ActiveDoc Then
                LayersTree.copy_layer = Nothing
                LayersTree.LayersTreenodeDicCopy = Nothing
            End If

            ToolStripBuildingTools.Items.Clear()
            PropertyGrid.SelectedObject = Nothing
            PropertyGrid = Nothing

            If ActiveDoc IsNot Nothing Then
                ActiveDoc.ActionRemoveAll(False)
                ' Dropping the document from DOC_TO_PLAN stops the map from pointing at this plan.
                If DOC_TO_PLAN.ContainsKey(ActiveDoc) Then
                    DOC_TO_PLAN.Remove(ActiveDoc)
                End If
            End If

            WiringProperties.SymbolsLibraryDialog = Nothing
            sgen.SymbolCatalog = Nothing

            SymbolsLibraryControl._null()
            SymbolsLibraryControl = Nothing

            LayersTree1.ReleaseResources()

            _DrawingCommands._null()

            CommandLine.Dispose()

            SymbolsLibrary.Dispose()

            ActiveDoc?.ActionRemoveAll(False)
            If _pvRestTimer IsNot Nothing Then
                _pvRestTimer.Stop()
                _pvRestTimer.Dispose()
                _pvRestTimer = Nothing
            End If

            ' Captured before ActiveDoc and BaseControl are cleared so the control can be disposed
            ' after them.
            Dim bb3 As MiviTroBaseControl = vdfBaseControl

            ActiveDoc = Nothing
            BaseControl = Nothing

            bb3.Dispose()


            InsertProperties.Dispose()


            ArrayProperties.Dispose()


            sgen.Dispose()


            WiringProperties.Dispose()

            scir.Dispose()


            grou.Dispose()

            ' These forms are closed and disposed only when they were created.
            If layers IsNot Nothing Then
                layers.Close()
                layers.Dispose()
            End If

            If ScaleXRef IsNot Nothing Then
                ScaleXRef.Close()
                ScaleXRef.Dispose()
            End If

            If Plan3DViewer IsNot Nothing Then
                Plan3DViewer.Close()
                Plan3DViewer.Dispose()
            End If

            _main = Nothing
            _DrawingCommands = Nothing

            CommandLine = Nothing
            SymbolsLibrary = Nothing
            TreeView = Nothing

            _ReportViewer = Nothing

            ActiveDoc = Nothing
            BaseControl = Nothing


            Groups = Nothing
            SpaceHatch = Nothing

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Adds the arrow block only when no block of that name exists. It is a closed, solid-filled
    ''' triangle on layer "0" through (0,0), (0,0.4) and (1,0.2). The origin sits at the tip
    ''' (1,0.2), so an insert is placed by its tip and points along +X. Fill colour ByBlock takes
    ''' the insert's colour.
    ''' </summary>
    Public Sub AddArrowBlock()
        If ActiveDoc.Blocks.FindName(BaseSymbol.ArrowBlockName) Is Nothing Then
            Dim ArrowBlock As New vdBlock(Nothing, BaseSymbol.ArrowBlockName)
            Dim points As New Vertexes
            points.Add(New gPoint)
            points.Add(New gPoint(0, 0.4))
            points.Add(New gPoint(1, 0.2))
            ArrowBlock.Origin = New gPoint(1, 0.2)
            Dim pline As New vdPolyline(ActiveDoc, points)
            pline.Layer = ActiveDoc.Layers.FindName("0")
            pline.Flag = VdConstPlineFlag.PlFlagCLOSE
            pline.HatchProperties = New vdHatchProperties(VdConstFill.VdFillModeSolid)
            pline.HatchProperties.FillColor.ByBlock = True
            ArrowBlock.Entities.AddItem(pline)
            ' __under_adding_block is True only while the block is being added to the document.
            __under_adding_block = True
            ActiveDoc.Blocks.Add(ArrowBlock)
            __under_adding_block = False
        End If
    End Sub


End Class
