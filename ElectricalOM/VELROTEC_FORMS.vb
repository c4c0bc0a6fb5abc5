' Declares the form's state fields, builds the form's controls by calling the designer's
' InitializeComponent when constructed, and frees the designer's component container when
' disposed.
Imports ElectricalOMCommon

Partial Public Class VELROTEC_FORMS
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private isSave As String = ""
    Private isLoad As Boolean = False
    ''' <summary>
    ''' Non-generic Hashtable, so keys and values are stored as Object and must be cast when read;
    ''' the same holds for the other Hashtable fields.
    ''' </summary>
    Friend panelsControls As New System.Collections.Hashtable
    Friend DynamicPanels As New ArrayList
    Private ExtraPageHMY As Double = 0
    Private ExtraPageVELROTEC As Double = 0
    Private ExtraPageTEST As Double = 0
    Private pageTxt As String = "Σελίδα"
    Friend MainsInFirstPage As New List(Of element)
    Friend isCurrPageLandscape As Boolean = False
    Friend ComboboxAndPageItem As New System.Collections.Hashtable
    Friend multiplePages As Boolean = False
    Friend CurrentPage As Integer = 1
    Private elementsCalced As Integer = 0
    Private powerCalced As Double = 0
    Private ProtectionPerCircuit As New System.Collections.Hashtable
    Private powers As New System.Collections.Hashtable
    Private OthersCalc As String = ""
    Private powerPerCircuit As Double = 0
    Private RingSocketsCount As Integer = 0
    Private RadialSocketsCount As Integer = 0
    Private ThreePhSocketsCount As Integer = 0
    Private LightCircuitCount As Integer = 0
    Private OtherCircuitCount As Integer = 0
    Private interClose As Boolean = False
    Private okcancelClicked As Boolean = False
    Private totDF As Double = 1
    Private under_paint As Boolean = False
    Private FlagListViewInternalClean As Boolean = False
    Friend VOID_PRINT As Boolean = False
    Private toPDF As Boolean = False
    Private toBmp As Boolean = False
    Private underMultiblePrint As Boolean = False

    ''' <summary>
    ''' InitializeComponent must run before any of the form's controls are touched, since it is what
    ''' creates them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base disposal run even if disposing the component container
        ' throws.
        Try
            ' Managed components are released only on an explicit Dispose (disposing True), and
            ' only if the designer created the container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
