' Sets up in-place editing across the control's data grids. A per-grid table records which column
' indices get number, list, text or link header editing. Every grid in Dgs except the load
' densities grid also gets hidden Prefix and Description text columns, placed just after its
' frozen columns. AddCellEditColumns fills the table through AddHeaderKinds, adds the columns
' through AddCellEditColumn and attaches the shared cell-edit, yes/no, list and link handlers to
' each grid. It calls SetCellEditColumns last, once those columns exist.
#Region "Imports"

Imports System.ComponentModel
Imports ElectricalOMCommon

#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class CircuitDetailsDataGrids
    Inherits System.Windows.Forms.UserControl

#Region "Const"

    ''' <summary>
    ''' Names given to the Prefix and Description columns that AddCellEditColumn inserts. They are
    ''' Friend so code elsewhere in the assembly can look these columns up by name.
    ''' </summary>
    Friend Const ColEditPrefix As String = "CellEditPrefix"
    Friend Const ColEditDescription As String = "CellEditDescription"
    Private Const ColLength = 4
    Private Const ColBoardLocation As String = "DBLocation"
    Private Const CableIDIconSize As Integer = 16
    Private Const ListButtonWidth As Integer = 17
    Friend Const ColStatus As String = "ElStatus"
    Friend Const ColStatusComment As String = "ElStatusComment"
    Private Const ColCircuit As Integer = 1

#End Region

#Region "Cell Edit Fields"

    ''' <summary>
    ''' These are instance fields, so a value set by one event handler is still there when a later
    ''' mouse or key event fires.
    ''' </summary>
    Private _cellEditOn As Boolean
    Private _cellEditTargets As List(Of element)
    Private _headerEdit As HeaderEdit
    Private _cableIDClashes As Dictionary(Of element, String)
    Private _lastBoxClick As DateTime
    Private _clickRows As List(Of Integer)
    Private _listOnMouseUpGrid As DataGridView
    Private _linkFont As Font
    Private _listGrid As DataGridView
    Private _listColumn As Integer
    Private _listRows As List(Of Integer)
    Private _listParallel As Integer
    Private _listCommitted As Boolean

#End Region

#Region "Controls"

    ''' <summary>
    ''' Container the designer uses to hold components that are disposed together with the control.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents ClearSelectionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CableSizeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrefixToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DescriptionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ArcFlashCategoryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CPCInstallationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabPageConsuption As System.Windows.Forms.TabPage
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonExportLabelsToDoc As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents EquipmentRating100AToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EquipmentRating100AToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CableCoresAndSizeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FullDescriptionContainsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LoadWattsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelectSimilarExtendedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

#End Region

#Region "Private WithEvents"

    Private under_set_selection As Boolean
    Private ActiveLoadeaderCheckBoxCell As DataGridViewColumnHeaderCheckBoxCell
    Private TotalLoadeaderCheckBoxCell As DataGridViewColumnHeaderCheckBoxCell
    Private ColumnContinuousLoadCheckBoxCell As DataGridViewColumnHeaderCheckBoxCell
    Private ExistingCheckBoxCell As DataGridViewColumnHeaderCheckBoxCell
    Private ShowMethodCheckBoxCell As DataGridViewColumnHeaderCheckBoxCell
    Private ShowLengthCheckBoxCell As DataGridViewColumnHeaderCheckBoxCell
    Private LSFCheckBoxCell As DataGridViewColumnHeaderCheckBoxCell
    Private LSZHCheckBoxCell As DataGridViewColumnHeaderCheckBoxCell
    Private FPCheckBoxCell As DataGridViewColumnHeaderCheckBoxCell
    Private Run70CheckBoxCell As DataGridViewColumnHeaderCheckBoxCell
    Private HideCableCheckBoxCell As DataGridViewColumnHeaderCheckBoxCell
    Private VDUseSplitLimit As DataGridViewColumnHeaderCheckBoxCell
    Private ArcShowInSchematicCheckBoxCell As DataGridViewColumnHeaderCheckBoxCell
    Private ArcUseCheckBoxCell As DataGridViewColumnHeaderCheckBoxCell
    Private MotorContributionCheckBoxCell As DataGridViewColumnHeaderCheckBoxCell
    Private MotorStartVoltageDropCheckBoxCell As DataGridViewColumnHeaderCheckBoxCell
    Private SimOverloadCheckBoxCell As DataGridViewColumnHeaderCheckBoxCell
    Private FixedCgCheckBoxCell As DataGridViewColumnHeaderCheckBoxCell
    Private CuvCheckBoxCell As DataGridViewColumnHeaderCheckBoxCell
    Private RCDAdditionalProrectionCheckBoxCell As DataGridViewColumnHeaderCheckBoxCell
    Private HideKACheckBoxCell As DataGridViewColumnHeaderCheckBoxCell
    Private HidePDCheckBoxCell As DataGridViewColumnHeaderCheckBoxCell
    Private afddCheckBoxCell As DataGridViewColumnHeaderCheckBoxCell
    Private afddNotRCheckBoxCell As DataGridViewColumnHeaderCheckBoxCell
    Private RCDNotRCheckBoxCell As DataGridViewColumnHeaderCheckBoxCell
    Private SPDCheckBoxCell As DataGridViewColumnHeaderCheckBoxCell
#End Region

#Region "Fields"

    Private _phase As Integer
    Private _main As main
    Private _headNode As Tree.TreeNode, _initNode As Tree.TreeNode

    Private _under_pop_arcflash As Boolean
    Private rowArcCalcIncomerDic As Dictionary(Of Integer, ArcCalc.EnumDeviceScope)
    Private ArcCalcElements As Dictionary(Of String, ArcCalc)

    Dim activeDg As DataGridView, activeRow As DataGridViewRow
    Private ActiveDataGridForPreservingSelections As DataGridView
#End Region

    ''' <summary>
    ''' Records an edit kind for each listed column index of one grid, creating that grid's inner
    ''' dictionary on first use. Assigning through the indexer overwrites rather than throws, so a
    ''' column named twice keeps the kind from the later call. For example, registering column 4 as
    ''' HeaderNumber and then as HeaderLink leaves HeaderLink.
    ''' </summary>
    Private Sub AddHeaderKinds(dg As DataGridView, kind As CellEditKind, ParamArray columns As Integer())
        ' Without this check, Add would throw for a grid already registered by an earlier call.
        If Not _headerKinds.ContainsKey(dg) Then
            _headerKinds.Add(dg, New Dictionary(Of Integer, CellEditKind))
        End If
        For Each col As Integer In columns
            _headerKinds(dg)(col) = kind
        Next
    End Sub

#Region "Header Text Editing"

    ''' <summary>
    ''' Registers header edit kinds, adds the text columns and wires handlers on every grid. Each
    ''' call adds every handler again, so calling it twice would make each event run its handlers
    ''' twice.
    ''' </summary>
    Private Sub AddCellEditColumns()

        ' The integers are column indices within each grid, not names, so they rely on the column
        ' order set up for that grid.
        AddHeaderKinds(DataGridViewLoad, CellEditKind.HeaderNumber, 4, 5, 6, 7, 8, 9, 20, 21)
        AddHeaderKinds(DataGridViewLoad, CellEditKind.HeaderList, 15)

        AddHeaderKinds(DataGridViewConsumption, CellEditKind.HeaderNumber, 4)

        AddHeaderKinds(DataGridViewConductor, CellEditKind.HeaderNumber, 4, 16)
        AddHeaderKinds(DataGridViewConductor, CellEditKind.HeaderList, 6, 7, 8, 11, 18)

        AddHeaderKinds(DataGridViewVD, CellEditKind.HeaderNumber, 7)

        AddHeaderKinds(DataGridViewCorrectionFactors, CellEditKind.HeaderList, 2, 3, 4, 5, 6)

        AddHeaderKinds(DataGridViewMotor, CellEditKind.HeaderNumber, 4, 5, 6, 8)
        AddHeaderKinds(DataGridViewMotor, CellEditKind.HeaderList, 2, 3)

        AddHeaderKinds(DataGridViewPD, CellEditKind.HeaderNumber, 15)
        AddHeaderKinds(DataGridViewPD, CellEditKind.HeaderList, 4, 5)

        ' ColCableID is a number header here, while on DataGridViewPD the same index is a link
        ' header. Kinds are kept per grid, so the two do not collide.
        AddHeaderKinds(DataGridViewLoadDensities, CellEditKind.HeaderNumber, 5, 7, 8, 9, ColCableID)
        AddHeaderKinds(DataGridViewLoadDensities, CellEditKind.HeaderText, 2, 3)

        'link
        AddHeaderKinds(DataGridViewLoad, CellEditKind.HeaderLink, 3, 14, 17, 19)
        AddHeaderKinds(DataGridViewConsumption, CellEditKind.HeaderLink, 5)
        AddHeaderKinds(DataGridViewConductor, CellEditKind.HeaderLink, 2, 3, 20)
        AddHeaderKinds(DataGridViewPD, CellEditKind.HeaderLink, 2, 3, ColCableID)
        AddHeaderKinds(DataGridViewLoadDensities, CellEditKind.HeaderLink, 4)
        ' DataGridViewRevit may be Nothing, so its link columns are registered only when the grid
        ' exists.
        If DataGridViewRevit IsNot Nothing Then
            AddHeaderKinds(DataGridViewRevit, CellEditKind.HeaderLink, 4, 5, 6, 7, 8, 9, ColCableID)
        End If

        For Each dg In Dgs

            ' The load densities grid gets no Prefix or Description column. It registers text
            ' header editing for its columns 2 and 3 instead.
            If dg IsNot DataGridViewLoadDensities Then

                'generic text cells
                AddCellEditColumn(dg, ColEditPrefix, "Prefix", 70, 1)
                ' afterFrozen values of 1 and 2 put Prefix directly after the frozen columns and
                ' Description right after Prefix.
                AddCellEditColumn(dg, ColEditDescription, "Description", 200, 2)

            End If

            AddHandler dg.CellBeginEdit, AddressOf CellEdit_CellBeginEdit
            AddHandler dg.CellEndEdit, AddressOf CellEdit_CellEndEdit
            AddHandler dg.EditingControlShowing, AddressOf CellEdit_EditingControlShowing
            AddHandler dg.KeyDown, AddressOf CellEdit_KeyDown
            AddHandler dg.KeyPress, AddressOf CellEdit_KeyPress

            ' Several handlers share the CellPainting and CellMouseClick events. They run in the
            ' order attached: yes/no first, then list, then link.
            AddHandler dg.CellPainting, AddressOf YesNo_CellPainting
            AddHandler dg.CellMouseClick, AddressOf YesNo_CellMouseClick

            'list cells
            AddHandler dg.CellPainting, AddressOf List_CellPainting
            AddHandler dg.CellMouseClick, AddressOf List_CellMouseClick
            AddHandler dg.MouseUp, AddressOf List_MouseUp

            AddHandler dg.CellMouseDown, AddressOf CellEdit_CellMouseDown

            'link cells
            AddHandler dg.CellPainting, AddressOf Link_CellPainting
            AddHandler dg.CellMouseClick, AddressOf Link_CellMouseClick
            AddHandler dg.CellMouseEnter, AddressOf Link_CellMouseEnter
            AddHandler dg.CellMouseLeave, AddressOf Link_CellMouseLeave

        Next

        ' Only the conductor grid paints and handles cable ID cells.
        AddHandler DataGridViewConductor.CellPainting, AddressOf CableID_CellPainting
        AddHandler DataGridViewConductor.CellMouseClick, AddressOf CableID_CellMouseClick

        ' Runs last, after every grid has its header kinds and any Prefix and Description columns.
        SetCellEditColumns()

    End Sub

    ''' <summary>
    ''' Appends a hidden, fixed-width, unsortable text column and moves its display position
    ''' afterFrozen places past the last frozen column. It is Shared because it uses only its
    ''' arguments.
    ''' </summary>
    Private Shared Sub AddCellEditColumn(dg As DataGridView, name As String, header As String, width As Integer, afterFrozen As Integer)
        Dim newCol As New DataGridViewTextBoxColumn With {
            .Name = name,
            .HeaderText = header,
            .Width = width,
            .Visible = False,
            .SortMode = DataGridViewColumnSortMode.NotSortable,
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.None,
            .Resizable = DataGridViewTriState.False
        }
        newCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        ' Starts at -1, so a grid with no frozen columns puts the column at display index
        ' afterFrozen - 1. That places Prefix at 0 and Description at 1.
        Dim maxDisplayIndexFrozen = -1
        For Each col As DataGridViewColumn In dg.Columns
            If col.Frozen Then maxDisplayIndexFrozen = Math.Max(maxDisplayIndexFrozen, col.DisplayIndex)
        Next
        ' The column must belong to the grid before its DisplayIndex is set, and Count then
        ' includes it in the clamp below.
        dg.Columns.Add(newCol)
        ' Example: frozen columns at display indices 0 to 2 give a maximum of 2, so Prefix
        ' (afterFrozen 1) goes to 3. Prefix is not frozen, so the maximum stays 2 and Description
        ' (afterFrozen 2) goes to 4. Min keeps the index no higher than the last valid position.
        newCol.DisplayIndex = Math.Min(maxDisplayIndexFrozen + afterFrozen, dg.Columns.Count - 1)
    End Sub

#End Region

End Class
