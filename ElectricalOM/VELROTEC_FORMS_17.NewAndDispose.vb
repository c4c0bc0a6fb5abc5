' Declares the form's shared state and its construction and disposal: flags for saving, loading,
' printing and export, page counters and limits, per-circuit tallies, and hashtables and lists for
' dynamic panels. The constructor builds the designer controls, and Dispose releases the
' designer's component container before the base form tears down.
Imports ElectricalOMCommon
Imports ElectricalOMCommonDB
Imports JalnoRix
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraSpreadsheet
Imports RANTAPLA_CS
Imports DevExpress.Data.Filtering
Imports DevExpress.XtraPrintingLinks
Imports ElectricalOMCommon.Common_Functions
Imports MiviTro.Generics
Imports DevExpress.XtraReports.UI
Imports CyriRo
Imports DevExpress.XtraReports.Parameters
Imports DevExpress.XtraReports.UserDesigner
Imports DevExpress.XtraPrinting
Imports DocumentFormat.OpenXml.Office2013.Drawing.ChartStyle
Imports ElectricalOMCommon.FORMS_IMPORTED_ELEMENTS
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.Utils.DragDrop
Imports DevExpress.Utils
Imports Ionic.Zip


Partial Public Class VELROTEC_FORMS_17
    Inherits System.Windows.Forms.Form

    Friend MainPV As Boolean = False
    Dim isSave As String = ""
    Dim isLoad As Boolean = False

    ''' <summary>
    ''' Untyped Hashtable, so keys and values are Object and need casting when read.
    ''' </summary>
    Friend panelsControls As New Hashtable
    Friend DynamicPanels As List(Of Panel) = New List(Of Panel)
    Friend DynamicPanelsMain As List(Of Panel) = New List(Of Panel)

    Dim ExtraPageHMY As Double = 0
    Dim ExtraPageVELROTEC As Double = 0
    Dim ExtraPageTEST As Double = 0
    Dim pageTxt As String = "Σελίδα"
    Friend MainsInFirstPage As New List(Of element)
    Dim extraPagesFromMain As Integer = 0
    Friend isCurrPageLandscape As Boolean = False

    Friend ComboboxAndPageItem As New Hashtable
    Friend multiplePages As Boolean = False
    Friend CurrentPage As Integer = 1

    Dim elementsCalced As Integer = 0
    Dim powerCalced As Double = 0


    Dim ProtectionPerCircuit As New Hashtable
    Dim powers As New Hashtable

    Dim OthersCalc As String = ""
    Dim powerPerCircuit As Double = 0

    Dim RingSocketsCount As Integer = 0
    Dim RadialSocketsCount As Integer = 0
    Dim ThreePhSocketsCount As Integer = 0
    Dim LightCircuitCount As Integer = 0
    Dim OtherCircuitCount As Integer = 0
    Dim InverterCount As Integer = 0
    Dim InverterCalcs As String = ""

    Dim interClose As Boolean = False
    Dim okcancelClicked As Boolean = False

    Dim totDF As Double = 1
    Dim under_paint As Boolean = False
    Dim FlagListViewInternalClean As Boolean = False

    ''' <summary>
    ''' These three limits are fixed only by their initializers here and start at 18, 18 and 27.
    ''' </summary>
    Private page_limits As Integer = 18
    Private page_limits_other As Integer = 18
    Private page_limits_extra As Integer = 27
    Friend VOID_PRINT As Boolean = False

    ''' <summary>
    ''' Dictionary lookup by an Integer key, so adding a key that is already present throws rather
    ''' than overwriting.
    ''' </summary>
    Dim DbsIndexes As New Dictionary(Of Integer, db)

    Private toPDF As Boolean = False
    Private toBmp As Boolean = False
    Private underMultiblePrint As Boolean = False

    ''' <summary>
    ''' InitializeComponent must run first, because the designer controls and the components
    ''' container exist only after it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes MyBase.Dispose run even if disposing the components throws.
        Try
            ' Components are released only on an explicit Dispose call, where disposing is True,
            ' and only when the designer created a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
