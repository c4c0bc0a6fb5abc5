<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PDSetting
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PDSetting))
        Me.TextBoxSettingValue = New System.Windows.Forms.TextBox()
        Me.ComboBoxSettingCategory = New System.Windows.Forms.ComboBox()
        Me.TrackBarValues = New System.Windows.Forms.TrackBar()
        Me.LabelSetting = New System.Windows.Forms.Label()
        Me.CheckBoxI2t = New System.Windows.Forms.CheckBox()
        Me.NumericUpDownOverwriteIr = New System.Windows.Forms.NumericUpDown()
        Me.PictureBoxInfo = New System.Windows.Forms.PictureBox()
        CType(Me.TrackBarValues, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownOverwriteIr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TextBoxSettingValue
        '
        Me.TextBoxSettingValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxSettingValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxSettingValue.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxSettingValue.Location = New System.Drawing.Point(219, 25)
        Me.TextBoxSettingValue.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxSettingValue.Name = "TextBoxSettingValue"
        Me.TextBoxSettingValue.ReadOnly = True
        Me.TextBoxSettingValue.Size = New System.Drawing.Size(62, 22)
        Me.TextBoxSettingValue.TabIndex = 1
        Me.TextBoxSettingValue.TabStop = False
        Me.TextBoxSettingValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ComboBoxSettingCategory
        '
        Me.ComboBoxSettingCategory.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxSettingCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxSettingCategory.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboBoxSettingCategory.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBoxSettingCategory.FormattingEnabled = True
        Me.ComboBoxSettingCategory.Location = New System.Drawing.Point(4, 26)
        Me.ComboBoxSettingCategory.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxSettingCategory.Name = "ComboBoxSettingCategory"
        Me.ComboBoxSettingCategory.Size = New System.Drawing.Size(188, 21)
        Me.ComboBoxSettingCategory.TabIndex = 2
        Me.ComboBoxSettingCategory.TabStop = False
        '
        'TrackBarValues
        '
        Me.TrackBarValues.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TrackBarValues.AutoSize = False
        Me.TrackBarValues.LargeChange = 1
        Me.TrackBarValues.Location = New System.Drawing.Point(4, 56)
        Me.TrackBarValues.Margin = New System.Windows.Forms.Padding(4)
        Me.TrackBarValues.Name = "TrackBarValues"
        Me.TrackBarValues.Size = New System.Drawing.Size(188, 32)
        Me.TrackBarValues.TabIndex = 3
        Me.TrackBarValues.TabStop = False
        '
        'LabelSetting
        '
        Me.LabelSetting.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelSetting.BackColor = System.Drawing.Color.Gray
        Me.LabelSetting.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelSetting.ForeColor = System.Drawing.Color.White
        Me.LabelSetting.Location = New System.Drawing.Point(4, 2)
        Me.LabelSetting.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelSetting.Name = "LabelSetting"
        Me.LabelSetting.Size = New System.Drawing.Size(277, 21)
        Me.LabelSetting.TabIndex = 4
        Me.LabelSetting.Text = "Label1"
        Me.LabelSetting.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CheckBoxI2t
        '
        Me.CheckBoxI2t.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxI2t.AutoSize = True
        Me.CheckBoxI2t.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxI2t.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxI2t.Location = New System.Drawing.Point(234, 51)
        Me.CheckBoxI2t.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckBoxI2t.Name = "CheckBoxI2t"
        Me.CheckBoxI2t.Size = New System.Drawing.Size(38, 17)
        Me.CheckBoxI2t.TabIndex = 5
        Me.CheckBoxI2t.TabStop = False
        Me.CheckBoxI2t.Text = "I² t"
        Me.CheckBoxI2t.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.CheckBoxI2t.UseVisualStyleBackColor = True
        Me.CheckBoxI2t.Visible = False
        '
        'NumericUpDownOverwriteIr
        '
        Me.NumericUpDownOverwriteIr.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NumericUpDownOverwriteIr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDownOverwriteIr.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumericUpDownOverwriteIr.Location = New System.Drawing.Point(219, 73)
        Me.NumericUpDownOverwriteIr.Margin = New System.Windows.Forms.Padding(4)
        Me.NumericUpDownOverwriteIr.Name = "NumericUpDownOverwriteIr"
        Me.NumericUpDownOverwriteIr.Size = New System.Drawing.Size(62, 22)
        Me.NumericUpDownOverwriteIr.TabIndex = 6
        Me.NumericUpDownOverwriteIr.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDownOverwriteIr.Visible = False
        '
        'PictureBoxInfo
        '
        Me.PictureBoxInfo.BackColor = System.Drawing.Color.Gray
        Me.PictureBoxInfo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBoxInfo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxInfo.Image = CType(resources.GetObject("PictureBoxInfo.Image"), System.Drawing.Image)
        Me.PictureBoxInfo.Location = New System.Drawing.Point(7, 4)
        Me.PictureBoxInfo.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBoxInfo.Name = "PictureBoxInfo"
        Me.PictureBoxInfo.Size = New System.Drawing.Size(16, 16)
        Me.PictureBoxInfo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBoxInfo.TabIndex = 7
        Me.PictureBoxInfo.TabStop = False
        '
        'PDSetting
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.PictureBoxInfo)
        Me.Controls.Add(Me.NumericUpDownOverwriteIr)
        Me.Controls.Add(Me.LabelSetting)
        Me.Controls.Add(Me.TrackBarValues)
        Me.Controls.Add(Me.ComboBoxSettingCategory)
        Me.Controls.Add(Me.TextBoxSettingValue)
        Me.Controls.Add(Me.CheckBoxI2t)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "PDSetting"
        Me.Size = New System.Drawing.Size(285, 100)
        CType(Me.TrackBarValues, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownOverwriteIr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TextBoxSettingValue As TextBox
    Friend WithEvents ComboBoxSettingCategory As ComboBox
    Friend WithEvents TrackBarValues As TrackBar
    Friend WithEvents LabelSetting As Label
    Public WithEvents CheckBoxI2t As CheckBox
    Friend WithEvents PictureBoxInfo As PictureBox
    Public WithEvents NumericUpDownOverwriteIr As NumericUpDown
End Class
