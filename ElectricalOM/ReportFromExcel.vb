' A maximized form hosts a spreadsheet control that loads an Excel template picked by the user and
' passes it to FillReport, along with the main window, the database list and the template type.
' The mapValue functions turn placeholder codes found in template cells into values. Those values
' come from the main window's project info, its active supply, a SpaceRow or an element, and
' unrecognised codes give an empty string. Set _main, DBs and ExcelTemplateType before a template
' is opened, because both the fill call and the lookups read them. The open button is created
' hidden, so it must be made visible before this path can be used.
Imports DevExpress.XtraSpreadsheet.Commands
Imports DevExpress.Utils.Serializing
Imports DevExpress.Spreadsheet
Imports ElectricalOMCommon

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ReportFromExcel
    Inherits System.Windows.Forms.Form

    Friend allCables As List(Of element)
    Friend SkipFrame As Boolean = False
    Friend ExcelTemplateType As EnumExcelTemplateType
    Friend DBs As List(Of db)
    Friend DicEqTag As Dictionary(Of String, List(Of element))
    Friend ForceFile As String
    Friend FLD_DataGrid As AdvancedDataGridView.TreeGridView
    ''' <summary>
    ''' Every project-level code lookup dereferences this field, so it must be assigned before any
    ''' mapping runs.
    ''' </summary>
    Friend _main As main
    ''' <summary>
    ''' Being Shared, this value and the row count below are seen by every instance of the form.
    ''' </summary>
    Friend Shared KeepSheets As Boolean
    Private Shared Global_RowsCount As Integer

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReportFromExcel))
        Me.SpreadsheetControl1 = New DevExpress.XtraSpreadsheet.SpreadsheetControl()
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButtonOpen = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonSave = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SpreadsheetControl1
        '
        Me.SpreadsheetControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SpreadsheetControl1.Location = New System.Drawing.Point(0, 0)
        Me.SpreadsheetControl1.Name = "SpreadsheetControl1"
        Me.SpreadsheetControl1.Size = New System.Drawing.Size(581, 253)
        Me.SpreadsheetControl1.TabIndex = 0
        Me.SpreadsheetControl1.Text = "SpreadsheetControl1"
        '
        'ToolStripContainer1
        '
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.SpreadsheetControl1)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(581, 253)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.Size = New System.Drawing.Size(581, 292)
        Me.ToolStripContainer1.TabIndex = 1
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.ToolStrip1)
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonOpen, Me.ToolStripButtonSave})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(581, 39)
        Me.ToolStrip1.Stretch = True
        Me.ToolStrip1.TabIndex = 0
        '
        'ToolStripButtonOpen
        '
        Me.ToolStripButtonOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonOpen.Image = My.Resources.Resources.open_small
        Me.ToolStripButtonOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonOpen.Name = "ToolStripButtonOpen"
        Me.ToolStripButtonOpen.Size = New System.Drawing.Size(23, 36)
        Me.ToolStripButtonOpen.Text = "Open Excel Template"
        Me.ToolStripButtonOpen.Visible = False
        '
        'ToolStripButtonSave
        '
        Me.ToolStripButtonSave.Image = CType(resources.GetObject("ToolStripButtonSave.Image"), System.Drawing.Image)
        Me.ToolStripButtonSave.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonSave.Name = "ToolStripButtonSave"
        Me.ToolStripButtonSave.Size = New System.Drawing.Size(130, 36)
        Me.ToolStripButtonSave.Text = "Save to excel file"
        '
        'ReportFromExcel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(581, 292)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ReportFromExcel"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Report From Excel Template"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SpreadsheetControl1 As DevExpress.XtraSpreadsheet.SpreadsheetControl
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButtonOpen As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonSave As System.Windows.Forms.ToolStripButton

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonOpen.Click
        Dim openFileStatement As New OpenFileDialog
        Dim FativationKey As String
        openFileStatement.Filter = "Excel Files|*.xls;*.xlsx;"
        If openFileStatement.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            FativationKey = openFileStatement.FileName
            ' EndUpdate sits in the Finally block so the control resumes redrawing even if loading
            ' or filling throws.
            SpreadsheetControl1.BeginUpdate()
            Try
                SpreadsheetControl1.LoadDocument(FativationKey)

                FillReport(_main, Me, SpreadsheetControl1, DBs, ExcelTemplateType, False)
            Finally
                SpreadsheetControl1.EndUpdate()
            End Try
        End If
    End Sub

#Region "Reports From Excel Template"

    ''' <summary>
    ''' Codes are compared in order. The equipment tag and the level, area and density codes return
    ''' predef_value unchanged, so the caller must supply them. The obj argument is never read.
    ''' </summary>
    Public Function mapValueFLD(ByVal cell_code As String, Optional ByVal obj As Object = Nothing, Optional ByVal predef_value As String = "") As Object
        If cell_code = "&f_project_name" Then
            Return Me._main.ProjectData.ProjectInfo.ProjectDescription
        ElseIf cell_code = "&f_project_client" Then
            Return Me._main.ProjectData.ProjectInfo.Client
        ElseIf cell_code = "&f_project_no" Then
            Return Me._main.ProjectData.ProjectInfo.ProjectNo
        ElseIf cell_code = "&f_equipment_tag" Then
            Return predef_value
        ElseIf cell_code = "&f_project_location" Then
            ' With no active supply or no premises settings, the location cell gets an empty
            ' string.
            If Me._main.ActiveSupply Is Nothing Then Return ""
            If Me._main.ActiveSupply.PremisesSettings Is Nothing Then Return ""
            Return Me._main.ActiveSupply.PremisesSettings.PremisesTypeDescription
        ElseIf cell_code = "&c_level" _
            OrElse cell_code = "&c_area" _
            OrElse cell_code = "&c_density" _
            OrElse cell_code = "&c_total_density" _
            OrElse cell_code = "&c_density_diversity" _
            OrElse cell_code = "&c_density_total_watts" Then
            Return predef_value
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Each matched code reads a property of obj, so obj must not be Nothing for those codes. Power
    ''' values are converted to kilo units and rounded to two places, e.g. W = 1234 gives 1.234 and
    ''' then 1.23.
    ''' </summary>
    Public Function mapValueSpaceRow(ByVal cell_code As String, ByVal obj As SpaceRow) As Object
        If cell_code = "&c_density_name" Then
            Return obj.Name
        ElseIf cell_code = "&c_density_level" Then
            Return obj.Level
        ElseIf cell_code = "&c_density_type" Then
            Return obj.Type
        ElseIf cell_code = "&c_density_loading_density" Then
            Return obj.Density
        ElseIf cell_code = "&c_density_method" Then
            Return obj.DensityMethodString
        ElseIf cell_code = "&c_density_area_unit" Then
            Return obj.AreaOrUnits
        ElseIf cell_code = "&c_density_diversity" Then
            Return obj.Diversity
        ElseIf cell_code = "&c_density_3rd_harm" Then
            Return obj.HarmonicPer
        ElseIf cell_code = "&c_density_pf" Then
            Return obj.pf
        ElseIf cell_code = "&c_density_KW" Then
            Return Math.Round(obj.W / 1000, 2)
        ElseIf cell_code = "&c_density_KVA" Then
            Return Math.Round(obj.VA / 1000, 2)
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' The project-level codes here match those in mapValueFLD. Any other code goes to the shared
    ''' mapValue, but only when obj is an element; a non-element object gives an empty string.
    ''' </summary>
    Public Function mapValueEqTag(ByVal cell_code As String, Optional ByVal obj As Object = Nothing, Optional ByVal predef_value As String = "") As Object
        If cell_code = "&f_project_name" Then
            Return Me._main.ProjectData.ProjectInfo.ProjectDescription
        ElseIf cell_code = "&f_project_client" Then
            Return Me._main.ProjectData.ProjectInfo.Client
        ElseIf cell_code = "&f_project_no" Then
            Return Me._main.ProjectData.ProjectInfo.ProjectNo
        ElseIf cell_code = "&f_equipment_tag" Then
            Return predef_value
        ElseIf cell_code = "&f_project_location" Then
            If Me._main.ActiveSupply Is Nothing Then Return ""
            If Me._main.ActiveSupply.PremisesSettings Is Nothing Then Return ""
            Return Me._main.ActiveSupply.PremisesSettings.PremisesTypeDescription

        ElseIf TypeOf obj Is element Then
            Return mapValue(Me._main, Nothing, obj, cell_code, Nothing, Nothing, Nothing, Me.ExcelTemplateType)
        Else
            Return ""
        End If
    End Function

#End Region

End Class
