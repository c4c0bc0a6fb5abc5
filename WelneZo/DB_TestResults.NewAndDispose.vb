' Part of the DB_TestResults user control: it holds disposal, the constructor and fields shared by
' the class's methods. The constructor builds the designer controls through InitializeComponent,
' and Dispose releases the components container before handing off to the base control. The fields
' are mostly False flags, grid button editors, a db-to-DBTest lookup and a list of banded grid
' columns.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraLayout.Customization
Imports DevExpress.XtraRichEdit.Layout
Imports ElectricalOMCommon

Partial Public Class DB_TestResults
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure base disposal still runs if disposing the container throws.
        Try
            ' The container is disposed only on an explicit Dispose call, not from a finalizer,
            ' and only when it exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ' Vad som krävs av Windows Formulärdesigner

    Private IsHeightSet As Boolean = False
    Public UnderDBFill As Boolean = False
    Public underBSENFilling As Boolean = False
    ''' <summary>
    ''' Field initializers run before the constructor body, so these editors exist before
    ''' InitializeComponent.
    ''' </summary>
    Friend WithEvents BUTTONPollarity As New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents BUTTONRCD_Test As New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents BUTTONAFDD_Test As New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents BUTTONFixed As New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents BUTTONFinalCircuit As New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    ''' <summary>
    ''' Keyed by db, so each db maps to at most one DBTest.
    ''' </summary>
    Dim DicDB_DBTest As Dictionary(Of db, DBTest) = New Dictionary(Of db, DBTest)
    Dim UnderRefreshDbs As Boolean = False

    ''' <summary>
    ''' Starts empty rather than Nothing, so it can be iterated without a null check.
    ''' </summary>
    Dim alloweditColumns As List(Of BandedGridColumn) = New List(Of BandedGridColumn)
    Dim ButtonLockDesignCheckByPass As Boolean = False
    Dim ButtonLockEditingBypass As Boolean = False
    Friend _forceFillAllNAFromOut As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub
End Class
