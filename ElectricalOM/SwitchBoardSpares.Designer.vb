<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SwitchBoardSpares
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SwitchBoardSpares))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.CheckBoxRemoveExisting = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LabelExisting = New System.Windows.Forms.Label()
        Me.NumericUpDownNoScroll2 = New ElectricalOM.NumericUpDownNoScroll()
        Me.NumericUpDownNoScroll1 = New ElectricalOM.NumericUpDownNoScroll()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBoxExNo = New System.Windows.Forms.TextBox()
        Me.TextBoxExPer = New System.Windows.Forms.TextBox()
        Me.ComboBoxPhase = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.NumericUpDownNoScroll2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownNoScroll1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(57, 215)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(197, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(15, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(114, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.RadioButton1.Location = New System.Drawing.Point(12, 16)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(68, 19)
        Me.RadioButton1.TabIndex = 1
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Number"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.RadioButton2.Location = New System.Drawing.Point(12, 51)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(64, 19)
        Me.RadioButton2.TabIndex = 2
        Me.RadioButton2.Text = "Percent"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'CheckBoxRemoveExisting
        '
        Me.CheckBoxRemoveExisting.AutoSize = True
        Me.CheckBoxRemoveExisting.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxRemoveExisting.Location = New System.Drawing.Point(12, 163)
        Me.CheckBoxRemoveExisting.Name = "CheckBoxRemoveExisting"
        Me.CheckBoxRemoveExisting.Size = New System.Drawing.Size(146, 19)
        Me.CheckBoxRemoveExisting.TabIndex = 5
        Me.CheckBoxRemoveExisting.Text = "Remove existing spares"
        Me.CheckBoxRemoveExisting.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(4, 200)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(303, 2)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "."
        '
        'LabelExisting
        '
        Me.LabelExisting.AutoSize = True
        Me.LabelExisting.Location = New System.Drawing.Point(12, 90)
        Me.LabelExisting.Name = "LabelExisting"
        Me.LabelExisting.Size = New System.Drawing.Size(142, 15)
        Me.LabelExisting.TabIndex = 8
        Me.LabelExisting.Text = "Existing number of spares"
        '
        'NumericUpDownNoScroll2
        '
        Me.NumericUpDownNoScroll2.Enabled = False
        Me.NumericUpDownNoScroll2.Location = New System.Drawing.Point(176, 50)
        Me.NumericUpDownNoScroll2.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownNoScroll2.Name = "NumericUpDownNoScroll2"
        Me.NumericUpDownNoScroll2.Size = New System.Drawing.Size(63, 23)
        Me.NumericUpDownNoScroll2.TabIndex = 4
        Me.NumericUpDownNoScroll2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDownNoScroll2.Value = New Decimal(New Integer() {25, 0, 0, 0})
        '
        'NumericUpDownNoScroll1
        '
        Me.NumericUpDownNoScroll1.Location = New System.Drawing.Point(176, 16)
        Me.NumericUpDownNoScroll1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownNoScroll1.Name = "NumericUpDownNoScroll1"
        Me.NumericUpDownNoScroll1.Size = New System.Drawing.Size(63, 23)
        Me.NumericUpDownNoScroll1.TabIndex = 3
        Me.NumericUpDownNoScroll1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDownNoScroll1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 126)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(140, 15)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Existing spare percentage"
        '
        'TextBoxExNo
        '
        Me.TextBoxExNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxExNo.Location = New System.Drawing.Point(176, 87)
        Me.TextBoxExNo.Name = "TextBoxExNo"
        Me.TextBoxExNo.ReadOnly = True
        Me.TextBoxExNo.Size = New System.Drawing.Size(63, 23)
        Me.TextBoxExNo.TabIndex = 10
        '
        'TextBoxExPer
        '
        Me.TextBoxExPer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxExPer.Location = New System.Drawing.Point(176, 123)
        Me.TextBoxExPer.Name = "TextBoxExPer"
        Me.TextBoxExPer.ReadOnly = True
        Me.TextBoxExPer.Size = New System.Drawing.Size(63, 23)
        Me.TextBoxExPer.TabIndex = 11
        '
        'ComboBoxPhase
        '
        Me.ComboBoxPhase.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxPhase.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboBoxPhase.FormattingEnabled = True
        Me.ComboBoxPhase.Items.AddRange(New Object() {"1Ph", "3Ph"})
        Me.ComboBoxPhase.Location = New System.Drawing.Point(245, 15)
        Me.ComboBoxPhase.Name = "ComboBoxPhase"
        Me.ComboBoxPhase.Size = New System.Drawing.Size(56, 23)
        Me.ComboBoxPhase.TabIndex = 12
        '
        'SwitchBoardSpares
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(311, 256)
        Me.Controls.Add(Me.ComboBoxPhase)
        Me.Controls.Add(Me.TextBoxExPer)
        Me.Controls.Add(Me.TextBoxExNo)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.LabelExisting)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CheckBoxRemoveExisting)
        Me.Controls.Add(Me.NumericUpDownNoScroll2)
        Me.Controls.Add(Me.NumericUpDownNoScroll1)
        Me.Controls.Add(Me.RadioButton2)
        Me.Controls.Add(Me.RadioButton1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SwitchBoardSpares"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Add Switchboard spares"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.NumericUpDownNoScroll2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownNoScroll1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents RadioButton1 As RadioButton
    Friend WithEvents RadioButton2 As RadioButton
    Friend WithEvents NumericUpDownNoScroll1 As NumericUpDownNoScroll
    Friend WithEvents NumericUpDownNoScroll2 As NumericUpDownNoScroll
    Friend WithEvents CheckBoxRemoveExisting As CheckBox
    Friend WithEvents Label1 As Label
    Friend WithEvents LabelExisting As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents TextBoxExNo As TextBox
    Friend WithEvents TextBoxExPer As TextBox
    Friend WithEvents ComboBoxPhase As ComboBox
End Class
