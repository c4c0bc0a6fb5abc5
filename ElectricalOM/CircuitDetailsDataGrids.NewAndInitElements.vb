' Builds the tabbed circuit-detail grids of this user control. In normal mode each tab gets its
' own DataGridView. Every grid first gets a shared layout from InitElements, then its own columns
' from an Init routine, and its tab-to-grid pairing is stored in DicTabsGrips. In arc flash mode
' all tabs but the arc flash one are removed, and its designer grid is filled by
' popArcFlashCircuits. Selection and double-click events from most grids go to shared handlers:
' one tracks the active grid, the other moves the main tree view to the element behind the clicked
' row.
Imports ElectricalOMCommon

Partial Public Class CircuitDetailsDataGrids
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Per grid, a map from column index to CellEditKind; the outer dictionary is ReadOnly, so only
    ''' its contents change.
    ''' </summary>
    Private ReadOnly _headerKinds As New Dictionary(Of DataGridView, Dictionary(Of Integer, CellEditKind))
    Private _checkBoxSize As Size = Size.Empty

    ''' <summary>
    ''' These points start at (-1,-1), outside the range of data cell column and row indexes, which
    ''' begin at 0.
    ''' </summary>
    Private _lastBoxCell As Point = New Point(-1, -1)
    Private _clickCell As Point = New Point(-1, -1)
    Private _listOnMouseUp As Point = New Point(-1, -1)

    ''' <summary>
    ''' A HashSet, so adding the same cell twice keeps a single entry.
    ''' </summary>
    Private ReadOnly _statusColoured As New System.Collections.Generic.HashSet(Of DataGridViewCell)

    Dim Elements As New Dictionary(Of String, Tree.TreeNode)

    'properties
    Public _IsArcFlash As Boolean = False
    Public _IsDC As Boolean = False

    Private WithEvents DataGridViewLoad As New DataGridView
    Private WithEvents DataGridViewConductor As New DataGridView
    Private WithEvents DataGridViewPD As New DataGridView
    Private WithEvents DataGridViewCorrectionFactors As New DataGridView
    Private WithEvents DataGridViewMotor As New DataGridView
    Private WithEvents DataGridViewVD As New DataGridView
    Private WithEvents DataGridViewLoadDensities As New DataGridView
    Private WithEvents DataGridViewConsumption As New DataGridView
    Private WithEvents DataGridViewRevit As New DataGridView

    Dim Dgs As New List(Of DataGridView)

    Dim DicTabsGrips As New Dictionary(Of TabPage, DataGridView)
    Dim firstVisit As Boolean = False
    Dim underFirstVisit As Boolean = False

    Dim DicRowIndexSpaceRow As New Dictionary(Of Integer, SpaceRow)
    ''' <summary>
    ''' Per grid, a map from tree node to the row index holding it.
    ''' </summary>
    Dim ElemetsRows As New Dictionary(Of DataGridView, Dictionary(Of Tree.TreeNode, Integer))
    Dim isInit As Boolean = False

    ''' <summary>
    ''' InitializeComponent must run first because the rest of the constructor uses designer-created
    ''' tabs, menu items and the arc flash grid; the arc flash menu entries are shown only when
    ''' __IsArcFlash is True.
    ''' </summary>
    Public Sub New(m As main, phase As Integer, Optional __IsArcFlash As Boolean = False, Optional __IsDC As Boolean = False)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _IsDC = __IsDC
        _IsArcFlash = __IsArcFlash
        ToolStripSeparatorArcFlashSelectSimilar.Visible = __IsArcFlash
        ArcFlashStudyLocationToolStripMenuItem.Visible = __IsArcFlash
        ArcFlashCategoryToolStripMenuItem.Visible = __IsArcFlash
        EquipmentRating100AToolStripMenuItem.Visible = __IsArcFlash
        EquipmentRating100AToolStripMenuItem1.Visible = __IsArcFlash


        _main = m
        _phase = phase
        ' One font size, in points, shared by every grid built below.
        Dim FontSize As Single = 7.5
        If Not _IsArcFlash Then
            ' Normal mode: the arc flash tab is dropped and the other grids are built.
            TabControlDetails.TabPages.Remove(TabPageArcFlash)

            ' --- Load grid ---
            InitElements(DataGridViewLoad)
            InitLoadGrid()
            TabPageLoad.Controls.Add(DataGridViewLoad)
            DicTabsGrips.Add(TabPageLoad, DataGridViewLoad)
            DataGridViewLoad.Dock = DockStyle.Fill
            DataGridViewLoad.BackgroundColor = Color.White
            DataGridViewLoad.DefaultCellStyle.Font = New Font("Arial", FontSize, FontStyle.Regular)
            ElectricalOMCommon.DataGridViewControlHelper.DoubleBufferedDG(DataGridViewLoad, True)

            ' --- Conductor grid ---
            InitElements(DataGridViewConductor)
            InitConductorGrid()
            TabPageConductor.Controls.Add(DataGridViewConductor)
            DicTabsGrips.Add(TabPageConductor, DataGridViewConductor)
            DataGridViewConductor.Dock = DockStyle.Fill
            DataGridViewConductor.BackgroundColor = Color.White
            DataGridViewConductor.DefaultCellStyle.Font = New Font("Arial", FontSize, FontStyle.Regular)
            ElectricalOMCommon.DataGridViewControlHelper.DoubleBufferedDG(DataGridViewConductor, True)

            ' --- PD grid ---
            InitElements(DataGridViewPD)
            InitPDGrid()
            TabPagePD.Controls.Add(DataGridViewPD)
            DicTabsGrips.Add(TabPagePD, DataGridViewPD)
            DataGridViewPD.Dock = DockStyle.Fill
            DataGridViewPD.BackgroundColor = Color.White
            DataGridViewPD.DefaultCellStyle.Font = New Font("Arial", FontSize, FontStyle.Regular)
            ElectricalOMCommon.DataGridViewControlHelper.DoubleBufferedDG(DataGridViewPD, True)

            ' --- Correction Factors grid ---
            InitElements(DataGridViewCorrectionFactors)
            InitCorrectionFactorsGrid()
            TabPageCorrectionFactors.Controls.Add(DataGridViewCorrectionFactors)
            DicTabsGrips.Add(TabPageCorrectionFactors, DataGridViewCorrectionFactors)
            DataGridViewCorrectionFactors.Dock = DockStyle.Fill
            DataGridViewCorrectionFactors.BackgroundColor = Color.White
            DataGridViewCorrectionFactors.DefaultCellStyle.Font = New Font("Arial", FontSize, FontStyle.Regular)
            ElectricalOMCommon.DataGridViewControlHelper.DoubleBufferedDG(DataGridViewCorrectionFactors, True)

            ' --- VD grid ---
            InitElements(DataGridViewVD)
            InitVDGrid()
            TabPageVD.Controls.Add(DataGridViewVD)
            DicTabsGrips.Add(TabPageVD, DataGridViewVD)
            DataGridViewVD.Dock = DockStyle.Fill
            DataGridViewVD.BackgroundColor = Color.White
            DataGridViewVD.DefaultCellStyle.Font = New Font("Arial", FontSize, FontStyle.Regular)
            ElectricalOMCommon.DataGridViewControlHelper.DoubleBufferedDG(DataGridViewVD, True)

            ' --- Motor grid ---
            InitElements(DataGridViewMotor)
            InitMotorGrid()
            TabPageMotor.Controls.Add(DataGridViewMotor)
            DicTabsGrips.Add(TabPageMotor, DataGridViewMotor)
            DataGridViewMotor.Dock = DockStyle.Fill
            DataGridViewMotor.BackgroundColor = Color.White
            DataGridViewMotor.DefaultCellStyle.Font = New Font("Arial", FontSize, FontStyle.Regular)
            ElectricalOMCommon.DataGridViewControlHelper.DoubleBufferedDG(DataGridViewMotor, True)

            ' --- Load Densities grid ---
            InitElements(DataGridViewLoadDensities)
            InitLoadDensitiesGrid()
            TabPageLoadDensities.Controls.Add(DataGridViewLoadDensities)
            DicTabsGrips.Add(TabPageLoadDensities, DataGridViewLoadDensities)
            DataGridViewLoadDensities.Dock = DockStyle.Fill
            DataGridViewLoadDensities.BackgroundColor = Color.White
            DataGridViewLoadDensities.DefaultCellStyle.Font = New Font("Arial", FontSize, FontStyle.Regular)
            ElectricalOMCommon.DataGridViewControlHelper.DoubleBufferedDG(DataGridViewLoadDensities, True)

            ' --- Consumption grid ---
            InitElements(DataGridViewConsumption)
            InitConsumptionGrid()
            TabPageConsuption.Controls.Add(DataGridViewConsumption)
            DicTabsGrips.Add(TabPageConsuption, DataGridViewConsumption)
            DataGridViewConsumption.Dock = DockStyle.Fill
            DataGridViewConsumption.BackgroundColor = Color.White
            DataGridViewConsumption.DefaultCellStyle.Font = New Font("Arial", FontSize, FontStyle.Regular)
            ElectricalOMCommon.DataGridViewControlHelper.DoubleBufferedDG(DataGridViewConsumption, True)

            ' --- Revit sync grid ---
            If _main.RevitAddInEnabled = True Then
                DataGridViewRevit = Nothing
            Else
                ' This tab is created at runtime and added after the designer tabs, so it appears
                ' last.
                Dim tbp As New TabPage
                tbp.Text = "Revit Sync"
                TabControlDetails.TabPages.Add(tbp)

                InitElements(DataGridViewRevit)
                InitReviGtrid()

                tbp.Controls.Add(DataGridViewRevit)
                DicTabsGrips.Add(tbp, DataGridViewRevit)
                DataGridViewRevit.Dock = DockStyle.Fill
                DataGridViewRevit.BackgroundColor = Color.White
                DataGridViewRevit.DefaultCellStyle.Font = New Font("Arial", FontSize, FontStyle.Regular)
                ElectricalOMCommon.DataGridViewControlHelper.DoubleBufferedDG(DataGridViewRevit, True)
            End If

            ' These run once, after every grid of this mode has been set up.
            AddCellEditColumns()

            AddStatusColumns()
        Else
            ' The arc flash grid comes from the designer and skips InitElements, so it is not in
            ' Dgs and gets neither the shared layout nor the two leading columns.
            DicTabsGrips.Add(TabPageArcFlash, DataGridViewArcFlash)
            ElectricalOMCommon.DataGridViewControlHelper.DoubleBufferedDG(DataGridViewArcFlash, True)

            ' Pages are collected first and removed afterwards, because removing items from
            ' TabPages while For Each is enumerating it would break the enumeration.
            Dim pagesToRemove As New List(Of TabPage)
            For Each tp As TabPage In TabControlDetails.TabPages
                If tp IsNot TabPageArcFlash Then pagesToRemove.Add(tp)
            Next
            For Each tp As TabPage In pagesToRemove
                TabControlDetails.TabPages.Remove(tp)
            Next

            popArcFlashCircuits()
        End If
    End Sub
#Region "grids init"
    ''' <summary>
    ''' Applies the layout shared by all runtime grids and registers the grid in Dgs. Every such
    ''' grid uses ContextMenuStrip1, has fixed row and header sizes, no row headers, no user-added
    ''' or reordered rows, and full-row selection.
    ''' </summary>
    Private Sub InitElements(dg As DataGridView)
        Dgs.Add(dg)
        dg.ContextMenuStrip = ContextMenuStrip1
        dg.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        dg.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
        dg.ColumnHeadersHeight = 50
        dg.RowHeadersVisible = False
        dg.AllowUserToAddRows = False
        dg.AllowUserToDeleteRows = False
        dg.AllowUserToOrderColumns = False
        dg.AllowUserToResizeRows = False
        dg.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        dg.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dg.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dg.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        dg.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None

        ' Column 0 is hidden and frozen. Freezing it keeps it to the left of the frozen name
        ' column.
        Dim DataGridViewTextBoxColumn2 As New DataGridViewTextBoxColumn
        DataGridViewTextBoxColumn2.Visible = False
        DataGridViewTextBoxColumn2.Frozen = True
        dg.Columns.Add(DataGridViewTextBoxColumn2)
        Dim DataGridViewTextBoxColumnCircuit As New DataGridViewTextBoxColumn
        ' The load densities grid lists boards rather than circuits, so only its name header
        ' differs.
        If dg Is DataGridViewLoadDensities Then
            DataGridViewTextBoxColumnCircuit.HeaderText = "Board"
        Else
            DataGridViewTextBoxColumnCircuit.HeaderText = "Circuit"
        End If
        ' A new style for this column overrides the grid's centred default, so only the name
        ' column is left-aligned.
        DataGridViewTextBoxColumnCircuit.DefaultCellStyle = New DataGridViewCellStyle()
        DataGridViewTextBoxColumnCircuit.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewTextBoxColumnCircuit.ReadOnly = True
        DataGridViewTextBoxColumnCircuit.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        DataGridViewTextBoxColumnCircuit.SortMode = DataGridViewColumnSortMode.NotSortable
        ' The name column is fixed at 225 pixels, cannot be resized or sorted, and stays frozen,
        ' so it stays in view while the other columns scroll horizontally.
        DataGridViewTextBoxColumnCircuit.Width = 225
        DataGridViewTextBoxColumnCircuit.Resizable = DataGridViewTriState.False
        DataGridViewTextBoxColumnCircuit.Frozen = True
        dg.Columns.Add(DataGridViewTextBoxColumnCircuit)
    End Sub

    ''' <summary>
    ''' While under_set_selection is True the event is ignored, so
    ''' ActiveDataGridForPreservingSelections changes only on selection changes made while that flag
    ''' is False. The load densities, consumption and arc flash grids are not in this handler's
    ''' list.
    ''' </summary>
    Public Sub cellSelected(sender As System.Object, e As EventArgs) Handles DataGridViewLoad.SelectionChanged, DataGridViewConductor.SelectionChanged, DataGridViewPD.SelectionChanged, DataGridViewCorrectionFactors.SelectionChanged, DataGridViewMotor.SelectionChanged, DataGridViewVD.SelectionChanged, DataGridViewRevit.SelectionChanged
        If under_set_selection = False Then
            If TypeOf sender Is DataGridView Then
                ActiveDataGridForPreservingSelections = DirectCast(sender, DataGridView)
            End If
        End If
    End Sub
    ''' <summary>
    ''' CellEditDoubleClick gets the first chance at every double-click, header cells included; only
    ''' when it returns False does a data row go on to element lookup. The load densities grid is
    ''' not in this handler's list.
    ''' </summary>
    Public Sub cellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridViewArcFlash.CellDoubleClick, DataGridViewLoad.CellDoubleClick, DataGridViewConductor.CellDoubleClick, DataGridViewPD.CellDoubleClick, DataGridViewCorrectionFactors.CellDoubleClick, DataGridViewMotor.CellDoubleClick, DataGridViewVD.CellDoubleClick, DataGridViewConsumption.CellDoubleClick, DataGridViewRevit.CellDoubleClick
        Dim dgv As DataGridView = DirectCast(sender, DataGridView)
        If CellEditDoubleClick(dgv, e) Then Return
        ' Header cells have RowIndex -1 and have no element behind them.
        If e.RowIndex < 0 Then Return

        ' When no node maps to the row, nothing happens.
        Dim ele As Tree.TreeNode = getElementFromRow(e.RowIndex, dgv)
        If Not ele Is Nothing Then
            _main.TreeView1.SelectedNode = ele
            ' Every node found is selected in the main tree, but only element nodes also switch to
            ' the circuit edit tab.
            If TypeOf ele Is element Then
                ' The switch happens only when the circuit edit page is currently in TabControl2.
                If _main.TabControl2.TabPages.Contains(_main.TabPageCircuitEdit) = True Then
                    _main.TabControl2.SelectedTab = _main.TabPageCircuitEdit
                End If
            End If
        End If
    End Sub
#End Region

End Class
