' Handles plan content figures on the drawing: refreshing them one at a time or all together,
' exploding one into ordinary entities, clearing its edits, and adding matching entries to a
' right-click menu. Each change runs inside an undo group that is opened and then closed in a
' Finally block. After the group closes, the document is redrawn and _planContentChanged is
' called. The menu entries call the same public methods, acting on the content figure found at the
' last right-click point.
Imports MiviTro.Actions
Imports MiviTro.Commands
Imports MiviTro.Geometry
Imports MiviTro.Professional.Actions
Imports MiviTro.Professional.ActionUtilities
Imports MiviTro.Professional.vdActions
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdCommandLine
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Serialize
Imports MiviTro.Render
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.Utilities
Imports MiviTro.Professional.Tools
Imports CustomVDFObjects
Imports CustomVDFObjects.Schematic
Imports DevExpress.XtraBars
Imports MiviTro.Professional.ToolbarButtons
Imports ElectricalOMCommon
Imports ElectricalOMCommon.StaticHelpers
Imports ElectricalOMCommon.ColumnFlagEditors
Imports ElectricalOMCommon.FormsEdition
Imports ElectricalOMCommon.Electrical2OMeditionFunctions
Imports ElectricalOMCommon.CircuitRelEditDialog
Imports ElectricalOMCommon.BreakerWizardDS
Imports MiviTro.Professional.vdFigures.PredifinedColors
Imports DevExpress.XtraNavBar
Imports MiviTro.Professional.Utilities.BoblObjectExchange
Imports ElectricalOMCommon.ImportExportSChedulesDS
Imports DevExpress.XtraEditors
Imports CustomVDFObjects.CustomObjects
Imports ElectricalOMCommon.ExportContentDS
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.Utils
Imports MiviTro.Professional.CoreObjects
Imports ExpandableGridView
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Views.Grid
Imports ElectricalOMCommon.WireToDeviceEditor
Imports MiviTro.Professional.ToolbarButtons.BlockEditor
Imports ElectricalOMCommon.SiteDefinitiones
Imports CustomVDFObjects.Schematic.Site
Imports MiviTro.Professional.UI
Imports MiviTro.Professional.GUI
Imports DevExpress.DataProcessing.InMemoryDataProcessor.EvaluatorProvider
Imports MiviTro.Professional.vdFigures.Context
Imports System.Text.Json
Imports Utils

Partial Public Class PlanDesign
    Inherits System.Windows.Forms.UserControl
    Implements IViewportHost

    'Required by the Windows Form Designer

    Public Sub RefreshAllPlanContent()
        ' An empty list returns before any undo group is opened, so nothing is recorded and
        ' nothing is redrawn.
        Dim planContent As List(Of SchematicContentFigure) = _allPlanContent()
        If planContent.Count = 0 Then Return
        ' The closing call sits in Finally, so the group closes even if a refresh throws; the
        ' redraw and notification below are then skipped because the exception propagates.
        ActiveDoc.UndoHistory.StoreUndoGroup(True, "Refresh all legends and tables")
        Try
            For Each item In planContent
                ' Schedules are skipped here and handled together below instead of one by one.
                If Not (item.Kind = "PlanSchedule") Then RefreshPlanContent(item)
            Next
            Dim schedules As List(Of SchematicContentFigure) = planContent.Where(Function(o) o.Kind = "PlanSchedule").ToList
            ' All schedules go to _main in a single call, and only when at least one exists.
            If schedules.Count > 0 Then _main.UpdatePlanSchedules(schedules)
        Finally
            ActiveDoc.UndoHistory.StoreUndoGroup(False, "Refresh all legends and tables")
        End Try
        ActiveDoc.Redraw(True)
        _planContentChanged()
    End Sub

    Public Sub ExplodePlanContent(obj As SchematicContentFigure)
        If obj Is Nothing OrElse obj.Deleted Then Return
        ' A figure that yields no exploded objects leaves the document untouched and records no
        ' undo group.
        Dim objects = obj.Explode
        If objects Is Nothing Then Return
        ' PushEnable is paired with PopEnable in Finally, so the pushed undo enable state is
        ' popped even when adding an entity fails.
        ActiveDoc.UndoHistory.PushEnable(True)
        ActiveDoc.UndoHistory.StoreUndoGroup(True, "Explode")
        Try
            For Each item As vdFigure In objects
                item.SetUnRegisterDocument(ActiveDoc)
                ' Each exploded entity takes the source figure's layer before it is added to the
                ' model.
                item.Layer = obj.Layer
                item.Deleted = True
                ActiveDoc.Model.Entities.AddItem(item)
                item.Deleted = False
            Next
            ' The source figure is marked deleted within the same undo group as the additions, not
            ' removed from the entity list.
            obj.Deleted = True
        Finally
            ActiveDoc.UndoHistory.StoreUndoGroup(False, "Explode")
            ActiveDoc.UndoHistory.PopEnable()
        End Try
        ActiveDoc.Redraw(True)
        _planContentChanged()
    End Sub

    ''' <summary>
    ''' Entries added by the previous call are removed and disposed first, so repeated right-clicks
    ''' never stack duplicate entries.
    ''' </summary>
    Private Sub _contentMenuItems(menu As ContextMenuStrip)
        For Each item In _contentMenuOwnItems
            menu.Items.Remove(item)
            item.Dispose()
        Next
        _contentMenuOwnItems.Clear()
        Dim actions As Stack = ActiveDoc.ActionLayout.OverAllActiveActions
        ' Entries are added only when there is no action stack or it holds at most one action;
        ' with two active actions the method returns and the menu keeps only its own items.
        If Not (actions Is Nothing OrElse actions.Count <= 1) Then Return
        Dim ct As SchematicContentFigure = Nothing
        Try
            ct = TryCast(ActiveDoc.Model.GetEntityFromPoint(_lastRightClick, ActiveDoc.GlobalRenderProperties.PickSize, False), SchematicContentFigure)
        Catch ex As Exception
        End Try
        If ct Is Nothing OrElse ct.Deleted Then Return

        ' English labels are used only when lang is "_en"; any other value selects the Greek
        ' labels.
        Dim gr = lang = "_en"
        Dim refresh As New ToolStripMenuItem(If(gr, "Refresh", "Ανανέωση"), Nothing, Sub()
                                                                                          RefreshPlanContent(ct)
                                                                                      End Sub)
        Dim refreshAll As New ToolStripMenuItem(If(gr, "Refresh all", "Ανανέωση όλων"), Nothing, Sub()
                                                                                                     RefreshAllPlanContent()
                                                                                                 End Sub)
        Dim resetEdits As New ToolStripMenuItem(If(gr, "Reset edits", "Επαναφορά αλλαγών"), Nothing, Sub()
                                                                                                         ResetPlanContentEdits(ct)
                                                                                                     End Sub)
        ' Reset edits stays greyed out unless the figure reports edits.
        resetEdits.Enabled = ct.HasEdits
        Dim explode As New ToolStripMenuItem(If(gr, "Explode", "Διάσπαση"), Nothing, Sub()
                                                                                         ExplodePlanContent(ct)
                                                                                     End Sub)
        ' The separator goes last, so it divides these entries from the menu's original ones.
        _contentMenuOwnItems.AddRange({refresh, refreshAll, resetEdits, explode, New ToolStripSeparator})
        For index As Integer = 0 To _contentMenuOwnItems.Count - 1
            ' Inserting at index 0 through 4 places the five tracked items at the top in the order
            ' listed.
            menu.Items.Insert(index, _contentMenuOwnItems(index))
        Next
    End Sub

    Private Sub EditPlanContentText(obj As SchematicContentFigure, point As Point)
        ContentFigureText.EditAt(obj, point, Me)
    End Sub

    Public Sub ResetPlanContentEdits(obj As SchematicContentFigure)
        If obj Is Nothing OrElse obj.Deleted Then Return
        ActiveDoc.UndoHistory.StoreUndoGroup(True, "Reset edits")
        Try
            obj.Texts = ""
            ' Clearing Texts and refreshing fall in one undo group, so a single undo reverts both.
            RefreshPlanContent(obj)
        Finally
            ActiveDoc.UndoHistory.StoreUndoGroup(False, "Reset edits")
        End Try
        ActiveDoc.Redraw(True)
        _planContentChanged()
    End Sub

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
