' Declares the fields of mainform, a DevExpress TabForm that acts as the main window: its WinForms
' menus, tool strips, docking panels, timers and tooltips, plus the state it keeps between events.
' Controls sit in Friend WithEvents fields, so any Handles clause naming one follows the field
' when it is reassigned, and other code in the assembly can reach them. The remaining state covers
' the active main instance, license flags and their timers, target and drop node pairs, paste
' buffers typed as Object, and importer instances. Win32 functions from kernel32 and user32 are
' declared at the end to read the Windows version, system metrics and system information.
Imports Newtonsoft.Json
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class mainform
    Inherits DevExpress.XtraBars.TabForm

    ''' <summary>
    ''' Private and not WithEvents, so no Handles clause can bind to this item's events; a handler
    ''' has to be attached with AddHandler once the item exists.
    ''' </summary>
    Private _boqExportMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Nothing until a list is assigned, so any Add before that raises a NullReferenceException.
    ''' </summary>
    Private _batchOpenLog As List(Of String)
    ''' <summary>
    ''' Designer-style container for non-visual components; it is only declared here, so code that
    ''' uses it must create it first.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' With WithEvents, assigning a new control to one of these fields detaches Handles-based
    ''' handlers from the old control and attaches them to the new one; setting a field to Nothing
    ''' leaves those handlers unbound.
    ''' </summary>
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents FileMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SaveAsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WindowsMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewWindowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CascadeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TileVerticalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TileHorizontalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ArrangeIconsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TrainingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents CloseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents OpenToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SaveToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HelpToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    ''' <summary>
    ''' A WinForms Timer raises Tick on the UI thread, so its handler can touch the form's controls
    ''' without marshaling.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Shortcut1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Shortcut2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Shortcut3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Shortcut4 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' ToolTip and ToolTip1 are separate components, each with its own delay settings and its own
    ''' per-control texts.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton11 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton12 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton13 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel3 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripButton6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton7 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton8 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton9 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton10 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip3 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel4 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripButton14 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton15 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel5 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripButton16 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton17 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton18 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel6 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripButton19 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton20 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton21 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton22 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton23 As System.Windows.Forms.ToolStripButton
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' The four ToolStripPanel fields are docking areas for tool strips, one per edge; ContentPanel
    ''' is the center area of a ToolStripContainer.
    ''' </summary>
    Friend WithEvents BottomToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents TopToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents RightToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents LeftToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents ContentPanel As System.Windows.Forms.ToolStripContentPanel
    Friend WithEvents NewFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SupportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActivateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents UpdateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GARVAVIKWebSiteToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStripTabs As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents NewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Field names with Greek text are valid VB identifiers and must be used exactly as spelled.
    ''' </summary>
    Friend WithEvents ΕπικάλυψηToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ΕμφάνισηΣεΣτοίβαToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ΕμφάνισηΣεΠαράθεσηToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ΚλείσιμοΕπιλεγμένουToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TysoftEasyCertToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NICEICOnlineToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ELECTRICAL2OMEditionProjectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ElectraFormToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ΒοήθειαToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator12 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator27 As ToolStripSeparator
    Friend WithEvents SafeModeOpeningToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator28 As ToolStripSeparator
    Friend WithEvents UpdateDevicesOnTheActiveProjectToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents UKFormsManualItem As ToolStripMenuItem
    Friend WithEvents QuickCableCalcToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator29 As ToolStripSeparator
    Friend WithEvents PurgeFiguresToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FixMirroredLabelsToolStripMenuItem As ToolStripMenuItem
    ''' <summary>
    ''' Shared, so one value serves every mainform instance; Long starts at 0.
    ''' </summary>
    Private Shared _save_trace_last As Long
    ''' <summary>
    ''' Private, so other classes cannot read or change the current main instance through this
    ''' field.
    ''' </summary>
    Private _ActiveMain As main
    ''' <summary>
    ''' Both license flags and both server flags below are Booleans that start False until code sets
    ''' them.
    ''' </summary>
    Friend ServerLicenseHasActivity As Boolean
    ''' <summary>
    ''' The field name is spelled ServerLiceseTimer; any Handles clause must use that exact
    ''' spelling.
    ''' </summary>
    Friend WithEvents ServerLiceseTimer As System.Windows.Forms.Timer
    Friend IsServerLicense As Boolean
    Friend ServerOnlineLicenseActive As Boolean
    Friend WithEvents ServerOnlineLicenseTimer As System.Windows.Forms.Timer
    Friend IsServerOnlineLicense As Boolean
    ''' <summary>
    ''' Not WithEvents, so events of this ServerOnLineMsg instance can only be handled through
    ''' AddHandler.
    ''' </summary>
    Private ServerOnlineWarning As ServerOnLineMsg
    ''' <summary>
    ''' Starts False; it is Friend, so any code in the assembly can set it before the form closes.
    ''' </summary>
    Friend Close_from_update As Boolean
    ''' <summary>
    ''' Three target and drop pairs follow, one pair each for supply, db and element from
    ''' ElectricalOMCommon; all start as Nothing.
    ''' </summary>
    Friend s_targetnode As ElectricalOMCommon.supply
    Friend s_dropnode As ElectricalOMCommon.supply
    Friend d_targetnode As ElectricalOMCommon.db
    Friend d_dropnode As ElectricalOMCommon.db
    Friend e_targetnode As ElectricalOMCommon.element
    Friend e_dropnode As ElectricalOMCommon.element
    ''' <summary>
    ''' Typed as Object, so any value fits, and readers must cast to the expected type before use.
    ''' </summary>
    Friend rvt_paste As Object
    ''' <summary>
    ''' Public, unlike the neighboring Friend fields, so code outside this assembly can also read or
    ''' replace this value.
    ''' </summary>
    Public _paste_cable_compositions As Object
    ''' <summary>
    ''' Both byte arrays are Nothing until assigned, so code that reads them must allow for that.
    ''' </summary>
    Private bytKey As Byte()
    Private bytIV As Byte()
    Private differentLang As Boolean
    ''' <summary>
    ''' Integer field that starts at 0.
    ''' </summary>
    Private m_ChildFormNumber As Integer
    ''' <summary>
    ''' Named after Windows system metric indices, the kind of value the GetSystemMetrics
    ''' declaration below takes as nIndex.
    ''' </summary>
    Private Const SM_SERVERR2 As Integer = 89
    Private Const SM_MEDIACENTER As Integer = 87
    Private Const SM_TABLETPC As Integer = 86
    ''' <summary>
    ''' A Const is inlined at compile time, so a change here takes effect only after recompiling
    ''' every place that uses it.
    ''' </summary>
    Private Const _recent_projects_count As Integer = 10
    ''' <summary>
    ''' The field shares its type's name; inside this class, an unqualified TysoftImport in an
    ''' expression binds to the field, not the type.
    ''' </summary>
    Private TysoftImport As TysoftImport
    Friend activeFt As FTImport

    ''' <summary>
    ''' GetVersionAdv and GetVersionEx bind the same kernel32 entry point with different structure
    ''' layouts; the Win32 function tells them apart by the size field, which the caller must set to
    ''' the size of the structure passed.
    ''' </summary>
    Private Declare Function GetVersionAdv Lib "kernel32" Alias "GetVersionEx" (ByRef lpVersionInformation As OSVERSIONINFO) As Integer
    ''' <summary>
    ''' Declare without a charset modifier marshals as Ansi, so string fields inside the structure
    ''' are read as Ansi text.
    ''' </summary>
    Private Declare Function GetVersionEx Lib "kernel32" Alias "GetVersionEx" (ByRef lpVersionInformation As OSVERSIONINFOEX) As Integer
    ''' <summary>
    ''' Returns the calling thread's last Win32 error code, so it has to be read right after the
    ''' call whose failure it reports.
    ''' </summary>
    Private Declare Function GetLastError Lib "kernel32" Alias "GetLastError" () As Integer
    ''' <summary>
    ''' GetSystemMetrics returns 0 when the index is not supported, so for flag-style metrics a 0
    ''' cannot be told apart from false.
    ''' </summary>
    Private Declare Function GetSystemMetrics Lib "user32" Alias "GetSystemMetrics" (ByVal nIndex As Integer) As Integer
    ''' <summary>
    ''' The structure is passed ByRef so that Windows can fill its fields in place.
    ''' </summary>
    Private Declare Function GetSystemInfo Lib "kernel32" Alias "GetSystemInfo" (ByRef lpSystemInfo As SYSTEM_INFO) As Integer
End Class
