' Event handlers for a builder window that edits a symbol or, when FromFrame is set, a frame. Load
' sets up the toolbar and tabs for the mode, turns auto-save off, binds ActiveDoc to the embedded
' drawing control and calls SaveLoadOsnapStatus with True. Closing offers to save while the title
' ends in "*", and Closed calls SaveLoadOsnapStatus with False under the same key and restores
' auto-save. Document events put the "*" in the title, track the grip selection, and protect
' points labelled "start" or "end".
Imports MiviTro.Geometry
Imports MiviTro.Professional.ActionUtilities
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.Control
Imports MiviTro.Professional.Grips
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Serialize
Imports ElectricalOMCommon.CommonFunctions
Imports ElectricalOMCommon.DrawingFunctions
Partial Public Class SymbolBuilder
    Inherits System.Windows.Forms.Form

    Public WithEvents BaseControl As MiviTroBaseControl

    ''' <summary>
    ''' Holds the auto-save setting from before Load so that FormClosed can put it back.
    ''' </summary>
    Private previousDisableAutoSave As Boolean
    Private Sub SymbolBuilder_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        ' The key is chosen the same way as in Load, so frame and symbol builders each keep their
        ' own osnap status entry.
        DrawingCommands1.SaveLoadOsnapStatus(False, If(FromFrame, "FrameBuilder", "SymbolBuilder"))
        DisableAutoSave = previousDisableAutoSave
    End Sub
    Private Sub SymbolBuilder_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ActiveDoc.ActionRemoveAll(True)
        ' The title only gains its trailing "*" through RefreshFormName("*"). Yes saves through
        ' the toolbar button, Cancel keeps the form open, and No closes without saving.
        If Me.Text.EndsWith("*") Then
            Dim response = MessageBox.Show("Save changes?", "Message", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning)
            If response = Windows.Forms.DialogResult.Yes Then
                ToolStripButtonSave.PerformClick()
            ElseIf response = Windows.Forms.DialogResult.Cancel Then
                e.Cancel = True
            End If
        End If
    End Sub
    Private Sub SymbolBuilder_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Shortcuts are ignored while ActionStart is set, so Delete, Ctrl+Z and Ctrl+Y do nothing
        ' during a running command.
        If ActionStart Then Exit Sub

        If e.KeyCode = Keys.Delete Then
            DrawingCommands1.ToolStripButtonErase.PerformClick()
            e.Handled = True
        ElseIf e.KeyCode = Keys.Z And e.Control Then
            DrawingCommands1.ToolStripButtonUndo.PerformClick()
            e.Handled = True
        ElseIf e.KeyCode = Keys.Y And e.Control Then
            DrawingCommands1.ToolStripButtonRedo.PerformClick()
            e.Handled = True
        End If
    End Sub
    Private Sub SymbolBuilder_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Frame mode turns the category list into ISO paper sizes plus Custom, and repurposes Load
        ' as a copy-from-existing button.
        If FromFrame Then
            Me.Text = "Frame builder"
            ToolStripLabel1.Text = "Frame name"
            ToolStripButtonNew.Visible = False

            ToolStripComboBoxCategories.Items.Clear()
            ToolStripComboBoxCategories.Items.Add("A4 Portrait")
            ToolStripComboBoxCategories.Items.Add("A4 Landscape")
            ToolStripComboBoxCategories.Items.Add("A3 Portrait")
            ToolStripComboBoxCategories.Items.Add("A3 Landscape")
            ToolStripComboBoxCategories.Items.Add("A2 Portrait")
            ToolStripComboBoxCategories.Items.Add("A2 Landscape")
            ToolStripComboBoxCategories.Items.Add("A1 Portrait")
            ToolStripComboBoxCategories.Items.Add("A1 Landscape")
            ToolStripComboBoxCategories.Items.Add("A0 Portrait")
            ToolStripComboBoxCategories.Items.Add("A0 Landscape")
            ToolStripComboBoxCategories.Items.Add("Custom")
            ToolStripButtonLoad.Text = "Create new from existing"
            ToolStripButtonLoad.ToolTipText = ToolStripButtonLoad.Text
            ' Frame mode drops the general and plan tabs. Symbol mode drops the frame tab, and the
            ' FromPlan test below then drops either the general or the plan tab.
            TabControl1.TabPages.Remove(TabPageGeneralProperties)
            TabControl1.TabPages.Remove(TabPagePlanProperties)
        Else
            TabControl1.TabPages.Remove(TabPageFrame)
        End If
        ' Auto-save stays off while the builder is open and is restored in FormClosed.
        previousDisableAutoSave = DisableAutoSave
        DisableAutoSave = True
        ' KeyPreview lets the form's KeyDown see keys before the focused child control, which the
        ' shortcut handling depends on.
        MyBase.KeyPreview = True
        If FromPlan Then
            TabControl1.TabPages.Remove(TabPageGeneralProperties)
        Else

            TabControl1.TabPages.Remove(TabPagePlanProperties)
        End If

        ' With a target block, the block is loaded for editing and New and Load are hidden.
        ' Otherwise the builder starts empty with a title that has no "*".
        If SaveToBlock IsNot Nothing Then
            ToolStripButtonNew.Visible = False
            ToolStripButtonLoad.Visible = False
            LoadExistingBlock(SaveToBlock, False)
        Else
            init(False)
            RefreshFormName("")
        End If
        ' Because ActiveDoc has Handles clauses, assigning it here attaches the document event
        ' handlers below to this control's document.
        BaseControl = BuilderDrawingControl1.VdFramedControl1.BaseControl
        ActiveDoc = BuilderDrawingControl1.VdFramedControl1.BaseControl.ActiveDocument
        SetActiveDocDefaults(ActiveDoc, DrawingCommands.ModuleParentEnum.Schematic)
        ActiveDoc.EnableAutoGripOn = True
        If FromFrame Then
            ' Runs the category handler once in frame mode, after the document is bound, for the
            ' initial selection.
            ToolStripComboBoxCategories_SelectedIndexChanged(ToolStripComboBoxCategories, New EventArgs)
        End If
        DrawingCommands1.SaveLoadOsnapStatus(True, If(FromFrame, "FrameBuilder", "SymbolBuilder"))

    End Sub

    Private Sub RefreshFormName(Asterinx As String)
        If FromFrame Then
            ' For example, with category "A4 Portrait", name "Title1" and "*", the title becomes
            ' "Frame builder - A4 Portrait > Title1 *". With an empty argument, the title ends in
            ' a space.
            Me.Text = "Frame builder - " & ToolStripComboBoxCategories.SelectedItem & " > " & ToolStripTextBoxName.Text & " " & Asterinx
        Else
            Me.Text = "Symbol builder - " & ToolStripComboBoxCategories.SelectedItem & " > " & ToolStripTextBoxName.Text & " " & Asterinx
        End If
    End Sub

    Private Sub ActiveDoc_ActionEnd(sender As Object, actionName As String) Handles ActiveDoc.ActionEnd

        RefreshFormName("*")
    End Sub
    Private Sub ActiveDoc_ActionStart(sender As Object, actionName As String, ByRef cancel As Boolean) Handles ActiveDoc.ActionStart

        ' Setting this flag is what blocks the keyboard shortcuts in KeyDown. Osnaps are reapplied
        ' at the start of every action.
        ActionStart = True
        DrawingCommands1.SetOsnaps()

    End Sub

    Private Sub ActiveDoc_GripSelectionModified(sender As Object, layout As vdLayout, gripSelection As vdSelection) Handles ActiveDoc.GripSelectionModified
        ' Keeps the latest grip selection in _lastSelection and redraws so the change is visible.
        _lastSelection = gripSelection
        ActiveDoc.Redraw(True)
    End Sub

    Private Sub ActiveDoc_OnAfterAddItem(obj As Object) Handles ActiveDoc.OnAfterAddItem
        ' Only acts while IsLoad is set. Added "start" or "end" points are removed, figures
        ' trigger a redraw, and every added item marks the title dirty.
        If IsLoad Then
            If TypeOf obj Is vdPoint Then
                If obj.label = "start" Or obj.label = "end" Then
                    ActiveDoc.Model.Entities.RemoveItem(obj)
                End If
            End If
            If TypeOf obj Is vdFigure Then
                ActiveDoc.Redraw(True)
            End If
            RefreshFormName("*")
        End If
    End Sub

    Private Sub ActiveDoc_OnBeforeModifyObject(sender As Object, propertyname As String, newvalue As Object, ByRef cancel As Boolean) Handles ActiveDoc.OnBeforeModifyObject
        ' Cancels deletion of points labelled "start" or "end", so erasing cannot remove them. The
        ' redraw refreshes the view after the refused delete.
        If TypeOf sender Is vdPoint Then
            If propertyname = "Deleted" Then
                If sender.label = "start" Or sender.label = "end" Then
                    cancel = True

                    ActiveDoc.Redraw(True)
                End If
            End If
        End If
    End Sub

End Class
