' Hosts several main-form command handlers that act on the node selected in TreeView1. One handler
' pastes Revit identity fields copied earlier into _MainForm.rvt_paste; another re-imports a
' linked board from the rvt_eom.xml export. A lighting-column generator builds circuits by firing
' existing menu items in a loop and then sets cable data on every node it created. The multicube
' (GEMC) reader section creates a reusable editor form and subscribes to its events. When that
' form asks for a meter refresh, the whole tree is walked and each node's reader is rebound to the
' matching meter. Most handlers bracket long work with the shared SplashScreenManager wait form
' and BeginUpdate/EndUpdate or DisableRedraw/EnableRedraw pairs, and the start and end calls must
' stay paired.
Imports ElectricalOMCommon
Imports System.Drawing.Printing
Imports System.ComponentModel
Imports PelmeRa.Primitives

Imports System.Xml

Partial Public Class main
    Inherits System.Windows.Forms.Form
    Implements ElectricalOMCommon.Undo.IUndoRedo
    Implements ElectricalOMCommon.Undo.IUndoHistoryOwner

    ''' <summary>
    ''' Applies the Revit identity held in _MainForm.rvt_paste to the selected node; the stored
    ''' element is cleared at the end, so each copy can be pasted once and a second paste hits the
    ''' warning below.
    ''' </summary>
    Private Sub PasteRevitIdToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles PasteRevitIdToolStripMenuItem.Click
        If _MainForm.rvt_paste Is Nothing Then
            MessageBox.Show("Please copy the Revit ID circuit first from the correct project", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            Exit Sub
        End If
        ' Root and favourites nodes are refused because they cannot be treated as circuits.
        If TreeView1.SelectedNode Is Nothing OrElse TreeView1.SelectedNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.root OrElse TreeView1.SelectedNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.fav Then
            MessageBox.Show("Please select a circuit in the existing project first", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            Exit Sub
        End If
        Dim tt As element = CType(TreeView1.SelectedNode, element)
        Dim ss As element = _MainForm.rvt_paste
        Dim copyToSubCircuits As Boolean = False
        ' Sub circuits are offered only when both the copied element and the target are circuits;
        ' in every other case only the node itself is updated.
        If ss.TreeNodeType = element.EnumTreeNodeType.circuit AndAlso tt.TreeNodeType = element.EnumTreeNodeType.circuit Then
            copyToSubCircuits = Windows.Forms.MessageBox.Show("Copy Revit IDs in sub circuit too? Make sure that the circuits in the panel have the same way!", "Message", Windows.Forms.MessageBoxButtons.YesNo, Windows.Forms.MessageBoxIcon.Question, Windows.Forms.MessageBoxDefaultButton.Button1, CType(&H40000, Windows.Forms.MessageBoxOptions)) = Windows.Forms.DialogResult.Yes
        End If
        ' Only these five Revit fields are copied; every other property of the target keeps its
        ' value.
        tt.Rvt_Key = ss.Rvt_Key
        tt.Rvt_EOM_Kind = ss.Rvt_EOM_Kind
        tt.Rvt_Fam = ss.Rvt_Fam
        tt.Rvt_FI_Id = ss.Rvt_FI_Id
        tt.Rvt_Type = ss.Rvt_Type
        If copyToSubCircuits = True Then
            ' Children are matched by position, not by key: source child i goes to target child i.
            ' With 5 source children and 3 target children, only target children 0 to 2 change and
            ' source children 3 and 4 are ignored, hence the warning in the prompt above.
            For i = 0 To ss.Nodes.Count - 1
                If tt.Nodes.Count > i Then
                    Dim sourceSubCircuit As element = CType(ss.Nodes(i), element)
                    CType(tt.Nodes(i), element).Rvt_Key = sourceSubCircuit.Rvt_Key
                    CType(tt.Nodes(i), element).Rvt_EOM_Kind = sourceSubCircuit.Rvt_EOM_Kind
                    CType(tt.Nodes(i), element).Rvt_Fam = sourceSubCircuit.Rvt_Fam
                    CType(tt.Nodes(i), element).Rvt_FI_Id = sourceSubCircuit.Rvt_FI_Id
                    CType(tt.Nodes(i), element).Rvt_Type = sourceSubCircuit.Rvt_Type
                End If
            Next
        End If
        ' The whole tree is refreshed from the first node of the active supply between BeginUpdate
        ' and EndUpdate, so it repaints once; the refresh is skipped when no main database is
        ' loaded.
        TreeView1.BeginUpdate()
        If ActiveSupply.MainDb IsNot Nothing Then
            Refresh_Node(ActiveSupply.Nodes(0), True, ProjectData.Revit_HighLightNodes, Me, FromOpen)
        End If
        TreeView1.EndUpdate()
        updatecalcs(False)
        _MainForm.rvt_paste = Nothing
    End Sub

    ''' <summary>
    ''' Re-imports the selected board from the Revit export, using the node's Rvt_Key to find its
    ''' entry.
    ''' </summary>
    Private Sub DBSyncToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles DBSyncToolStripMenuItem.Click
        If TreeView1.SelectedNode Is Nothing OrElse TreeView1.SelectedNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.root OrElse TreeView1.SelectedNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.fav Then
            MessageBox.Show("Please select a DB first", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            Exit Sub
        End If
        Dim tt As element = CType(TreeView1.SelectedNode, element)
        ' Only nodes that were linked to Revit carry a key, so an empty or missing key stops the
        ' sync before any file is read.
        If tt.Rvt_Key Is Nothing OrElse tt.Rvt_Key.Length = 0 Then
            MessageBox.Show("Please select a Revit DB first", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            Exit Sub
        End If
        ' With AndAlso, checkRevitSyncPath runs only after the user confirms; XDocument.Load
        ' throws if rvt_eom.xml is missing from Revit_LinkPath.
        If MessageBox.Show("Start Sync from Revit process? Please confirm.", "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions)) = DialogResult.OK AndAlso checkRevitSyncPath(False) Then
            Dim xdoc = XDocument.Load(ProjectData.Revit_LinkPath & IO.Path.DirectorySeparatorChar & "rvt_eom.xml")

            Dim ID As String = tt.Rvt_Key
            ' The export carries each element's Revit id in its rvt_id attribute (the board's Rvt_Key).
            Dim query As IEnumerable(Of XElement) = xdoc.Root _
                          .Descendants("elementOM").Where(Function(xel) xel.@rvt_id = ID).Select(Function(xel) xel)
            ' no_kids stays True unless the query yields at least one element; the Exit For means
            ' only the first matching elementOM is imported, and later duplicates with the same id
            ' are ignored.
            Dim no_kids As Boolean = True
            For Each xel As XElement In query
                no_kids = False
                ' The XML element and the target node are passed to Rvt_ImportRevit packed in an
                ' object array, in that order.
                Rvt_ImportRevit(Me, New Object() {xel, tt})
                Exit For
            Next
            If no_kids Then
                MessageBox.Show("Revit panel with ID: " & ID & " not found!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            End If
        End If
    End Sub

    ''' <summary>
    ''' RegSelection is True only while the modal dialog is open; ShowDialog blocks, so the flag is
    ''' reset once the dialog closes.
    ''' </summary>
    Private Sub ToolStripButtonReg_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButtonReg.Click
        Options.RegSelection = True
        Options.ShowDialog(Me)
        Options.RegSelection = False
    End Sub

    Private Sub LightingColumnsGeneratorToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles LightingColumnsGeneratorToolStripMenuItem.Click
        ' The GoTo skips the early Exit Sub, so the generator runs only when no Revit sync or
        ' external import is in progress.
        If Not UnderRevitSyncOrExternalImport Then GoTo jump
        Exit Sub
jump:
        If TreeView1.SelectedNode IsNot Nothing Then
            ' prepare_menu sets which menu items are enabled for the selected node; whether either
            ' street lighting item is enabled then decides if the node can take the arrangement.
            prepare_menu(TreeView1.SelectedNode, True, True)
            If StreetLighting_3PhToolStripMenuItem.Enabled OrElse StreetLighting_1PhToolStripMenuItem.Enabled Then
                Dim f_sl As New LightingColumnsAutoCreator()
                ' The phase choice is editable only when three-phase lighting is allowed for the
                ' node.
                f_sl.ComboBoxPhase.Enabled = StreetLighting_3PhToolStripMenuItem.Enabled
                If f_sl.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    ' Any wait form that is already visible is closed first, so ShowWaitForm is
                    ' not called while one is open.
                    If _MainForm.SplashScreenManager1.IsSplashFormVisible Then
                        _MainForm.SplashScreenManager1.CloseWaitForm()
                    End If
                    _MainForm.SplashScreenManager1.ShowWaitForm()
                    Dim db_parent As db = Nothing
                    TreeView1.BeginUpdate()
                    TreeView1.ZoomToNodeAllow = False
                    ' The guid from DisableRedraw must be handed back to EnableRedraw at the end
                    ' to restore drawing of the schematic.
                    Dim guid As Guid = _schematics_control._ptr_root.DisableRedraw
                    ' All generated circuits are grouped under one undo operation; _undo_active is
                    ' turned off on each new node after each click and turned back on once its
                    ' cable is configured below.
                    Dim OperationId As Integer = BeginUndo("Lighting Columns Auto Creator", True, False)
                    Me.Cursor = Cursors.WaitCursor
                    UnderAutoLCGenerator = True
                    ' The dialog's length, height and watts are stored as Double in the LC_AutoGen
                    ' fields before the simulated clicks start.
                    LC_AutoGen_Length = CDbl(f_sl.NumericUpDownL.Value)
                    LC_AutoGen_Height = CDbl(f_sl.NumericUpDownH.Value)
                    LC_AutoGen_Watts = CDbl(f_sl.NumericUpDownW.Value)
                    Dim tt_dbs As New List(Of db)
                    Dim tt_cbls As New List(Of element)
                    LC_AutoGen_Next_Color = Color.Sienna
                    ' Runs NumericUpDownNo times; a value of 4 gives i = 0 to 3. Each pass fires
                    ' the street lighting item and then the single-phase element item, and reads
                    ' the new circuit from SelectedNode after each click.
                    For i As Integer = 0 To CInt(f_sl.NumericUpDownNo.Value - 1)
                        ' Index 0 takes the single-phase branch; any other index takes the
                        ' three-phase branch.
                        If f_sl.ComboBoxPhase.SelectedIndex = 0 Then
                            StreetLighting_1PhToolStripMenuItem.PerformClick()
                            CType(TreeView1.SelectedNode.Tag, CircuitOM)._undo_active = False
                            SinglePhElementToolStripMenuItem.PerformClick()
                            CType(TreeView1.SelectedNode.Tag, CircuitOM)._undo_active = False
                        Else
                            StreetLighting_3PhToolStripMenuItem.PerformClick()
                            CType(TreeView1.SelectedNode.Tag, CircuitOM)._undo_active = False
                            SinglePhElementToolStripMenuItem.PerformClick()
                            CType(TreeView1.SelectedNode.Tag, CircuitOM)._undo_active = False
                            ' In the three-phase branch the colours rotate Sienna, Black, Gray and
                            ' back, so 4 columns are coloured Sienna, Black, Gray, Sienna.
                            CType(TreeView1.SelectedNode, element).__color = LC_AutoGen_Next_Color
                            If LC_AutoGen_Next_Color = Color.Sienna Then
                                LC_AutoGen_Next_Color = Color.Black
                            ElseIf LC_AutoGen_Next_Color = Color.Black Then
                                LC_AutoGen_Next_Color = Color.Gray
                            ElseIf LC_AutoGen_Next_Color = Color.Gray Then
                                LC_AutoGen_Next_Color = Color.Sienna
                            End If
                        End If
                        ' The node selected after both clicks is collected as a final circuit;
                        ' selection then moves to its parent, which is collected as a board, and
                        ' the next pass's clicks start from that parent.
                        tt_cbls.Add(TreeView1.SelectedNode)
                        ' On the first pass db_parent is still Nothing, so Highway is not set;
                        ' from the second pass on, the first collected parent gets Highway = True.
                        If db_parent IsNot Nothing Then db_parent.Highway = True
                        TreeView1.SelectedNode = TreeView1.SelectedNode.Parent
                        ' tt_dbs gets one entry per pass, so the loop below handles each entry
                        ' once per pass.
                        tt_dbs.Add(TreeView1.SelectedNode)
                        If db_parent Is Nothing Then db_parent = TreeView1.SelectedNode
                    Next
                    ' EndUndo is called before the cable settings below are applied.
                    EndUndo(OperationId)
                    ' Each collected board gets a 1.5 size armoured XLPE90/M/Cu cable. The method
                    ' codes depend on RunTo70 and on type: with RunTo70 checked and type 1 they
                    ' are T24_11 and 24/11/1; with it unchecked and any other type they are T24_2
                    ' and 24/2/3.
                    For Each ElL As element In tt_dbs
                        ElL.cable = 1
                        ElL.s1 = 1.5
                        ElL.cable_core = 1
                        ElL.cable_code = "XLPE90/M/Cu"
                        ElL.CableActualCode = "XLPE90/M/Cu"
                        ElL.CPC_Installation = "Cable armour"
                        ElL._IsRunTo70 = Options.CheckBoxRunTo70.Checked
                        ElL._IsLSF = Options.CheckBoxLSFCable.Checked
                        ElL._IsLSZH = Options.CheckBoxLSZHCable.Checked
                        If ElL._IsRunTo70 Then
                            If ElL.type = 1 Then
                                ElL._MethodCode = "T24_11"
                                ElL.install_method_code = "24/11/1"
                            Else
                                ElL._MethodCode = "T24_12"
                                ElL.install_method_code = "24/12/3"
                            End If
                        Else
                            If ElL.type = 1 Then
                                ElL._MethodCode = "T24_1"
                                ElL.install_method_code = "24/1/1"
                            Else
                                ElL._MethodCode = "T24_2"
                                ElL.install_method_code = "24/2/3"
                            End If
                        End If
                        ' The values are applied by loading the board into the DB circuit editor
                        ' and running its Button1_Click handler, with FromCableChange set around
                        ' the call.
                        DBCircuitEditor1.FromCableChange = True
                        DBCircuitEditor1.this = CType(ElL, db)
                        DBCircuitEditor1.Dialog1_Load()
                        DBCircuitEditor1.Button1_Click(Nothing, Nothing)
                        DBCircuitEditor1.FromCableChange = False
                        ' Cable symbolization is refreshed before undo recording is turned back on
                        ' for the node.
                        Electrical2OMeditionFunctions.setCableSymbolization(ElL, False, 0, 0, -1)
                        CType(ElL, ElectricalOMCommon.Tree.TreeNode).Tag.CableSymbolization()
                        CType(CType(ElL, ElectricalOMCommon.Tree.TreeNode).Tag, CircuitOM)._undo_active = True
                    Next
                    ' Each collected final circuit gets XLPE90NA/M/Cu with an integral conductor;
                    ' RunTo70 selects A1_9 with 1/9/1, and otherwise A1_14 with 1/14/1.
                    For Each ElL As element In tt_cbls
                        ElL.cable = 6
                        ElL.s1 = 1.5
                        ElL.cable_core = 1
                        ElL.cable_code = "XLPE90NA/M/Cu"
                        ElL.CableActualCode = "XLPE90NA/M/Cu"
                        ElL.CPC_Installation = "Integral conductor"
                        ElL._IsRunTo70 = Options.CheckBoxRunTo70.Checked
                        ElL._IsLSF = Options.CheckBoxLSFCable.Checked
                        ElL._IsLSZH = Options.CheckBoxLSZHCable.Checked
                        If ElL._IsRunTo70 Then
                            ElL.install_method_code = "1/9/1"
                            ElL._MethodCode = "A1_9"
                        Else
                            ElL.install_method_code = "1/14/1"
                            ElL._MethodCode = "A1_14"
                        End If
                        ' As above, the settings are applied through the final circuit editor by
                        ' loading the node and running its Button1_Click handler.
                        FinalCircuitEditorForGrid.FromCableChange = True
                        FinalCircuitEditorForGrid.this = CType(ElL, element)
                        FinalCircuitEditorForGrid.Dialog1_Load()
                        FinalCircuitEditorForGrid.Button1_Click(Nothing, Nothing)
                        CType(CType(ElL, ElectricalOMCommon.Tree.TreeNode).Tag, CircuitOM)._undo_active = True
                    Next

                    ' Follow-selection zoom is restored from the toolbar toggle, and the first
                    ' collected board becomes the selection before redraw is re-enabled with the
                    ' saved guid.
                    TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
                    TreeView1.SelectedNode = db_parent
                    _schematics_control._ptr_root.EnableRedraw(guid, True)
                    _schematics_control.ActiveDoc.Redraw(True)
                    updatecalcs(False)
                    is_save()
                    TreeView1.EndUpdate()
                    If _MainForm.SplashScreenManager1.IsSplashFormVisible Then
                        _MainForm.SplashScreenManager1.CloseWaitForm()
                    End If
                    Me.Cursor = Cursors.Default
                    UnderAutoLCGenerator = False
                End If
                ' The dialog is disposed whether it returned OK or not. Exit Sub then skips the
                ' warning below, which shows only when nothing is selected or neither lighting
                ' item is enabled.
                f_sl.Dispose()
                Exit Sub
            End If
        End If
        MessageBox.Show("Action cannot be allowed. Please select an appropriate element (distribution circuit or empty way) to insert the arrangement.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
    End Sub

    ''' <summary>
    ''' Opens a new AdditionalCircuitComponents window only when the figure selected in the
    ''' schematic is a CustomFeeder, FinalCircuit, Spare or SPD; a new window is created on each
    ''' call.
    ''' </summary>
    Public Sub ShowAdditional()
        If _schematics_control._user_figures_custom_figure IsNot Nothing Then
            If TypeOf (_schematics_control._user_figures_custom_figure) Is PelmeRa.VDFTypes.CustomFeeder OrElse TypeOf (_schematics_control._user_figures_custom_figure) Is PelmeRa.VDFTypes.FinalCircuit OrElse TypeOf (_schematics_control._user_figures_custom_figure) Is PelmeRa.VDFTypes.Spare OrElse TypeOf (_schematics_control._user_figures_custom_figure) Is PelmeRa.VDFTypes.SPD Then
                Me.AdditionalCircuitComponents = New AdditionalCircuitComponents
                Me.AdditionalCircuitComponents._main = Me
                Me.AdditionalCircuitComponents.Show(Me)
                Exit Sub
            End If
        End If
        MessageBox.Show("Please select a circuit first", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
    End Sub


    Private Sub ToolStripButtonWarningsExportExcel_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButtonWarningsExportExcel.Click
        If DataGridViewErrors.Rows.Count > 0 Then
            ' Passes the column indices 1, 2 and 3 to the Excel export together with the sheet
            ' title; an empty grid produces the warning instead.
            Functions.ExportDatagridToExcel(DataGridViewErrors, New List(Of Integer)({1, 2, 3}), Nothing, "EOM Warnings", True, Nothing)
        Else
            MessageBox.Show("No rows to export!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
        End If
    End Sub

    Private Sub ManualSelectivityStudyToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ManualSelectivityStudyToolStripMenuItem.Click
        ' The selectivity study runs as a modal dialog, given the project data and this form.
        Dim f As New ManualSelectivityStudy
        f._ProjectData = ProjectData
        f._main = Me
        f.ShowDialog(Me)
    End Sub

    Private Sub MOperationSequenceToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles OperationSequenceToolStripMenuItem.Click
        ' The TypeOf check lets nodes of other types, such as root or favourites, fall through to
        ' the warning.
        If TreeView1.SelectedNode IsNot Nothing AndAlso TypeOf TreeView1.SelectedNode Is element Then
            ShowOperationSequence(CType(TreeView1.SelectedNode, element))
        Else
            MessageBox.Show("Please select a circuit first", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
        End If
    End Sub
#Region "CyriRo"

    ''' <summary>
    ''' Adds the GEMCReaderMenuItem menu item in "Operations" menu.
    ''' </summary>
    Private Sub AddGEMCReaderMenuItem()
        ' The menu item is built in code and wired to GEMCreaderMenuItem_Click.
        Dim itm As New ToolStripMenuItem("Multicube Readers")
        AddHandler itm.Click, AddressOf GEMCreaderMenuItem_Click

        'Add a separator before the menu item if the menu does not end with one
        Dim dpdwmenusopp As ToolStripItemCollection = ΛειτουργείεςToolStripMenuItem.DropDownItems
        ' A separator is added first unless the Operations menu already ends with one; an empty
        ' menu also gets a separator before the item.
        If dpdwmenusopp.Count > 0 AndAlso TypeOf dpdwmenusopp.Item(dpdwmenusopp.Count - 1) Is ToolStripSeparator Then
            dpdwmenusopp.Add(itm)
        Else
            dpdwmenusopp.Add(New ToolStripSeparator())
            dpdwmenusopp.Add(itm)
        End If
    End Sub

    ''' <summary>
    ''' Returns whatever instance InitGEMCMasterForm last created, so it is Nothing before the first
    ''' initialisation.
    ''' </summary>
    Public ReadOnly Property GEMCMasterForm As CyriRo.GEMCMasterEditor
        Get
            Return _GEMCMasterForm
        End Get
    End Property

    ''' <summary>
    ''' A missing master list is created before being handed to the editor; GEMCOnly decides whether
    ''' the editor opens read-only, and the form is shown non-modal and topmost.
    ''' </summary>
    Private Sub GEMCreaderMenuItem_Click(sender As Object, e As EventArgs)
        InitGEMCMasterForm()
        If ProjectData.GEMCMasters Is Nothing Then
            ProjectData.GEMCMasters = New List(Of CyriRo.GEMCMaster)
        End If
        _GEMCMasterForm._gemcmasters = ProjectData.GEMCMasters
        _GEMCMasterForm.ReadOnlyMode = GEMCOnly
        _GEMCMasterForm.TopMost = True
        _GEMCMasterForm.Show()
    End Sub

    ''' <summary>
    ''' A new editor is created only when none exists or the old one was disposed, so the two event
    ''' handlers are attached once per instance and reuse adds no duplicate subscriptions.
    ''' </summary>
    Public Sub InitGEMCMasterForm()
        If _GEMCMasterForm Is Nothing OrElse _GEMCMasterForm.IsDisposed Then
            _GEMCMasterForm = New CyriRo.GEMCMasterEditor(Me)

            AddHandler _GEMCMasterForm.OnRefreshMeters, AddressOf GEMCReaderMeterRefreshHandler
            AddHandler _GEMCMasterForm.OnAutoRefreshChanged, AddressOf GEMCReaderAutoRefreshFlagHandler
        End If
    End Sub

    ''' <summary>
    ''' The event argument is passed on as the list of masters, so e must hold a List(Of
    ''' GEMCMaster). Redraw is enabled here whenever the schematic root exists, in addition to the
    ''' call inside GEMCReadersIterateTreeView when something changed.
    ''' </summary>
    Public Sub GEMCReaderMeterRefreshHandler(sender As Object, e As Object)
        If _MainForm.SplashScreenManager1.IsSplashFormVisible Then
            _MainForm.SplashScreenManager1.CloseWaitForm()
        End If
        _MainForm.SplashScreenManager1.ShowWaitForm()
        SetWaitFormText("Refreshing MC Readers")
        If __schematics_control._ptr_root IsNot Nothing Then
            GEMCReadersIterateTreeView(e)
            __schematics_control._ptr_root.EnableRedraw(Nothing, True)
        End If
        If _MainForm.SplashScreenManager1.IsSplashFormVisible Then
            _MainForm.SplashScreenManager1.CloseWaitForm()
        End If
    End Sub

    ''' <summary>
    ''' Walks the children of parentNode recursively, choosing by exact runtime type name "db" or
    ''' "element". Any other node is skipped by Continue For before the recursive call, so its own
    ''' children are never visited. Returns True if any node in the subtree matched a meter.
    ''' </summary>
    Private Function GEMCReadersIterateTreeViewNodes(parentNode As ElectricalOMCommon.Tree.TreeNode, _gemcrs As List(Of CyriRo.GEMCMaster)) As Boolean
        Dim somethingchanged As Boolean = False
        For Each _tn As ElectricalOMCommon.Tree.TreeNode In parentNode.Nodes
            Dim _db As db = Nothing
            Dim _el As element = Nothing
            Dim _gemc_mtr As CyriRo.GEMCMaster.GEMCMeter = Nothing
            Dim _ttype = _tn.GetType()

            If _ttype.Name = "db" Then
                _db = TryCast(_tn, db)
                _gemc_mtr = _db.GEMCReader
            ElseIf _ttype.Name = "element" Then
                _el = TryCast(_tn, element)
                _gemc_mtr = _el.GEMCReader
            Else
                Continue For
            End If

            Dim _mtr_found As Boolean = False

            If _gemc_mtr IsNot Nothing Then
                For Each gemcmr As CyriRo.GEMCMaster In _gemcrs
                    If gemcmr.Meters IsNot Nothing Then
                        ' Meters that are Nothing or have a blank M_Name are never considered as
                        ' matches.
                        For Each mtr As CyriRo.GEMCMaster.GEMCMeter In gemcmr.Meters.Where(Function(x) x IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(x.M_Name))
                            ' A meter matches when its parent master's serial number, its M_Index
                            ' and its M_Phase all equal those stored on the node; for example, a
                            ' node holding serial S, index 2, phase L1 takes the first meter with
                            ' serial S, index 2, phase L1.
                            If _gemc_mtr.Parent.Metcfg_Serial_Num = mtr.Parent.Metcfg_Serial_Num AndAlso
                                    _gemc_mtr.M_Index = mtr.M_Index AndAlso _gemc_mtr.M_Phase = mtr.M_Phase Then
                                ' Any match counts as a change, even when the meter data is
                                ' unchanged.
                                somethingchanged = True
                                ' Boards notify through Tag.Source.IncomerGEMCReaderHandler and
                                ' elements through Tag.GEMCReaderHandler. With no Tag the reader
                                ' is not replaced, yet the node still counts as matched and
                                ' changed.
                                If _tn.Tag IsNot Nothing Then
                                    If _ttype.Name = "db" Then
                                        _db.GEMCReader = mtr
                                        _tn.Tag.Source.IncomerGEMCReaderHandler()
                                    ElseIf _ttype.Name = "element" Then
                                        _el.GEMCReader = mtr
                                        _tn.Tag.GEMCReaderHandler()
                                    End If
                                End If
                                _mtr_found = True
                                Exit For
                            End If
                        Next
                    End If
                    ' The first matching meter across all masters wins; later masters are not
                    ' searched.
                    If _mtr_found Then Exit For
                Next
            End If

            ' Children are visited after the node itself, and a change anywhere below is reported
            ' upward.
            If _tn.Nodes.Count > 0 AndAlso GEMCReadersIterateTreeViewNodes(_tn, _gemcrs) Then
                somethingchanged = True
            End If
        Next

        Return somethingchanged
    End Function

    ''' <summary>
    ''' Each top-level node is passed as a parent, so only its descendants are checked, not the
    ''' top-level node itself.
    ''' </summary>
    Private Sub GEMCReadersIterateTreeView(_gemcrs As List(Of CyriRo.GEMCMaster))
        Dim somethingchanged As Boolean = False
        For Each _tn As ElectricalOMCommon.Tree.TreeNode In TreeView1.Nodes
            If GEMCReadersIterateTreeViewNodes(_tn, _gemcrs) Then
                somethingchanged = True
            End If
        Next

        If somethingchanged Then
            __schematics_control._ptr_root.EnableRedraw(Nothing, True)
        End If
    End Sub

    ''' <summary>
    ''' e carries the new auto-refresh flag. A value CBool cannot convert is ignored, while a
    ''' Nothing value skips the handler entirely.
    ''' </summary>
    Public Sub GEMCReaderAutoRefreshFlagHandler(sender As Object, e As Object)
        If e IsNot Nothing Then
            Dim newAutoRefreshFlag As Boolean
            Try
                newAutoRefreshFlag = CBool(e)
            Catch ex As InvalidCastException
                Exit Sub
            End Try
            ' While auto refresh is on, the manual reader controls in both circuit editors are
            ' disabled, and they are enabled again when it turns off.
            If FinalCircuitEditor1 IsNot Nothing AndAlso FinalCircuitEditor1.GEMCReaderControl IsNot Nothing Then
                FinalCircuitEditor1.GEMCReaderControl.Enabled = Not newAutoRefreshFlag
            End If
            If DBCircuitEditor1 IsNot Nothing AndAlso DBCircuitEditor1.GEMCReaderControl IsNot Nothing Then
                DBCircuitEditor1.GEMCReaderControl.Enabled = Not newAutoRefreshFlag
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Plots fault value f on the discrimination curve viewer and highlights the device for el,
    ''' using origin, which defaults to NA; nothing happens when the study control does not exist.
    ''' </summary>
    Public Sub plotFault(ByVal f As Double, ByVal el As ElectricalOMCommon.Tree.TreeNode, Optional ByVal origin As CurveViewer.CurveInstance.EnumDeviceInOrigin = CurveViewer.CurveInstance.EnumDeviceInOrigin.NA)
        If DiscriminationStudyControl1 IsNot Nothing Then
            DiscriminationStudyControl1.PdViewer1.CurveViewer1.plotFault(f)
            If el IsNot Nothing Then DiscriminationStudyControl1.PdViewer1.CurveViewer1.HilightDevice(el, origin)
        End If
    End Sub

End Class
