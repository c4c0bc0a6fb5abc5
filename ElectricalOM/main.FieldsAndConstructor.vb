' Holds the shared state of the main document form and a set of event handlers and helpers that
' work on a tree of supplies, boards and circuits shown beside a schematic control. The fields are
' flags, stacks, lists and maps that other methods read and set to coordinate undo and redo,
' recalculation, pasting, tree selection and page navigation. AddFromPlan lets the plan side drive
' the same menu handlers a user would click: it selects a tree node first, then reads the newly
' selected node back as its result. UpdateWayLabels redraws a board's feeder ways and labels and
' walks down into child boards. Menu toggles that change project state are recorded through
' BeginUndo, AddUndoItem and EndUndo rather than set directly.
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.Constants
Imports MiviTro.Render 'for vdControl
Imports MiviTro.Professional.dmbr
Imports MiviTro.Professional.Serializers
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Undo
Imports MiviTro.Geometry
Imports MiviTro.Professional.ActionTools
Imports ElectricalOMCommon.Tree
Imports ElectricalOMCommon.Directories


Partial Public Class main
    Inherits System.Windows.Forms.Form
    Implements IUndoRedo, IUndoHistoryOwner

    Public UndoHistory As New MainUndoHistory
    Public UndoObjectsHistory As New UndoObjectsHistory
    Public FromOpen As Boolean = False

    Public RegTxt As String = "BS7671:2018 + A4:2026"
    Private ActiveSupplyTxt As String = "Σε λειτουργία: "
    Friend SpareTxt As String = "Κενό"
    Private DBTxt As String = "ΠΔ"
    Private SupplyTxt As String = "Παροχή"
    Private SplitDBTxt As String = "ΕΜ ΠΔ"
    Private ElementTxt As String = "Τελικό κύκλωμα"
    Private criticalErrorTxt As String = "Κρίσιμες"
    Private ImportantErrorTxt As String = "Σοβαρές"
    Private SimpleErrorTxt As String = "Απλές"
    Friend isFirstMain As Boolean = False
    Public WithEvents __schematics_control As New PelmeRa.SchematicsControl
    Private treeviews_undo As New System.Collections.Stack
    Private treeviews_redo As New System.Collections.Stack
    Private treenode_selected_undo As New System.Collections.Stack
    Private treenode_selected_redo As New System.Collections.Stack
    Private FC_CALC As Integer = 0
    Private UNDOING As Boolean = False
    Private REDOING As Boolean = False
    Friend PROJECT_NAME As String = ""
    Friend FILENAME_LOGO As String = ""
    Public FILENAME_PATH As String = ""
    ''' <summary>
    ''' Evaluated when the form instance is built, before the constructor body runs, so the number
    ''' counts the MDI children already open on _MainForm: with two children open the name is
    ''' "Untitled3".
    ''' </summary>
    Friend FIRST_NAME As String = "Untitled" & CStr(_MainForm.MdiChildren.Length + 1)
    Private _isSave As String = ""
    Friend isChanged As Integer = 0
    Friend saveisok As Integer = 0
    Friend isUnhadleExeption As Boolean = False
    Friend ClosedCompleted As Boolean = False
    Public CancelClose As Boolean = False
    Private ToolStripButton1Pressed As Boolean = False
    Public PowerRunning As Power = Power.Free
    Public CircuitsDetailsEditor As New CircuitsDetailsEditor(Me, False)
    Public underLoad As Boolean = False
    Public RevitAddInEnabled As Boolean = False
    Friend HasArcAddOn As Boolean = False
    Friend HasMiddleEast As Boolean = False
    Private _ContainmentSystemsSelectedNodeID As String = ""
    Private ByPassTreeSelectCollapseExpand As Boolean = False
    Private ByPassMouseUpTreeview As Boolean = False
    Private isOkForReporting As Boolean = False
    Private REFRESHING_PANEL As Boolean = False
    Public flag_do_refresh_panel As Boolean = True
    Public UnderTreeSelect As Boolean = False
    Friend UnderRevitSyncOrExternalImport As Boolean = False
    Public BypasCircuitDetails As Boolean = False
    Private SHOW_UPDATE_WARNINGS As Boolean = True
    Private under_report As Boolean = False
    ''' <summary>
    ''' These hold the Win32 horizontal-scroll message number and its scroll-to-left-edge code, for
    ''' use with window messages.
    ''' </summary>
    Private WM_HSCROLL As Integer = 276
    Private SB_LEFT As Integer = 6
    Private _pasted_boards_kept_as_copied As New HashSet(Of TreeNode)
    ''' <summary>
    ''' ConditionalWeakTable holds its keys weakly, so an entry goes away once its TreeNode key is
    ''' no longer referenced elsewhere; no explicit removal is needed when nodes are deleted.
    ''' </summary>
    Private _copied_from_nodes As New System.Runtime.CompilerServices.ConditionalWeakTable(Of TreeNode, TreeNode)
    Private _copied_straightened As New System.Runtime.CompilerServices.ConditionalWeakTable(Of TreeNode, Object)
    ''' <summary>
    ''' Pairs each pasted node with a Double, kept in a list so duplicate nodes and insertion order
    ''' are preserved until the work after the paste runs.
    ''' </summary>
    Private _to_straighten_after_the_paste As New List(Of KeyValuePair(Of TreeNode, Double))
    Private progressMod As Integer = 0
    Private _relay_details_changes As New List(Of String)
    Private ImportWarningColour As Color = Color.Orange
    Private SimpleWarningColour As Color = Color.Blue
    Private CriticalWarningColour As Color = Color.Red
    Private ___needsRecalced As Boolean = False
    Private ___needsRecalcedCalced As Boolean = False
    Public MultiThreadDbs As New List(Of db)
    Public MultiThreadSWBs As New List(Of db)
    Private warning_elements As New List(Of TreeNode)
    Private maxRa_tt As Double = -1.0
    Private CurrSupply_total_nodes As Integer = 0
    Private CurrSupply_total_dbs As Integer = 0
    Private ProgressMoveStep As Integer = 20
    Public TotalLCs As Integer = 0
    Public TotalDbs As Integer = 0
    Public TotalFCs As Integer = 0
    Private SPDs As New List(Of element)
    Private MotorsToContribute As New List(Of element)
    Private ReadOnly _parallel_fault_credits As New Dictionary(Of element, List(Of KeyValuePair(Of db, Double)))
    Private ReadOnly _fault_contributors As New HashSet(Of element)
    Friend MotorsInNetwork As New List(Of element)
    Private SuppliesToRecalculate As New List(Of supply)
    Private ElementsDescriptionNeedsUpdate As New List(Of element)
    Private count_undo As Integer = 0
    Private count_redo As Integer = 0
    Public mainUnderUndoRedo As Boolean = False
    Public AllowUndoRedoFromPlan As Boolean = False
    ''' <summary>
    ''' Starts with one action name, so the list is never empty when first read.
    ''' </summary>
    Public UndoActionsFromPlan As New List(Of String)(New String() {"Apply plan prefix"})
    Friend DiscriminationCheckSensitivityChange As Boolean = False
    Friend isOptionsApply As Boolean = False
    Private __NeedsUpdateFrameIndex As Boolean = False
    Private UnderMultiPaste As Boolean = False
    Friend flag_load As Boolean = False
    Friend SettingMainOptions As Boolean = False
    Private Warning_commendation As New List(Of String)
    Friend CancelBalasingFlag As Boolean = False
    Private addingMotorStarter As Boolean = False
    Friend IntervalFlag As Integer = 0
    Private UnderProjectLoadForFrame As Boolean = False
    Public FromOpenMainFormForDemoCheck As Boolean = False
    Public Options As New OptionsNew
    Friend IsQuickCalc As Boolean = False
    Private CheckedWarnigns As New List(Of Boolean)
    Public CancelClickFromEditTab As Boolean = False
    Public _visitedDiscriminationForReportZoomIssue As Boolean = False
    Private _prev_frame_indexes As New Dictionary(Of String, Integer)
    Public underComboBoxPaperSize As Boolean = False
    Public WithEvents TrackBar As New System.Windows.Forms.TrackBar
    Public _underTrackBar As Boolean = False
    Friend WithEvents zoomAllBtn As New System.Windows.Forms.Button
    Friend WithEvents zoomWindowBtn As New System.Windows.Forms.Button
    Friend WithEvents panBtn As New System.Windows.Forms.Button
    Public WithEvents panGrid As New System.Windows.Forms.ToolStripButton
    Public VisitedLabelIndexes As New List(Of Integer)
    Public FromLayersCombo As Boolean = False
    Public PagesStack As New System.Collections.Stack
    Public PagesStackForward As New System.Collections.Stack
    Public SkipLabelRefreshCalcsFromUpdateCalcs As Boolean = False
    Public AutoLayoutModeBypass As Boolean = False
    Private NeedsRecalc As Boolean = False
    Private ForceCalcElements As Boolean = False
    Private NeedsRecalcDiscrimination As Boolean = False
    Private ForceCalcDiscrimination As Boolean = False
    Private FromCalcsWarning As Boolean = False
    Private SkipSelectWarningNode As Boolean = False
    Public SaveOutFC As Boolean = True
    Private itemsForExpand As New List(Of TreeNode)
    Public _treenode_selected_ex_color As Color = Color.Transparent
    Private LastTreeWidth As Integer = -1
    ''' <summary>
    ''' Built in code rather than by the designer; it starts checked, toggles on each click, and is
    ''' placed in the labels drop-down by the constructor.
    ''' </summary>
    Public WithEvents ArcFlashLabelsToolStripMenuItem As New System.Windows.Forms.ToolStripMenuItem With {.Name = "ArcFlashLabelsToolStripMenuItem", .Text = "Show arc flash labels", .CheckOnClick = True, .Checked = True}
    Public _gemcrefreshrate As Integer = 0
    Private ReadOnly _seq_page_boxes As New Dictionary(Of MiviTro.Professional.vdPrimaries.vdLayer, MiviTro.Geometry.Box)

    ''' <summary>
    ''' Joins the UTC date and time fields with no padding or separators; for example hour 9, minute
    ''' 5 and second 7 add "957" to the end of the string.
    ''' </summary>
    Protected Function _retrieve_timestamp() As String
        Dim d = Date.UtcNow
        Return d.Day.ToString() + d.Month.ToString() + d.Year.ToString() + d.Hour.ToString() + d.Minute.ToString() + d.Second.ToString()
    End Function

    Protected Sub _log_activity(_description As String)
    End Sub

    ''' <summary>
    ''' InitializeComponent must run first because it creates ToolStripSplitButtonCalcLabels; adding
    ''' items before it would dereference a control that does not yet exist.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        ToolStripSplitButtonCalcLabels.DropDownItems.Add(New System.Windows.Forms.ToolStripSeparator)
        ToolStripSplitButtonCalcLabels.DropDownItems.Add(ArcFlashLabelsToolStripMenuItem)
        ' The name is the activity-log directory text, a fixed prefix and the timestamp; no
        ' extension or separator is added here.
        ActivityLogFileName = Dir.ActivityLogDir.ToString + "ElectricalOMActivityLog" + _retrieve_timestamp()
    End Sub

    ''' <summary>
    ''' Stores args in planArgs for the duration of the call so the invoked menu handlers can read
    ''' them, and returns the node selected after the handler ran in res. Plan is passed as sender
    ''' so handlers can tell a plan-driven call from a click.
    ''' </summary>
    Public Sub AddFromPlan(func As PlanCommon.EnumPlanAddFunctions, args() As Object, ByRef res() As Object)

        planArgs = args

        Try

            'Make active supply if not existing (see command) to prevent errors when adding elements
            If func = PlanCommon.EnumPlanAddFunctions.AddSource1phDb Or func = PlanCommon.EnumPlanAddFunctions.AddSource1phSwb Then
                If ActiveSupply Is Nothing Then
                    SPNToolStripMenuItem1_Click(Plan, Nothing)
                Else
                    TreeView1.SelectedNode = ActiveSupply
                End If
                args(0) = TreeView1.SelectedNode
            ElseIf func = PlanCommon.EnumPlanAddFunctions.AddSource3phDb Or func = PlanCommon.EnumPlanAddFunctions.AddSource3phSwb Then
                If ActiveSupply Is Nothing Then
                    TPNToolStripMenuItem1_Click(Plan, Nothing)
                Else
                    TreeView1.SelectedNode = ActiveSupply
                End If
                args(0) = TreeView1.SelectedNode
            End If

            ' Each condition pairs a plain add with its source variant, so after the step above a
            ' source call falls into the same branch. For example AddSource3phDb with an existing
            ' supply selects the supply, writes it to args(0), then runs the three-phase board
            ' handler under it.
            If func = PlanCommon.EnumPlanAddFunctions.Add3phDb Or func = PlanCommon.EnumPlanAddFunctions.AddSource3phDb Then
                Dim _db As TreeNode = args(0)
                TreeView1.SelectedNode = _db
                TPNToolStripMenuItem_Click(Plan, Nothing)
                ' The handler changes the tree selection, so the selected node after the call is
                ' taken as the new item.
                res = {TreeView1.SelectedNode}
            ElseIf func = PlanCommon.EnumPlanAddFunctions.Add1phDb Or func = PlanCommon.EnumPlanAddFunctions.AddSource1phDb Then
                Dim _db As TreeNode = args(0)
                TreeView1.SelectedNode = _db
                SPNToolStripMenuItem_Click(Plan, Nothing)
                res = {TreeView1.SelectedNode}
            ElseIf func = PlanCommon.EnumPlanAddFunctions.Add1PhSwb Or func = PlanCommon.EnumPlanAddFunctions.AddSource1phSwb Then
                Dim _db As TreeNode = args(0)
                TreeView1.SelectedNode = _db
                SB1PhNToolStripMenuItem1_Click(Plan, Nothing)
                res = {TreeView1.SelectedNode}
            ElseIf func = PlanCommon.EnumPlanAddFunctions.Add3phSwb Or func = PlanCommon.EnumPlanAddFunctions.AddSource3phSwb Then
                Dim _db As TreeNode = args(0)
                TreeView1.SelectedNode = _db
                SB3PhNToolStripMenuItem_Click(Plan, Nothing)
                res = {TreeView1.SelectedNode}
            ElseIf func = PlanCommon.EnumPlanAddFunctions.AddFC1ph Then
                Dim _db As TreeNode = args(0)
                TreeView1.SelectedNode = _db
                ' SaveOutFC is True only while the element handler runs; afterwards it is left
                ' False whatever its value was before.
                SaveOutFC = True
                SinglePhElementToolStripMenuItem_Click(Plan, Nothing)
                SaveOutFC = False
                res = {TreeView1.SelectedNode}
            ElseIf func = PlanCommon.EnumPlanAddFunctions.AddFC3ph Then
                Dim _db As TreeNode = args(0)
                TreeView1.SelectedNode = _db
                SaveOutFC = True
                ΤριφασικούΣτοιχείουToolStripMenuItem_Click(Plan, Nothing)
                SaveOutFC = False
                res = {TreeView1.SelectedNode}
            End If

        Catch ex As Exception
            ' Any exception from a handler gives the caller Nothing instead of a partial result.
            res = Nothing
        End Try


        ' Sits outside the Try so planArgs is cleared on both success and failure, and later
        ' clicks do not see stale plan arguments.
        planArgs = Nothing

    End Sub

    ''' <summary>
    ''' Expects _db.ExtendedTag to hold a CircuitOM whose Internal is a CustomFeeder; the casts
    ''' throw if it holds anything else. Side One is always redrawn, side Two only for a FeederPair,
    ''' and every lower level of a leveled circuit is redrawn on side One.
    ''' </summary>
    Public Sub UpdateWayLabels(_db As db, Optional do_downstream As Boolean = True)
        Dim _circuit As PelmeRa.Primitives.CircuitOM = _db.ExtendedTag

        CType(_circuit.Internal, PelmeRa.VDFTypes.CustomFeeder)._draw_ways(PelmeRa.VDFTypes.FeederSide.One)
        _circuit._recreate_db_labels()

        If TypeOf (_circuit.Internal) Is PelmeRa.VDFTypes.FeederPair Then
            CType(_circuit.Internal, PelmeRa.VDFTypes.FeederPair)._draw_ways(PelmeRa.VDFTypes.FeederSide.Two)
        End If

        If TypeOf (_circuit) Is PelmeRa.Primitives.LeveledOM Then
            Dim _db_leveled As PelmeRa.Primitives.LeveledOM = _circuit
            For Each _fd In _db_leveled.LowerLevels
                _fd._draw_ways(PelmeRa.VDFTypes.FeederSide.One)
            Next
        End If

        ' With do_downstream set, each child's tree text is refreshed. Child boards recurse with
        ' the default True, so the whole subtree below _db is redrawn, while floating elements
        ' that carry a circuit only have their labels rebuilt.
        If do_downstream Then
            For Each _el As element In _db.Nodes
                element.SetNodeText(_el, True, Me.getTreeShowOptions(False), False)

                If _el.TreeNodeType = TreeNode.EnumTreeNodeType.db_bus Then
                    UpdateWayLabels(_el)
                ElseIf _el.TreeNodeType = TreeNode.EnumTreeNodeType.element AndAlso _el.Floating AndAlso _el.Tag IsNot Nothing Then
                    Dim _cir As PelmeRa.Primitives.CircuitOM = _el.Tag
                    _cir._recreate_db_labels()
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Shows the label-height dialog modally, with a back-reference to this form so it can act on
    ''' it.
    ''' </summary>
    Private Sub ΜέγεθοςΓραμμάτωνToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ΜέγεθοςΓραμμάτωνToolStripMenuItem.Click
        Dim f As New SchematicLabelsHeight
        f.main = Me
        f.ShowDialog(Me)
    End Sub

    Private Sub ActiveAutoLayoutModeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ActiveAutoLayoutModeToolStripMenuItem.Click
        ' The handler does not set Checked itself; it records a MainVariableUndoAction with the
        ' menu item and the inverted Checked value, between BeginUndo and EndUndo, so the toggle
        ' forms one undoable step.
        Dim UndoAction As Int32 = Me.BeginUndo("Active auto layout mode", False, False)
        Me.AddUndoItem(New MainVariableUndoAction(Me, Me.ActiveAutoLayoutModeToolStripMenuItem, Not Me.ActiveAutoLayoutModeToolStripMenuItem.Checked, Nothing, False))
        Me.EndUndo(UndoAction)
    End Sub

    Private Sub _TreeView1_BeforeExpand(sender As Object, e As System.Windows.Forms.TreeViewCancelEventArgs) Handles _TreeView1.BeforeExpand
        ' While an undo or redo is running, expansion is cancelled and the node is queued in
        ' itemsForExpand for later, so the tree does not expand in the middle of state
        ' restoration.
        e.Cancel = mainUnderUndoRedo
        If e.Cancel Then
            itemsForExpand.Add(e.Node)
            Return
        End If
        ' Only expansions that do not come from the collapse button, a calculation update or a
        ' suppressed selection set the bypass flag for the tree-select logic.
        If Not CollapseTreeFromUserButtonClick AndAlso Not underUpdateCalcs AndAlso Not TreeView1.SkipTreeSelectEvent Then
            ByPassTreeSelectCollapseExpand = True
        End If
    End Sub

    Private Sub ToolStripButtonPageBack_Click(sender As Object, e As EventArgs) Handles ToolStripButtonPageBack.Click
        If Not DrawingModeEnabled Then
            ' The top of PagesStack is the current page, so two pops are needed to reach the
            ' previous one, and at least two entries must exist. For example with A, B, C (C on
            ' top, C shown), C and B are popped, C goes to the forward stack and B is selected.
            If PagesStack.Count > 1 Then
                Dim page As Object = PagesStack.Pop()
                page = PagesStack.Pop()
                If page IsNot Nothing Then
                    Dim index As Integer = LayersComboBox.Items.IndexOf(page)
                    If index >= 0 Then
                        Dim forwardTop As Object = Nothing
                        If PagesStackForward.Count > 0 Then
                            forwardTop = PagesStackForward.Peek()
                        End If
                        ' Compares by reference and skips the push when the current page is
                        ' already on top of the forward stack, so repeated back steps do not stack
                        ' the same page twice.
                        If forwardTop IsNot LayersComboBox.SelectedItem Then
                            PagesStackForward.Push(LayersComboBox.SelectedItem)
                        End If
                        LayersComboBox.SelectedIndex = index
                    End If
                End If
            End If
            ' Runs even when nothing was popped, so the navigation buttons always match the stack
            ' contents.
            RefreshPagesStack()
        End If
    End Sub

    Private Sub ToolStripButtonForward_Click(sender As Object, e As EventArgs) Handles ToolStripButtonForward.Click
        If Not DrawingModeEnabled Then
            If PagesStackForward.Count > 0 Then
                ' A forward page that is no longer in the layers list is popped and dropped
                ' without changing the selection.
                Dim page As Object = PagesStackForward.Pop()
                If page IsNot Nothing Then
                    Dim index As Integer = LayersComboBox.Items.IndexOf(page)
                    If index >= 0 Then
                        LayersComboBox.SelectedIndex = index
                    End If
                End If
            End If
            RefreshPagesStack()
        End If
    End Sub

    Private Sub _TreeView1_GotFocus(sender As Object, e As EventArgs) Handles _TreeView1.GotFocus
        ' The condition equals flag_load And Not FromOpen, so the colour swap only happens after
        ' loading and outside an open. Focus coming back restores the node colour saved when focus
        ' was lost.
        If Not (Not flag_load Or FromOpen) Then
            _TreeView1.HideSelection = True
            If _treenode_selected_focused IsNot Nothing Then
                _treenode_selected_focused.BackColor = _treenode_selected_ex_color
            End If
        End If
    End Sub

    Private Sub _TreeView1_LostFocus(sender As Object, e As EventArgs) Handles _TreeView1.LostFocus
        _TreeView1.HideSelection = True
        ' With HideSelection on, the selected node would look unselected once focus leaves;
        ' painting it with the Highlight colour keeps it visible. Its previous colour is kept so
        ' GotFocus can put it back.
        If Not (Not flag_load Or FromOpen) AndAlso _TreeView1.SelectedNode IsNot Nothing Then
            _treenode_selected_focused = _TreeView1.SelectedNode
            _treenode_selected_ex_color = _treenode_selected_focused.BackColor
            _treenode_selected_focused.BackColor = SystemColors.Highlight
        End If
    End Sub

    Private Sub ToolStripButtonShowSelectedNode_Click(sender As Object, e As EventArgs) Handles ToolStripButtonShowSelectedNode.Click
        If TreeView1.SelectedNode IsNot Nothing Then
            TreeView1.SelectedNode.EnsureVisible()
        End If
    End Sub

    ''' <summary>
    ''' The selection is inserted only when the dialog returns OK; the dialog's back-reference is
    ''' cleared before disposal in both outcomes.
    ''' </summary>
    Public Sub AddPFCPanel()
        Dim selector As New PowerFactorSelector
        selector.new_main = Me
        If selector.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            _schematics_control.InsertSelection(selector.Selection, 2.5)
        End If
        selector.new_main = Nothing
        selector.Dispose()
    End Sub

    Private Sub ToolStripMenuItem1_EnabledChanged(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.EnabledChanged
    End Sub

    Private Sub BTS3phToolStripMenuItem_EnabledChanged(sender As Object, e As EventArgs) Handles BTS3phToolStripMenuItem.EnabledChanged
        ' Mirrors the enabled state of the three-phase item onto its duplicate in the main menu;
        ' sender.Enabled is read late-bound.
        ToolStripMenuItemBTSMain3ph.Enabled = sender.Enabled
    End Sub

    Private Sub BTS1phToolStripMenuItem_EnabledChanged(sender As Object, e As EventArgs) Handles BTS1phToolStripMenuItem.EnabledChanged
        ToolStripMenuItemBTSMain1Ph.Enabled = sender.Enabled
    End Sub

    Private Sub ToolStripMenuItemBTSMain3ph_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemBTSMain3ph.Click
        ' The duplicate entry forwards to the original item, so both run the same handler.
        BTS3phToolStripMenuItem.PerformClick()
    End Sub

    Private Sub ToolStripMenuItemBTSMain1ph_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemBTSMain1Ph.Click
        BTS1phToolStripMenuItem.PerformClick()
    End Sub

    Private Sub UpstreamDFToolStripMenuItem_CheckedChanged(sender As Object, e As EventArgs) Handles UpstreamDFToolStripMenuItem.CheckedChanged
        ' Ignored while a project is being opened or before loading ends, so restoring saved
        ' settings does not trigger a recalculation.
        If FromOpen Or Not flag_load Then Return
        ProjectData.UpstreamDB_Diversity = UpstreamDFToolStripMenuItem.Checked
        Me.Cursor = Cursors.WaitCursor
        ' Writes the new setting to the project, recalculates under a wait cursor, then marks the
        ' document as unsaved with "*".
        updatecalcs(False)
        Me.Cursor = Cursors.Default
        isSave = "*"
    End Sub

    Private Sub UpstreamDFToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UpstreamDFToolStripMenuItem.Click
        ' A click only records an undo step with the inverted value; the recalculation above runs
        ' from CheckedChanged when the value actually changes.
        Dim UndoAction As Int32 = Me.BeginUndo("Upstream DB Diversity", False, False)
        Me.AddUndoItem(New MainVariableUndoAction(Me, Me.UpstreamDFToolStripMenuItem, Not Me.UpstreamDFToolStripMenuItem.Checked, Nothing, False))
        Me.EndUndo(UndoAction)
    End Sub

End Class
