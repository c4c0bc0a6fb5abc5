' Declares the designer-managed half of an editor form: its toolbar, grid columns, split
' container, data grid and WebView2 browser control, plus the state fields the form's other code
' shares. Dispose releases the designer's component container before handing off to the base form.
' The fields hold the loaded master list, a context menu, the selected meter and row, a splash
' screen, a background worker, alert nodes and a semaphore shared across all instances.
Imports System.ComponentModel
Imports System.Threading

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class GEMCMasterEditor
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		Try
			' Only an explicit Dispose call (disposing True) releases the container, not
			' finalization, and only if the designer created it.
			If disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			' Sitting in Finally makes the base form dispose itself even when disposing the
			' container throws.
			MyBase.Dispose(disposing)
		End Try
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	Friend WithEvents tlsMain As ToolStrip
	Friend WithEvents ToolStripButton1 As ToolStripButton
	Friend WithEvents ToolStripButton2 As ToolStripButton
	Friend WithEvents ToolStripButton3 As ToolStripButton
	Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
	Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
	Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
	Friend WithEvents DataGridViewTextBoxColumn4 As DataGridViewTextBoxColumn
	Friend WithEvents DataGridViewTextBoxColumn5 As DataGridViewTextBoxColumn
	Friend WithEvents DataGridViewTextBoxColumn6 As DataGridViewTextBoxColumn
	Friend WithEvents DataGridViewTextBoxColumn7 As DataGridViewTextBoxColumn
	Friend WithEvents DataGridViewTextBoxColumn8 As DataGridViewTextBoxColumn
	Friend WithEvents DataGridViewButtonColumn1 As DataGridViewButtonColumn
	Friend WithEvents ToolStripButton4 As ToolStripButton
	Friend WithEvents DataGridViewTextBoxColumn9 As DataGridViewTextBoxColumn
	Friend WithEvents SplitContainer1 As SplitContainer
	Friend WithEvents dgvMCMasters As DataGridView
	Friend WithEvents wvMeters As Microsoft.Web.WebView2.WinForms.WebView2
	Friend WithEvents ToolStripComboBox1 As ToolStripComboBox
	Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
	Friend WithEvents ToolStripLabel1 As ToolStripLabel
	Friend WithEvents ToolStripLabel2 As ToolStripLabel
	Friend WithEvents ToolStripButton5 As ToolStripButton
	Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
	Friend WithEvents ToolStripButton6 As ToolStripButton
	Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
	Friend WithEvents ToolStripButtonAlerts As ToolStripButton
	Friend WithEvents ToolStripButtonRandom As ToolStripButton
	Friend WithEvents tsbEnergyLog As ToolStripButton
	Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
	Friend WithEvents Column4 As DataGridViewTextBoxColumn
	Friend WithEvents Column5 As DataGridViewTextBoxColumn
	Friend WithEvents Column6 As DataGridViewTextBoxColumn
	Friend WithEvents Column7 As DataGridViewTextBoxColumn
	Friend WithEvents Column12 As DataGridViewLinkColumn
	Friend WithEvents Column11 As DataGridViewButtonColumn
	Friend WithEvents Column1 As DataGridViewTextBoxColumn
	Friend WithEvents Column2 As DataGridViewTextBoxColumn
	Friend WithEvents Column3 As DataGridViewTextBoxColumn
	Friend WithEvents Column10 As DataGridViewTextBoxColumn
	Friend WithEvents Column8 As DataGridViewTextBoxColumn
	Friend WithEvents Column9 As DataGridViewButtonColumn
	Friend WithEvents tsbFastLog As ToolStripButton

#Region "Meter Variables"

	''' <summary>
	''' Has no initializer, so the list stays Nothing until another part of the class assigns it.
	''' </summary>
	Public _gemcmasters As List(Of GEMCMaster)

#End Region

#Region "EDIT Contextmenu"

	Private contextMenu As ContextMenuStrip
	Private menuItem As ToolStripMenuItem

#End Region

#Region "EDIT Timer Variable"

	Private selReader As GEMCMaster.GEMCMeter
	''' <summary>
	''' Maps string keys to Boolean flags; like the other reference fields here it starts as Nothing
	''' until assigned.
	''' </summary>
	Private FastLogProperties As Dictionary(Of String, Boolean)

#End Region

#Region "Properties"

#Region "SelectedProperties"

#End Region

#Region "AutoRefreshOn"

#End Region

#End Region
	Private SplashScreen As SplashScreenForm
	Private bgWorker As BackgroundWorker

#Region "Meter Access"

#End Region

	''' <summary>
	''' A class-level Dim is Private, so this row is only reachable from within the form.
	''' </summary>
	Dim _selectedrow As DataGridViewRow
	Private Alerts As AlertNodes
	''' <summary>
	''' With an initial and maximum count of 1, only one caller can hold it at a time, and because
	''' it is Shared that single slot is common to every open instance of the form.
	''' </summary>
	Private Shared ReadOnly RefreshRowAsyncSemaphore As New SemaphoreSlim(1, 1)
End Class
