' Declares the state and native entry points of the application's main Windows Forms window, which
' implements the shared undo/redo and undo-history interfaces. It contains no method bodies and no
' field initializers. The WithEvents fields let the class's methods bind menu, button and timer
' events through Handles clauses. The user32 and kernel32 declarations give the class direct
' access to window messages, scroll-bar positions and the process's handle count.
#Region "Imports"
Imports System.Runtime.InteropServices
Imports ElectricalOM.ElectricalOMCommon
Imports ElectricalOM.PelmeRa
Imports CyriRo
#End Region

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class main
    Inherits System.Windows.Forms.Form
    Implements ElectricalOMCommon.Undo.IUndoRedo, ElectricalOMCommon.Undo.IUndoHistoryOwner

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods of this class attach handlers with Handles clauses. Assigning a new
    ''' item to one of these fields unhooks the handlers from the old item and hooks them to the new
    ''' one.
    ''' </summary>
    Friend WithEvents ToolStripMenuItemACDCInverterTP As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemACDCInverterSP As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator98 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator99 As ToolStripSeparator
    Friend WithEvents TestCableFinalCircuitEditorToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ExpandAllElementsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ShortCircuitScenariosToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CopyRevitIDsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator100 As ToolStripSeparator
    Friend WithEvents CopyRevitIDToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PasteRevitIdToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DBSyncToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripButtonReg As ToolStripButton
    Friend WithEvents LightingColumnsGeneratorToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator101 As ToolStripSeparator
    Friend WithEvents Revit2025ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Revit2026ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Revit2027ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripButtonWarningsExportExcel As ToolStripButton
    Friend WithEvents ToolStripSeparator102 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator103 As ToolStripSeparator
    Friend WithEvents ManualSelectivityStudyToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OperationSequenceToolStripMenuItem As ToolStripButton
    Friend WithEvents ToolStripSeparator104 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator105 As ToolStripSeparator

    ''' <summary>
    ''' Keyed by element, so lookups follow element's Equals and GetHashCode. Add with an element
    ''' already present throws ArgumentException, while the indexer overwrites the stored text
    ''' instead.
    ''' </summary>
    Private DuplicateCableIDWarnings As Dictionary(Of element, String)
    ''' <summary>
    ''' A Const is substituted where it is used, so the value 5 is the same for every instance and
    ''' cannot change at run time.
    ''' </summary>
    Private Const DuplicateCableIDsListed As Integer = 5
    Private _scheme_images_pending_key As String
    Private _planCleanOfferPending As Boolean
    Private _plan As JalnoRix.PlanDesign
    Private _planLicensed As Boolean
    Private _planDemo As Boolean
    Private _planClosed As Boolean
    Private _planBuilding As Boolean
    Private _planKeptFile As String
    Private _planKeptEomFile As String
    ''' <summary>
    ''' Holds a name fragment only, with no directory component, as does KeptMarkerName below. Any
    ''' path built from them gets its folder from elsewhere.
    ''' </summary>
    Private Const KeptFolderPrefix As String = "plan_kept_"
    Private Const KeptMarkerName As String = "in_use.marker"
    ''' <summary>
    ''' A FileStream kept in a field holds its operating-system file handle for as long as the
    ''' stream is open. The file stays open in this process until the stream is closed or disposed,
    ''' and depending on the share mode it was opened with, other processes may be kept from it
    ''' meanwhile.
    ''' </summary>
    Private _planKeptMarker As System.IO.FileStream

    Protected ActivityLogFileName As String

    Private _switches_configuration_form As PelmeRa.SwitchesConfigurationForm
    Public _ExtraDocsForm As ProjectNotes
    Public _UnderExport As Boolean
    Public _FinalCircuitEditor1 As FinalCircuitEditor
    Public _DBCircuitEditor1 As DBCircuitEditor
    Public _FinalCircuitEditorForGrid As FinalCircuitEditor
    Public _DBCircuitEditorForGrid As DBCircuitEditor
    Friend ActiveAHKFORMS As VELROTEC_FORMS
    Friend ActiveAHKFORMS_17 As VELROTEC_FORMS_17
    Public _LocalActiveSupplyForCalcs As ElectricalOMCommon.supply


    Friend report_supply As supply

    Friend activeImageList As ImageList

    Public UnderCloasing As Boolean

    Dim list As List(Of Tree.TreeNode)
    Dim currentFindNode As Tree.TreeNode

    Friend WithEvents TabPlan As TabPage

    Friend UKForms As WelneZo.UKForms

    Friend WithEvents TabEAC As System.Windows.Forms.TabPage
    Friend WithEvents TabVALVANIX As System.Windows.Forms.TabPage
    Friend WithEvents TabRevit As System.Windows.Forms.TabPage
    Friend WithEvents TabPagePanelLayout As System.Windows.Forms.TabPage
    Friend WithEvents TabArc As System.Windows.Forms.TabPage
    Friend WithEvents ArcFlash As CircuitsDetailsEditor
    Friend WithEvents TabSECalcs As System.Windows.Forms.TabPage

    Friend WithEvents TabContainmentMan As System.Windows.Forms.TabPage
    Friend ContainmentMan As ContainmentMan


    Friend EAC As EAC_Forms
    Friend VALVANIX As VALVANIX_EditGrid
    Friend AllowSaveAsterix As Boolean


    Dim _tot As Integer

    Public TemplatesControl As TemplatesControl

    Friend WithEvents SplitEditorWithEmpty As SplitContainer
    Friend WithEvents SplitEditorCircuits As SplitContainer
    Public _from_open_file As Boolean

    Protected _circuits_needing_special_treatment As List(Of PelmeRa.Primitives.CircuitOM)

    Dim OLD_NODE As ElectricalOMCommon.Tree.TreeNode
    Dim MouseDownInterval As Integer

    Dim prevNode As ElectricalOMCommon.Tree.TreeNode

    Dim SchematicToolStripItem As System.Windows.Forms.ToolStripMenuItem

    ' (i) mutually exclusive with _pasted_onto_supply ie cannot be both at the same time
    Protected _pending_node As ElectricalOMCommon.Tree.TreeNode

#Region "Replace"
    Dim ReplaceMenu As System.Windows.Forms.ToolStripMenuItem
    Dim ReplaceMenu1ph As List(Of System.Windows.Forms.ToolStripMenuItem)
    Dim ReplaceMenu3ph As List(Of System.Windows.Forms.ToolStripMenuItem)
    Dim ReplaceMenuFCs As List(Of System.Windows.Forms.ToolStripMenuItem)
    Dim ReplaceMenuEMs As List(Of System.Windows.Forms.ToolStripMenuItem)
    Dim ReplaceMenuSPD As System.Windows.Forms.ToolStripMenuItem
    Dim ReplaceMenuPFC As System.Windows.Forms.ToolStripMenuItem
#End Region

    Dim SkipCircuitEditorLoad As Boolean


    'diakopes me to scroll tou treeview

    Private Declare Function SendMessageDelay Lib "user32.dll" Alias "SendMessageA" (ByVal hWnd As IntPtr, ByVal message As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer

    ''' <summary>
    ''' Auto charset lets the runtime bind the Unicode SendMessageW on Windows NT-based systems. The
    ''' call is synchronous, returning only after the target window's procedure has processed the
    ''' message, and what the IntPtr result means depends on the message sent.
    ''' </summary>
    Declare Auto Function SendMessage Lib "user32" (ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As IntPtr

    ''' <summary>
    ''' Returns the thumb position of the bar chosen by nBar, which takes SB_HORZ or SB_VERT below
    ''' for a window's standard scroll bars. The handle is declared as Integer, so callers pass a
    ''' window handle converted to 32 bits.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="GetScrollPos", CharSet:=CharSet.Auto)>
    Public Shared Function GetScrollPos(ByVal hWnd As Integer, ByVal nBar As Integer) As Integer
    End Function

    ''' <summary>
    ''' Moves only the scroll-bar thumb, so a control that should also move its content must be told
    ''' to scroll separately, for example through SendMessage above. With bRedraw True the bar
    ''' repaints at once, and the return value is the previous thumb position.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="SetScrollPos")>
    Private Shared Function SetScrollPos(ByVal hWnd As IntPtr, ByVal nBar As Integer,
   ByVal nPos As Integer,
   ByVal bRedraw As Boolean) As Integer
    End Function

    ''' <summary>
    ''' Writes the number of open handles of the given process into pdwHandleCount. It returns False
    ''' if the query fails, in which case the count is not meaningful.
    ''' </summary>
    Private Declare Function GetProcessHandleCount Lib "kernel32.dll" (ByVal hProcess As IntPtr, ByRef pdwHandleCount As UInteger) As Boolean

    ''' <summary>
    ''' Wraps kernel32 GetCurrentProcess under a private name. The pseudo-handle it returns always
    ''' refers to the calling process, needs no closing, and can go straight to
    ''' GetProcessHandleCount above.
    ''' </summary>
    <DllImport("kernel32.dll", EntryPoint:="GetCurrentProcess")>
    Private Shared Function _current_process_pseudo_handle() As IntPtr
    End Function

    Public AllowMultiSupplyCopy As Boolean

    ' --- PASTE SUPPORT (multi-page + multi-supply) ---
    Private _post_paste_work_is_posted As Boolean
    Private _pasted_onto_supply As ElectricalOMCommon.Tree.TreeNode
    Private _pasted_tie_boards As List(Of PelmeRa.Primitives.SwitchBoardOM)

    Private _pasted_board_conductors As PastedBoardConductors
    ' Nodes rotated by the paste's ordered straighten phase, so the post-paste phase skips them.
    Private _template_pasted_to_put_on_its_page As Tree.TreeNode
    Private _sections_to_realign_after_the_paste As List(Of PastedCoupledSection)
    Private _turned_board_to_draw_anew As Tree.TreeNode

    Private _copying_coupled_arrangement As Boolean
    Private _cutting_coupled_arrangement As Boolean
    ''' <summary>
    ''' Membership follows each item's Equals and GetHashCode, which for objects that do not
    ''' override them is reference identity. The same object added twice is therefore stored once,
    ''' and Add returns False the second time.
    ''' </summary>
    Private _coupled_copy_visited As HashSet(Of Object)

    ' Single-SPHO template paste
    Private _pasting_a_template As Boolean
    ' SA-template bind-then-defer
    Private _template_board_to_draw_anew As Tree.TreeNode

    ''' <summary>
    ''' Set semantics: each circuit is held at most once, and adding a repeat returns False rather
    ''' than throwing.
    ''' </summary>
    Private _no_conductor_as_copied As HashSet(Of PelmeRa.Primitives.CircuitOM)
    ''' <summary>
    ''' Maps one CircuitOM to another. Unlike the set above, Add with an existing key throws
    ''' ArgumentException, while the indexer replaces the stored value.
    ''' </summary>
    Private _extension_boards_as_copied As Dictionary(Of PelmeRa.Primitives.CircuitOM, PelmeRa.Primitives.CircuitOM)

    'Bypass Calculations and details in Circuits for VELROTEC forms
    Private CopyForVELROTEC As Boolean

#Region "AnimateProgress"

#End Region


    Public _allow_fix_devices As Boolean

#Region "changes"

    Dim _relay_details_updated As Integer

#End Region


#Region "Needs Recalc variables"

    'to be used with multicore
    Dim ParallelDbsLoadRecalced As List(Of db)

#End Region

    Private CurrSupply As supply

    Private LastDb As db

    Public underUpdateCalcs As Boolean

    Dim SelectedNodeForWarning As Tree.TreeNode
    Dim _matrix_solved_nodes As List(Of Tree.TreeNode)

    ' parallel fault current credits

    Friend MotorContibutionFault As Double

    Dim HasFirstTimeRefreshWattsForValvanix As Boolean

    Dim redrawFromWayRules As Boolean

    Public total_count_warnings_critical As Integer
    Public total_count_total_warnings As Integer

    Private ___RenewablesExist As Boolean

    Dim _rings_without_matrix_warned As Boolean

    Public underUndoInner As Boolean
    Private _global_undo_lock As Integer

    Dim _replacing_keeping_phases As Boolean

    ' the Sub currently filling the undo step
    Private _undo_step_opener As System.Reflection.MethodBase
    Private _undo_step_opener_depth As Integer
    Private _undo_step_spans_events As Boolean

    Private _undo_step_description As String

    Private _error_recovery_pending As Boolean

    Public SourceHasBeenCalculatedForOpenCloseSwitch As Boolean
    ''' <summary>
    ''' Win32 scroll-bar identifiers for the nBar argument of GetScrollPos and SetScrollPos; 0
    ''' selects a window's horizontal bar. Both constants are untyped with integer literals, so they
    ''' take the Integer type.
    ''' </summary>
    Const SB_HORZ = 0
    ''' <summary>
    ''' 1 selects the window's vertical scroll bar when passed as nBar.
    ''' </summary>
    Const SB_VERT = 1

    Private ForceActivateFromSupply As Boolean

    Friend elementToShow As element
    Friend elementToShowStartColor As Color
    Private main_Shown_INIT As Boolean

    Public Opening_For_Options_Init As Boolean
    Private underLabelEdit As Boolean
    Private RVDID_COPY As String
    Public ResizeSymbol As ResizeSymbol
    Public SkipBeforeSelect_ForEditors As Boolean
    Public SkipTreeSelect As Boolean

    Private TreeMenuOpened As Boolean

    Friend winformCircuitEditor As Form
    Friend winformSchematic As Form


    Public FormTabPages As List(Of FormTabPage)
    Public IsShapeSelectedInPropertyGrid As Boolean

    Private CollapseTreeFromUserButtonClick As Boolean

    Protected _previous_tab_control_selected_index As UInt32

    Public _treenode_selected_focused As Tree.TreeNode

    Friend _pasteReplaceNode As Tree.TreeNode


    Friend WithEvents revitTimer As Timer
    Public ColorGroupsEditor As ColorGroupsEditor
    Public _tmp_tree_options As List(Of element.ShowOptions)

    Public EquiomentTagLookup As EquiomentTagLookup

    Dim UnderAutoLCGenerator As Boolean
    Dim LC_AutoGen_Next_Color As System.Drawing.Color
    Dim LC_AutoGen_Length As Double
    Dim LC_AutoGen_Height As Double
    Dim LC_AutoGen_Watts As Double

    Dim AdditionalCircuitComponents As AdditionalCircuitComponents

    Private _GEMCMasterForm As GEMCMasterEditor

    Friend WithEvents InrushStepsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Dim _labelled_after_results As HashSet(Of element)  ' Tracks all labeled elements for orphan removal

#Region "Critical Warning Images"

    ' cached small warning icon for critical elements, created once and reused.
    Private Shared _critical_warnings_image As Image

#End Region

    Friend WithEvents StatusColoringToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ElementStatusesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusLegendToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusLookupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend StatusLookupForm As StatusLookup
    Friend WithEvents ShowStatusToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend ElementStatusContextMenuItem As ToolStripMenuItem
    Private _statusSeparator As ToolStripSeparator

    Const StatusLegendScale As Double = 0.5

    Dim _statusAlsoFedCircuits As Boolean

    Private _seq_form As DevicesSequence
    Private _seq_tree As ElectricalOMCommon.Tree.TreeView
    Private _seq_el As element
    Private _seq_at_end As Boolean
    Private _seq_nodes As List(Of Object)
    Private _seq_kinds As List(Of Integer)
    Private _seq_fault_key As String
    Private _seq_fault_cached As PelmeRa.SchematicsControl.SequenceFault

    ''' <summary>
    ''' Declared without bounds, so the array is Nothing until code assigns or ReDims it. Indexing
    ''' it before then throws NullReferenceException.
    ''' </summary>
    Private _warning_row_images() As Image

End Class
