<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectSimilarLoadDensityName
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBoxSpaceName = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxType1 = New ElectricalOMCommon.TextBoxEx()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.CheckBoxSelectExtra = New System.Windows.Forms.CheckBox()
        Me.TextBoxType2 = New ElectricalOMCommon.TextBoxEx()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.CheckBoxAssignDensityTypes = New System.Windows.Forms.CheckBox()
        Me.TextBoxAssignType1 = New ElectricalOMCommon.TextBoxEx()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ButtonSeletc1 = New System.Windows.Forms.Button()
        Me.ButtonSelectExtra = New System.Windows.Forms.Button()
        Me.TextBoxAssignTypeExtra = New ElectricalOMCommon.TextBoxEx()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(277, 352)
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
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(122, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Space/Equipment name"
        '
        'TextBoxSpaceName
        '
        Me.TextBoxSpaceName.Location = New System.Drawing.Point(155, 25)
        Me.TextBoxSpaceName.Name = "TextBoxSpaceName"
        Me.TextBoxSpaceName.Size = New System.Drawing.Size(232, 20)
        Me.TextBoxSpaceName.TabIndex = 2
        '
        'TextBoxType1
        '
        Me.TextBoxType1.Location = New System.Drawing.Point(155, 64)
        Me.TextBoxType1.Name = "TextBoxType1"
        Me.TextBoxType1.Size = New System.Drawing.Size(232, 20)
        Me.TextBoxType1.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 67)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(90, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Load density type"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TextBoxType2)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.CheckBoxSelectExtra)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.TextBoxType1)
        Me.GroupBox1.Controls.Add(Me.TextBoxSpaceName)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 13)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(404, 177)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Find rows containing"
        '
        'CheckBoxSelectExtra
        '
        Me.CheckBoxSelectExtra.AutoSize = True
        Me.CheckBoxSelectExtra.Location = New System.Drawing.Point(14, 107)
        Me.CheckBoxSelectExtra.Name = "CheckBoxSelectExtra"
        Me.CheckBoxSelectExtra.Size = New System.Drawing.Size(141, 17)
        Me.CheckBoxSelectExtra.TabIndex = 5
        Me.CheckBoxSelectExtra.Text = "Select extra density type"
        Me.CheckBoxSelectExtra.UseVisualStyleBackColor = True
        '
        'TextBoxType2
        '
        Me.TextBoxType2.Location = New System.Drawing.Point(155, 142)
        Me.TextBoxType2.Name = "TextBoxType2"
        Me.TextBoxType2.Size = New System.Drawing.Size(232, 20)
        Me.TextBoxType2.TabIndex = 7
        Me.TextBoxType2.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(11, 145)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(116, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Load density type extra"
        Me.Label3.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.ButtonSelectExtra)
        Me.GroupBox2.Controls.Add(Me.TextBoxAssignTypeExtra)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.ButtonSeletc1)
        Me.GroupBox2.Controls.Add(Me.TextBoxAssignType1)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Location = New System.Drawing.Point(16, 239)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(404, 94)
        Me.GroupBox2.TabIndex = 6
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Assign density types"
        Me.GroupBox2.Visible = False
        '
        'CheckBoxAssignDensityTypes
        '
        Me.CheckBoxAssignDensityTypes.AutoSize = True
        Me.CheckBoxAssignDensityTypes.Location = New System.Drawing.Point(16, 203)
        Me.CheckBoxAssignDensityTypes.Name = "CheckBoxAssignDensityTypes"
        Me.CheckBoxAssignDensityTypes.Size = New System.Drawing.Size(121, 17)
        Me.CheckBoxAssignDensityTypes.TabIndex = 7
        Me.CheckBoxAssignDensityTypes.Text = "Assign density types"
        Me.CheckBoxAssignDensityTypes.UseVisualStyleBackColor = True
        '
        'TextBoxAssignType1
        '
        Me.TextBoxAssignType1.Location = New System.Drawing.Point(158, 29)
        Me.TextBoxAssignType1.Name = "TextBoxAssignType1"
        Me.TextBoxAssignType1.ReadOnly = True
        Me.TextBoxAssignType1.Size = New System.Drawing.Size(196, 20)
        Me.TextBoxAssignType1.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(14, 32)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(90, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Load density type"
        '
        'ButtonSeletc1
        '
        Me.ButtonSeletc1.DialogResult = System.Windows.Forms.DialogResult.None
        Me.ButtonSeletc1.Location = New System.Drawing.Point(360, 28)
        Me.ButtonSeletc1.Name = "ButtonSeletc1"
        Me.ButtonSeletc1.Size = New System.Drawing.Size(38, 23)
        Me.ButtonSeletc1.TabIndex = 7
        Me.ButtonSeletc1.Text = "..."
        '
        'ButtonSelectExtra
        '
        Me.ButtonSelectExtra.DialogResult = System.Windows.Forms.DialogResult.None
        Me.ButtonSelectExtra.Location = New System.Drawing.Point(360, 61)
        Me.ButtonSelectExtra.Name = "ButtonSelectExtra"
        Me.ButtonSelectExtra.Size = New System.Drawing.Size(38, 23)
        Me.ButtonSelectExtra.TabIndex = 10
        Me.ButtonSelectExtra.Text = "..."
        '
        'TextBoxAssignTypeExtra
        '
        Me.TextBoxAssignTypeExtra.Location = New System.Drawing.Point(158, 62)
        Me.TextBoxAssignTypeExtra.Name = "TextBoxAssignTypeExtra"
        Me.TextBoxAssignTypeExtra.ReadOnly = True
        Me.TextBoxAssignTypeExtra.Size = New System.Drawing.Size(196, 20)
        Me.TextBoxAssignTypeExtra.TabIndex = 9
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(14, 65)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(116, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Load density type extra"
        '
        'SelectSimilarLoadDensityName
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(435, 393)
        Me.Controls.Add(Me.CheckBoxAssignDensityTypes)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SelectSimilarLoadDensityName"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select Similar Load Density Name/Types"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label1 As Label
    Friend WithEvents TextBoxSpaceName As ElectricalOMCommon.TextBoxEx
    Friend WithEvents TextBoxType1 As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label2 As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents TextBoxType2 As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label3 As Label
    Friend WithEvents CheckBoxSelectExtra As CheckBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents ButtonSelectExtra As Button
    Friend WithEvents TextBoxAssignTypeExtra As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label5 As Label
    Friend WithEvents ButtonSeletc1 As Button
    Friend WithEvents TextBoxAssignType1 As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label4 As Label
    Friend WithEvents CheckBoxAssignDensityTypes As CheckBox
End Class
