<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectSimilarOptions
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.CheckBoxSameCircuit = New System.Windows.Forms.CheckBox
        Me.CheckBoxSamePage = New System.Windows.Forms.CheckBox
        Me.CheckBoxSameItemCode = New System.Windows.Forms.CheckBox
        Me.CheckBoxGroupCode = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.CheckBoxWiringCode = New System.Windows.Forms.CheckBox
        Me.ComboBoxGroups = New System.Windows.Forms.ComboBox
        Me.TableLayoutPanel1.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(66, 152)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'CheckBoxSameCircuit
        '
        Me.CheckBoxSameCircuit.AutoSize = True
        Me.CheckBoxSameCircuit.Location = New System.Drawing.Point(14, 9)
        Me.CheckBoxSameCircuit.Name = "CheckBoxSameCircuit"
        Me.CheckBoxSameCircuit.Size = New System.Drawing.Size(85, 17)
        Me.CheckBoxSameCircuit.TabIndex = 1
        Me.CheckBoxSameCircuit.Text = "Same Circuit"
        Me.CheckBoxSameCircuit.UseVisualStyleBackColor = True
        '
        'CheckBoxSamePage
        '
        Me.CheckBoxSamePage.AutoSize = True
        Me.CheckBoxSamePage.Location = New System.Drawing.Point(14, 33)
        Me.CheckBoxSamePage.Name = "CheckBoxSamePage"
        Me.CheckBoxSamePage.Size = New System.Drawing.Size(82, 17)
        Me.CheckBoxSamePage.TabIndex = 2
        Me.CheckBoxSamePage.Text = "Same Layer"
        Me.CheckBoxSamePage.UseVisualStyleBackColor = True
        '
        'CheckBoxSameItemCode
        '
        Me.CheckBoxSameItemCode.AutoSize = True
        Me.CheckBoxSameItemCode.Location = New System.Drawing.Point(14, 90)
        Me.CheckBoxSameItemCode.Name = "CheckBoxSameItemCode"
        Me.CheckBoxSameItemCode.Size = New System.Drawing.Size(109, 17)
        Me.CheckBoxSameItemCode.TabIndex = 4
        Me.CheckBoxSameItemCode.Text = "Same Item Codes"
        Me.CheckBoxSameItemCode.UseVisualStyleBackColor = True
        '
        'CheckBoxGroupCode
        '
        Me.CheckBoxGroupCode.AutoSize = True
        Me.CheckBoxGroupCode.Location = New System.Drawing.Point(14, 66)
        Me.CheckBoxGroupCode.Name = "CheckBoxGroupCode"
        Me.CheckBoxGroupCode.Size = New System.Drawing.Size(113, 17)
        Me.CheckBoxGroupCode.TabIndex = 3
        Me.CheckBoxGroupCode.Text = "Same Group Code"
        Me.CheckBoxGroupCode.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(19, 138)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(229, 2)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "   "
        '
        'CheckBoxWiringCode
        '
        Me.CheckBoxWiringCode.AutoSize = True
        Me.CheckBoxWiringCode.Location = New System.Drawing.Point(14, 115)
        Me.CheckBoxWiringCode.Name = "CheckBoxWiringCode"
        Me.CheckBoxWiringCode.Size = New System.Drawing.Size(119, 17)
        Me.CheckBoxWiringCode.TabIndex = 6
        Me.CheckBoxWiringCode.Text = "Same Wiring Codes"
        Me.CheckBoxWiringCode.UseVisualStyleBackColor = True
        '
        'ComboBoxGroups
        '
        Me.ComboBoxGroups.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxGroups.DropDownWidth = 200
        Me.ComboBoxGroups.FormattingEnabled = True
        Me.ComboBoxGroups.Location = New System.Drawing.Point(133, 64)
        Me.ComboBoxGroups.Name = "ComboBoxGroups"
        Me.ComboBoxGroups.Size = New System.Drawing.Size(121, 21)
        Me.ComboBoxGroups.TabIndex = 7
        Me.ComboBoxGroups.Visible = False
        '
        'SelectSimilarOptions
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(262, 187)
        Me.Controls.Add(Me.ComboBoxGroups)
        Me.Controls.Add(Me.CheckBoxWiringCode)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CheckBoxSameItemCode)
        Me.Controls.Add(Me.CheckBoxSamePage)
        Me.Controls.Add(Me.CheckBoxSameCircuit)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.CheckBoxGroupCode)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SelectSimilarOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select Similar Options"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents CheckBoxSameCircuit As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxSamePage As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxSameItemCode As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxGroupCode As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxWiringCode As CheckBox
    Friend WithEvents ComboBoxGroups As ComboBox
End Class
