' Recalculates every supply in the project tree, then rebuilds the warning grid, status strip,
' labels and schematic from the results. The run first resets shared counters and lists, picks the
' active supply, and optionally solves a network matrix. It then makes two passes over the root
' supplies: the first prepares loads and impedances under each main board, and the second runs
' circuit calculations and supply-level checks, once fault contributions have been shared among
' parallel sources. Checks add rows to each supply's CalculationWarnings lists, which are later
' summed into the toolbar counts. The code sets _active_supply_node and then reads ActiveSupply as
' that same node, so ActiveSupply follows whichever supply is being processed until et_supply
' restores the user's choice.
Imports System
Imports System.Collections.Generic
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.ComponentModel
Imports System.Data
Imports System.Windows.Forms
Imports System.ComponentModel.Design
Imports System.Drawing
Imports System.Reflection
Imports System.Xml.XPath
Imports System.Management
Imports System.Security.Cryptography.X509Certificates
Imports PelmeRa.PelmeRaDevices
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Data.MV
Imports ElectricalOMCommon.Data.Cables
Imports ElectricalOMCommon.GlobalData
Imports ElectricalOMCommon.Functions
Imports ElectricalOMCommon.Electrical2OMeditionPDFunctions
Imports ElectricalOMCommon.Tree
Imports PelmeRa
Imports MiviTro.Geometry
Imports MiviTro.Professional.Vector
Imports MiviTro.Professional.PrintColors
Imports MiviTro.Actions
Imports MiviTro.Serialize
Imports MiviTro.Professional.vdPrimaries.vdFigure
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdObjects
Imports System.Linq
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Render
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.Constants.Universe
Imports MiviTro.Professional.ActionUtilities
Imports MiviTro.Professional.ActionLayoutManager
Imports PelmeRa.Functions
Imports PelmeRa.RootContainer
Imports System.Runtime.InteropServices
Imports System.Security
Imports ElectricalOM.InitVariables
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolBar
Imports System.Runtime.CompilerServices
Imports ElectricalOMCommon.DeviceIn
Imports ElectricalOMCommon.Data.LV
Imports ElectricalOMCommon.spare
Imports ElectricalOM.Options
Imports MathNet.Numerics
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes

Partial Public Class main
    Inherits System.Windows.Forms.Form
    Implements ElectricalOMCommon.Undo.IUndoRedo, ElectricalOMCommon.Undo.IUndoHistoryOwner

#Region "calc"

    ''' <summary>
    ''' Runs one full calculation over the tree and refreshes all result views. It returns False
    ''' while a macro action is running, and when the license limit is exceeded (the form is closed
    ''' during file open, otherwise the last action is undone). Every other exit returns True. With
    ''' fromUndoRedo set, stored motor connection results are cleared before anything is
    ''' recalculated.
    ''' </summary>
    Public Function updatecalcs(Optional ByVal fromUndoRedo As Boolean = False) As Boolean

        ' Returning here leaves every shared counter and list from the previous run untouched;
        ' nothing is reset until a call made outside the macro action.
        If _TreeView1.UnderMacroAction Then Return False

        SourceHasBeenCalculatedForOpenCloseSwitch = True 'WE SET THIS TO TRUE WHEN THE USER PERFORMS A CALCULATION...

        Dim redo_calcs As Boolean = False

        ' Boards gathered by the previous run are flagged to have their loads initialised again
        ' before the list is replaced. A board that drops out of the new list therefore still
        ' starts from fresh loads.
        If Not ParallelDbsLoadRecalced Is Nothing Then
            For Each nn In ParallelDbsLoadRecalced
                nn._loads_need_init = True
            Next
        End If

        ParallelDbsLoadRecalced = New List(Of db)
        ElementsDescriptionNeedsUpdate = New List(Of element)
        Me.___needsRecalced = False
        Me.___RenewablesExist = False

        ' These totals and collections are zeroed on every run because later steps only add to
        ' them. Per-supply totals are summed into TotalDbs and TotalFCs, warning counts are summed
        ' into the toolbar figures, and MultiThreadDbs and MultiThreadSWBs are refilled from each
        ' supply after the supply loops.
        total_count_warnings_critical = 0
        total_count_total_warnings = 0
        TotalDbs = 0
        TotalFCs = 0
        TotalLCs = 0
        MotorContibutionFault = 0
        LastDb = Nothing
        NeedsRecalc = True
        NeedsRecalcDiscrimination = True
        MultiThreadDbs.Clear()
        MultiThreadSWBs.Clear()
        SPDs.Clear()
        MotorsToContribute.Clear()
        MotorsInNetwork.Clear()
        ' The shared pass counter on db moves forward once per call, so each calculation run
        ' carries its own number.
        db.InrushPass += 1

        ' On undo or redo, the motor connection results on the restored tree are cleared first, so
        ' none remain from before this calculation.
        If fromUndoRedo Then _clear_motor_connection_results(Me.TreeView1.Nodes)

        ' redrawFromWayRules is reset here and read only at the end, where it can force a
        ' schematic redraw together with redrawDevices.
        redrawFromWayRules = False
        SelectedNodeForWarning = Nothing
        stateVars(InitVariables.SObs.UnObfuscateString("gRIes")) = (_tot <> 3)

        ' The selection is captured before any step below assigns SelectedNode. It is put back
        ' near the end, but only if the node still belongs to this tree.
        Dim actSelectedNode As Tree.TreeNode = _TreeView1.SelectedNode

        ' In single-source mode the first root node is always made the active supply, and its name
        ' is stored in ExtendedTag. In multi-source mode the current active supply is kept, and
        ' the first root is used only when none is set.
        If Not _TreeView1.AllowMultiTreeSources Then
            If TreeView1.Nodes.Count > 0 Then
                If Not ActiveSupply Is TreeView1.Nodes(0) Then _schematics_control._ptr_root._active_supply_node = TreeView1.Nodes(0)
                TreeView1.ExtendedTag = ActiveSupply.Name
            End If
        Else
            If ActiveSupply Is Nothing AndAlso TreeView1.Nodes.Count > 0 Then
                _schematics_control._ptr_root._active_supply_node = TreeView1.Nodes(0)
                TreeView1.ExtendedTag = ActiveSupply.Name
            End If
        End If


        'SET selected nodes
        If Not actSelectedNode Is Nothing Then
            SelectedNodeForWarning = actSelectedNode
        End If
        SkipTreeSelect = True 'In case the warnings come to color a node this will lead to recursion so we try to avoid it by selecting nodes manually
        ToolTipTree.Active = False 'turn off tooltips
        ' The scroll position is read before BeginUpdate and before the grid is cleared, so
        ' SetTreeViewScrollPos can return the tree to where the user left it once the run ends.
        Dim ptScroll As New System.Drawing.Point
        ptScroll = GetTreeViewScrollPos(TreeView1)

        TreeView1.BeginUpdate()
        Dim mainSelectedNode As Tree.TreeNode = Nothing
        maxRa_tt = -1
        Dim selIn As Integer = -1
        Dim selectedWarinigNode As Tree.TreeNode = Nothing
        ' rows_count and selIn remember the warning grid before it is cleared. At the end the old
        ' row index is reused only if the grid again has the same number of rows (for example 12
        ' before and 12 after); otherwise the row is looked up from the selected node.
        Dim rows_count As Integer = DataGridViewErrors.Rows.Count

        If DataGridViewErrors.SelectedRows.Count > 0 Then
            selIn = DataGridViewErrors.SelectedRows(0).Index
            ' warning_elements holds one element per grid row, in the same order, so a row index
            ' also indexes this list. The bound check covers the case where the two lengths
            ' differ.
            If warning_elements.Count > selIn Then
                selectedWarinigNode = warning_elements(selIn)
            End If
        End If


        ' Grid layout stays suspended for the run; the early exits and the normal end call
        ' ResumeLayout to balance it.
        DataGridViewErrors.SuspendLayout()
        DataGridViewErrors.Rows.Clear()

        warning_elements.Clear()
        Warning_commendation.Clear()

        ' In multi-source mode supplies are matched by Name, so any repeated name is replaced with
        ' "Supply_" plus a freshly generated key. If the renamed supply is the active one,
        ' ExtendedTag is updated so it still points at it. Example: with two roots named Supply_A,
        ' the first keeps its name and the second gets a new key K and becomes Supply_K.
        If Not _schematics_control Is Nothing AndAlso _schematics_control._ptr_root.AllowMultiTreeSources Then
            Dim ss As New List(Of String)
            For Each ss1 As supply In TreeView1.Nodes
                If Not ss.Contains(ss1.Name) Then
                    ss.Add(ss1.Name)
                Else
                    ss1.Key = getUID(False)
                    ss1.Name = "Supply_" & ss1.Key
                    If ss1 Is ActiveSupply Then
                        TreeView1.ExtendedTag = ss1.Name
                    End If
                End If
            Next
        End If

        FindDuplicateCableIDs()

        ' With no supplies there is nothing to calculate. The status bar is reset to Ready and
        ' disabled, the toolbar counts show zero, and the update and selection guards set above
        ' are released before returning True.
        If TreeView1.Nodes.Count = 0 Then
            ToolStripStatusLabel1.Text = "Ready"
            ToolStripStatusLabel1.Enabled = False
            StatusStrip1.Enabled = False

            If lang = "_en" Then
                ToolStripButtonShowCritical.Text = "Critical: 0"
                ' The grid was cleared above, so the warnings count shown here is always 0.
                ToolStripButtonShowWarnings.Text = "Warnings: " & DataGridViewErrors.Rows.Count
            Else
                ToolStripButtonShowCritical.Text = "Κρίσιμες: 0"
                ToolStripButtonShowWarnings.Text = "Προειδοποιήσεις: " & DataGridViewErrors.Rows.Count
            End If

            ToolStripButtonShowCritical.ForeColor = System.Drawing.Color.Black
            ToolStripButtonShowCritical.Image = Nothing
            ToolStripButtonShowCritical.Visible = False

            RefreshCircuitEditTabWarning()
            DataGridViewErrors.ResumeLayout()
            SkipTreeSelect = False
            TreeView1.EndUpdate()
            DisableAutoSave = False
            Return True

        End If

        If ActiveSupply Is Nothing Then
            ActiveSupply.DiscriminationHVIsOk = True
            ' The first root node becomes the active supply, and its text is shown in the status
            ' strip after ActiveSupplyTxt.
            If TreeView1.Nodes.Count > 0 Then
                _schematics_control._ptr_root._active_supply_node = TreeView1.Nodes(0)
                TreeView1.ExtendedTag = ActiveSupply.Name
                ToolStripStatusLabel1.Text = ActiveSupplyTxt & ActiveSupply.Text
                ToolStripStatusLabel1.Enabled = True
                StatusStrip1.Enabled = True
            Else
                ToolStripStatusLabel1.Text = "Ready"
                ToolStripStatusLabel1.Enabled = False
                StatusStrip1.Enabled = False
                StatusStrip1.Refresh()

                TreeView1.ExtendedTag = ""

                RefreshCircuitEditTabWarning()
                DataGridViewErrors.ResumeLayout()
                SkipTreeSelect = False
                TreeView1.EndUpdate()
                DisableAutoSave = False

                Return True
            End If

        End If

        ' ZoomToNodeAllow is turned off so that reselecting nodes during the run does not move the
        ' tree view. On the normal path, ZoomToNodeAllow and underUpdateCalcs are both restored at
        ' the end.
        TreeView1.ZoomToNodeAllow = False
        underUpdateCalcs = True
        Me.Cursor = Cursors.WaitCursor
        Dim txt As String
        ' The status text tells undo and redo apart from an ordinary calculation.
        ' StatusStrip1.Refresh below forces it to paint, because this method keeps the form's
        ' thread busy until the run finishes.
        If Me.UNDOING OrElse Me.REDOING Then
            txt = ""
            If Me.UNDOING Then
                If lang = "_en" Then
                    txt = "Undoing..."
                Else
                    txt = "Αναίρεση..."
                End If
            ElseIf Me.REDOING Then
                If lang = "_en" Then
                    txt = "Redoing..."
                Else
                    txt = "Επανάληψη..."
                End If
            End If
            ToolStripStatusLabel1.Text = txt
        Else
            If lang = "_en" Then
                ToolStripStatusLabel1.Text = ActiveSupply.Text & " : Preparing calculations..."
            Else
                ToolStripStatusLabel1.Text = ActiveSupply.Text & " : Προετοιμασία υπολογισμών..."
            End If
        End If

        StatusStrip1.Refresh()

        ' In single-source mode any per-supply filter left over from multi-source work is dropped,
        ' so the supply loop below does not skip the one supply it handles.
        If Not _TreeView1.AllowMultiTreeSources Then
            _LocalActiveSupplyForCalcs = Nothing
            SuppliesToRecalculate = New List(Of supply)
        End If

        ' et_supply keeps the user's active supply while the loops below point _active_supply_node
        ' at each supply in turn. It is put back before the recursive recalculation and again
        ' after the license check.
        Dim et_supply As supply = ActiveSupply


        ' TreeView1._net also acts as the flag for advanced calculation. Later steps test it for
        ' Nothing to decide on per-supply mesh clearing, on adding motor fault contribution, and
        ' on which labels to regenerate.
        TreeView1._net = Nothing

        'Check for advanced calcs
        If AdvancedCalcs Then
            ' With advanced calculation, the whole network is built and its fault levels are
            ' solved with a sparse matrix before any supply is processed. The node of every bus is
            ' remembered, so its mesh data can be cleared on a later run with advanced calculation
            ' switched off.
            TreeView1._net = BuildNetwork()
            TreeView1._net.SolveFaultWithCSparse()
            _matrix_solved_nodes = TreeView1._net.Buses.Values.Select(Function(bus) bus.Node).ToList
        Else
            ' When advanced calculation is off, mesh data is cleared only from the nodes solved
            ' last time. The list is then set to Nothing, so this clearing happens once.
            If Not _matrix_solved_nodes Is Nothing Then
                For Each nn In _matrix_solved_nodes
                    nn.ClearMeshData()
                Next

                _matrix_solved_nodes = Nothing
            End If
        End If

        ' Without a matrix solution, rings in the network are reported through a separate warning
        ' pass instead.
        If Not AdvancedCalcs Then
            _warn_rings_without_matrix()
        End If

        'find parallel sources and join them toghether
        For Each sup As supply In TreeView1.Nodes
            sup.DiscriminationHVIsOk = True
            sup.DiscriminationHVMessage = ""
            ' Spare nodes are removed only when the supply also has other children. A spare that
            ' is the only child is kept, since the loops below can take its switchboard as the
            ' main board.
            If sup.Nodes.Count > 1 Then
                ' Removal waits for a second loop because removing nodes while enumerating
                ' sup.Nodes would change the collection being iterated.
                Dim spareNodesToRemove As New List(Of Tree.TreeNode)
                For Each nn As Tree.TreeNode In sup.Nodes
                    If nn.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.spare_node Then
                        spareNodesToRemove.Add(nn)
                    End If
                Next

                For Each nn As Tree.TreeNode In spareNodesToRemove
                    nn.Remove()
                Next
            End If


            ' Both running-parallel lists are cleared for every root, so a supply that left a
            ' group does not keep the previous run's partners.
            sup._RunningParallelSources = Nothing
            sup._RunningParallelSourcesNonIdentical = Nothing

            Dim DifferentSupplies As New List(Of supply) 'List of supplies that are different between them in parallel

            ' AndAlso binds tighter than OrElse, so the test is: the identical list has more than
            ' one entry, or the non-identical list has more than one entry. A list holding a
            ' single supply does not count as paralleled.
            If sup.ParallelSources IsNot Nothing AndAlso sup.ParallelSources.Count > 1 OrElse
               sup.ParallelNonIndenticalSources IsNot Nothing AndAlso sup.ParallelNonIndenticalSources.Count > 1 Then

                ' The group is the supplies returned by getSuppliesForParallel plus this supply
                ' itself. The identical group is set only on this supply, whereas the
                ' non-identical group is set on every member, so each member holds the same full
                ' list.
                Dim parallel_supplies_list As List(Of supply) = sup.getSuppliesForParallel
                parallel_supplies_list.Add(sup)

                If Not sup.ParallelSources Is Nothing AndAlso sup.ParallelSources.Count > 1 Then sup._setRunningParallelSources(parallel_supplies_list)
                If Not sup.ParallelNonIndenticalSources Is Nothing AndAlso sup.ParallelNonIndenticalSources.Count > 1 Then
                    For Each sup3 In parallel_supplies_list
                        sup3._setRunningParallelSourcesNonIdentical(parallel_supplies_list)
                    Next
                End If
            End If
        Next

        ' activeSupplies collects, in tree order, each supply whose main board was prepared in the
        ' first loop. The second loop works only on these.
        Dim activeSupplies As New List(Of supply)


        ' First supply loop: loads and impedances for each main board. Warning flags are reset for
        ' every root, including roots the filter below skips.
        For Each sup As supply In TreeView1.Nodes

            ' Without a network solution, per-supply mesh data is cleared so that results from an
            ' earlier advanced run are not read.
            If _TreeView1._net Is Nothing Then
                sup.ClearMeshData()
            End If
            sup.HasCriticalWarning = False
            sup.HasImportantWarning = False
            sup.HasSimpleWarning = False

            ' In multi-source mode with a local active supply, only that supply and those in
            ' SuppliesToRecalculate are processed; the rest keep their previous results. In
            ' single-source mode this filter never applies, because _LocalActiveSupplyForCalcs was
            ' cleared above.
            If Not _LocalActiveSupplyForCalcs Is Nothing AndAlso Not _LocalActiveSupplyForCalcs Is sup AndAlso Not SuppliesToRecalculate.Contains(sup) Then
                Continue For
            End If

            ' Per-supply tables and totals are reset before any board adds to them.
            sup.InitTables()
            sup.TotalDbs = 0
            sup.TotalDbsNoCable = 0
            sup.TotalFCs = 0
            Dim add_recalc_sup As Boolean = True
            ' In multi-source mode, a supply is not calculated when its first child is a spare
            ' whose SwitchBoardOM holds a MultiPowerSource with side B invisible.
            If TreeView1.AllowMultiTreeSources AndAlso sup.Nodes.Count > 0 AndAlso sup.Nodes(0).TreeNodeType = Tree.TreeNode.EnumTreeNodeType.spare_node Then
                Dim ss As SingleSourceOM = sup.Tag
                If Not ss.switch_board Is Nothing AndAlso TypeOf ss.switch_board Is SwitchBoardOM AndAlso
                        CType(CType(ss.switch_board, SwitchBoardOM).Internal, MultiPowerSource)._side_b_visible = vdFigure.VisibilityEnum.Invisible Then
                    add_recalc_sup = False
                End If
            End If

            If add_recalc_sup Then

                ' The active supply node is pointed at this supply, so everything below that reads
                ' ActiveSupply works on it.
                _schematics_control._ptr_root._active_supply_node = sup

                ' A transformer rating or generator impedance of zero or less is replaced by 500
                ' and 5 respectively, so calculations never start from a non-positive value.
                If _schematics_control._ptr_root._active_supply_node.TransformerKVA <= 0 Then
                    _schematics_control._ptr_root._active_supply_node.TransformerKVA = 500
                End If

                If _schematics_control._ptr_root._active_supply_node.GeneratorImpedance <= 0 Then
                    _schematics_control._ptr_root._active_supply_node.GeneratorImpedance = 5
                End If

                sup.RefreshNote(_TreeView1)

                ' A 60 Hz supply gets a FreqXMultiplier of 1.2; every other frequency keeps 1.
                Dim freqXmult As Integer = 1
                sup.FreqXMultiplier = 1
                If Not sup Is Nothing AndAlso sup.Frequency = 60 Then
                    freqXmult = 1.2
                    sup.FreqXMultiplier = 1.2
                End If

                ' A zero lighting voltage-drop limit falls back to the general limit. Because
                ' ActiveSupply is now this supply, it takes the supply's own _max_valtage_drop.
                If sup._max_valtage_drop_lights = 0 Then
                    sup._max_valtage_drop_lights = ActiveSupply._max_valtage_drop
                End If

                Dim sup_others As Tree.TreeNode = sup

                sup_others.ForeColor = System.Drawing.Color.Black
                If sup_others.Text = "" Then
                    sup.Description = SupplyTxt
                End If

                ' Device setting updates run only when _allow_fix_devices is set. For a non-relay
                ' EAC device with settings, the saved settings are passed through
                ' DeviceSettingContainer.Fix when the device data version is newer or
                ' KeepsI2tLongTime holds. The cached time-current curve is then dropped so it is
                ' rebuilt from the new settings.
                If _allow_fix_devices Then
                    If sup.UseEACProtection AndAlso sup.EACProtectionDeviceIn.HasSettings AndAlso sup.EACProtectionDeviceIn.DeviceFamelyParent.DeviceType.Type <> ElectricalOMCommon.DeviceType.EnumDeviceInType.Relay Then
                        If Not sup.EACdeviceSettings Is Nothing AndAlso sup.EACdeviceSettings.Count > 0 AndAlso
                                Not sup.EACProtectionDeviceIn.Settings Is Nothing AndAlso sup.EACProtectionDeviceIn.Settings.Count > 0 AndAlso
                                (sup.EACProtectionDeviceIn.version > 0 AndAlso (sup.EACProtectionDeviceIn.version > ActiveSupply.EACdeviceSettings(0).version) OrElse
                                 sup.EACProtectionDeviceIn.KeepsI2tLongTime(sup.EACdeviceSettings)) Then
                            sup.EACdeviceSettings = DeviceSettingContainer.Fix(sup.EACdeviceSettings)
                            sup._BackUpTimeAmperesCurve = Nothing
                        End If
                    ElseIf sup.UseEACProtection AndAlso sup.EACProtectionDeviceIn.DeviceFamelyParent.DeviceType.Type = ElectricalOMCommon.DeviceType.EnumDeviceInType.Relay Then
                        If ApplyRelayDetailsForUpdate(sup.EACdeviceSettings, sup.Text) Then
                            sup._BackUpTimeAmperesCurve = Nothing
                            sup._BackUpTimeAmperesCurveEarth = Nothing
                        End If
                    End If

                    If sup.UseHVProtection AndAlso sup.HVProtectionDeviceIn.DeviceFamelyParent.DeviceType.Type = ElectricalOMCommon.DeviceType.EnumDeviceInType.Relay Then
                        If ApplyRelayDetailsForUpdate(sup.HVdeviceSettings, sup.Text) Then
                            sup._HVTimeAmperesCurve = Nothing
                            sup._HVTimeAmperesCurveEarth = Nothing
                        End If
                    End If
                End If

                ' A supply without children has no main board, so it produces nothing in this loop
                ' and is not added to activeSupplies.
                If sup_others.Nodes.Count > 0 Then

                    ' CurrSupply is the shared supply reference used later in this loop (motor
                    ' contribution, activeSupplies) and in the second loop. It is set to this
                    ' supply, with its node counters zeroed, before the board routines run.
                    CurrSupply = sup_others
                    CurrSupply_total_nodes = 0
                    CurrSupply_total_dbs = 0

                    Dim main_db As db = Nothing

                    ' The main board is the first child when that child is a db. When the first
                    ' child is a spare, the spare's switchboard db is used instead, but only if
                    ' that db has no ParallelDBsToCalc; it is then told that its schedule parent
                    ' is the spare's parent. Any other first child leaves main_db Nothing, and the
                    ' supply is skipped.
                    If sup_others.Nodes(0).TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db_node Then
                        main_db = sup_others.Nodes(0)
                    ElseIf sup_others.Nodes(0).TreeNodeType = Tree.TreeNode.EnumTreeNodeType.spare_node Then
                        Dim ss1 As ElectricalOMCommon.spare = sup_others.Nodes(0)
                        If Not ss1.Switchboard Is Nothing AndAlso ss1.Switchboard.TreeNode.ParallelDBsToCalc Is Nothing Then
                            main_db = ss1.Switchboard.TreeNode
                            main_db._ParentForSchedules = ss1.Parent
                        End If
                    End If

                    If Not main_db Is Nothing Then

                        main_db.InitMainDBForCalcs(sup_others)

                        Dim tt_supply As supply = sup_others
                        ' With current limiting checked in the menu and enabled on the supply's
                        ' EAC device, the stored peak fault values are recalculated by
                        ' getLimitedFault. They are kept in kA but passed in amperes, hence the
                        ' factor of 1000 on the way in and out: 16 kA goes in as 16000, and a
                        ' returned 12500 is stored as 12.5. islimited, filled by the calls,
                        ' becomes isFaultLimited.
                        If ToolStripMenuItemCalcsUseCurrentLimiting.Checked AndAlso tt_supply.UseEACProtection AndAlso tt_supply.UseCurrentLimitngEACProtection Then
                            Dim islimited As Boolean = False
                            tt_supply.IpLimitedCalced = getLimitedFault(tt_supply, tt_supply, tt_supply, tt_supply.IpLimitedCalced * 1000, True, True, islimited, False, Nothing, False, False) / 1000
                            tt_supply.IpnLimitedCalced = getLimitedFault(tt_supply, tt_supply, tt_supply, tt_supply.IpnLimitedCalced * 1000, True, True, islimited, False, Nothing, False, False) / 1000
                            tt_supply.isFaultLimited = islimited
                        End If

                        Dim old_index As Integer = sup.Index
                        mainSelectedNode = TreeView1.SelectedNode

                        TreeView1.UnderCalc = True

                        ' The main board has an upstream device exactly when the supply uses EAC
                        ' or HV protection. The quick selectivity flags and the Inn flag follow
                        ' that value, while the earth and transformer flags start False.
                        main_db.UpsteamDeviceExists = ActiveSupply.UseEACProtection OrElse ActiveSupply.UseHVProtection
                        main_db.UpsteamDeviceEarthExists = False
                        main_db.ProcceedWithSelectivityQuick = main_db.UpsteamDeviceExists
                        main_db.ProcceedWithSelectivityEarthQuick = main_db.UpsteamDeviceExists
                        main_db.UpsteamTxExists = False
                        main_db.UpsteamDeviceExistsForInn = main_db.UpsteamDeviceExists
                        ' Loads and impedances are prepared for the whole tree under the main
                        ' board.
                        updateLoadsAndCalcZePart1_2(main_db)

                        ' ParallelDbsLoadRecalced was emptied at the start of this method, so it
                        ' holds only boards added during this run. Each of them, and then each db
                        ' ancestor in turn, gets the second part recalculated. The upward walk
                        ' stops at the first parent that is not a db.
                        For Each tt_db In ParallelDbsLoadRecalced
                            updateLoadsAndCalcZePart2(tt_db, True)

                            Dim parentNode As Tree.TreeNode = tt_db.Parent
                            While Not parentNode Is Nothing AndAlso parentNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db_node
                                updateLoadsAndCalcZePart2(parentNode, True)
                                parentNode = parentNode.Parent
                            End While
                        Next

                        ' With a network solution, the motor contribution (in amperes) is added in
                        ' kA to both fault values: a MotorContibutionFault of 2500 adds 2.5.
                        If Not TreeView1._net Is Nothing Then
                            CurrSupply.IpLimited += MotorContibutionFault / 1000
                            CurrSupply.IpNonLimited += MotorContibutionFault / 1000
                        End If

                        activeSupplies.Add(CurrSupply)

                        ' The status text is updated only for the supply being worked on in
                        ' multi-source mode, or for the single supply. The refresh makes it paint
                        ' during the run.
                        If CurrSupply Is _LocalActiveSupplyForCalcs OrElse Not _TreeView1.AllowMultiTreeSources Then
                            If lang = "_en" Then
                                ToolStripStatusLabel1.Text = CurrSupply.Text & " : Calculating circuits..."
                            Else
                                ToolStripStatusLabel1.Text = CurrSupply.Text & " : Υπολογισμός κυκλωμάτων..."
                            End If

                            If Not _LocalActiveSupplyForCalcs Is Nothing OrElse Not _TreeView1.AllowMultiTreeSources Then
                                StatusStrip1.Refresh()
                            End If

                        End If

                    End If

                End If
            End If

            ' In single-source mode only the first root supply is ever calculated.
            If Not _TreeView1.AllowMultiTreeSources Then Exit For
        Next


        ' Fault contributions are shared out among parallel sources between the two loops, once
        ' every supply in activeSupplies has its first-stage results.
        SpreadFaultContributionsToParallelSources(activeSupplies)

        ' Second supply loop: circuit calculations and supply-level checks. Each warning is
        ' written as one entry in each of five parallel lists (element, elementDescription,
        ' comment, commendation, type), and these must stay the same length.
        For Each sup In activeSupplies

            CurrSupply = sup

            ' The active supply and frequency multiplier are set again because the first loop left
            ' them on the last supply it processed.
            _schematics_control._ptr_root._active_supply_node = sup
            CurrSupply.RefreshNote(_TreeView1)

            Dim freqXmult As Integer = 1
            CurrSupply.FreqXMultiplier = 1
            If Not CurrSupply Is Nothing AndAlso CurrSupply.Frequency = 60 Then
                freqXmult = 1.2
                CurrSupply.FreqXMultiplier = 1.2
            End If

            ' Voltage regulation is kept to 4 decimals, so 3.456789 is stored as 3.4568.
            CurrSupply.TxRequlationPerc = Math.Round(CurrSupply.CalcVoltageRegulation(), 4)

            If CurrSupply._max_valtage_drop_lights = 0 Then
                CurrSupply._max_valtage_drop_lights = CurrSupply._max_valtage_drop
            End If

            ' Circuit calculations run only when the final-circuits menu entry is checked or
            ' ForceCalcElements is set. Otherwise the supply gets a single simple warning saying
            ' the calculations are not running.
            If (ΥπολογισμόςΤελικώνΚυκλωμάτωνToolStripMenuItem.Checked OrElse ForceCalcElements) Then

                ' main_db is found by the same rule as in the first loop, so the board calculated
                ' here is the one whose loads were prepared there.
                Dim main_db As db = Nothing
                If CurrSupply.Nodes(0).TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db_node Then
                    main_db = CurrSupply.Nodes(0)
                ElseIf CurrSupply.Nodes(0).TreeNodeType = Tree.TreeNode.EnumTreeNodeType.spare_node Then
                    Dim ss1 As ElectricalOMCommon.spare = CurrSupply.Nodes(0)
                    If Not ss1.Switchboard Is Nothing AndAlso ss1.Switchboard.TreeNode.ParallelDBsToCalc Is Nothing Then
                        main_db = ss1.Switchboard.TreeNode
                        main_db._ParentForSchedules = ss1.Parent
                    End If
                End If


                If Not main_db Is Nothing Then
                    ' calcALL calculates the tree under the main board. Boards fed in parallel are
                    ' then calculated against the supply at the root of their own tree.
                    calcALL(main_db)

                    For Each tt_db In ParallelDbsLoadRecalced

                        ' This climbs to the topmost ancestor, the node with no parent. The
                        ' parallel board and its partners are calculated only if that node is a
                        ' supply.
                        Dim dbNode As Tree.TreeNode = tt_db.Parent
                        While Not dbNode Is Nothing
                            If dbNode.Parent Is Nothing Then
                                Exit While
                            End If
                            dbNode = dbNode.Parent
                        End While

                        If Not dbNode Is Nothing AndAlso dbNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.supply Then
                            Dim sup1 As supply = dbNode
                            Dim sup2 As supply = CurrSupply
                            ' CurrSupply is switched to the board's own root supply around the
                            ' calcElement call and restored right after. The board's error message
                            ' is cleared first, so it shows only what this run reports.
                            CurrSupply = sup1
                            tt_db.ActiveSupply = sup1

                            tt_db.error_message = ""
                            Me.calcElement(tt_db)
                            tt_db._loads_need_init = True
                            CurrSupply = sup2
                            ' Every partner board of tt_db, except tt_db itself, gets its schedule
                            ' parent set to its own supply. A partner is calculated only when that
                            ' supply's phase voltage matches the current supply's to two decimals:
                            ' 230.004 and 229.996 both round to 230.00 and match, while 230 and
                            ' 240 do not. Before that, its loads are cloned from tt_db using the
                            ' current-limiting and SWACPC options.
                            If Not tt_db.ParallelDBsToCalc Is Nothing AndAlso tt_db.ParallelDBsToCalc.Count > 0 Then
                                For Each ll In tt_db.ParallelDBsToCalc.Keys
                                    If ll Is tt_db Then Continue For
                                    ll._ParentForSchedules = tt_db.ParallelDBsToCalc(ll)

                                    If ΥπολογισμόςΤελικώνΚυκλωμάτωνToolStripMenuItem.Checked OrElse ForceCalcElements Then
                                        Dim sp As supply = tt_db.ParallelDBsToCalc(ll)

                                        If Math.Round(sp.VoltsPhase, 2) = Math.Round(sup2.VoltsPhase, 2) Then
                                            tt_db.CloneLoadsForParallel(ll, sp, Options.CheckBoxEnableCurrentLimiting.Checked, Options.CheckBoxSWACPCEffect.Checked)
                                            tt_db._loads_need_init = True

                                            sup1 = sp
                                            CurrSupply = sp
                                            ll.ActiveSupply = sp
                                            ll.error_message = ""
                                            Me.calcElement(ll)
                                            CurrSupply = sup2
                                        End If
                                    End If
                                Next
                            End If
                        End If

                        ' Watts per phase are the phase load times 1000 times that phase's power
                        ' factor: a load of 12.5 at PF 0.9 gives 11250. The _DF fields repeat this
                        ' with the demand-factored loads, taking load_br_df, load_bl_df and
                        ' load_gr_df for L1, L2 and L3 in that order.
                        tt_db.LOAD_L1_W = 1000 * tt_db.LOAD_L1 * tt_db.PF_L1
                        tt_db.LOAD_L2_W = 1000 * tt_db.LOAD_L2 * tt_db.PF_L2
                        tt_db.LOAD_L3_W = 1000 * tt_db.LOAD_L3 * tt_db.PF_L3

                        tt_db.LOAD_L1_W_DF = 1000 * tt_db.load_br_df * tt_db.PF_L1
                        tt_db.LOAD_L2_W_DF = 1000 * tt_db.load_bl_df * tt_db.PF_L2
                        tt_db.LOAD_L3_W_DF = 1000 * tt_db.load_gr_df * tt_db.PF_L3
                    Next

                    ' With an EAC device, a main board design current above the declared maximum
                    ' demand raises a critical warning. For example, maxDemandEAC 80 with Ib 92.4
                    ' warns.
                    If CurrSupply.UseEACProtection Then
                        Dim current As Double = main_db.Ib
                        If CurrSupply.maxDemandEAC < current Then
                            'max demand is missing
                            If lang = "_en" Then
                                CurrSupply.CalculationWarnings("element").add(CurrSupply)
                                CurrSupply.CalculationWarnings("elementDescription").add(CurrSupply.Text)
                                CurrSupply.CalculationWarnings("comment").add("Maximum demand from supplier")
                                CurrSupply.CalculationWarnings("commendation").add("The maximum demand from supplier is not enough")
                                CurrSupply.CalculationWarnings("type").add(criticalErrorTxt)
                                CType(CurrSupply, Tree.TreeNode).HasCriticalWarning = True
                            Else
                                CurrSupply.CalculationWarnings("element").add(CurrSupply)
                                CurrSupply.CalculationWarnings("elementDescription").add(CurrSupply.Text)
                                CurrSupply.CalculationWarnings("comment").add("Μέγιστη ζήτηση από πάροχο")
                                CurrSupply.CalculationWarnings("commendation").add("Η μέγιστη ζήτηση από πάροχο δεν επαρκεί")
                                CurrSupply.CalculationWarnings("type").add(criticalErrorTxt)
                                CType(CurrSupply, Tree.TreeNode).HasCriticalWarning = True
                            End If
                            CurrSupply.count_warnings_critical += 1
                        End If

                        ' The meter-tails check is not run under the Morocco regulation. Any
                        ' exception inside is caught and discarded, so a failing check simply adds
                        ' no warning.
                        If CoreRegulation <> GlobalData.EnumCoreRegulation.Morocco Then
                            Try
                                If CurrSupply.usemeterTails2 Then
                                    ' The current the tails must carry is the EAC device rating,
                                    ' or the main board's Inn when there is no EAC device. Split
                                    ' over the parallel tails, it is compared with Iz: 100 A over
                                    ' 2 tails is 50 A per tail, which is above an Iz of 45, so the
                                    ' check continues.
                                    Dim final_Inn As Double = 0
                                    If CurrSupply.UseEACProtection AndAlso Not CurrSupply.EACProtectionDeviceIn Is Nothing Then
                                        final_Inn = CurrSupply.EACProtectionDeviceIn.Rating
                                    Else
                                        If CType(CurrSupply, supply).Nodes.Count > 0 Then final_Inn = main_db.Inn
                                    End If

                                    If final_Inn / CurrSupply.CableSelectionMeterTail.Parallel > CurrSupply.CableSelectionMeterTail.Iz Then
                                        Dim inUpdate As Boolean = True

                                        If Not main_db Is Nothing Then
                                            Dim dbStarter As db = main_db
                                            ' For tails 3 or shorter, a smaller downstream device
                                            ' can take over as the protection. The main board's
                                            ' CPD rating, or its incomer rating when the conductor
                                            ' is hidden, replaces final_Inn if it is lower but
                                            ' still at least Ib. Example: a 100 A device, board
                                            ' Inn 80 A and Ib 70 A give 80/2 = 40, which is within
                                            ' an Iz of 45, so no warning is raised.
                                            If CurrSupply.CableSelectionMeterTail.Length <= 3 Then
                                                If dbStarter.useCPD Then
                                                    If dbStarter.Inn < final_Inn AndAlso dbStarter.Inn >= dbStarter.Ib Then
                                                        final_Inn = dbStarter.Inn
                                                    End If
                                                End If
                                                If dbStarter.HideConductor Then
                                                    If dbStarter.useIncomerSC Then
                                                        If dbStarter.IncomerInn < final_Inn AndAlso dbStarter.IncomerInn >= dbStarter.Ib Then
                                                            final_Inn = dbStarter.IncomerInn
                                                        End If
                                                    End If
                                                End If

                                                If final_Inn / CurrSupply.CableSelectionMeterTail.Parallel <= CurrSupply.CableSelectionMeterTail.Iz Then
                                                    inUpdate = False
                                                End If
                                            End If
                                        End If

                                        If inUpdate Then
                                            If lang = "_en" Then
                                                CurrSupply.CalculationWarnings("element").add(CurrSupply)
                                                CurrSupply.CalculationWarnings("elementDescription").add(CurrSupply.Text)
                                                CurrSupply.CalculationWarnings("comment").add("Current carrying capacity of the tails conductor")
                                                CurrSupply.CalculationWarnings("commendation").add("The current carrying capacity of the tails conductor is not enough")
                                                CurrSupply.CalculationWarnings("type").add(ImportantErrorTxt)
                                                CType(CurrSupply, Tree.TreeNode).HasImportantWarning = True
                                            Else
                                                CurrSupply.CalculationWarnings("element").add(CurrSupply)
                                                CurrSupply.CalculationWarnings("elementDescription").add(CurrSupply.Text)
                                                CurrSupply.CalculationWarnings("comment").add("Ρευματοφόρος ικανότητα καλωδίου μεταξύ μετρητή και πρώτου μέσου προστασίας")
                                                CurrSupply.CalculationWarnings("commendation").add("Η Ρευματοφόρος ικανότητα του καλωδίου μεταξύ του μετρητή και του πρώτου μέσου προστασίας δεν επαρκεί")
                                                CurrSupply.CalculationWarnings("type").add(ImportantErrorTxt)
                                                CType(CurrSupply, Tree.TreeNode).HasImportantWarning = True
                                            End If
                                        End If
                                    End If
                                End If
                            Catch ex As Exception

                            End Try
                        End If
                    End If

                    'discrimination
                    Try
                        ' ActiveSupply and CurrSupply are the same node here, since both were set
                        ' at the top of this loop. The HV rating check applies only to three-phase
                        ' supplies with HV protection and method index 4. Parallel fuses multiply
                        ' the rating by their count and the derating: 63 A with 2 fuses at 0.8
                        ' gives 100.8 A. A device with settings uses its set Ir instead.
                        If ActiveSupply.UseHVProtection AndAlso ActiveSupply.VELROTEC_supply_method_index = 4 AndAlso ActiveSupply.type = supply.EnumType.ThreePhase Then
                            Dim devIn As DeviceIn = ActiveSupply.HVProtectionDeviceIn
                            If Not devIn Is Nothing Then
                                Dim iir = devIn.Rating
                                If devIn.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse Then
                                    If ActiveSupply.HVParallelProtection > 1 Then
                                        iir *= ActiveSupply.HVParallelProtection * ActiveSupply.HVParallelProtectionDerating
                                    End If
                                End If

                                If devIn.HasSettings Then
                                    iir = devIn.getIr(ActiveSupply.HVdeviceSettings, False, False)
                                End If

                                iir = Math.Round(iir, 2)

                                Dim primary_amperes As Double = Math.Round(supply.PrimaryAmps(ActiveSupply.TransformerKVA, ActiveSupply.PrimaryVoltage, ActiveSupply.get3phVFrom1phV(), ActiveSupply.type), 2)
                                Dim upstream_protection_amperes As Double = 0
                                Dim downstreamppeares As Double = 0
                                If Not ActiveSupply.MainDb Is Nothing Then
                                    ' The main board's LV design current is reflected to the HV
                                    ' side by dividing it by the voltage ratio. An 11 kV primary
                                    ' with 400 V gives 11000/400 = 27.5, so an Ib of 1000 A
                                    ' becomes 36.36 A.
                                    downstreamppeares = Math.Round(ActiveSupply.MainDb.Ib / (ActiveSupply.PrimaryVoltage * 1000 / ActiveSupply.get3phVFrom1phV()), 2)
                                End If

                                ' With a CT, the current is taken to the secondary side. The ratio
                                ' is rounded and divided by 1.3 when above 1, and the result is
                                ' rounded up. For 200/5 = 40, the ratio becomes 30.77, and 36.36 A
                                ' becomes ceiling(1.18) = 2.
                                If ActiveSupply.UseCT Then
                                    Dim ctr As Double = Math.Round(ActiveSupply.CTR_Primary / ActiveSupply.CTR_Secondary)
                                    If ctr > 1 Then ctr = ctr / 1.3
                                    downstreamppeares = Math.Round(Math.Ceiling(downstreamppeares / ctr))
                                End If

                                ' The required rating applies HVRatingPercent: 36.36 A at 125
                                ' gives 45.45 A. A device Ir below that raises a critical warning.
                                Dim currentcheck = Math.Round(downstreamppeares * ActiveSupply.HVRatingPercent / 100, 2)

                                If currentcheck > iir Then
                                    If lang = "_en" Then
                                        CurrSupply.CalculationWarnings("element").add(CurrSupply)
                                        CurrSupply.CalculationWarnings("elementDescription").add(CurrSupply.Text)
                                        CurrSupply.CalculationWarnings("comment").add("High Voltage Protective Device Rating")
                                        CurrSupply.CalculationWarnings("commendation").add("The High Voltage Protective Device Rating is lower than the High Voltage Protection Rating ( HV Device In/Ir = " & iir & " A < HV Design Load = " & currentcheck & " A )")
                                        CurrSupply.CalculationWarnings("type").add(criticalErrorTxt)
                                        CType(CurrSupply, Tree.TreeNode).HasCriticalWarning = True
                                    Else
                                        CurrSupply.CalculationWarnings("element").add(CurrSupply)
                                        CurrSupply.CalculationWarnings("elementDescription").add(CurrSupply.Text)
                                        CurrSupply.CalculationWarnings("comment").add("High Voltage Protective Device Rating")
                                        CurrSupply.CalculationWarnings("commendation").add("The High Voltage Protective Device Rating is lower than the High Voltage Protection Rating ( HV Device In/Ir = " & iir & " A < HV Design Load = " & currentcheck & " A )")
                                        CurrSupply.CalculationWarnings("type").add(criticalErrorTxt)
                                        CType(CurrSupply, Tree.TreeNode).HasCriticalWarning = True
                                    End If
                                    CurrSupply.count_warnings_critical += 1
                                End If
                            End If
                        End If


                        ' The HV selectivity state is reset each time. The DNO-to-HV overcurrent
                        ' check runs only when the supply option is on and both EAC and HV
                        ' protection are used. The message becomes "OK" even if the check fails;
                        ' the outcome is carried by DiscriminationHVIsOk.
                        ActiveSupply.DiscriminationHVMessage = ""
                        ActiveSupply.DiscriminationHVIsOk = True

                        If Options.CheckBoxDiscriminationSupply.Checked AndAlso ActiveSupply.UseEACProtection AndAlso ActiveSupply.UseHVProtection Then
                            Dim mm As Boolean = False
                            ActiveSupply.DiscriminationHVIsOk = Functions.CheckDiscriminationSCMain(ActiveSupply, "HV", False, mm)
                            ActiveSupply.DiscriminationHVMessage = "OK"

                            If Not ActiveSupply.DiscriminationHVIsOk Then
                                If lang = "_en" Then
                                    CurrSupply.CalculationWarnings("element").add(CurrSupply)
                                    CurrSupply.CalculationWarnings("elementDescription").add(CurrSupply.Text)
                                    CurrSupply.CalculationWarnings("comment").add("Selectivity is not achieved during overcurrent. DNO device with HV device")
                                    CurrSupply.CalculationWarnings("commendation").add("Selectivity warning with upstream device. The protective device from supplier (DNO) is not suitable for selective use during overcurrent with the High Voltage Protective Device")
                                    CurrSupply.CalculationWarnings("type").add(ImportantErrorTxt)
                                    CType(CurrSupply, Tree.TreeNode).HasImportantWarning = True
                                Else
                                    CurrSupply.CalculationWarnings("element").add(CurrSupply)
                                    CurrSupply.CalculationWarnings("elementDescription").add(CurrSupply.Text)
                                    CurrSupply.CalculationWarnings("comment").add("Selectivity is not achieved during overcurrent. DNO device with HV device")
                                    CurrSupply.CalculationWarnings("commendation").add("Selectivity warning with upstream device. The protective device from supplier (DNO) is not suitable for selective use during overcurrent with the High Voltage Protective Device")
                                    CurrSupply.CalculationWarnings("type").add(ImportantErrorTxt)
                                    CType(CurrSupply, Tree.TreeNode).HasImportantWarning = True
                                End If
                            End If
                        End If

                        ' When TxDamage is set, every failure text from SupplyFailures is joined
                        ' with "; " into a single warning. Exceptions anywhere in this block are
                        ' discarded, which skips the remaining checks of the block.
                        If ActiveSupply.TxDamage Then
                            Dim lst = TransformerDamageCurve.SupplyFailures(ActiveSupply)
                            If lst.Count > 0 Then
                                If lang = "_en" Then
                                    CurrSupply.CalculationWarnings("element").add(CurrSupply)
                                    CurrSupply.CalculationWarnings("elementDescription").add(CurrSupply.Text)
                                    CurrSupply.CalculationWarnings("comment").add("Transformer damage curve")
                                    CurrSupply.CalculationWarnings("commendation").add("The transformer is not protected against through-faults: " & String.Join("; ", lst))
                                    CurrSupply.CalculationWarnings("type").add(ImportantErrorTxt)
                                    CType(CurrSupply, Tree.TreeNode).HasImportantWarning = True
                                Else
                                    CurrSupply.CalculationWarnings("element").add(CurrSupply)
                                    CurrSupply.CalculationWarnings("elementDescription").add(CurrSupply.Text)
                                    CurrSupply.CalculationWarnings("comment").add("Καμπύλη βλάβης μετασχηματιστή")
                                    CurrSupply.CalculationWarnings("commendation").add("Ο μετασχηματιστής δεν προστατεύεται έναντι βραχυκυκλωμάτων διέλευσης: " & String.Join("; ", lst))
                                    CurrSupply.CalculationWarnings("type").add(ImportantErrorTxt)
                                    CType(CurrSupply, Tree.TreeNode).HasImportantWarning = True
                                End If
                            End If
                        End If

                    Catch ex As Exception
                    End Try

                    'cmax and breaking capacity checks
                    Try
                        If Not ActiveSupply Is Nothing AndAlso ActiveSupply.UseEACProtection Then

                            ' The maximum fault at the origin is imax1 raised by the Options
                            ' factor (1.1, or else 1.05, or else none) and rounded. It then
                            ' becomes the larger of that and the main board's maxIsc converted to
                            ' kA. Example: 16 × 1.1 = 17.6, but a main board value of 18200 gives
                            ' 18.2 kA, which wins.
                            Dim cmax As Double = ActiveSupply.imax1
                            If Options.CheckBoxCmax.Checked Then
                                cmax *= 1.1
                            ElseIf Options.CheckBoxCmax105.Checked Then
                                cmax *= 1.05
                            End If

                            cmax = Math.Round(cmax, 2)
                            If Not ActiveSupply.MainDb Is Nothing Then
                                cmax = Math.Max(cmax, Math.Round(ActiveSupply.MainDb.maxIsc / 1000, 4))
                            End If

                            ' The breaking capacity used depends on the supply. For a DC
                            ' transformer it is the DC Icu at 240 or 415 V, falling back to the AC
                            ' value when the DC figure is negative. For AC supplies, three-phase
                            ' uses Icu415 and single-phase uses Icu240.
                            Dim deviceBC As Double = 0
                            If ActiveSupply._TransformerDC Then
                                If ActiveSupply.VoltsPhase <= 240 Then
                                    deviceBC = ActiveSupply.EACProtectionDeviceIn.Icu240DC
                                    If deviceBC < 0 Then deviceBC = ActiveSupply.EACProtectionDeviceIn.Icu240
                                Else
                                    deviceBC = ActiveSupply.EACProtectionDeviceIn.Icu415DC
                                    If deviceBC < 0 Then deviceBC = ActiveSupply.EACProtectionDeviceIn.Icu415
                                End If
                            Else
                                If ActiveSupply.type = supply.EnumType.ThreePhase Then
                                    deviceBC = ActiveSupply.EACProtectionDeviceIn.Icu415
                                Else
                                    deviceBC = ActiveSupply.EACProtectionDeviceIn.Icu240
                                End If
                            End If

                            ' Under Morocco the warning uses AIC wording in English only, at the
                            ' same critical level.
                            If deviceBC < cmax Then
                                If CoreRegulation = GlobalData.EnumCoreRegulation.Morocco Then
                                    CurrSupply.CalculationWarnings("element").add(CurrSupply)
                                    CurrSupply.CalculationWarnings("elementDescription").add(CurrSupply.Text)
                                    CurrSupply.CalculationWarnings("comment").add("DNO device Interrupting Rating (AIC) Check")
                                    CurrSupply.CalculationWarnings("commendation").add("The Interrupting Rating of the device AIC = " & deviceBC & " kA is lower than the maximum fault current Isc_max = " & cmax & "kA (NEC 110.9)")
                                    CurrSupply.CalculationWarnings("type").add(criticalErrorTxt)
                                    CType(CurrSupply, Tree.TreeNode).HasCriticalWarning = True
                                    CurrSupply.count_warnings_critical += 1
                                Else
                                    If lang = "_en" Then
                                        CurrSupply.CalculationWarnings("element").add(CurrSupply)
                                        CurrSupply.CalculationWarnings("elementDescription").add(CurrSupply.Text)
                                        CurrSupply.CalculationWarnings("comment").add("DNO device Ultimate Breaking Capacity (Icu) Check")
                                        CurrSupply.CalculationWarnings("commendation").add("The Ultimate Breaking Capacity (Icu = " & deviceBC & " kA) of the device is lower than the maximum fault current (Isc_max = " & cmax & "kA)")
                                        CurrSupply.CalculationWarnings("type").add(criticalErrorTxt)
                                        CType(CurrSupply, Tree.TreeNode).HasCriticalWarning = True
                                        CurrSupply.count_warnings_critical += 1
                                    Else
                                        CurrSupply.CalculationWarnings("element").add(CurrSupply)
                                        CurrSupply.CalculationWarnings("elementDescription").add(CurrSupply.Text)
                                        CurrSupply.CalculationWarnings("comment").add("Μέγιστη διακοπτική ικανότητα (Icu) της συσκευής του παροχέα")
                                        CurrSupply.CalculationWarnings("commendation").add("Η μέγιστη διακοπτική ικανότητα της συσκευής (Icu = " & deviceBC & " kA) είναι μικρότερη από το μέγιστο ρέυμα βλάβης στην αφετηρία (Isc_max = " & cmax & "kA)")
                                        CurrSupply.CalculationWarnings("type").add(criticalErrorTxt)
                                        CType(CurrSupply, Tree.TreeNode).HasCriticalWarning = True
                                        CurrSupply.count_warnings_critical += 1

                                    End If

                                End If
                            End If
                        End If
                    Catch ex As Exception
                    End Try


                    'CUMULATIVEinrush
                    Try
                        ' Failing inrush steps come back as a list of step numbers. A missing
                        ' active supply or an empty list means no warning.
                        Dim failingInrushSteps As List(Of Integer) = If(ActiveSupply Is Nothing, Nothing, CumulativeInrushCheck.CumulativeInrushFailingSteps(ActiveSupply))
                        If Not failingInrushSteps Is Nothing AndAlso failingInrushSteps.Count > 0 Then
                            If lang = "_en" Then
                                CurrSupply.CalculationWarnings("element").add(CurrSupply)
                                CurrSupply.CalculationWarnings("elementDescription").add(CurrSupply.Text)
                                CurrSupply.CalculationWarnings("comment").add("DNO device: cumulative inrush current (" & CumulativeInrushCheck.InrushStepsText(failingInrushSteps) & ")")
                                CurrSupply.CalculationWarnings("commendation").add("Inadvertent operation of the protective device from the supplier (DNO) may occur, caused by the cumulative inrush current of the circuits the supply feeds")
                                CurrSupply.CalculationWarnings("type").add(ImportantErrorTxt)
                                CType(CurrSupply, Tree.TreeNode).HasImportantWarning = True
                            Else
                                CurrSupply.CalculationWarnings("element").add(CurrSupply)
                                CurrSupply.CalculationWarnings("elementDescription").add(CurrSupply.Text)
                                CurrSupply.CalculationWarnings("comment").add("Συσκευή παροχέα: αθροιστικό ρεύμα εκκίνησης (" & CumulativeInrushCheck.InrushStepsText(failingInrushSteps) & ")")
                                CurrSupply.CalculationWarnings("commendation").add("Η συσκευή προστασίας του παροχέα ενδέχεται να λειτουργήσει λόγω του αθροιστικού ρεύματος εκκίνησης των κυκλωμάτων της παροχής")
                                CurrSupply.CalculationWarnings("type").add(ImportantErrorTxt)
                                CType(CurrSupply, Tree.TreeNode).HasImportantWarning = True
                            End If
                        End If
                    Catch ex As Exception
                    End Try

                    ' The source capacity check runs only for a method index above 2 on a supply
                    ' with children. ib is LoadKVA in amperes: 100 kVA three-phase at 400 V gives
                    ' 100000 / (400 × 1.732) = 144.3 A, and a main board Ib above that warns.
                    If (Not CurrSupply Is Nothing AndAlso CurrSupply.Nodes.Count > 0) Then
                        If (CurrSupply.VELROTEC_supply_method_index > 2) Then
                            Dim ib As Double
                            If CurrSupply.type = 1 Then
                                ib = myRound((CurrSupply.LoadKVA * 1000) / (getVolts(CurrSupply, 1, False)), 1)
                            Else
                                ib = myRound((CurrSupply.LoadKVA * 1000) / (getVolts(CurrSupply, 3, False) * Math.Sqrt(3)), 1)
                            End If

                            Dim protective_dev As db = main_db

                            ' For a prosumer, renewable output counts as extra capacity: the main
                            ' board's demand-factored renewable watts in kW, shared over its
                            ' parallel sources (counted as at least 1). Example: 30000 W with 2
                            ' sources gives 15 kW, so 100 kVA at 400 V allows 115000 / 692.8 =
                            ' 166.0 A.
                            If CurrSupply.Prosumer Then
                                Dim renewable As Double = (protective_dev.RENEW_L1_W_DF + protective_dev.RENEW_L2_W_DF + protective_dev.RENEW_L3_W_DF) / 1000 / Math.Max(1, protective_dev.ParallelSourcesCount)
                                Dim mainboard_current As Double = protective_dev.Ib

                                ' When the BESS supports peaks, its discharge power is added to
                                ' the capacity, and the board current without BESS charging is
                                ' compared instead of Ib.
                                If CurrSupply.BESSSupportsPeak Then
                                    renewable += CurrSupply.BESSDischargeKVA
                                    mainboard_current = protective_dev.IbWithoutBESSCharging
                                End If

                                Dim load_current As Double = 0

                                If CurrSupply.type = supply.EnumType.ThreePhase Then
                                    load_current = Math.Round(((renewable + CurrSupply.LoadKVA) * 1000) / (Math.Sqrt(3) * getVolts(ActiveSupply, 3, False)), 1)
                                Else
                                    load_current = Math.Round(((renewable + CurrSupply.LoadKVA) * 1000) / (getVolts(ActiveSupply, 1, False)), 1)
                                End If

                                ' The warning fires when the capacity current is below the main
                                ' board current, both rounded to one decimal.
                                If load_current < Math.Round(mainboard_current, 1) Then
                                    If CoreRegulation = GlobalData.EnumCoreRegulation.Morocco Then
                                        If lang = "_en" Then
                                            CurrSupply.CalculationWarnings("element").add(CurrSupply)
                                            CurrSupply.CalculationWarnings("elementDescription").add(CurrSupply.Text)
                                            CurrSupply.CalculationWarnings("comment").add("Error in source")
                                            CurrSupply.CalculationWarnings("commendation").add("The load current" & If(Not CurrSupply.BESSSupportsPeak, "", " (without the BESS charging)") & " exceeds the capacity of the source + renewables" & If(Not CurrSupply.BESSSupportsPeak, "", " + BESS"))
                                            CurrSupply.CalculationWarnings("type").add(criticalErrorTxt)
                                            CType(CurrSupply, Tree.TreeNode).HasCriticalWarning = True
                                            CurrSupply.count_warnings_critical += 1
                                        Else
                                            CurrSupply.CalculationWarnings("element").add(CurrSupply)
                                            CurrSupply.CalculationWarnings("elementDescription").add(CurrSupply.Text)
                                            CurrSupply.CalculationWarnings("comment").add("Error in source")
                                            CurrSupply.CalculationWarnings("commendation").add("The load current" & If(Not CurrSupply.BESSSupportsPeak, "", " (without the BESS charging)") & " exceeds the capacity of the source + renewables" & If(Not CurrSupply.BESSSupportsPeak, "", " + BESS"))
                                            CurrSupply.CalculationWarnings("type").add(criticalErrorTxt)
                                            CType(CurrSupply, Tree.TreeNode).HasCriticalWarning = True
                                            CurrSupply.count_warnings_critical += 1
                                        End If
                                    Else
                                        If lang = "_en" Then
                                            CurrSupply.CalculationWarnings("element").add(CurrSupply)
                                            CurrSupply.CalculationWarnings("elementDescription").add(CurrSupply.Text)
                                            CurrSupply.CalculationWarnings("comment").add("Error in source")
                                            CurrSupply.CalculationWarnings("commendation").add("The design current" & If(Not CurrSupply.BESSSupportsPeak, "", " (without the BESS charging)") & " exceeds the load capacity of the source + renewables" & If(Not CurrSupply.BESSSupportsPeak, "", " + BESS"))
                                            CurrSupply.CalculationWarnings("type").add(criticalErrorTxt)
                                            CType(CurrSupply, Tree.TreeNode).HasCriticalWarning = True
                                            CurrSupply.count_warnings_critical += 1
                                        Else
                                            CurrSupply.CalculationWarnings("element").add(CurrSupply)
                                            CurrSupply.CalculationWarnings("elementDescription").add(CurrSupply.Text)
                                            CurrSupply.CalculationWarnings("comment").add("Σφάλμα στην πηγή")
                                            CurrSupply.CalculationWarnings("commendation").add("Το φορτίο που απαιτείται είναι μεγαλύτερο από τη φορτίο που μπορεί να αποδώσει η πηγή + ανανεώσιμες πηγές ενέργειας")
                                            CurrSupply.CalculationWarnings("type").add(criticalErrorTxt)
                                            CType(CurrSupply, Tree.TreeNode).HasCriticalWarning = True
                                            CurrSupply.count_warnings_critical += 1
                                        End If
                                    End If

                                    ' Critical source warnings are also copied to CriticalWarnings
                                    ' by taking the last entry of each CalculationWarnings list,
                                    ' which is the one just added. This depends on all five lists
                                    ' having equal length.
                                    Dim indx As Integer = CurrSupply.CalculationWarnings("element").Count - 1
                                    CurrSupply.CriticalWarnings("element").add(CurrSupply.CalculationWarnings("element")(indx))
                                    CurrSupply.CriticalWarnings("elementDescription").add(CurrSupply.CalculationWarnings("elementDescription")(indx))
                                    CurrSupply.CriticalWarnings("comment").add(CurrSupply.CalculationWarnings("comment")(indx))
                                    CurrSupply.CriticalWarnings("commendation").add(CurrSupply.CalculationWarnings("commendation")(indx))
                                    CurrSupply.CriticalWarnings("type").add(CurrSupply.CalculationWarnings("type")(indx))
                                End If
                            Else

                                If ib < Math.Round(main_db.Ib, 1) Then
                                    If CoreRegulation = GlobalData.EnumCoreRegulation.Morocco Then
                                        If lang = "_en" Then
                                            CurrSupply.CalculationWarnings("element").add(CurrSupply)
                                            CurrSupply.CalculationWarnings("elementDescription").add(CurrSupply.Text)
                                            CurrSupply.CalculationWarnings("comment").add("Error in source")
                                            CurrSupply.CalculationWarnings("commendation").add("The load current exceeds the capacity of the source")
                                            CurrSupply.CalculationWarnings("type").add(criticalErrorTxt)
                                            CType(CurrSupply, Tree.TreeNode).HasCriticalWarning = True
                                            CurrSupply.count_warnings_critical += 1
                                        Else
                                            CurrSupply.CalculationWarnings("element").add(CurrSupply)
                                            CurrSupply.CalculationWarnings("elementDescription").add(CurrSupply.Text)
                                            CurrSupply.CalculationWarnings("comment").add("Error in source")
                                            CurrSupply.CalculationWarnings("commendation").add("The load current exceeds the capacity of the source")
                                            CurrSupply.CalculationWarnings("type").add(criticalErrorTxt)
                                            CType(CurrSupply, Tree.TreeNode).HasCriticalWarning = True
                                            CurrSupply.count_warnings_critical += 1
                                        End If
                                    Else
                                        If lang = "_en" Then
                                            CurrSupply.CalculationWarnings("element").add(CurrSupply)
                                            CurrSupply.CalculationWarnings("elementDescription").add(CurrSupply.Text)
                                            CurrSupply.CalculationWarnings("comment").add("Error in source")
                                            CurrSupply.CalculationWarnings("commendation").add("The design current exceeds the load capacity of the source")
                                            CurrSupply.CalculationWarnings("type").add(criticalErrorTxt)
                                            CType(CurrSupply, Tree.TreeNode).HasCriticalWarning = True
                                            CurrSupply.count_warnings_critical += 1
                                        Else
                                            CurrSupply.CalculationWarnings("element").add(CurrSupply)
                                            CurrSupply.CalculationWarnings("elementDescription").add(CurrSupply.Text)
                                            CurrSupply.CalculationWarnings("comment").add("Σφάλμα στην πηγή")
                                            CurrSupply.CalculationWarnings("commendation").add("Το φορτίο που απαιτείται είναι μεγαλύτερο από τη φορτίο που μπορεί να αποδώσει η πηγή")
                                            CurrSupply.CalculationWarnings("type").add(criticalErrorTxt)
                                            CType(CurrSupply, Tree.TreeNode).HasCriticalWarning = True
                                            CurrSupply.count_warnings_critical += 1
                                        End If
                                    End If
                                    Dim indx As Integer = CurrSupply.CalculationWarnings("element").Count - 1
                                    CurrSupply.CriticalWarnings("element").add(CurrSupply.CalculationWarnings("element")(indx))
                                    CurrSupply.CriticalWarnings("elementDescription").add(CurrSupply.CalculationWarnings("elementDescription")(indx))
                                    CurrSupply.CriticalWarnings("comment").add(CurrSupply.CalculationWarnings("comment")(indx))
                                    CurrSupply.CriticalWarnings("commendation").add(CurrSupply.CalculationWarnings("commendation")(indx))
                                    CurrSupply.CriticalWarnings("type").add(CurrSupply.CalculationWarnings("type")(indx))
                                End If
                            End If
                        End If
                    End If

                    ' The MV cable check covers three-phase supplies with method index 4 that use
                    ' an MV cable. The cable table is loaded first, then the cable, installation
                    ' and size are looked up; if any lookup finds nothing, the check is skipped.
                    If Not CurrSupply Is Nothing AndAlso CurrSupply._VELROTEC_supply_method_index = 4 AndAlso CurrSupply.type = supply.EnumType.ThreePhase AndAlso ActiveSupply.UseMVCable Then
                        mv_cables.init_mv_cables()
                        Try
                            If mv_cables.MVCables.ContainsKey(CurrSupply.MVCableID) Then
                                Dim mvc As ElectricalOMCommon.Data.Cables.Cable = mv_cables.MVCables(CurrSupply.MVCableID)
                                If Not mvc Is Nothing Then
                                    Dim inst As ElectricalOMCommon.Data.Cables.Cable.CableInstallation = mvc.getSelectedInstallation(ActiveSupply.MVCableInstallationMethod)
                                    If Not inst Is Nothing Then
                                        Dim detSize As ElectricalOMCommon.Data.Cables.Cable.CableValue = inst.getSize(CurrSupply.MVCableSize)

                                        If Not detSize Is Nothing Then
                                            ' The design current starts from the transformer
                                            ' primary current, is taken through the CT as in the
                                            ' HV rating check, and is scaled by HVRatingPercent.
                                            ' With HV protection, it is raised to the device
                                            ' rating when that is higher.
                                            Dim cur = Math.Round(supply.PrimaryAmps(CurrSupply.TransformerKVA, ActiveSupply.PrimaryVoltage, ActiveSupply.get3phVFrom1phV(), ActiveSupply.type), 2)
                                            If CurrSupply.UseCT Then
                                                Dim ctr As Double = Math.Round(CurrSupply.CTR_Primary / CurrSupply.CTR_Secondary)
                                                If ctr > 1 Then ctr = ctr / 1.3
                                                cur = Math.Round(Math.Ceiling(cur / ctr))
                                            End If

                                            Dim designcur = Math.Round(cur * CurrSupply.HVRatingPercent / 100, 2)
                                            If CurrSupply.UseHVProtection Then
                                                Dim devIn As DeviceIn = CurrSupply.HVProtectionDeviceIn
                                                If Not devIn Is Nothing Then
                                                    Dim iir = devIn.Rating
                                                    If devIn.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse Then
                                                        If CurrSupply.HVParallelProtection > 1 Then
                                                            iir *= CurrSupply.HVParallelProtection * CurrSupply.HVParallelProtectionDerating
                                                        End If
                                                    End If

                                                    If devIn.HasSettings Then
                                                        iir = devIn.getIr(CurrSupply.HVdeviceSettings, False, False)
                                                    End If

                                                    designcur = Math.Max(designcur, iir)
                                                End If
                                            End If

                                            ' With a CT, the design current is multiplied back by
                                            ' the rounded ratio without the 1.3 factor (40 for
                                            ' 200/5), so the cable is checked against primary-side
                                            ' current.
                                            If CurrSupply.UseCT Then
                                                Dim ctr As Double = Math.Round(CurrSupply.CTR_Primary / CurrSupply.CTR_Secondary)
                                                designcur *= ctr
                                            End If

                                            ' The cable fails when its rated current times the
                                            ' number of parallel cables is below the design
                                            ' current; for example, 2 × 140 = 280 A against 300 A
                                            ' fails.
                                            If detSize.It * CurrSupply.MVCableParallel < designcur Then
                                                If lang = "_en" Then
                                                    CurrSupply.CalculationWarnings("element").add(CurrSupply)
                                                    CurrSupply.CalculationWarnings("elementDescription").add(CurrSupply.Text)
                                                    CurrSupply.CalculationWarnings("comment").add("Error in MV cable size")
                                                    CurrSupply.CalculationWarnings("commendation").add("Error in MV cable size (It = " & detSize.It * ActiveSupply.MVCableParallel & " A < In = " & designcur & " A)")
                                                    CurrSupply.CalculationWarnings("type").add(criticalErrorTxt)
                                                    CType(CurrSupply, Tree.TreeNode).HasCriticalWarning = True
                                                    CurrSupply.count_warnings_critical += 1
                                                Else
                                                    CurrSupply.CalculationWarnings("element").add(CurrSupply)
                                                    CurrSupply.CalculationWarnings("elementDescription").add(CurrSupply.Text)
                                                    CurrSupply.CalculationWarnings("comment").add("Σφάλμα στο μέγεθος του MV καλωδίου")
                                                    CurrSupply.CalculationWarnings("commendation").add("Σφάλμα στο μέγεθος του MV καλωδίου (It = " & detSize.It * ActiveSupply.MVCableParallel & " A < In = " & designcur & " A)")
                                                    CurrSupply.CalculationWarnings("type").add(criticalErrorTxt)
                                                    CType(CurrSupply, Tree.TreeNode).HasCriticalWarning = True
                                                    CurrSupply.count_warnings_critical += 1
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If

                        Catch ex As Exception
                        End Try
                    End If

                    ' Both results are zeroed, so a supply that skips the adiabatic check reports
                    ' 0.
                    CurrSupply.EartinhConductorAdiabatic = 0
                    CurrSupply.EartinhConductortotalS = 0

                    If CoreRegulation <> GlobalData.EnumCoreRegulation.Morocco Then
                        If CurrSupply.useEarthingConductor Then
                            'earthingConductor
                            If Not CurrSupply.UseTableForEarthCheck AndAlso CType(CurrSupply, supply).Nodes.Count > 0 Then

                                Dim main_earth_adiabatic As db = main_db
                                Dim main_earth_ZsIefMin As Double = CurrSupply.Ief
                                Dim main_earth_timeforAdiabaticCheck As Double = 0
                                ' The disconnection time is the main board device's time at fault
                                ' current Ief, read from its withstand curve, or the RCD time when
                                ' that is positive and shorter. The minimum size is sqrt(I²t)/k:
                                ' Ief 1500 A for 0.4 s with k 143 gives sqrt(900000)/143 = 6.63.
                                ' The installed size is S times the number of parallel conductors.
                                Dim main_earth_ZsIefMin_RCD As Double = main_earth_adiabatic.getRCDTimeForMainEarthConductorAdiabaticCheck(CurrSupply.systima_paroxis_index = 1, True)

                                main_earth_timeforAdiabaticCheck = Electrical2OMeditionPDFunctions.getTimeAtFaultByCurve(main_earth_adiabatic.DeviceInSC, main_earth_ZsIefMin, 1, main_earth_adiabatic.TimeAmperesCurve, main_earth_adiabatic.DeviceSettings, True, True, ActiveSupply.GetHVtoLVVoltageMultipier, Electrical2OMeditionPDFunctions.TimeAtFaultByCurveStudyType.Calc, GlobalData.EnumCurvePurpose.Withstand)
                                If main_earth_ZsIefMin_RCD > 0 Then main_earth_timeforAdiabaticCheck = Math.Min(main_earth_timeforAdiabaticCheck, main_earth_ZsIefMin_RCD)
                                Dim main_earth_adiabatic_minS As Double = myRound(Math.Sqrt(main_earth_ZsIefMin * main_earth_ZsIefMin * main_earth_timeforAdiabaticCheck) / CurrSupply.CableSelectionEartingConductor.cableK, 2)
                                Dim main_earth_adiabatic_S As Double = CurrSupply.CableSelectionEartingConductor.S * CurrSupply.CableSelectionEartingConductor.Parallel

                                CurrSupply.EartinhConductorAdiabatic = main_earth_adiabatic_minS
                                CurrSupply.EartinhConductortotalS = main_earth_adiabatic_S

                                If main_earth_adiabatic_S < main_earth_adiabatic_minS Then
                                    If lang = "_en" Then
                                        CurrSupply.CalculationWarnings("element").add(CurrSupply)
                                        CurrSupply.CalculationWarnings("elementDescription").add(CurrSupply.Text)
                                        CurrSupply.CalculationWarnings("comment").add("Earthing conductor adiabatic check at the origin")
                                        CurrSupply.CalculationWarnings("commendation").add("The adiabatic check of the earthing conductor in source is not satisfied")
                                        CurrSupply.CalculationWarnings("type").add(criticalErrorTxt)
                                        CType(CurrSupply, Tree.TreeNode).HasCriticalWarning = True
                                        CurrSupply.count_warnings_critical += 1
                                    Else
                                        CurrSupply.CalculationWarnings("element").add(CurrSupply)
                                        CurrSupply.CalculationWarnings("elementDescription").add(CurrSupply.Text)
                                        CurrSupply.CalculationWarnings("comment").add("Σφάλμα στον αδιαβατικό έλεγχο του αγωγού γείωσης στην αφετηρία")
                                        CurrSupply.CalculationWarnings("commendation").add("Ο αδιαβατικός έλεγχος του αγωγού γείωσης στην πηγή δεν ικανοποιείται")
                                        CurrSupply.CalculationWarnings("type").add(criticalErrorTxt)
                                        CType(CurrSupply, Tree.TreeNode).HasCriticalWarning = True
                                        CurrSupply.count_warnings_critical += 1
                                    End If

                                    Dim indx As Integer = CurrSupply.CalculationWarnings("element").Count - 1
                                    CurrSupply.CriticalWarnings("element").add(CurrSupply.CalculationWarnings("element")(indx))
                                    CurrSupply.CriticalWarnings("elementDescription").add(CurrSupply.CalculationWarnings("elementDescription")(indx))
                                    CurrSupply.CriticalWarnings("comment").add(CurrSupply.CalculationWarnings("comment")(indx))
                                    CurrSupply.CriticalWarnings("commendation").add(CurrSupply.CalculationWarnings("commendation")(indx))
                                    CurrSupply.CriticalWarnings("type").add(CurrSupply.CalculationWarnings("type")(indx))

                                End If

                            ElseIf CurrSupply.UseTableForEarthCheck Then
                                'table
                                Dim minS As Double = 0
                                ' For the table check, the phase size is the meter tails size
                                ' times parallel conductors when tails are used, else the size
                                ' given by the main board. A size of 0 skips the check.
                                If CurrSupply.usemeterTails2 Then
                                    minS = CurrSupply.CableSelectionMeterTail.S * CurrSupply.CableSelectionMeterTail.Parallel
                                ElseIf CType(CurrSupply, supply).Nodes.Count > 0 Then
                                    minS = main_db.getPhaseConductorSizeForMainEarthConductorTableCheck
                                End If

                                If minS > 0 Then
                                    Dim isAlu As Boolean
                                    ' The aluminium flag comes from the tails cable code, or else
                                    ' from the consumer mains board having cable_element 1; when
                                    ' no such board is found it is False.
                                    If CurrSupply.usemeterTails2 Then
                                        isAlu = isAluminiumCableCode(CurrSupply.CableSelectionMeterTail.CableCode)
                                    Else
                                        Dim boardC As db = main_db.getConsumerMainsBoardForMainEarthConductorTableCheck
                                        isAlu = (Not boardC Is Nothing) AndAlso boardC.cable_element = 1
                                    End If

                                    Dim minearth As Double = getMinMainEarthingConductorByTable(minS, isAlu)
                                    Dim actearth As Double = CurrSupply.CableSelectionEartingConductor.S * CurrSupply.CableSelectionEartingConductor.Parallel

                                    If actearth < minearth Then
                                        If lang = "_en" Then
                                            CurrSupply.CalculationWarnings("element").add(CurrSupply)
                                            CurrSupply.CalculationWarnings("elementDescription").add(CurrSupply.Text)
                                            CurrSupply.CalculationWarnings("comment").add("Main earthing conductor size not enough")
                                            ' The English text cites AS/NZS when IsASNZS3000 holds
                                            ' and BS7671 otherwise; the Greek text always cites
                                            ' BS7671.
                                            CurrSupply.CalculationWarnings("commendation").add("Main Earthing conductor size not enough, in accordance with " & If(GlobalData.IsASNZS3000(), "AS/NZS 3000 Clause 5.3.3.2, Table 5.1", "Table 54.7, Reg. 543.1.4 (BS7671)") & " cpc = " & actearth & " < min cpc = " & minearth)
                                            CurrSupply.CalculationWarnings("type").add(criticalErrorTxt)
                                            CType(CurrSupply, Tree.TreeNode).HasCriticalWarning = True
                                            CurrSupply.count_warnings_critical += 1
                                        Else
                                            CurrSupply.CalculationWarnings("element").add(CurrSupply)
                                            CurrSupply.CalculationWarnings("elementDescription").add(CurrSupply.Text)
                                            CurrSupply.CalculationWarnings("comment").add("Σφάλμα στο μέγεθος του κύριου αγωγού γείωσης")
                                            CurrSupply.CalculationWarnings("commendation").add("Το μέγεθος του κύριου αγωγού γείωσης δεν επαρκεί, σύμφωνα με τον Πίνακα 54.7, Καν. 543.1.4 (BS7671) cpc = " & actearth & " < min cpc = " & minearth)
                                            CurrSupply.CalculationWarnings("type").add(criticalErrorTxt)
                                            CType(CurrSupply, Tree.TreeNode).HasCriticalWarning = True
                                            CurrSupply.count_warnings_critical += 1
                                        End If

                                        Dim indx As Integer = CurrSupply.CalculationWarnings("element").Count - 1
                                        CurrSupply.CriticalWarnings("element").add(CurrSupply.CalculationWarnings("element")(indx))
                                        CurrSupply.CriticalWarnings("elementDescription").add(CurrSupply.CalculationWarnings("elementDescription")(indx))
                                        CurrSupply.CriticalWarnings("comment").add(CurrSupply.CalculationWarnings("comment")(indx))
                                        CurrSupply.CriticalWarnings("commendation").add(CurrSupply.CalculationWarnings("commendation")(indx))
                                        CurrSupply.CriticalWarnings("type").add(CurrSupply.CalculationWarnings("type")(indx))
                                    End If
                                End If
                            End If
                        End If

                        If CurrSupply.useBondingConductor Then
                            'ektos gefyroseis
                            Dim warning As Boolean = False
                            ' For the IEC family, the minimum bonding size depends on BondingEl: 0
                            ' needs 4 under AS/NZS or 6 otherwise, 1 needs 16, and 2 needs 50.
                            ' Other BondingEl values are never flagged.
                            If IsIECFamily() Then
                                If CurrSupply.BondingEl = 0 AndAlso CurrSupply.BondingConductor_CSA < If(IsASNZS3000(), 4, 6) Then
                                    warning = True
                                ElseIf CurrSupply.BondingEl = 1 AndAlso CurrSupply.BondingConductor_CSA < 16 Then
                                    warning = True
                                ElseIf CurrSupply.BondingEl = 2 AndAlso CurrSupply.BondingConductor_CSA < 50 Then
                                    warning = True
                                End If
                            Else
                                ' For other regulations apart from Morocco, systima_paroxis_index
                                ' 0 with TN_Type 0 needs at least 10. Otherwise a size of 25 or
                                ' more passes, and a smaller size fails when under 6 or under half
                                ' the earthing conductor. Example: with an earthing conductor of
                                ' 16, bonding 6 fails (8 > 6) and bonding 10 passes.
                                If CoreRegulation <> GlobalData.EnumCoreRegulation.Morocco Then
                                    If CurrSupply.systima_paroxis_index = 0 AndAlso CurrSupply.TN_Type = 0 Then
                                        If CurrSupply.BondingConductor_CSA < 10 Then warning = True

                                    ElseIf CurrSupply.BondingConductor_CSA >= 25 Then
                                        'do not run tests
                                    Else
                                        If CurrSupply.BondingConductor_CSA < 6 Then
                                            warning = True
                                        ElseIf CurrSupply.CableSelectionEartingConductor.S / 2 > CurrSupply.BondingConductor_CSA Then
                                            warning = True
                                        End If
                                    End If
                                End If
                            End If

                            If warning Then
                                If lang = "_en" Then
                                    CurrSupply.CalculationWarnings("element").add(CurrSupply)
                                    CurrSupply.CalculationWarnings("elementDescription").add(CurrSupply.Text)
                                    CurrSupply.CalculationWarnings("comment").add("Μain protective bonding conductor check")
                                    CurrSupply.CalculationWarnings("commendation").add("The main protective bonding conductor is not correctly sized")
                                    CurrSupply.CalculationWarnings("type").add(criticalErrorTxt)
                                    CType(CurrSupply, Tree.TreeNode).HasCriticalWarning = True
                                    CurrSupply.count_warnings_critical += 1
                                Else
                                    CurrSupply.CalculationWarnings("element").add(CurrSupply)
                                    CurrSupply.CalculationWarnings("elementDescription").add(CurrSupply.Text)
                                    CurrSupply.CalculationWarnings("comment").add("Σφάλμα στον έλεγχο του αγωγού κύριας ισοδυναμικής γεφύρωσης")
                                    CurrSupply.CalculationWarnings("commendation").add("Ο αγωγός κύριας ισοδυναμικής γεφύρωσης δεν έχει καθοριστεί ορθά")
                                    CurrSupply.CalculationWarnings("type").add(criticalErrorTxt)
                                    CType(CurrSupply, Tree.TreeNode).HasCriticalWarning = True
                                    CurrSupply.count_warnings_critical += 1
                                End If
                                Dim indx As Integer = CurrSupply.CalculationWarnings("element").Count - 1
                                CurrSupply.CriticalWarnings("element").add(CurrSupply.CalculationWarnings("element")(indx))
                                CurrSupply.CriticalWarnings("elementDescription").add(CurrSupply.CalculationWarnings("elementDescription")(indx))
                                CurrSupply.CriticalWarnings("comment").add(CurrSupply.CalculationWarnings("comment")(indx))
                                CurrSupply.CriticalWarnings("commendation").add(CurrSupply.CalculationWarnings("commendation")(indx))
                                CurrSupply.CriticalWarnings("type").add(CurrSupply.CalculationWarnings("type")(indx))
                            End If
                        End If
                    End If
                End If
            Else
                'not running calcs
                If lang = "_en" Then
                    CurrSupply.CalculationWarnings("element").add(CurrSupply)
                    CurrSupply.CalculationWarnings("elementDescription").add(CurrSupply.Text)
                    CurrSupply.CalculationWarnings("comment").add("The calculations are not running")
                    CurrSupply.CalculationWarnings("commendation").add("The calculations are not running. Enable the calculations to see the full calculation results")
                    CurrSupply.CalculationWarnings("type").add(SimpleErrorTxt)
                    CType(CurrSupply, Tree.TreeNode).HasSimpleWarning = True
                Else
                    CurrSupply.CalculationWarnings("element").add(CurrSupply)
                    CurrSupply.CalculationWarnings("elementDescription").add(CurrSupply.Text)
                    CurrSupply.CalculationWarnings("comment").add("The calculations are not running")
                    CurrSupply.CalculationWarnings("commendation").add("The calculations are not running. Enable the calculations to see the full calculation results")
                    CurrSupply.CalculationWarnings("type").add(SimpleErrorTxt)
                    CType(CurrSupply, Tree.TreeNode).HasSimpleWarning = True
                End If
            End If
            ' In single-source mode only the first entry of activeSupplies is handled.
            If Not _TreeView1.AllowMultiTreeSources Then Exit For
        Next

        '====================================================================
        'update calcs with ReCalc
        If ___needsRecalced AndAlso Not ___needsRecalcedCalced Then
            SkipTreeSelect = False
            ___needsRecalcedCalced = True
            ___needsRecalced = False ' resets var used to check if a re-calculation is needed
            If Not et_supply Is Nothing Then _schematics_control._ptr_root._active_supply_node = et_supply
            DataGridViewErrors.ResumeLayout()
            TreeView1.EndUpdate()

            updatecalcs()
            ___needsRecalcedCalced = False
            DisableAutoSave = False

            Return True

        End If
        '====================================================

        For Each sb As supply In TreeView1.Nodes
            TotalDbs += sb.TotalDbs
            TotalFCs += sb.TotalFCs
            MultiThreadDbs.AddRange(sb.MultiThreadDbs)
            MultiThreadSWBs.AddRange(sb.MultiThreadSWBs)
        Next

        'license check
        Dim fcDb As Integer = -1 'number of circuits per db
        ' The license check fails when TotalDbs exceeds DBLimit or, with the FC limit enabled,
        ' when any count in CurrSupply.DBFCLimits exceeds FCLimit. The loop stops at the first
        ' count over the limit, so fcDb holds it; the message names final circuits when fcDb > 0
        ' and total boards otherwise.
        If EnableLimit Then
            Dim limitOK As Boolean = True

            If TotalDbs > DBLimit Then
                limitOK = False
            ElseIf EnableFCLimit AndAlso (Not CurrSupply Is Nothing) Then
                For Each nn In CurrSupply.DBFCLimits.Values
                    fcDb = nn

                    If nn > FCLimit Then
                        limitOK = False
                        Exit For
                    End If
                Next


            End If

            If Not limitOK Then

                Dim stxt As String = "=========================" & vbNewLine & vbNewLine
                If fcDb > 0 Then
                    stxt &= "Final Circuits per Distribution Circuit: " & fcDb & " Limit: " & FCLimit
                Else
                    stxt &= "Total Distribution Circuits: " & TotalDbs & " Limit: " & DBLimit
                End If

                ' During file open, the drawing is shown, the error is displayed and the form is
                ' closed, returning False. Otherwise redo_calcs is set: label refresh and redraw
                ' are skipped, and at the end the last action is undone.
                If FromOpen Then
                    Try
                        _schematics_control.ActiveDoc.DisableRedraw = False
                        _schematics_control.ActiveDoc.ZoomExtents()
                        _schematics_control.ActiveDoc.Redraw(True)
                    Catch ex As Exception

                    End Try

                    If lang = "_en" Then
                        MessageBox.Show("You have exceeded your licensing limit! You must upgrade your license in order to include more circuits to the project." & vbNewLine & vbNewLine & stxt, "License limit", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                    Else
                        MessageBox.Show("Έχετε υπερβεί το όριο της άδεια σας σε πίνακες ή/και κυκλώματα! Θα πρέπει να αναβαθμίσετε την άδειά σας για υπολογίστούν περισσότεροι πίνακες ή/και τελικά κυκλωματα." & vbNewLine & vbNewLine & stxt, "License limit", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                    End If

                    Try
                        TreeView1.EndUpdate()
                        Me.Close()
                    Catch ex As Exception

                    End Try

                    SkipTreeSelect = False
                    TreeView1.EndUpdate()


                    Return False


                Else
                    redo_calcs = True

                    ' The license message is not shown while an undo or redo is already running.
                    If Not mainUnderUndoRedo Then
                        If lang = "_en" Then
                            MessageBox.Show("You have exceeded your licensing limit! You must upgrade your license in order to include more circuits to the project." & vbNewLine & vbNewLine & stxt, "License limit", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                        Else
                            MessageBox.Show("Έχετε υπερβεί το όριο της άδεια σας σε πίνακες ή/και κυκλώματα! Θα πρέπει να αναβαθμίσετε την άδειά σας για υπολογίστούν περισσότεροι πίνακες ή/και τελικά κυκλωματα." & vbNewLine & vbNewLine & stxt, "License limit", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                        End If
                    End If
                End If

            End If
        End If

        ' The user's active supply is restored; in multi-source mode it also becomes the local
        ' supply that filters the next run.
        If Not et_supply Is Nothing AndAlso Not _schematics_control._ptr_root._active_supply_node Is et_supply Then
            _schematics_control._ptr_root._active_supply_node = et_supply
        End If

        If _TreeView1.AllowMultiTreeSources Then
            _LocalActiveSupplyForCalcs = _schematics_control._ptr_root._active_supply_node
        End If

        ' The selection is restored with zoom off, so the view does not jump; afterwards zoom
        ' again follows the toolbar button.
        If Not mainSelectedNode Is Nothing AndAlso Not TreeView1.SelectedNode Is mainSelectedNode Then
            TreeView1.ZoomToNodeAllow = False
            TreeView1.SelectedNode = mainSelectedNode
            TreeView1.ZoomToNodeAllow = Me.ToolStripButtonFollowSelection.Checked
        End If

        If lang = "_en" Then
            ToolStripStatusLabel1.Text = ActiveSupply.Text & " : Updating warning list..."
        Else
            ToolStripStatusLabel1.Text = ActiveSupply.Text & " : Ενημέρωση λίστας προειδοποιήσεων..."
        End If

        StatusStrip1.Refresh()
        ' FromCalcsWarning is on only for the duration of this handler call, which rebuilds the
        ' warning grid for the chosen warning type.
        FromCalcsWarning = True
        ToolStripComboBoxWarningsType_SelectedIndexChanged(Nothing, Nothing)
        FromCalcsWarning = False

        ' The toolbar totals are sums of per-supply counts added onto counters zeroed at the
        ' start, so supplies skipped this run contribute their earlier counts.
        For Each sb As supply In TreeView1.Nodes
            total_count_warnings_critical += sb.count_warnings_critical
            total_count_total_warnings += sb.count_total_warnings
        Next

        If lang = "_en" Then
            ToolStripButtonShowCritical.Text = "Critical: " & total_count_warnings_critical
        Else
            ToolStripButtonShowCritical.Text = "Κρίσιμες: " & total_count_warnings_critical
        End If

        ' The critical button is visible only when there is at least one critical warning. The
        ' image is reassigned only when a different instance is in place.
        If total_count_warnings_critical > 0 Then
            ToolStripButtonShowCritical.ForeColor = System.Drawing.Color.Red
            If Not ToolStripButtonShowCritical.Image Is _critical_warning_image() Then
                ToolStripButtonShowCritical.Image = _critical_warning_image()
            End If
            ToolStripButtonShowCritical.Visible = True
        Else
            ToolStripButtonShowCritical.ForeColor = System.Drawing.Color.Black
            ToolStripButtonShowCritical.Image = Nothing
            ToolStripButtonShowCritical.Visible = False
        End If


        UpdateStatusStrip()
        TreeView1.EndUpdate()
        TreeView1.SuspendLayout()

        FixSwitchboardMultiWays()

        ' For each root other than the active supply whose auto-spare node has a switchboard, that
        ' switchboard's db gets its schedule parent and parallel board map rebuilt.
        ' ParallelDBsToCalc stays Nothing unless the combined running-parallel lists hold more
        ' than one supply; two identical partners, for example, give a list of 2 and the map is
        ' built.
        For Each sup As supply In TreeView1.Nodes
            If Not sup Is ActiveSupply Then
                Dim t_db As ElectricalOMCommon.spare = sup.getMainAutoSpareNode
                If Not t_db Is Nothing AndAlso Not t_db.Switchboard Is Nothing Then
                    Dim sw_db As db = t_db.Switchboard.TreeNode
                    sw_db._ParentForSchedules = t_db.Parent
                    sw_db.ParallelDBsToCalc = Nothing

                    Dim running_supplies_in_parallel As New List(Of supply)

                    If sup.RunningParallelSourcesCount > 1 Then
                        running_supplies_in_parallel.AddRange(sup._RunningParallelSources.ToArray)
                    End If

                    If sup.RunningParallelNonIndenticalSourcesCount > 1 Then
                        running_supplies_in_parallel.AddRange(sup._RunningParallelSourcesNonIdentical.ToArray)
                    End If

                    If running_supplies_in_parallel.Count > 1 Then
                        sw_db._ParentForParalleled = sup
                        sw_db.ParallelDBsToCalc = sw_db.Tag.getParallelDBsToCalc(running_supplies_in_parallel)
                    End If

                End If
            End If
        Next

        ToolStripStatusLabel1.Enabled = True
        StatusStrip1.Enabled = True

        ' A new PropertyElement wrapper is assigned so the property grid shows the values from
        ' this run.
        If Not _TreeView1.SelectedNode Is Nothing Then
            PropertyGrid.SelectedObject = New PropertyElement(_TreeView1.SelectedNode)
            PropertyGrid.Refresh()
        End If

        Dim redrawDevices As Boolean = False

        ' SkipUnchangedSchematicLabels stays set only while labels are refreshed. It is cleared in
        ' Finally, even if a refresh throws.
        SkipUnchangedSchematicLabels = True
        Try
            ' Labels and descriptions are refreshed only outside file open, and only when this run
            ' is not about to be undone.
            If Not FromOpen AndAlso Not redo_calcs AndAlso DBCalcLabelsToolStripMenuItem.Checked Then RefreshBoardLabels(False)

            If Not FromOpen AndAlso Not redo_calcs Then
                If _refresh_arc_labels_changed() Then redrawDevices = True

                If ToolStripButtonRefreshCalcs.Checked OrElse DBCalcLabelsToolStripMenuItem.Checked Then
                    redrawDevices = True

                    ' _labelled_after_results is filled only for the duration of
                    ' RefreshDescriptionCalcs and is cleared in Finally.
                    SkipLabelRefreshCalcsFromUpdateCalcs = True
                    _labelled_after_results = _elements_labelled_after_results()
                    Try
                        RefreshDescriptionCalcs(True)
                    Finally
                        _labelled_after_results = Nothing
                    End Try
                    SkipLabelRefreshCalcsFromUpdateCalcs = False
                End If


                ' Without a network, only elements listed in ElementsDescriptionNeedsUpdate get
                ' their descriptions regenerated. With a network solution, every board in
                ' MultiThreadDbs that shows a calculated value is regenerated, together with its
                ' final circuits that show Zs, PFC or end voltage.
                If TreeView1._net Is Nothing Then
                    If ElementsDescriptionNeedsUpdate.Count > 0 Then
                        redrawDevices = True
                        ' Layout is disabled with a token while descriptions are regenerated and
                        ' enabled again with the same token.
                        Dim layoutToken As Guid = _schematics_control._ptr_root.DisableLayout
                        For Each nn1 As element In ElementsDescriptionNeedsUpdate
                            nn1.Tag.GeneralDescription()
                        Next
                        _schematics_control._ptr_root.EnableLayout(layoutToken)
                    End If
                Else
                    redrawDevices = True
                    Dim layoutToken As Guid = _schematics_control._ptr_root.DisableLayout
                    For Each nn1 As element In MultiThreadDbs
                        If nn1.ShowZs OrElse nn1.ShowPFC OrElse nn1.ShowLoadEndVolts OrElse nn1.ShowIb OrElse
                        nn1.ShowWatts OrElse nn1.ShowKVA OrElse nn1.ShowPf Then nn1.Tag.GeneralDescription()

                        For Each nn3 As element In nn1.Nodes
                            If nn3.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.fc_node Then
                                If nn3.ShowZs OrElse nn3.ShowPFC OrElse nn3.ShowLoadEndVolts Then nn3.Tag.GeneralDescription()
                            End If
                        Next

                    Next
                    _schematics_control._ptr_root.EnableLayout(layoutToken)
                End If

            End If
        Finally
            SkipUnchangedSchematicLabels = False
        End Try

        ' The guards set at the start are released, and zoom follows the toolbar button again.
        SkipTreeSelect = False 'In case the warnings come to color a node this will lead to recursion so we try to avoid it by selecting nodes manually
        TreeView1.ZoomToNodeAllow = Me.ToolStripButtonFollowSelection.Checked
        TreeView1.UnderCalc = False
        RefreshCircuitEditTabWarning()
        underUpdateCalcs = False

        ' The selection captured at the start is restored only if the node is still in this tree
        ' and is not already selected.
        If Not actSelectedNode Is Nothing Then
            If actSelectedNode.TreeView Is _TreeView1 AndAlso Not _TreeView1.SelectedNode Is actSelectedNode Then
                TreeView1.ZoomToNodeAllow = False
                _TreeView1.SelectedNode = actSelectedNode
                TreeView1.ZoomToNodeAllow = Me.ToolStripButtonFollowSelection.Checked
            End If
        End If

        DataGridViewErrors.ClearSelection()
        TreeView1.ClearMultiSelectrs()
        ' The tree scroll position saved before the run is put back after all reselection, so
        ' selection changes do not leave the view moved.
        SetTreeViewScrollPos(TreeView1, ptScroll)
        FinishActionForUKForms()

        refresh_panel()
        flag_do_refresh_panel = True
        DataGridViewErrors.ResumeLayout()
        HasFirstTimeRefreshWattsForValvanix = True
        TreeView1.ResumeLayout()

        ' The schematic is redrawn only when the run is not being undone and either way rules or
        ' device labels changed.
        If Not redo_calcs Then If redrawFromWayRules OrElse redrawDevices Then _schematics_control.ActiveDoc.Redraw(True)

        ' If the selected node has warnings, its row is selected. The old row index is reused when
        ' the node and the row count are unchanged; otherwise the first row for the node is found
        ' with IndexOf.
        If Not TreeView1.SelectedNode Is Nothing AndAlso warning_elements.Contains(TreeView1.SelectedNode) Then

            If Not selectedWarinigNode Is Nothing AndAlso selectedWarinigNode Is TreeView1.SelectedNode AndAlso DataGridViewErrors.Rows.Count = rows_count AndAlso selIn >= 0 AndAlso selIn < DataGridViewErrors.Rows.Count Then
                DataGridViewErrors.Rows(selIn).Selected = True
                If DataGridViewErrors.Height > 20 Then
                    Try
                        DataGridViewErrors.FirstDisplayedScrollingRowIndex = selIn
                    Catch ex As Exception

                    End Try
                End If
            Else
                Dim indexA As Integer = warning_elements.IndexOf(TreeView1.SelectedNode)
                DataGridViewErrors.Rows(indexA).Selected = True
                If DataGridViewErrors.Height > 20 Then
                    Try
                        DataGridViewErrors.FirstDisplayedScrollingRowIndex = indexA
                    Catch ex As Exception

                    End Try
                End If

            End If
        Else
            ' With no warning for the selected node, the grid scrolls to one row above the
            ' previous selection, clamped to the last row: selIn 5 with only 3 rows scrolls to row
            ' 2.
            If selIn > 0 AndAlso DataGridViewErrors.Rows.Count > 0 Then
                If selIn - 1 > 0 AndAlso DataGridViewErrors.Height > 20 Then
                    Try
                        DataGridViewErrors.FirstDisplayedScrollingRowIndex = Math.Min(selIn - 1, DataGridViewErrors.Rows.Count - 1)

                    Catch ex As Exception

                    End Try
                End If
            End If
        End If

        Me.Cursor = Cursors.Default

        ' The edit that took the project over the license limit is undone, and the schematic tab
        ' is shown zoomed to extents.
        If redo_calcs Then
            UndoToolStripMenuItem_Click(Nothing, Nothing)
            If TabControl2.TabPages.Contains(TabPageSchematic) Then
                TabControl2.SelectedTab = TabPageSchematic
            End If
            TreeView1.SelectedNode = ActiveSupply
            _schematics_control.ActiveDoc.ZoomExtents()
            _schematics_control.ActiveDoc.Redraw(True)
            Return False
        End If


        'after calcs

        If Not UnderRevitSyncOrExternalImport AndAlso _MainForm.IsServerLicense AndAlso Int(5 * Rnd() + 1) = 1 Then
            _MainForm.SetServerLicenseActivity()
            _MainForm.SetServerOnlineLicenseActivity()
        End If

        ' With _tot equal to 3, Int(10 * Rnd()) yields 0 to 9, and a value of 5 (one run in ten)
        ' switches the running license to Demo.
        If _tot = 3 Then
            If Int(10 * Rnd()) = 5 Then
                stateVars("Power") = "DEMO"

                LicenseTypeRunning = LicenseType.Demo
                LicenseMethodRunning = LicenseMethod.Demo

            End If
        End If

        ' A handle count above 8000 shows a warning quoting a limit of 10000, then runs two
        ' garbage collections and refreshes the process information.
        Dim proccount As Integer = _process_handle_count()

        If proccount > 8000 Then
            MessageBox.Show("Warning: Memory Limit Nearly Reached! To prevent data loss, please save your current projects and restart the software." & vbNewLine & vbNewLine & "Memory Handles: " & proccount & "/10000", "Memory limit", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))

            GC.Collect()
            GC.Collect()

            System.Diagnostics.Process.GetCurrentProcess.Refresh()
            System.Diagnostics.Process.GetCurrentProcess.Refresh()
        End If

        ' Auto-save and the open/close switch flag are released before _seq_after_calcs runs as
        ' the last step.
        DisableAutoSave = False
        PelmeRa.RootContainer.UnderOpenCloseSwitchFunctionality = False
        _seq_after_calcs()
        Return True

    End Function

#End Region

End Class
