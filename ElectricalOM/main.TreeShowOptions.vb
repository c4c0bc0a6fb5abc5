' Handles tree-view menu commands of the main form: copying a board's ways, load densities or
' predefined loads to other boards that share its equipment tag, numbering busbar trunking
' sections, choosing which details appear in tree node text, switching the schematic colouring
' mode and its colours, and opening the equipment tag lookup window. Each batch edit runs between
' BeginUndo and EndUndo, so it becomes one undo step, and then either recalculates with
' updatecalcs(False) or redraws the active schematic document. Target boards are found by scanning
' MultiThreadDbs. Node text options are cached in _tmp_tree_options, which the text-refresh
' handler clears before it rebuilds every label.
Imports DevExpress.XtraBars.Ribbon.Gallery
Imports GARVAVIKConnectionCore
Imports SharedDB
Imports ElectricalOMCommon.Primitives

Imports ElectricalOMCommon
Imports ElectricalOMCommon.Undo
Imports ElectricalOMCommon.Schematics
Imports ElectricalOMCommon.Tree
Imports PelmeRa
Imports SchematicsControlsLibrary
Imports SchematicsInterfaces
Imports System.Runtime.InteropServices
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.ActionCollection.SchematicsMouseInteraction

Imports MiviTro.Professional.ActionCollection.ConstructionActions
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.Threading
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Serialize
Imports Microsoft.Win32
Imports DevExpress.XtraEditors
Imports DevExpress.XtraSpreadsheet.Tables
Imports PelmeRa.Primitives
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.Utilities
Imports MiviTro.Geometry
Imports System.Threading.Thread
Imports DevExpress.XtraSplashScreen
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports ElectricalOMCommon.element
Imports ElectricalOMCommon.Functions
Partial Public Class main
    Inherits System.Windows.Forms.Form
    Implements IUndoRedo
    Implements IUndoHistoryOwner

    ''' <summary>
    ''' One handler serves three menu items, and sender picks the branch. The selected node must be
    ''' a db with a non-empty EqTag, and the source board itself is never a target. Any open
    ''' equipment tag lookup window is closed first.
    ''' </summary>
    Private Sub CloneWaysToSameEquipmentTagToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CloneWaysHavingTheSameTagToolStripMenuItem.Click, CloneLoadDensitiesHavingTheSameTagToolStripMenuItem.Click, ClonePredefinedLoadSettingsToolStripMenuItem.Click

        If Not EquiomentTagLookup Is Nothing Then EquiomentTagLookup.Close()

        ' Because of OrElse, the TypeOf test runs only when a node is selected, so the later
        ' assignment of SelectedNode to a db variable cannot fail.
        If TreeView1.SelectedNode Is Nothing OrElse TypeOf (TreeView1.SelectedNode) IsNot db Then
            MessageBox.Show("Please select a DB first!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, CType(262144, MessageBoxOptions))
            Return
        End If

        Dim SourceDb As db
        SourceDb = TreeView1.SelectedNode

        ' Targets are matched by equal EqTag, so a board without a tag cannot serve as the source.
        If SourceDb.EqTag Is Nothing OrElse SourceDb.EqTag.Length = 0 Then
            MessageBox.Show("Please define an Equipment type first!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, CType(262144, MessageBoxOptions))
            Return
        End If

        Dim TargetDbs As New List(Of db)

        'Clone ways
        If sender Is CloneWaysHavingTheSameTagToolStripMenuItem Then
            ' Ways targets need the same EqTag, kind, type and isSwitchboard as the source. Busbar
            ' trunking systems and sections, motor starters and the source itself are skipped.
            For Each target As db In MultiThreadDbs
                If target.BusBarTrunkingSystem OrElse target.BusBarTrunkingSection OrElse target.IsMotorStarter OrElse target Is SourceDb Then Continue For
                If target.EqTag = SourceDb.EqTag AndAlso target.kind = SourceDb.kind AndAlso target.type = SourceDb.type AndAlso target.isSwitchboard = SourceDb.isSwitchboard Then TargetDbs.Add(target)
            Next

            If TargetDbs.Count > 0 Then
                Dim res As DialogResult
                res = MessageBox.Show("Continue Clone ways to " & TargetDbs.Count & " elements with Equipment type: " & SourceDb.EqTag & " ? Please confirm", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, CType(262144, MessageBoxOptions))

                If res <> DialogResult.OK Then Return

                Dim bidx As Guid
                ' DisableRedraw returns a Guid token that must be passed back to EnableRedraw
                ' below, and everything in between runs with schematic redraw suspended.
                bidx = __schematics_control._ptr_root.DisableRedraw()

                ' A wait form that is already visible is closed before a new one is shown, so only
                ' one is open during the copy, and SetWaitFormText updates its text for each
                ' target.
                If Functions._MainForm.SplashScreenManager1.IsSplashFormVisible Then
                    Functions._MainForm.SplashScreenManager1.CloseWaitForm()
                End If

                Functions._MainForm.SplashScreenManager1.ShowWaitForm()
                TreeView1.BeginUpdate()
                Me.Cursor = Cursors.WaitCursor

                Dim undoidx As Integer
                ' The undo step is opened before any target is modified, so all removals and
                ' copies across every target fall into the single step closed by EndUndo.
                undoidx = BeginUndo("Clone ways", True, False)

                ' RaiseStartPastingTree and RaiseStopPastingTree bracket the whole batch of node
                ' removals and additions.
                TreeView1.RaiseStartPastingTree()

                ' ZoomToNodeAllow is saved, turned off for the batch and restored afterwards,
                ' while SkipTreeSelectEvent stays True until the end of this branch.
                Dim zoomAllow As Boolean
                zoomAllow = TreeView1.ZoomToNodeAllow
                TreeView1.ZoomToNodeAllow = False
                TreeView1.SkipTreeSelectEvent = True

                For Each target As db In TargetDbs
                    PDimportFunctions.SetWaitFormText("Cloning to:" & target.Description)
                    ' The children are first copied into a separate list, because removing from
                    ' target.Nodes while enumerating it would change the collection under the
                    ' loop.
                    Dim RemoveNodes As New List(Of element)

                    For Each n As element In target.Nodes
                        RemoveNodes.Add(n)
                    Next

                    For Each n As element In RemoveNodes
                        ' For switchboards the circuit add/remove handler flag is set only around
                        ' each removal, so the handler does not react to the cleared circuits but
                        ' is active again when the copies are added below.
                        If target.isSwitchboard Then target.ExtendedTag._disable_circuit_add_remove_handler = True
                        target.Nodes.Remove(n)
                        If target.isSwitchboard Then target.ExtendedTag._disable_circuit_add_remove_handler = False
                    Next

                    ' The target takes the source's ways_value and then receives a copy of every
                    ' source child in the same order. Example: a source holding a spare and two
                    ' circuits leaves the target with a new spare of the same colour followed by
                    ' two circuit copies, whatever it held before.
                    target.ways_value = SourceDb.ways_value

                    For Each n As element In SourceDb.Nodes
                        ' Spares are recreated as fresh spare objects that carry only the source
                        ' colour. Other elements go through copy_any, and each copy with an
                        ' ExtendedTag has its CircuitOM _undo_active flag cleared.
                        If TypeOf (n) Is spare Then
                            Dim sp As New spare
                            sp.__color = n.__color
                            target.Nodes.Add(sp)
                        Else
                            Dim tn As element = copy_any(n, True, False)
                            target.Nodes.Add(tn)

                            If Not tn.ExtendedTag Is Nothing Then CType(tn.ExtendedTag, CircuitOM)._undo_active = False
                        End If
                    Next

                Next
                ' The pasting bracket is closed and the undo step ended before the tree repaints
                ' in EndUpdate.
                TreeView1.RaiseStopPastingTree()

                EndUndo(undoidx)

                TreeView1.EndUpdate()

                TreeView1.ZoomToNodeAllow = zoomAllow

                ' The _undo_active flags are switched back on only after EndUndo, for every child
                ' of every target that has an ExtendedTag, including the copies made above.
                For Each target As db In TargetDbs
                    For Each n As element In target.Nodes
                        If Not n.ExtendedTag Is Nothing Then CType(n.ExtendedTag, CircuitOM)._undo_active = True
                    Next
                Next

                If Functions._MainForm.SplashScreenManager1.IsSplashFormVisible Then
                    Functions._MainForm.SplashScreenManager1.CloseWaitForm()
                End If
                ' Clean-up runs in this order: collector call, EnableRedraw with the saved token,
                ' recalculation, and only then are tree select events and the normal cursor
                ' restored.
                _schematics_control._ptr_root._call_garbage_collector()
                __schematics_control._ptr_root.EnableRedraw(bidx, True)
                updatecalcs(False)
                TreeView1.SkipTreeSelectEvent = False
                Me.Cursor = Cursors.Default
            Else
                ' This is reached when no other board passes the match in the loop above, and
                ' nothing is changed.
                MessageBox.Show("No identical Equipment types found!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, CType(262144, MessageBoxOptions))
            End If
        ElseIf sender Is CloneLoadDensitiesHavingTheSameTagToolStripMenuItem OrElse sender Is ClonePredefinedLoadSettingsToolStripMenuItem Then
            ' Both the source and each target must pass AllowSpaces. These targets need only an
            ' equal EqTag and type, not kind or isSwitchboard.
            If Not SourceDb.AllowSpaces() Then
                MessageBox.Show("Please select a board first!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, CType(262144, MessageBoxOptions))
                Return
            End If

            ' A missing or empty SpaceRows list on the source is allowed after confirmation. Every
            ' target then ends with an empty list, which wipes its own rows. The predefined-load
            ' branch does not ask this question.
            If sender Is CloneLoadDensitiesHavingTheSameTagToolStripMenuItem AndAlso (SourceDb.SpaceRows Is Nothing OrElse SourceDb.SpaceRows.Count = 0) Then
                Dim res As DialogResult
                res = MessageBox.Show("No load densities have been defined in the selected board! If you continue any existing entries will be removed." & vbNewLine & "Continue ?", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, CType(262144, MessageBoxOptions))
                If res = DialogResult.Cancel Then Return
            End If

            For Each target As db In MultiThreadDbs
                If target.AllowSpaces Then
                    If target Is SourceDb Then Continue For
                    If target.EqTag = SourceDb.EqTag AndAlso target.type = SourceDb.type Then TargetDbs.Add(target)
                End If
            Next

            If TargetDbs.Count > 0 Then

                ' This branch and the predefined one run without redraw suspension or a wait form,
                ' but they share the BeginUpdate, undo step, recalculation and cursor pattern.
                If sender Is CloneLoadDensitiesHavingTheSameTagToolStripMenuItem Then
                    Dim res As DialogResult
                    res = MessageBox.Show("Continue Clone load densities to " & TargetDbs.Count & " elements with Equipment type: " & SourceDb.EqTag & " ? Please confirm", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, CType(262144, MessageBoxOptions))
                    If res <> DialogResult.OK Then Return
                    TreeView1.BeginUpdate()
                    Me.Cursor = Cursors.WaitCursor

                    Dim undoidx As Integer
                    undoidx = BeginUndo("Clone load densities", True, False)

                    For Each target As db In TargetDbs
                        ' A new list is built for each target from SpaceRow.Clone(target), so no
                        ' two targets share the same list object.
                        Dim SpaceRows As New List(Of SpaceRow)

                        If SourceDb.SpaceRows IsNot Nothing Then
                            For Each r As SpaceRow In SourceDb.SpaceRows
                                SpaceRows.Add(r.Clone(target))
                            Next
                        End If

                        target.SpaceRows = SpaceRows
                        ' The source's useDForPreDefineLoad setting is copied as well, through the
                        ' target's Prop setter.
                        target.useDForPreDefineLoadProp = SourceDb.useDForPreDefineLoad
                    Next
                    EndUndo(undoidx)
                    TreeView1.EndUpdate()
                    updatecalcs(False)
                    Me.Cursor = Cursors.Default
                ElseIf sender Is ClonePredefinedLoadSettingsToolStripMenuItem Then
                    Dim res As DialogResult
                    res = MessageBox.Show("Continue Clone predefined load values to " & TargetDbs.Count & " elements with Equipment type: " & SourceDb.EqTag & " ? Please confirm", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, CType(262144, MessageBoxOptions))
                    If res <> DialogResult.OK Then Return
                    TreeView1.BeginUpdate()
                    Me.Cursor = Cursors.WaitCursor

                    Dim undoidx As Integer
                    undoidx = BeginUndo("Clone predefined load", True, False)

                    ' The nine values (load, power factor and harmonics for L1, L2 and L3) are
                    ' first taken as they stand on the source.
                    Dim PreDefineLoad_L1 As Double = SourceDb.PreDefineLoad_L1
                    Dim PreDefineLoad_L2 As Double = SourceDb.PreDefineLoad_L2
                    Dim PreDefineLoad_L3 As Double = SourceDb.PreDefineLoad_L3

                    Dim PreDefinePF_L1 As Double = SourceDb.PreDefinePF_L1
                    Dim PreDefinePF_L2 As Double = SourceDb.PreDefinePF_L2
                    Dim PreDefinePF_L3 As Double = SourceDb.PreDefinePF_L3

                    Dim Harmonics_L1 As Double = SourceDb.Harmonics_L1
                    Dim Harmonics_L2 As Double = SourceDb.Harmonics_L2
                    Dim Harmonics_L3 As Double = SourceDb.Harmonics_L3

                    ' When the source type is 1, one column of values is chosen by the source
                    ' colour and copied to all three slots: Sienna picks L1, Black picks L2, and
                    ' any other colour picks L3. Example: a Black source with PreDefineLoad_L2 = 5
                    ' and PreDefinePF_L2 = 0.9 gives 5 and 0.9 in all three load and PF slots.
                    If SourceDb.type = 1 Then
                        If SourceDb.Color = Color.Sienna Then
                            PreDefineLoad_L1 = SourceDb.PreDefineLoad_L1
                            PreDefineLoad_L2 = SourceDb.PreDefineLoad_L1
                            PreDefineLoad_L3 = SourceDb.PreDefineLoad_L1

                            PreDefinePF_L1 = SourceDb.PreDefinePF_L1
                            PreDefinePF_L2 = SourceDb.PreDefinePF_L1
                            PreDefinePF_L3 = SourceDb.PreDefinePF_L1

                            Harmonics_L1 = SourceDb.Harmonics_L1
                            Harmonics_L2 = SourceDb.Harmonics_L1
                            Harmonics_L3 = SourceDb.Harmonics_L1
                        ElseIf SourceDb.Color = Color.Black Then
                            PreDefineLoad_L1 = SourceDb.PreDefineLoad_L2
                            PreDefineLoad_L2 = SourceDb.PreDefineLoad_L2
                            PreDefineLoad_L3 = SourceDb.PreDefineLoad_L2

                            PreDefinePF_L1 = SourceDb.PreDefinePF_L2
                            PreDefinePF_L2 = SourceDb.PreDefinePF_L2
                            PreDefinePF_L3 = SourceDb.PreDefinePF_L2

                            Harmonics_L1 = SourceDb.Harmonics_L2
                            Harmonics_L2 = SourceDb.Harmonics_L2
                            Harmonics_L3 = SourceDb.Harmonics_L2
                        Else
                            PreDefineLoad_L1 = SourceDb.PreDefineLoad_L3
                            PreDefineLoad_L2 = SourceDb.PreDefineLoad_L3
                            PreDefineLoad_L3 = SourceDb.PreDefineLoad_L3

                            PreDefinePF_L1 = SourceDb.PreDefinePF_L3
                            PreDefinePF_L2 = SourceDb.PreDefinePF_L3
                            PreDefinePF_L3 = SourceDb.PreDefinePF_L3

                            Harmonics_L1 = SourceDb.Harmonics_L3
                            Harmonics_L2 = SourceDb.Harmonics_L3
                            Harmonics_L3 = SourceDb.Harmonics_L3
                        End If
                    End If


                    ' Targets of type 3 receive all three slots. Any other target receives one
                    ' slot chosen by its own colour (Sienna L1, Black L2, otherwise L3) and keeps
                    ' its other two. Continuing the example, a Sienna target gets load 5 and PF
                    ' 0.9 on L1 only.
                    For Each target As db In TargetDbs
                        If target.type = 3 Then
                            target.PreDefineLoad_L1_Prop = PreDefineLoad_L1
                            target.PreDefineLoad_L2_Prop = PreDefineLoad_L2
                            target.PreDefineLoad_L3_Prop = PreDefineLoad_L3

                            target.PreDefinePF_L1_Prop = PreDefinePF_L1
                            target.PreDefinePF_L2_Prop = PreDefinePF_L2
                            target.PreDefinePF_L3_Prop = PreDefinePF_L3

                            target.Harmonics_L1_Prop = Harmonics_L1
                            target.Harmonics_L2_Prop = Harmonics_L2
                            target.Harmonics_L3_Prop = Harmonics_L3
                        ElseIf target.Color = Color.Sienna Then
                            target.PreDefineLoad_L1_Prop = PreDefineLoad_L1
                            target.PreDefinePF_L1_Prop = PreDefinePF_L1
                            target.Harmonics_L1_Prop = Harmonics_L1
                        ElseIf target.Color = Color.Black Then
                            target.PreDefineLoad_L2_Prop = PreDefineLoad_L2
                            target.PreDefinePF_L2_Prop = PreDefinePF_L2
                            target.Harmonics_L2_Prop = Harmonics_L2
                        Else
                            target.PreDefineLoad_L3_Prop = PreDefineLoad_L3
                            target.PreDefinePF_L3_Prop = PreDefinePF_L3
                            target.Harmonics_L3_Prop = Harmonics_L3
                        End If

                    Next
                    EndUndo(undoidx)
                    TreeView1.EndUpdate()
                    updatecalcs(False)
                    Me.Cursor = Cursors.Default
                End If
            Else
                MessageBox.Show("No identical Equipment types found!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, CType(262144, MessageBoxOptions))
            End If


        End If

    End Sub

    ''' <summary>
    ''' A selected busbar trunking section is numbered alone. For a selected trunking system, every
    ''' direct child db flagged as a section is numbered, and each call receives the same prefix,
    ''' plan prefix and start number read from the dialog. Any other selection shows the same
    ''' warning as having no selection.
    ''' </summary>
    Private Sub ToolStripMenuItemAutoSectionsNumberting_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemAutoSectionsNumberting.Click
        If Not (TreeView1.SelectedNode Is Nothing OrElse Not TypeOf (TreeView1.SelectedNode) Is db) Then

            Dim db As db
            db = TreeView1.SelectedNode

            If db.BusBarTrunkingSection OrElse db.BusBarTrunkingSystem Then
                Dim bts As db
                bts = db

                Dim frm As New BTSNumbering
                frm.TextBoxEx1.Text = bts.PlanPrefix
                If frm.ShowDialog(Me) = DialogResult.OK Then
                    Me.Cursor = Cursors.WaitCursor

                    ' The whole numbering is one undo step, closed before the schematic redraw.
                    Dim undoid As Integer = BeginUndo("BTS sections numbering", False, False)

                    ' NumericUpDown.Value is Decimal, so it is converted to Integer for
                    ' SetSectionNumbering.
                    Dim s_number As Integer = Convert.ToInt32(frm.NumericUpDown1.Value)
                    Dim s_prefix As String = frm.TextBoxEx1.Text
                    Dim s_plan_prefix As String = frm.TextBoxEx2.Text

                    If bts.BusBarTrunkingSection Then
                        BTSNumbering.SetSectionNumbering(s_prefix, s_plan_prefix, s_number, bts)
                    Else
                        For Each sc As TreeNode In bts.Nodes
                            If TypeOf (sc) Is db AndAlso CType(sc, db).BusBarTrunkingSection Then BTSNumbering.SetSectionNumbering(s_prefix, s_plan_prefix, s_number, CType(sc, db))
                        Next
                    End If

                    EndUndo(undoid)
                    _schematics_control.ActiveDoc.Redraw(True)
                    Me.Cursor = Cursors.Default
                    MessageBox.Show("Done!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, CType(262144, MessageBoxOptions))
                End If

            Else
                MessageBox.Show("Please select a Busbar trunking system or section first", "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, CType(262144, MessageBoxOptions))
            End If

        Else
            MessageBox.Show("Please select a Busbar trunking system or section first", "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, CType(262144, MessageBoxOptions))
        End If
    End Sub

    ''' <summary>
    ''' Returns the cached list of show options built from the checked tree menu items. The list is
    ''' rebuilt only when force is True or the cache is Nothing, and otherwise the same instance is
    ''' returned. Example: with only cable sizes and equipment tag checked, it holds show_cable then
    ''' show_equipment_tag. ShowStatusToolStripMenuItem is tested for Nothing before it is read.
    ''' </summary>
    Public Function getTreeShowOptions(Optional force As Boolean = False) As List(Of element.ShowOptions)
        If force OrElse _tmp_tree_options Is Nothing Then
            _tmp_tree_options = New List(Of element.ShowOptions)

            With _tmp_tree_options
                If ShowDBToolStripMenuItem.Checked Then .Add(element.ShowOptions.show_db_loadtypes)
                If ShowCableSizesToolStripMenuItem.Checked Then .Add(element.ShowOptions.show_cable)
                If ShowProtectiveDevicesToolStripMenuItem.Checked Then .Add(element.ShowOptions.show_device)
                If DisplayRevitIDToolStripMenuItem.Checked Then .Add(element.ShowOptions.show_revit_id)
                If ShowEquipmentTagToolStripMenuItem.Checked Then .Add(element.ShowOptions.show_equipment_tag)
                If Not ShowStatusToolStripMenuItem Is Nothing AndAlso ShowStatusToolStripMenuItem.Checked Then .Add(element.ShowOptions.show_status)
            End With
        End If

        Return _tmp_tree_options
    End Function


    ''' <summary>
    ''' Clearing _tmp_tree_options makes the first getTreeShowOptions call in the loop rebuild from
    ''' the current checks, and later calls reuse that list. Text is reset for each db and each of
    ''' its direct children inside one BeginUpdate/EndUpdate pair.
    ''' </summary>
    Private Sub ShowDBToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ShowDBToolStripMenuItem.Click, ShowCableSizesToolStripMenuItem.Click, ShowProtectiveDevicesToolStripMenuItem.Click, ShowEquipmentTagToolStripMenuItem.Click, RefreshTreeToolStripMenuItem.Click
        Me.Cursor = Cursors.WaitCursor
        TreeView1.BeginUpdate()
        _tmp_tree_options = Nothing

        For Each d As db In MultiThreadDbs
            element.SetNodeText(d, True, getTreeShowOptions(False), False)
            For Each n As element In d.Nodes
                element.SetNodeText(n, True, getTreeShowOptions(False), False)
            Next
        Next
        TreeView1.EndUpdate()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Keeps the three colouring items mutually exclusive. The branch depends on the clicked item
    ''' and on whether it is now checked. If the item ended unchecked, the else branch falls back to
    ''' Normal and checks that item, so one method stays selected. Example: unchecking Load types
    ''' selects Normal.
    ''' </summary>
    Private Sub NormalToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NormalToolStripMenuItem.Click, LoadTypesToolStripMenuItem.Click, EquipmentTagToolStripMenuItem.Click

        If sender Is NormalToolStripMenuItem AndAlso NormalToolStripMenuItem.Checked Then
            _schematics_control.ColoringMethod = PelmeRa.SchematicsControl.EnumColoringMethod.Normal
            LoadTypesToolStripMenuItem.Checked = False
            EquipmentTagToolStripMenuItem.Checked = False
        ElseIf sender Is LoadTypesToolStripMenuItem AndAlso LoadTypesToolStripMenuItem.Checked Then
            _schematics_control.ColoringMethod = PelmeRa.SchematicsControl.EnumColoringMethod.LoadTypes
            NormalToolStripMenuItem.Checked = False
            EquipmentTagToolStripMenuItem.Checked = False
        ElseIf sender Is EquipmentTagToolStripMenuItem AndAlso EquipmentTagToolStripMenuItem.Checked Then
            _schematics_control.ColoringMethod = PelmeRa.SchematicsControl.EnumColoringMethod.EquipmentTag
            NormalToolStripMenuItem.Checked = False
            LoadTypesToolStripMenuItem.Checked = False
        Else
            _schematics_control.ColoringMethod = PelmeRa.SchematicsControl.EnumColoringMethod.Normal
            NormalToolStripMenuItem.Checked = True
            LoadTypesToolStripMenuItem.Checked = False
            EquipmentTagToolStripMenuItem.Checked = False
        End If

        ' Every branch sets ColoringMethod, so the active document is redrawn in every case.
        _schematics_control.ActiveDoc.Redraw(True)
    End Sub

    ''' <summary>
    ''' After OK, the three button colours are saved to the registry as ARGB integers under
    ''' LoadTypeColor1 to LoadTypeColor3 and applied to the schematics control: Button1 for
    ''' sub-circuit, Button2 for predefined and Button3 for load density. The key from
    ''' ValitadeRegistry is closed once written.
    ''' </summary>
    Private Sub LoadTypeColoursToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LoadTypeColoursToolStripMenuItem.Click
        Dim frm As New LoadTypeColours
        frm._main = Me
        If frm.ShowDialog(Me) = DialogResult.OK Then
            Dim key As RegistryKey = ValitadeRegistry()
            key.SetValue("LoadTypeColor1", frm.Button1.BackColor.ToArgb)
            key.SetValue("LoadTypeColor2", frm.Button2.BackColor.ToArgb)
            key.SetValue("LoadTypeColor3", frm.Button3.BackColor.ToArgb)
            key.Close()
            _schematics_control.LoadTypeColorLoadDensity = frm.Button3.BackColor
            _schematics_control.LoadTypeColorPredefined = frm.Button2.BackColor
            _schematics_control.LoadTypeColorSubCircuit = frm.Button1.BackColor

            ' A redraw is done only when load-type colouring is the checked method.
            If LoadTypesToolStripMenuItem.Checked Then
                _schematics_control.ActiveDoc.Redraw(True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The EquipmentTagColors form receives the main form. After OK, the schematic is redrawn only
    ''' when equipment-tag colouring is checked.
    ''' </summary>
    Private Sub EquipmentTagUsedToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EquipmentTagUsedToolStripMenuItem.Click
        Dim frm As New EquipmentTagColors
        frm._main = Me
        If frm.ShowDialog(Me) = DialogResult.OK Then
            If EquipmentTagToolStripMenuItem.Checked Then
                _schematics_control.ActiveDoc.Redraw(True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only one lookup window is kept. Any open one is closed before a new one is created, placed
    ''' at the mouse cursor's screen position and shown modeless with this form as owner. The clone
    ''' handler also closes it.
    ''' </summary>
    Private Sub LookupToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LookupToolStripMenuItem.Click
        If Not EquiomentTagLookup Is Nothing Then EquiomentTagLookup.Close()
        EquiomentTagLookup = New EquiomentTagLookup
        EquiomentTagLookup.StartPosition = FormStartPosition.Manual
        EquiomentTagLookup.Location = New Point(System.Windows.Forms.Cursor.Position.X, System.Windows.Forms.Cursor.Position.Y)
        EquiomentTagLookup._main = Me
        EquiomentTagLookup.Show(Me)
    End Sub

End Class
