' Holds the designer-side part of a Windows form: its disposal logic, its constructor and the
' instance state used by the rest of the class. Other code in the assembly can set the Friend mode
' flags and selections, and the private fields keep board lists, a lookup table, a drawing
' position and visited elements across calls. The constructor must run InitializeComponent before
' any control is used.
Imports ElectricalOM.Electrical.Schematics.Public_Declarations
Imports CustomVDFObjects
Imports JalnoRix.PlanFuncs
Imports DevExpress.DataProcessing.InMemoryDataProcessor
Imports ElectricalOM.Ca_CableEntry

Imports CustomVDFObjects.SchematicContentFigure

Imports MiviTro.Generics
Imports MiviTro.Render
Imports MiviTro.Units
Imports ElectricalOM.Electrical.Schematics
Imports Microsoft.VisualBasic.ApplicationServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class CablesScheduleDwg

    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base form is disposed even if disposing the component container
        ' throws.
        Try
            ' The container is released only on an explicit Dispose call, when disposing is True,
            ' and only if it was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These row heights are declared with Dim, so they are ordinary per-instance fields that any
    ''' method can change, not true constants.
    ''' </summary>
    Dim CONST_HEADER_HEIGHT As Double = 1.75
    Dim CONST_RECORD_HEIGHT As Double = 1.5

    Dim pad_x As Double = 5.0

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

    End Sub

    Friend _main As main
    Friend _selDb As ElectricalOMCommon.db
    Friend FromReport As Boolean = False
    Friend FromSchematicUpdate As Boolean = False
    Friend FromPlanUpdate As Boolean = False
    Friend ForPlan As Boolean = False

    Friend FromSchematicUpdateFoundDBs As List(Of MiviTro.Professional.vdPrimaries.vdGroup)
    Friend FromSchematicUpdateFoundObjects As List(Of CustomVDFObjects.Schematic.SchematicContentFigure)

    Private GroupToUpdate As MiviTro.Professional.vdPrimaries.vdGroup = Nothing
    Private ObjectToUpdate As CustomVDFObjects.Schematic.SchematicContentFigure = Nothing
    Private ByPassMode As Boolean

    Private UnderInit As Boolean = False

    Private DicDB_NAME_DB As New Dictionary(Of String, PelmeRa.RootContainer.BoardInfo)

    Private AllDBs As New List(Of PelmeRa.RootContainer.BoardInfo)

    ''' <summary>
    ''' Two fields are declared on one line, and both start at zero.
    ''' </summary>
    Private _x As Double = 0 : Private _y As Double = 0

    Private elements As List(Of PelmeRa.RootContainer.BoardInfo)

    Private IsExcel As Boolean = False

    Private visited As New List(Of ElectricalOMCommon.element)


    Friend selSche As MiviTro.Professional.vdCollections.vdSelection

End Class
