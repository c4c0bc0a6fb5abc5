' Runs the main form's handling of tree double-clicks, its first-show setup, several menu commands
' and the regulation queries used by calculations. A double-click either activates an occupied
' auto-node spare by closing its switch, or marks the circuit for activation when the node is a
' supply or lies under the active supply. In that case it picks editor tabs matching the selected
' schematic symbol, then calls ToolStripMenuItem2_Click. main_Shown runs once, guarded by
' main_Shown_INIT: it sets watermarks, locks read-only projects, restores saved menu switches,
' picks a layer, checks the licence a project was saved under and restores the grid toggle. The
' Use* functions and RegulationString read the Options controls and GlobalData, so they depend on
' Options being initialised.
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports DevExpress.CodeParser
Imports DevExpress.ClipboardSource.SpreadsheetML
Imports DevExpress.XtraExport.Helpers
Imports DevExpress.XtraGrid.ListBoxLayoutCalculator
Imports DevExpress.XtraPdfViewer
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports
Imports ElectricalOMCommon
Imports JalnoRix
Imports PelmeRa
Imports PelmeRa.Basic
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports System.Management
Imports Microsoft.Win32

Partial Public Class main
    Inherits Form


    ''' <summary>
    ''' Makes an occupied auto-node spare live by closing the switch on its board. silent hides only
    ''' the refusal message; an exception during the switch action is still reported.
    ''' </summary>
    Public Sub ActivateAutoNodeOpenSwitchSpare(_spare As ElectricalOMCommon.spare, Optional silent As Boolean = False)

        ' When the dead-tie energising routine reports true, it has handled the board and nothing
        ' more is done here; TryCast passes Nothing when the board is not a SwitchBoardOM.
        If _schematics_control._ptr_root._energise_dead_tie_board(TryCast(_spare.Switchboard, SwitchBoardOM)) Then
            Exit Sub
        End If

        Dim proot As SwitchBoardOM = CType(_spare.Switchboard, SwitchBoardOM)
        ' The way count adds the board's index in the active switchboard's Switchboards list to
        ' that board's number_ways; for example, index 2 with 12 ways gives 14.
        proot = proot.ActiveSwitchboard
        Dim ptn As Tree.TreeNode = _spare.Switchboard.TreeNode
        Dim number As Integer = proot.Switchboards.IndexOf(_spare.Switchboard)

        Dim ways_increase As Integer = 0
        ways_increase = number + proot.Internal.number_ways
        ' tmp is typed Object, so _allowable_activation_adjusted and _close_switch_action are
        ' bound late against whatever the node's Tag holds at run time.
        Dim tmp As Object = proot.TreeNode.Tag
        If Not tmp._allowable_activation_adjusted(ways_increase) Then
            If Not silent Then
                MessageBox.Show("This action cannot be allowed.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            End If
            Exit Sub
        End If

        ' Redraw is suspended under a token and conductor-draw events are muted for the switch
        ' action. Both are restored after the Try, whether or not it threw, because the Catch
        ' swallows the exception; the earlier SkipRaiseDrawConductor value is put back rather than
        ' False.
        Dim switchRedrawToken As Guid = _schematics_control._ptr_root.DisableRedraw()
        Dim old As Boolean = ElectricalOMCommon.Functions.SkipRaiseDrawConductor
        ElectricalOMCommon.Functions.SkipRaiseDrawConductor = True
        Try
            ByPassMouseUpTreeview = True
            _schematics_control._ptr_root._close_switch_action(tmp, ways_increase, True, False, False)
            ' The spare's node is reselected only if the switch action left it attached to a tree
            ' view.
            If ptn.TreeView IsNot Nothing Then
                TreeView1.SelectedNode = ptn
            End If

        Catch ex As Exception
            MessageBox.Show("Error: " + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
        End Try
        _schematics_control._ptr_root.EnableRedraw(switchRedrawToken, True)
        ElectricalOMCommon.Functions.SkipRaiseDrawConductor = old

    End Sub

    ''' <summary>
    ''' Decides on double-click whether to activate a spare's board or mark the clicked circuit
    ''' active, then opens editor tabs that match the symbol picked in the schematic.
    ''' </summary>
    Public Sub TreeView1_NodeMouseDoubleClick(sender As Object, e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles _TreeView1.NodeMouseDoubleClick
        'activate circuit
        If _schematics_control IsNot Nothing AndAlso _schematics_control._ptr_root IsNot Nothing AndAlso _schematics_control._ptr_root._under_multi_select() Then
            Exit Sub
        End If

        Dim activecircuitToproot As Boolean = False

        Dim ptn As Tree.TreeNode = e.Node
        ' Selecting the clicked node first lets the later TypeOf checks on SelectedNode see it.
        TreeView1.SelectedNode = ptn

        Dim _spare As ElectricalOMCommon.spare = TryCast(ptn, ElectricalOMCommon.spare)
        ' Any spare that is occupied or _is_n ends handling here; only occupied _auto_node spares
        ' go on to activation.
        If _spare IsNot Nothing AndAlso (_spare.OccupiedBySwitchboard OrElse _spare._is_n) Then
            If _spare.OccupiedBySwitchboard AndAlso _spare._auto_node Then
                Try
                    ' ForceActivateFromSupply skips the prompt and is cleared at once, so it
                    ' covers a single activation; any exception from activation is swallowed
                    ' silently.
                    If ForceActivateFromSupply OrElse
                         MessageBox.Show("Activate circuit?", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.OK Then
                        ForceActivateFromSupply = False
                        ActivateAutoNodeOpenSwitchSpare(_spare, False)
                    End If
                Catch ex As Exception
                End Try
            End If
            Exit Sub
        End If

        ' A supply node always takes the activation path.
        If ptn.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.SUPPLY Then
            activecircuitToproot = True
            GoTo end_it
        End If
        ' With a single tree source, the code climbs to the root and activates only when that root
        ' is ActiveSupply, so nodes under another supply do nothing. With multiple sources, the
        ' clicked node's supply is made active and activation always follows.
        If Not _TreeView1.AllowMultiTreeSources Then
            Do While ptn.Parent IsNot Nothing
                ptn = ptn.Parent
            Loop

            If ptn.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.SUPPLY Then
                Dim supply As supply = ptn
                If supply Is ActiveSupply Then
                    activecircuitToproot = True
                End If
            End If
        Else
            setActiveSupply(ptn, False)
            activecircuitToproot = True
        End If
end_it:
        If activecircuitToproot Then
            ' at_tie_end holds only for incomer CPD or RCD symbols at the tie's feeding end; those
            ' are routed like outgoing CPD/RCD below, not like incomers.
            Dim at_tie_end As Boolean = ((TypeOf _schematics_control.SymbolPropertyShape Is IncomerCPD) OrElse (TypeOf _schematics_control.SymbolPropertyShape Is IncomerRCD)) AndAlso
                PropertySchematicItems._at_tie_feeding_end(_schematics_control.SymbolPropertyShape)
            If _schematics_control.SymbolPropertyShape IsNot Nothing Then
                ' Incomer devices open TabPage3 of the board editor, with the SPD tab for surge
                ' devices and TabPage8 for the rest; this happens only when a db node is selected.
                If Not at_tie_end AndAlso
                        ((TypeOf _schematics_control.SymbolPropertyShape Is IncomerRCD) OrElse (TypeOf _schematics_control.SymbolPropertyShape Is IncomerCPD) OrElse
                         (TypeOf _schematics_control.SymbolPropertyShape Is IncomerSPDDevice) OrElse (TypeOf _schematics_control.SymbolPropertyShape Is IncomerIsolator)) Then
                    If TypeOf TreeView1.SelectedNode Is db Then
                        DBCircuitEditor1.TabControl1.SelectedTab = DBCircuitEditor1.TabPage3
                        If TypeOf _schematics_control.SymbolPropertyShape Is IncomerSPDDevice Then
                            DBCircuitEditor1.TabControl2.SelectedTab = DBCircuitEditor1.TabPageSPD
                        Else
                            DBCircuitEditor1.TabControl2.SelectedTab = DBCircuitEditor1.TabPage8
                        End If
                    End If
                ElseIf at_tie_end OrElse
                        ((TypeOf _schematics_control.SymbolPropertyShape Is CPD) OrElse (TypeOf _schematics_control.SymbolPropertyShape Is RCD)) Then
                    If TypeOf TreeView1.SelectedNode Is db Then
                        DBCircuitEditor1.TabControl1.SelectedTab = DBCircuitEditor1.TabPage3
                        DBCircuitEditor1.TabControl2.SelectedTab = DBCircuitEditor1.TabPage7
                    ElseIf TypeOf TreeView1.SelectedNode Is element Then
                        FinalCircuitEditor1.TabControl1.SelectedTab = FinalCircuitEditor1.TabPage3
                    End If
                ElseIf (TypeOf _schematics_control.SymbolPropertyShape Is Cable) OrElse (TypeOf _schematics_control.SymbolPropertyShape Is Incomer) OrElse (TypeOf _schematics_control.SymbolPropertyShape Is Receiver) Then
                    If TypeOf TreeView1.SelectedNode Is db Then
                        DBCircuitEditor1.TabControl1.SelectedTab = DBCircuitEditor1.TabPage1
                    ElseIf TypeOf TreeView1.SelectedNode Is element Then
                        FinalCircuitEditor1.TabControl1.SelectedTab = FinalCircuitEditor1.TabPage1
                    End If
                End If
                ' The symbol selection is cleared once its tab is chosen, so it steers only this
                ' activation.
                _schematics_control.ClearSymbolProperty(True)
            ElseIf TypeOf TreeView1.SelectedNode Is ElectricalOMCommon.spare Then
                FinalCircuitEditor1.TabControl1.SelectedTab = FinalCircuitEditor1.TabPage1
            End If
            ' Every activating path ends here with null sender and args, even when no tab was
            ' changed.
            ToolStripMenuItem2_Click(Nothing, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Selects and reveals the active supply after three checks in turn: the tree has nodes, an
    ''' active supply exists, and that supply has child circuits. Each failed check shows its
    ''' message in English when lang is "_en" and in Greek otherwise.
    ''' </summary>
    Private Sub ΌψηΠίνακαΔιανομήςToolStripMenuItem_Click_1(sender As Object, e As EventArgs)
        If TreeView1.Nodes.Count = 0 Then
            If lang = "_en" Then
                MessageBox.Show("Please insert circuits first by right clicking on the input panel", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            Else
                MessageBox.Show("Θα πρέπει πρώτα να εισαχθούν κυκλώματα με δεξί κλικ στο περιβάλλον εισαγωγής", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            End If
        Else
            If ActiveSupply Is Nothing Then
                If lang = "_en" Then
                    MessageBox.Show("No active supply found", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                Else
                    MessageBox.Show("Δεν βρέθηκε κεντρική παροχή σε λειτουργία", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                End If
            Else
                If ActiveSupply.Nodes.Count = 0 Then
                    If lang = "_en" Then
                        MessageBox.Show("Please insert circuits to the active supply by right clicking on it", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                    Else
                        MessageBox.Show("Θα πρέπει πρώτα να εισαχθούν κυκλώματα στην κεντρική παροχή που βρίσκεται σε λειτουργία με δεξί κλικ πάνω της", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                    End If
                Else
                    ' Any failure while selecting or scrolling to the supply is swallowed.
                    Try
                        TreeView1.SelectedNode = ActiveSupply
                        TreeView1.SelectedNode.EnsureVisible()
                    Catch ex As Exception
                    End Try
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Blinks elementToShow by swapping between highlight colours and elementToShowStartColor on
    ''' each tick, so the start colour must be recorded before the timer runs. Counting from zero,
    ''' the tenth tick ends on restored colours, which gives five highlight-and-restore cycles.
    ''' </summary>
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        If elementToShow IsNot Nothing Then
            elementToShow.EnsureVisible()
            If elementToShow.ForeColor = elementToShowStartColor Then
                elementToShow.ForeColor = Color.White
                elementToShow.BackColor = SystemColors.Highlight
            Else
                elementToShow.ForeColor = elementToShowStartColor
                elementToShow.BackColor = Color.Transparent
            End If
        End If
        ' IntervalFlag advances on every tick, even when there is no element to show.
        IntervalFlag += 1
        If IntervalFlag = 10 Then
            elementToShow.ForeColor = elementToShowStartColor
            elementToShow.BackColor = Color.Transparent
            Timer2.Stop()
        End If
    End Sub

    Private Sub ΣημειώσειςToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ΣημειώσειςToolStripMenuItem.Click
        ' The notes dialog receives this form as _main and runs modally over it.
        Dim n As New ProjectNotes
        n._main = Me
        n.ShowDialog(Me)
    End Sub

    Private Sub ΑποθήκευσηΣτοιχείουToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ΑποθήκευσηΣτοιχείουToolStripMenuItem.Click
        TemplatesControl.SaveTemplate()
    End Sub

    ''' <summary>
    ''' Opens the supply editor in premises mode for the active supply; without an active supply it
    ''' only reports the problem.
    ''' </summary>
    Private Sub ΡυρμίσειςΕτεροχρονισμούToolStripMenuItem_Click(sender As Object, e As EventArgs)
        If ActiveSupply Is Nothing Then
            If lang = "_en" Then
                MessageBox.Show("Main supply not found", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            Else
                MessageBox.Show("Δεν βρέθηκε κεντρική παροχή", "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            End If
            Exit Sub
        End If

        Dim D As New editsupply
        D.new_main = Me
        D.supply = ActiveSupply
        ' The dialog is minimised, sized 0 by 0 and placed at -1000,-1000, so its modal logic runs
        ' off screen. Afterwards the supply is expanded and this form is brought back to the
        ' front.
        D.WindowState = FormWindowState.Minimized
        D.StartPosition = FormStartPosition.Manual
        D.Size = New Point(0, 0)
        D.premisesEdit = True
        D.Location = New Point(-1000, -1000)
        D.ShowDialog(Me)
        D.Dispose()

        ActiveSupply.Expand()
        Me.Activate()
    End Sub

    ''' <summary>
    ''' Runs its body only on the first Shown event. UnderProjectLoadForFrame stays True until the
    ''' saved menu switches have been restored.
    ''' </summary>
    Private Sub main_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If Not main_Shown_INIT Then
            main_Shown_INIT = True
            UnderProjectLoadForFrame = True
            TreeView1.HotTracking = True

            ' The watermark and the Reportview1 flag depend on PowerRunning. Free passes a fixed
            ' string through US, Education uses "Educational" and also sets the licence method to
            ' Licensed, and other powers get no watermark and True.
            If PowerRunning = Power.Free Then
                Reportview1.Init(Me, False, New StringObfuscate().US(")s acemcnn eFeulirmo-o(er"))
                __schematics_control.WaterMark = New StringObfuscate().US(")s acemcnn eFeulirmo-o(er")
            ElseIf PowerRunning = Power.Education Then
                Reportview1.Init(Me, False, "Educational")
                __schematics_control.WaterMark = "Educational"
                InitVariables.LicenseMethodRunning = LicenseMethod.Licensed
            Else
                Reportview1.Init(Me, True, "")
                __schematics_control.WaterMark = ""
            End If

            ' Read-only projects disable the tree, both context menus, SplitContainer2, the Edit
            ' menu and each of its dropdown items.
            If IsReadOnly Then
                Me.TreeView1.Enabled = False
                Me.ContextMenuStrip1.Enabled = False
                Me.SplitContainer2.Enabled = False
                Me.EditMenu.Enabled = False
                For Each r In Me.EditMenu.DropDownItems
                    DirectCast(r, ToolStripItem).Enabled = False
                Next
                Me.ContextMenuStrip2.Enabled = False
            End If

            ' Opening_For_Options_Init reaches the project info control only on this call; it is
            ' then cleared, so later Init calls receive False.
            Me.Options.ProjectInfoControl1.Init(Me.ProjectData.ProjectInfo, Me, Opening_For_Options_Init)
            Opening_For_Options_Init = False

            ToolStripButtonRefreshCalcs.Checked = _schematics_control._ptr_root._Show_Calcs
            If Me.ProjectData.BoardLabelSettings IsNot Nothing Then
                DBCalcLabelsToolStripMenuItem.Checked = Me.ProjectData.BoardLabelSettings.Show
            End If

            ArcFlashLabelsToolStripMenuItem.Checked = Not Me.ProjectData.ArcFlashLabelsHidden 'The checked property is the opposite
            ' An opened project's calculation switches and auto layout mode as it was saved (the handlers skip the opening).
            If FromOpen Then
                ΥπολογισμόςΤελικώνΚυκλωμάτωνToolStripMenuItem.Checked = ProjectData.Main_UseCalcsForFinalCircuits
                ΔιάκρυσηΛειτουργίαςToolStripMenuItem.Checked = ProjectData.Main_UseDiscrimination
                ToolStripMenuItemCalcsUseCurrentLimiting.Checked = ProjectData.Main_UseCurrentLimiting
                UpstreamDFToolStripMenuItem.Checked = ProjectData.UpstreamDB_Diversity
                ΠτώσηΤάσηςΣταΚυκλώματαΔιανομηςΜεΒάσηΤοΕπίπεδοΥπερφόρτωσηςΤουΜέσουΠροστασίαςToolStripMenuItem.Checked = ProjectData.Main_UseInForDBVDCalcs
                AFDDsNotRequiredToolStripMenuItem.Checked = ProjectData.Main_AFDDsNotRequired
                ActiveAutoLayoutModeToolStripMenuItem.Checked = ProjectData.Main_AutoLayoutMode
            End If

            UnderProjectLoadForFrame = False

            ' When layers exist but none is selected, the active supply is selected first if it is
            ' not already. Otherwise the combo item whose Tag is the schematic's active layer is
            ' chosen. If still nothing is selected, the first layer is used, and the selected node
            ' is then expanded and scrolled into view.
            If LayersComboBox.Items.Count > 0 AndAlso LayersComboBox.SelectedIndex < 0 Then
                If ActiveSupply IsNot Nothing AndAlso TreeView1.SelectedNode IsNot ActiveSupply Then
                    TreeView1.SelectedNode = ActiveSupply
                ElseIf _schematics_control._ptr_root._active_layer IsNot Nothing Then
                    For Each l As LayersItem In LayersComboBox.Items
                        If l.Tag Is _schematics_control._ptr_root._active_layer Then
                            LayersComboBox.SelectedItem = l
                            Exit For
                        End If
                    Next
                End If
                If LayersComboBox.Items.Count > 0 AndAlso LayersComboBox.SelectedIndex < 0 Then LayersComboBox.SelectedIndex = 0

                Try
                    Dim ptn As Tree.TreeNode = TreeView1.SelectedNode
                    If ptn IsNot Nothing Then
                        ptn.ExpandAll()
                        ptn.EnsureVisible()
                    End If
                Catch ex As Exception
                End Try
            Else
                If TreeView1.SelectedNode IsNot Nothing Then
                    TreeView1.SelectedNode.ExpandAll()
                    TreeView1.SelectedNode.EnsureVisible()
                End If
            End If


            _schematics_control._ptr_root._force_call_garbage_collector()
            'after garbage call
            If IsQuickCalc Then
                AllowSaveAsterix = True
                isSave = "*"
            Else
                isSave = ""
            End If
            'free project not opened by older power
            If FromOpenMainFormForDemoCheck Then
                If PowerRunning = Power.Free AndAlso ProjectData.SaveLicensePower Is Nothing OrElse
                    ProjectData.SaveLicensePower IsNot Nothing AndAlso (ProjectData.SaveLicensePower = "FREE" OrElse ProjectData.SaveLicensePower = "BETA" OrElse ProjectData.SaveLicensePower = "DEMO") Then
                    Dim serial_number As String = LicenseManager.SerialNumber(False)
                    If ProjectData.SaveSerialNumber IsNot Nothing AndAlso String.Compare(ProjectData.SaveSerialNumber, serial_number) <> 0 Then
                        Try
                            MessageBox.Show("Free licensed projects can be opened only from the same license (serial number " & ProjectData.SaveSerialNumber.Substring(0, 5) & "*). For any help please contact helpdesk@support.example", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                        Catch ex As Exception
                            MessageBox.Show("Free licensed projects can be opened only from the same license (serial number). For any help please contact helpdesk@support.example", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                        End Try
                        ' Unless allow_trial is set, the form closes and the rest of the setup is
                        ' skipped.
                        If Not _MainForm.allow_trial Then
                            Me.Close()
                            Exit Sub
                        End If
                    End If
                End If

                ' A project saved under an EDUCATION power, opened by any other power, gets the
                ' same message-and-close treatment.
                If PowerRunning <> Power.Education AndAlso ProjectData.SaveLicensePower IsNot Nothing AndAlso ProjectData.SaveLicensePower.Contains("EDUCATION") Then
                    Try
                        MessageBox.Show("Educational licensed projects can be opened only from Educational licensed software (serial number " & ProjectData.SaveSerialNumber.Substring(0, 5) & "*). For any help please contact helpdesk@support.example", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                    Catch ex As Exception
                        MessageBox.Show("Educational licensed projects can be opened only from Educational licensed software (serial number). For any help please contact helpdesk@support.example", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                    End Try
                    If Not _MainForm.allow_trial Then
                        Me.Close()
                        Exit Sub
                    End If
                End If
                If _MainForm.allow_trial Then
                    MessageBox.Show("SN: " & ProjectData.SaveSerialNumber.Substring(0, 5))
                End If
            End If
            ' The stand-alone UK forms build loads its add-in and certificates. Otherwise the
            ' active supply status is refreshed and the grid toggle is restored, with failures
            ' ignored.
            AllowSaveAsterix = True
            If ElectricalOMCommon.GlobalData.UKFormsStandAlone Then
                SetUKFormAddin()
                UKForms.CheckFirstTime(Me)
                UKForms.LoadCertificates()
            Else
                Try
                    refreshActiveSupplyStatus(False)
                Catch ex As Exception
                End Try
                Me.KeyPreview = False
                Try
                    Dim mainregkey As RegistryKey = ElectricalOMCommon.Functions.ValitadeRegistry()

                    ' A missing schematic_grid value leaves panGrid as it was; a present value is
                    ' read through CBool.
                    If mainregkey.GetValue("schematic_grid") IsNot Nothing Then
                        panGrid.Checked = CBool(mainregkey.GetValue("schematic_grid"))
                    End If

                    mainregkey.Close()
                Catch ex As Exception
                End Try
            End If

            ' Final setup: check auto-save and clear FromOpen so handlers stop treating changes as
            ' part of opening. It also refreshes the regulation status, resumes painting of
            ' ToolStripContainer1 and resets the cursor; ForceClose then ends the application.
            CheckAutoSave()
            FromOpen = False
            ElectricalOMCommon.Functions.UnderApplyingCalcsToSchematic = False
            _MainForm.setRegulationStatus()
            ControlSuspendLayout.ResumePaint(ToolStripContainer1, True)
            Me.Cursor = Cursors.Default

            If mainform.ForceClose Then
                Application.Exit()
            End If
        End If

    End Sub

    ''' <summary>
    ''' UseCC, UseCt and UseSimOverload are True whenever no core regulation is set. Otherwise they
    ''' are True only outside AS/NZS 3000 with the matching box ticked, so under AS/NZS with a core
    ''' regulation they are False whatever the box says.
    ''' </summary>
    Public Function UseCC() As Boolean
        Return GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NONE OrElse (Not GlobalData.IsASNZS3000() AndAlso Me.Options.CheckBoxUseCC.Checked)
    End Function
    Public Function UseCt() As Boolean
        Return GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NONE OrElse (Not GlobalData.IsASNZS3000() AndAlso Me.Options.CheckBoxUseCt.Checked)
    End Function
    Public Function UseSimOverload() As Boolean
        Return GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NONE OrElse (Not GlobalData.IsASNZS3000() AndAlso Me.Options.CheckBoxUseSimOverload.Checked)
    End Function
    ''' <summary>
    ''' There is no override for the NONE case here, so only the checkbox outside AS/NZS 3000
    ''' decides.
    ''' </summary>
    Public Function UseTable41_5() As Boolean
        Return (Not GlobalData.IsASNZS3000() AndAlso Me.Options.CheckBoxRCD41_5.Checked)
    End Function

    ''' <summary>
    ''' Applies only under AS/NZS 3000 with its box ticked.
    ''' </summary>
    Public Function UseASNZSHalfInForVD() As Boolean
        Return GlobalData.IsASNZS3000() AndAlso Me.Options.CheckBoxASNZSHalfInVD.Checked
    End Function

    ''' <summary>
    ''' Starts from In when Default_useInForVD is set and from Ib otherwise. For lighting or
    ''' emergency lighting final circuits with In above zero, the AS/NZS option caps the result at
    ''' In/2. For example, with Ib 8 and In 20, the default gives min(20,10)=10 and Ib gives
    ''' min(8,10)=8.
    ''' </summary>
    Public Function getCurrentForVoltDrop(element As element, ib As Double, inn As Double) As Double
        Dim res_current As Double = If(InitVariables.Default_useInForVD, inn, ib)
        If UseASNZSHalfInForVD() AndAlso inn > 0 AndAlso element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.ELEMENT AndAlso
                                    element.TypeElement IsNot Nothing AndAlso
                                    (element.TypeElement.DiversityCategory = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.LIGHTING OrElse
                                         element.TypeElement.DiversityCategory = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.EMERGENCY_LIGHTING) Then
            res_current = Math.Min(res_current, inn / 2)
        End If

        Return res_current

    End Function

    ''' <summary>
    ''' Builds the regulation label for display. The local suffix (VALVANIX or ADDC) is computed
    ''' only when no core regulation is set and local regulations are ticked. It is appended only to
    ''' the 16th, 17th, 18th and newer 18th BS 7671 labels.
    ''' </summary>
    Public Function RegulationString() As String
        Dim s As String
        Dim local As String = ""
        If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NONE Then
            If Options.CheckBoxUseLocalRequlations.Checked Then
                If Options.LocalReg() = GlobalData.EnumLocalReg.VALVANIX Then
                    local = " (VALVANIX)"
                ElseIf Options.LocalReg() = GlobalData.EnumLocalReg.ADDC Then
                    local = " (ADDC)"
                End If
            End If
        End If
        ' The 16th edition is tested first, so it wins over every other branch.
        If Is16thEdition() Then
            s = "BS 7671 - 16th Edition" & local
        Else
            If Options.Regulation() = GlobalData.EnumRegulation._17th Then
                s = "BS 7671:2008 + A3:2015" & local
            ElseIf Options.Regulation() = GlobalData.EnumRegulation._18th Then
                s = "BS 7671:2018 + A3:2024" & local
            ElseIf Options.Regulation() = GlobalData.EnumRegulation._18th2026 Then
                s = "BS 7671:2018 + A4:2026" & local
            ElseIf GlobalData.IsASNZS3000() Then
                s = If(GlobalData.ASNZSNewZealand, "AS/NZS 3000:2018 + A3:2023, AS/NZS 3008.1.2:2017 (New Zealand)", "AS/NZS 3000:2018 + A3:2023, AS/NZS 3008.1.1:2025")
            ElseIf Options.Regulation() = GlobalData.EnumRegulation._IEC60364 Then
                If GlobalData.IndiaVersion Then
                    s = "IEC 60364 India NEC"
                Else
                    s = "IEC 60364"
                End If
            ElseIf Options.Regulation() = GlobalData.EnumRegulation._NEC_USA Then
                s = "NEC USA"
            Else
                s = "BS 7671"
            End If
        End If
        Return s
    End Function

    Public Function Is16thEdition() As Boolean
        Return Options.Regulation() = GlobalData.EnumRegulation._16th
    End Function


    Private Sub ΕλάχιστεςΔιατομέςΑγωγώνToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ΕλάχιστεςΔιατομέςΑγωγώνToolStripMenuItem.Click
        ' The minimum cable sizes dialog runs modally with a back reference, which is cleared
        ' before the form is disposed.
        Dim form As New MinCableSizes
        form._main = Me
        form.ShowDialog(Me)
        form._main = Nothing
        form.Dispose()
    End Sub
End Class
