<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ExportComputerSettings
    Inherits System.Windows.Forms.Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ExportComputerSettings))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.gbxSelect = New System.Windows.Forms.GroupBox()
        Me.cbxOWMaterialsCost = New System.Windows.Forms.CheckBox()
        Me.cbxOWCustomAttributes = New System.Windows.Forms.CheckBox()
        Me.cbxOWDeviceTemplates = New System.Windows.Forms.CheckBox()
        Me.lblOverwrite = New System.Windows.Forms.Label()
        Me.lblImportFile = New System.Windows.Forms.Label()
        Me.btnImportFile = New System.Windows.Forms.Button()
        Me.txtImportFile = New System.Windows.Forms.TextBox()
        Me.cbxProjectDefaults = New System.Windows.Forms.CheckBox()
        Me.cbxAll = New System.Windows.Forms.CheckBox()
        Me.cbxMaterialsCost = New System.Windows.Forms.CheckBox()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.cbxCustomAttributes = New System.Windows.Forms.CheckBox()
        Me.cbxDeviceTemplates = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbxLoadAllowance = New System.Windows.Forms.CheckBox()
        Me.cbxMinCableSizes = New System.Windows.Forms.CheckBox()
        Me.cbxOWMinCableSizes = New System.Windows.Forms.CheckBox()
        Me.Panel1.SuspendLayout()
        Me.gbxSelect.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.gbxSelect)
        Me.Panel1.Controls.Add(Me.txtImportFile)
        Me.Panel1.Controls.Add(Me.btnImportFile)
        Me.Panel1.Controls.Add(Me.lblImportFile)
        Me.Panel1.Controls.Add(Me.btnExport)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(4)
        Me.Panel1.Size = New System.Drawing.Size(505, 445)
        Me.Panel1.TabIndex = 7
        '
        'gbxSelect
        '
        Me.gbxSelect.Controls.Add(Me.Label1)
        Me.gbxSelect.Controls.Add(Me.cbxOWMaterialsCost)
        Me.gbxSelect.Controls.Add(Me.cbxOWCustomAttributes)
        Me.gbxSelect.Controls.Add(Me.cbxOWDeviceTemplates)
        Me.gbxSelect.Controls.Add(Me.lblOverwrite)
        Me.gbxSelect.Controls.Add(Me.cbxProjectDefaults)
        Me.gbxSelect.Controls.Add(Me.cbxAll)
        Me.gbxSelect.Controls.Add(Me.cbxMaterialsCost)
        Me.gbxSelect.Controls.Add(Me.cbxCustomAttributes)
        Me.gbxSelect.Controls.Add(Me.cbxDeviceTemplates)
        Me.gbxSelect.Controls.Add(Me.cbxLoadAllowance)
        Me.gbxSelect.Controls.Add(Me.cbxMinCableSizes)
        Me.gbxSelect.Controls.Add(Me.cbxOWMinCableSizes)
        Me.gbxSelect.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.gbxSelect.Location = New System.Drawing.Point(12, 24)
        Me.gbxSelect.Name = "gbxSelect"
        Me.gbxSelect.Size = New System.Drawing.Size(486, 293)
        Me.gbxSelect.TabIndex = 6
        Me.gbxSelect.TabStop = False
        Me.gbxSelect.Text = "Select the items you want to export"
        '
        'cbxOWMaterialsCost
        '
        Me.cbxOWMaterialsCost.AutoSize = True
        Me.cbxOWMaterialsCost.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cbxOWMaterialsCost.Location = New System.Drawing.Point(348, 139)
        Me.cbxOWMaterialsCost.Name = "cbxOWMaterialsCost"
        Me.cbxOWMaterialsCost.Size = New System.Drawing.Size(13, 12)
        Me.cbxOWMaterialsCost.TabIndex = 13
        Me.cbxOWMaterialsCost.UseVisualStyleBackColor = True
        '
        'cbxOWCustomAttributes
        '
        Me.cbxOWCustomAttributes.AutoSize = True
        Me.cbxOWCustomAttributes.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cbxOWCustomAttributes.Location = New System.Drawing.Point(348, 114)
        Me.cbxOWCustomAttributes.Name = "cbxOWCustomAttributes"
        Me.cbxOWCustomAttributes.Size = New System.Drawing.Size(13, 12)
        Me.cbxOWCustomAttributes.TabIndex = 12
        Me.cbxOWCustomAttributes.UseVisualStyleBackColor = True
        '
        'cbxOWDeviceTemplates
        '
        Me.cbxOWDeviceTemplates.AutoSize = True
        Me.cbxOWDeviceTemplates.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cbxOWDeviceTemplates.Location = New System.Drawing.Point(348, 89)
        Me.cbxOWDeviceTemplates.Name = "cbxOWDeviceTemplates"
        Me.cbxOWDeviceTemplates.Size = New System.Drawing.Size(13, 12)
        Me.cbxOWDeviceTemplates.TabIndex = 11
        Me.cbxOWDeviceTemplates.UseVisualStyleBackColor = True
        '
        'lblOverwrite
        '
        Me.lblOverwrite.AutoSize = True
        Me.lblOverwrite.Location = New System.Drawing.Point(293, 40)
        Me.lblOverwrite.Name = "lblOverwrite"
        Me.lblOverwrite.Size = New System.Drawing.Size(127, 15)
        Me.lblOverwrite.TabIndex = 10
        Me.lblOverwrite.Text = "Overwrite existing data"
        '
        'lblImportFile
        '
        Me.lblImportFile.AutoSize = True
        Me.lblImportFile.Location = New System.Drawing.Point(12, 347)
        Me.lblImportFile.Name = "lblImportFile"
        Me.lblImportFile.Size = New System.Drawing.Size(64, 15)
        Me.lblImportFile.TabIndex = 9
        Me.lblImportFile.Text = "Import File"
        '
        'btnImportFile
        '
        Me.btnImportFile.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnImportFile.Location = New System.Drawing.Point(418, 367)
        Me.btnImportFile.Name = "btnImportFile"
        Me.btnImportFile.Size = New System.Drawing.Size(75, 23)
        Me.btnImportFile.TabIndex = 8
        Me.btnImportFile.Text = "..."
        Me.btnImportFile.UseVisualStyleBackColor = True
        '
        'txtImportFile
        '
        Me.txtImportFile.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtImportFile.Location = New System.Drawing.Point(12, 367)
        Me.txtImportFile.Name = "txtImportFile"
        Me.txtImportFile.ReadOnly = True
        Me.txtImportFile.Size = New System.Drawing.Size(400, 23)
        Me.txtImportFile.TabIndex = 7
        '
        'cbxProjectDefaults
        '
        Me.cbxProjectDefaults.AutoSize = True
        Me.cbxProjectDefaults.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cbxProjectDefaults.Location = New System.Drawing.Point(33, 62)
        Me.cbxProjectDefaults.Name = "cbxProjectDefaults"
        Me.cbxProjectDefaults.Size = New System.Drawing.Size(106, 19)
        Me.cbxProjectDefaults.TabIndex = 6
        Me.cbxProjectDefaults.Text = "Project defaults"
        Me.cbxProjectDefaults.UseVisualStyleBackColor = True
        '
        'cbxAll
        '
        Me.cbxAll.AutoSize = True
        Me.cbxAll.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cbxAll.Location = New System.Drawing.Point(18, 36)
        Me.cbxAll.Name = "cbxAll"
        Me.cbxAll.Size = New System.Drawing.Size(38, 19)
        Me.cbxAll.TabIndex = 5
        Me.cbxAll.Text = "All"
        Me.cbxAll.UseVisualStyleBackColor = True
        '
        'cbxMaterialsCost
        '
        Me.cbxMaterialsCost.AutoSize = True
        Me.cbxMaterialsCost.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cbxMaterialsCost.Location = New System.Drawing.Point(33, 137)
        Me.cbxMaterialsCost.Name = "cbxMaterialsCost"
        Me.cbxMaterialsCost.Size = New System.Drawing.Size(97, 19)
        Me.cbxMaterialsCost.TabIndex = 4
        Me.cbxMaterialsCost.Text = "Materials cost"
        Me.cbxMaterialsCost.UseVisualStyleBackColor = True
        '
        'btnExport
        '
        Me.btnExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExport.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnExport.Location = New System.Drawing.Point(418, 396)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(75, 23)
        Me.btnExport.TabIndex = 2
        Me.btnExport.Text = "Export"
        Me.btnExport.UseVisualStyleBackColor = True
        '
        'cbxCustomAttributes
        '
        Me.cbxCustomAttributes.AutoSize = True
        Me.cbxCustomAttributes.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cbxCustomAttributes.Location = New System.Drawing.Point(33, 112)
        Me.cbxCustomAttributes.Name = "cbxCustomAttributes"
        Me.cbxCustomAttributes.Size = New System.Drawing.Size(119, 19)
        Me.cbxCustomAttributes.TabIndex = 3
        Me.cbxCustomAttributes.Text = "Custom attributes"
        Me.cbxCustomAttributes.UseVisualStyleBackColor = True
        '
        'cbxDeviceTemplates
        '
        Me.cbxDeviceTemplates.AutoSize = True
        Me.cbxDeviceTemplates.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cbxDeviceTemplates.Location = New System.Drawing.Point(33, 87)
        Me.cbxDeviceTemplates.Name = "cbxDeviceTemplates"
        Me.cbxDeviceTemplates.Size = New System.Drawing.Size(114, 19)
        Me.cbxDeviceTemplates.TabIndex = 0
        Me.cbxDeviceTemplates.Text = "Device templates"
        Me.cbxDeviceTemplates.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Location = New System.Drawing.Point(240, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(2, 243)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "   "
        '
        'cbxLoadAllowance
        '
        Me.cbxLoadAllowance.AutoSize = True
        Me.cbxLoadAllowance.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cbxLoadAllowance.Location = New System.Drawing.Point(33, 162)
        Me.cbxLoadAllowance.Name = "cbxLoadAllowance"
        Me.cbxLoadAllowance.Size = New System.Drawing.Size(155, 19)
        Me.cbxLoadAllowance.TabIndex = 15
        Me.cbxLoadAllowance.Text = "Load allowance warning"
        Me.cbxLoadAllowance.UseVisualStyleBackColor = True
        '
        'cbxMinCableSizes
        '
        Me.cbxMinCableSizes.AutoSize = True
        Me.cbxMinCableSizes.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cbxMinCableSizes.Location = New System.Drawing.Point(33, 187)
        Me.cbxMinCableSizes.Name = "cbxMinCableSizes"
        Me.cbxMinCableSizes.Size = New System.Drawing.Size(170, 19)
        Me.cbxMinCableSizes.TabIndex = 16
        Me.cbxMinCableSizes.Text = "Minimum conductor sizes"
        Me.cbxMinCableSizes.UseVisualStyleBackColor = True
        '
        'cbxOWMinCableSizes
        '
        Me.cbxOWMinCableSizes.AutoSize = True
        Me.cbxOWMinCableSizes.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cbxOWMinCableSizes.Location = New System.Drawing.Point(348, 189)
        Me.cbxOWMinCableSizes.Name = "cbxOWMinCableSizes"
        Me.cbxOWMinCableSizes.Size = New System.Drawing.Size(13, 12)
        Me.cbxOWMinCableSizes.TabIndex = 17
        Me.cbxOWMinCableSizes.UseVisualStyleBackColor = True
        '
        'ExportComputerSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(505, 445)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ExportComputerSettings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Export Computer Settings"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.gbxSelect.ResumeLayout(False)
        Me.gbxSelect.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents gbxSelect As System.Windows.Forms.GroupBox
    Friend WithEvents cbxMaterialsCost As System.Windows.Forms.CheckBox
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents cbxCustomAttributes As System.Windows.Forms.CheckBox
    Friend WithEvents cbxDeviceTemplates As System.Windows.Forms.CheckBox
    Friend WithEvents cbxAll As System.Windows.Forms.CheckBox
    Friend WithEvents cbxProjectDefaults As System.Windows.Forms.CheckBox
    Friend WithEvents txtImportFile As System.Windows.Forms.TextBox
    Friend WithEvents btnImportFile As System.Windows.Forms.Button
    Friend WithEvents lblImportFile As System.Windows.Forms.Label
    Friend WithEvents lblOverwrite As System.Windows.Forms.Label
    Friend WithEvents cbxOWMaterialsCost As System.Windows.Forms.CheckBox
    Friend WithEvents cbxOWCustomAttributes As System.Windows.Forms.CheckBox
    Friend WithEvents cbxOWDeviceTemplates As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbxLoadAllowance As CheckBox
    Friend WithEvents cbxMinCableSizes As CheckBox
    Friend WithEvents cbxOWMinCableSizes As CheckBox
End Class
