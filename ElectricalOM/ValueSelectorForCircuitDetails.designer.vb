<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ValueSelectorForCircuitDetails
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ValueSelectorForCircuitDetails))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.TextBoxValue = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.CheckBoxSameAmps = New System.Windows.Forms.CheckBox
        Me.ComboBoxValue = New System.Windows.Forms.ComboBox
        Me.ComboBoxCPCSelection = New System.Windows.Forms.ComboBox
        Me.ComboBoxLengthFireShortCuts = New System.Windows.Forms.ComboBox
        Me.PictureBoxInfo = New System.Windows.Forms.PictureBox
        Me.ComboBoxParallel = New System.Windows.Forms.ComboBox
        Me.ButtonFt_m = New System.Windows.Forms.Button
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.PictureBoxInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(37, 118)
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
        Me.OK_Button.TabIndex = 10
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 11
        Me.Cancel_Button.Text = "Cancel"
        '
        'TextBoxValue
        '
        Me.TextBoxValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxValue.Location = New System.Drawing.Point(41, 37)
        Me.TextBoxValue.Name = "TextBoxValue"
        Me.TextBoxValue.Size = New System.Drawing.Size(142, 23)
        Me.TextBoxValue.TabIndex = 0
        Me.TextBoxValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(198, 31)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Label1"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CheckBoxSameAmps
        '
        Me.CheckBoxSameAmps.AutoSize = True
        Me.CheckBoxSameAmps.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxSameAmps.Location = New System.Drawing.Point(41, 87)
        Me.CheckBoxSameAmps.Name = "CheckBoxSameAmps"
        Me.CheckBoxSameAmps.Size = New System.Drawing.Size(115, 19)
        Me.CheckBoxSameAmps.TabIndex = 3
        Me.CheckBoxSameAmps.Text = "Keep same Amps"
        Me.CheckBoxSameAmps.UseVisualStyleBackColor = True
        '
        'ComboBoxValue
        '
        Me.ComboBoxValue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxValue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBoxValue.FormattingEnabled = True
        Me.ComboBoxValue.Location = New System.Drawing.Point(41, 37)
        Me.ComboBoxValue.Name = "ComboBoxValue"
        Me.ComboBoxValue.Size = New System.Drawing.Size(143, 23)
        Me.ComboBoxValue.TabIndex = 0
        Me.ComboBoxValue.Visible = False
        '
        'ComboBoxCPCSelection
        '
        Me.ComboBoxCPCSelection.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxCPCSelection.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBoxCPCSelection.FormattingEnabled = True
        Me.ComboBoxCPCSelection.Items.AddRange(New Object() {"Selection", "Table 54.7", "100% of Ph", "50% of Ph", "25% of Ph"})
        Me.ComboBoxCPCSelection.Location = New System.Drawing.Point(41, 61)
        Me.ComboBoxCPCSelection.Name = "ComboBoxCPCSelection"
        Me.ComboBoxCPCSelection.Size = New System.Drawing.Size(143, 23)
        Me.ComboBoxCPCSelection.TabIndex = 4
        Me.ComboBoxCPCSelection.Visible = False
        '
        'ComboBoxLengthFireShortCuts
        '
        Me.ComboBoxLengthFireShortCuts.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxLengthFireShortCuts.FormattingEnabled = True
        Me.ComboBoxLengthFireShortCuts.Items.AddRange(New Object() {"Quick selection:", "5% of total length", "10% of total length", "15% of total length", "20% of total length", "25% of total length", "30% of total length", "35% of total length", "40% of total length", "45% of total length", "50% of total length", "55% of total length", "60% of total length", "65% of total length", "70% of total length", "75% of total length", "80% of total length", "85% of total length", "90% of total length", "95% of total length", "100% of total length"})
        Me.ComboBoxLengthFireShortCuts.Location = New System.Drawing.Point(41, 61)
        Me.ComboBoxLengthFireShortCuts.Name = "ComboBoxLengthFireShortCuts"
        Me.ComboBoxLengthFireShortCuts.Size = New System.Drawing.Size(143, 23)
        Me.ComboBoxLengthFireShortCuts.TabIndex = 5
        Me.ComboBoxLengthFireShortCuts.Visible = False
        '
        'PictureBoxInfo
        '
        Me.PictureBoxInfo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBoxInfo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxInfo.Image = CType(resources.GetObject("PictureBoxInfo.Image"), System.Drawing.Image)
        Me.PictureBoxInfo.Location = New System.Drawing.Point(190, 38)
        Me.PictureBoxInfo.Name = "PictureBoxInfo"
        Me.PictureBoxInfo.Size = New System.Drawing.Size(20, 20)
        Me.PictureBoxInfo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBoxInfo.TabIndex = 132
        Me.PictureBoxInfo.TabStop = False
        Me.PictureBoxInfo.Visible = False
        '
        'ComboBoxParallel
        '
        Me.ComboBoxParallel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxParallel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBoxParallel.FormattingEnabled = True
        Me.ComboBoxParallel.Location = New System.Drawing.Point(125, 85)
        Me.ComboBoxParallel.Name = "ComboBoxParallel"
        Me.ComboBoxParallel.Size = New System.Drawing.Size(59, 23)
        Me.ComboBoxParallel.TabIndex = 133
        Me.ComboBoxParallel.Visible = False
        '
        'ButtonFt_m
        '
        Me.ButtonFt_m.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonFt_m.Location = New System.Drawing.Point(5, 38)
        Me.ButtonFt_m.Name = "ButtonFt_m"
        Me.ButtonFt_m.Size = New System.Drawing.Size(30, 23)
        Me.ButtonFt_m.TabIndex = 134
        Me.ButtonFt_m.Text = "ft"
        Me.ButtonFt_m.Visible = False
        '
        'ValueSelectorForCircuitDetails
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(220, 150)
        Me.Controls.Add(Me.ButtonFt_m)
        Me.Controls.Add(Me.PictureBoxInfo)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.ComboBoxValue)
        Me.Controls.Add(Me.TextBoxValue)
        Me.Controls.Add(Me.ComboBoxCPCSelection)
        Me.Controls.Add(Me.ComboBoxLengthFireShortCuts)
        Me.Controls.Add(Me.ComboBoxParallel)
        Me.Controls.Add(Me.CheckBoxSameAmps)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ValueSelectorForCircuitDetails"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Value"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.PictureBoxInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents TextBoxValue As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxSameAmps As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBoxValue As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxCPCSelection As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxLengthFireShortCuts As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBoxInfo As System.Windows.Forms.PictureBox
    Friend WithEvents ComboBoxParallel As System.Windows.Forms.ComboBox
    Friend WithEvents ButtonFt_m As System.Windows.Forms.Button
End Class
