<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PasteSpecialSettings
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PasteSpecialSettings))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.GroupBoxCable = New System.Windows.Forms.GroupBox()
        Me.CheckBoxCorrectionFactors = New System.Windows.Forms.CheckBox()
        Me.CheckBoxLength = New System.Windows.Forms.CheckBox()
        Me.CheckBoxIncludeCable = New System.Windows.Forms.CheckBox()
        Me.GroupBoxProtectiveDevices = New System.Windows.Forms.GroupBox()
        Me.CheckBoxIsolator = New System.Windows.Forms.CheckBox()
        Me.CheckBoxSPD = New System.Windows.Forms.CheckBox()
        Me.CheckBoxIncomerRCD = New System.Windows.Forms.CheckBox()
        Me.CheckBoxIncomerOCPD = New System.Windows.Forms.CheckBox()
        Me.CheckBoxRCD = New System.Windows.Forms.CheckBox()
        Me.CheckBoxOCPD = New System.Windows.Forms.CheckBox()
        Me.CheckBoxProtecticeDevices = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBoxCable.SuspendLayout()
        Me.GroupBoxProtectiveDevices.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(92, 360)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(170, 33)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(4, 3)
        Me.OK_Button.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(77, 27)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.Location = New System.Drawing.Point(89, 3)
        Me.Cancel_Button.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(77, 27)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'GroupBoxCable
        '
        Me.GroupBoxCable.Controls.Add(Me.CheckBoxCorrectionFactors)
        Me.GroupBoxCable.Controls.Add(Me.CheckBoxLength)
        Me.GroupBoxCable.Location = New System.Drawing.Point(12, 23)
        Me.GroupBoxCable.Name = "GroupBoxCable"
        Me.GroupBoxCable.Size = New System.Drawing.Size(323, 93)
        Me.GroupBoxCable.TabIndex = 1
        Me.GroupBoxCable.TabStop = False
        Me.GroupBoxCable.Text = "Cable and installation method"
        '
        'CheckBoxCorrectionFactors
        '
        Me.CheckBoxCorrectionFactors.AutoSize = True
        Me.CheckBoxCorrectionFactors.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxCorrectionFactors.Location = New System.Drawing.Point(22, 59)
        Me.CheckBoxCorrectionFactors.Name = "CheckBoxCorrectionFactors"
        Me.CheckBoxCorrectionFactors.Size = New System.Drawing.Size(178, 19)
        Me.CheckBoxCorrectionFactors.TabIndex = 2
        Me.CheckBoxCorrectionFactors.Text = "Installation correction factors"
        Me.CheckBoxCorrectionFactors.UseVisualStyleBackColor = True
        '
        'CheckBoxLength
        '
        Me.CheckBoxLength.AutoSize = True
        Me.CheckBoxLength.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxLength.Location = New System.Drawing.Point(22, 30)
        Me.CheckBoxLength.Name = "CheckBoxLength"
        Me.CheckBoxLength.Size = New System.Drawing.Size(91, 19)
        Me.CheckBoxLength.TabIndex = 1
        Me.CheckBoxLength.Text = "Cable length"
        Me.CheckBoxLength.UseVisualStyleBackColor = True
        '
        'CheckBoxIncludeCable
        '
        Me.CheckBoxIncludeCable.AutoSize = True
        Me.CheckBoxIncludeCable.Checked = True
        Me.CheckBoxIncludeCable.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxIncludeCable.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxIncludeCable.Location = New System.Drawing.Point(260, 22)
        Me.CheckBoxIncludeCable.Name = "CheckBoxIncludeCable"
        Me.CheckBoxIncludeCable.Size = New System.Drawing.Size(63, 19)
        Me.CheckBoxIncludeCable.TabIndex = 0
        Me.CheckBoxIncludeCable.Text = "Include"
        Me.CheckBoxIncludeCable.UseVisualStyleBackColor = True
        '
        'GroupBoxProtectiveDevices
        '
        Me.GroupBoxProtectiveDevices.Controls.Add(Me.CheckBoxIsolator)
        Me.GroupBoxProtectiveDevices.Controls.Add(Me.CheckBoxSPD)
        Me.GroupBoxProtectiveDevices.Controls.Add(Me.CheckBoxIncomerRCD)
        Me.GroupBoxProtectiveDevices.Controls.Add(Me.CheckBoxIncomerOCPD)
        Me.GroupBoxProtectiveDevices.Controls.Add(Me.CheckBoxRCD)
        Me.GroupBoxProtectiveDevices.Controls.Add(Me.CheckBoxOCPD)
        Me.GroupBoxProtectiveDevices.Location = New System.Drawing.Point(12, 122)
        Me.GroupBoxProtectiveDevices.Name = "GroupBoxProtectiveDevices"
        Me.GroupBoxProtectiveDevices.Size = New System.Drawing.Size(323, 215)
        Me.GroupBoxProtectiveDevices.TabIndex = 2
        Me.GroupBoxProtectiveDevices.TabStop = False
        Me.GroupBoxProtectiveDevices.Text = "Protective devices"
        '
        'CheckBoxIsolator
        '
        Me.CheckBoxIsolator.AutoSize = True
        Me.CheckBoxIsolator.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxIsolator.Location = New System.Drawing.Point(22, 151)
        Me.CheckBoxIsolator.Name = "CheckBoxIsolator"
        Me.CheckBoxIsolator.Size = New System.Drawing.Size(110, 19)
        Me.CheckBoxIsolator.TabIndex = 8
        Me.CheckBoxIsolator.Text = "Incomer isolator"
        Me.CheckBoxIsolator.UseVisualStyleBackColor = True
        '
        'CheckBoxSPD
        '
        Me.CheckBoxSPD.AutoSize = True
        Me.CheckBoxSPD.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxSPD.Location = New System.Drawing.Point(22, 186)
        Me.CheckBoxSPD.Name = "CheckBoxSPD"
        Me.CheckBoxSPD.Size = New System.Drawing.Size(92, 19)
        Me.CheckBoxSPD.TabIndex = 9
        Me.CheckBoxSPD.Text = "Incomer SPD"
        Me.CheckBoxSPD.UseVisualStyleBackColor = True
        '
        'CheckBoxIncomerRCD
        '
        Me.CheckBoxIncomerRCD.AutoSize = True
        Me.CheckBoxIncomerRCD.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxIncomerRCD.Location = New System.Drawing.Point(22, 115)
        Me.CheckBoxIncomerRCD.Name = "CheckBoxIncomerRCD"
        Me.CheckBoxIncomerRCD.Size = New System.Drawing.Size(183, 19)
        Me.CheckBoxIncomerRCD.TabIndex = 7
        Me.CheckBoxIncomerRCD.Text = "Incomer earth fault protection"
        Me.CheckBoxIncomerRCD.UseVisualStyleBackColor = True
        '
        'CheckBoxIncomerOCPD
        '
        Me.CheckBoxIncomerOCPD.AutoSize = True
        Me.CheckBoxIncomerOCPD.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxIncomerOCPD.Location = New System.Drawing.Point(22, 90)
        Me.CheckBoxIncomerOCPD.Name = "CheckBoxIncomerOCPD"
        Me.CheckBoxIncomerOCPD.Size = New System.Drawing.Size(190, 19)
        Me.CheckBoxIncomerOCPD.TabIndex = 6
        Me.CheckBoxIncomerOCPD.Text = "Incomer overcurrent protection"
        Me.CheckBoxIncomerOCPD.UseVisualStyleBackColor = True
        '
        'CheckBoxRCD
        '
        Me.CheckBoxRCD.AutoSize = True
        Me.CheckBoxRCD.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxRCD.Location = New System.Drawing.Point(22, 57)
        Me.CheckBoxRCD.Name = "CheckBoxRCD"
        Me.CheckBoxRCD.Size = New System.Drawing.Size(174, 19)
        Me.CheckBoxRCD.TabIndex = 5
        Me.CheckBoxRCD.Text = "Circuit earth fault protection"
        Me.CheckBoxRCD.UseVisualStyleBackColor = True
        '
        'CheckBoxOCPD
        '
        Me.CheckBoxOCPD.AutoSize = True
        Me.CheckBoxOCPD.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxOCPD.Location = New System.Drawing.Point(22, 32)
        Me.CheckBoxOCPD.Name = "CheckBoxOCPD"
        Me.CheckBoxOCPD.Size = New System.Drawing.Size(181, 19)
        Me.CheckBoxOCPD.TabIndex = 4
        Me.CheckBoxOCPD.Text = "Circuit overcurrent protection"
        Me.CheckBoxOCPD.UseVisualStyleBackColor = True
        '
        'CheckBoxProtecticeDevices
        '
        Me.CheckBoxProtecticeDevices.AutoSize = True
        Me.CheckBoxProtecticeDevices.Checked = True
        Me.CheckBoxProtecticeDevices.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxProtecticeDevices.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxProtecticeDevices.Location = New System.Drawing.Point(258, 123)
        Me.CheckBoxProtecticeDevices.Name = "CheckBoxProtecticeDevices"
        Me.CheckBoxProtecticeDevices.Size = New System.Drawing.Size(63, 19)
        Me.CheckBoxProtecticeDevices.TabIndex = 3
        Me.CheckBoxProtecticeDevices.Text = "Include"
        Me.CheckBoxProtecticeDevices.UseVisualStyleBackColor = True
        '
        'PasteSpecialSettings
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(350, 405)
        Me.Controls.Add(Me.CheckBoxProtecticeDevices)
        Me.Controls.Add(Me.GroupBoxProtectiveDevices)
        Me.Controls.Add(Me.CheckBoxIncludeCable)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.GroupBoxCable)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PasteSpecialSettings"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Paste Special"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBoxCable.ResumeLayout(False)
        Me.GroupBoxCable.PerformLayout()
        Me.GroupBoxProtectiveDevices.ResumeLayout(False)
        Me.GroupBoxProtectiveDevices.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents GroupBoxCable As GroupBox
    Friend WithEvents CheckBoxCorrectionFactors As CheckBox
    Friend WithEvents CheckBoxLength As CheckBox
    Friend WithEvents CheckBoxIncludeCable As CheckBox
    Friend WithEvents GroupBoxProtectiveDevices As GroupBox
    Friend WithEvents CheckBoxProtecticeDevices As CheckBox
    Friend WithEvents CheckBoxIncomerRCD As CheckBox
    Friend WithEvents CheckBoxIncomerOCPD As CheckBox
    Friend WithEvents CheckBoxRCD As CheckBox
    Friend WithEvents CheckBoxOCPD As CheckBox
    Friend WithEvents CheckBoxSPD As CheckBox
    Friend WithEvents CheckBoxIsolator As CheckBox
End Class
