' Declares the designer-managed half of the CertificateForm user control: its disposal routine,
' the toolbar and menu items that raise events, and the state fields the control keeps. Dispose
' releases the component container before handing off to the base UserControl. The fields here are
' plain declarations with no logic, and all but underContextOpening start from their type's
' default value.
Imports System.ComponentModel
Imports DevExpress.XtraBars.Navigation
Imports DevExpress.XtraEditors
Imports ElectricalOMCommon
Imports UKFormsShares

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class CertificateForm
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally guarantees the base class disposal runs even if disposing the component
        ' container throws.
        Try
            ' Components are released only on an explicit Dispose call, not during finalization,
            ' and only if a container was ever created.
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
    ''' WithEvents lets Handles clauses bind to each item's events; assigning a new object to the
    ''' field moves those handlers to it.
    ''' </summary>
    Friend WithEvents ImportFromActiveFileToTheSELECTEDDVToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DisplayActiveFilesPathToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSplitButtonImportSumbitedTests As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents AllDBsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelectedDBToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparatorAutoRefresh As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonStopAutoRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonEmail As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonAddFrontCover As System.Windows.Forms.ToolStripButton
    Friend WithEvents LoadFromDocToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As ToolStripSeparator
    Friend WithEvents SaveToFileToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripButtonValidations As ToolStripButton

    Public c As CertificateBase
    Public _ukforms As UKForms
    Public _main As Object
    Dim UnderInit As Boolean
    Dim _certificate_control As Control
    Public _text As String
    Dim silentPrint As Boolean
    Dim silentPrintPdf As String
    Dim underContextOpening As Boolean = False
    ''' <summary>
    ''' With no initializer this stays Nothing until assigned, and being public, callers can read or
    ''' replace it directly.
    ''' </summary>
    Public DicControlDesc As Dictionary(Of Control, String)
    Public ValidationsForm As ValidationsForm
    Public ValidationEntries As List(Of ValidationEntry)
    Dim activePageForValidation As TabNavigationPage

End Class
