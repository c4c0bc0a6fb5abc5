<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UocMaxCalculator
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UocMaxCalculator))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.RadioButtonWithout = New System.Windows.Forms.RadioButton()
        Me.RadioButtonWith = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LabelUocMax_NoInfo = New System.Windows.Forms.Label()
        Me.PanelWithout = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PanelWith = New System.Windows.Forms.Panel()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.TextBoxTmin = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.RadioButtonmV = New System.Windows.Forms.RadioButton()
        Me.RadioButtonPer = New System.Windows.Forms.RadioButton()
        Me.TextBoxaUoc = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.LabelCalcWith = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.PanelWithout.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelWith.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(93, 278)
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
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.Popup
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
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Cancel_Button.Location = New System.Drawing.Point(89, 3)
        Me.Cancel_Button.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(77, 27)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'RadioButtonWithout
        '
        Me.RadioButtonWithout.AutoSize = True
        Me.RadioButtonWithout.Location = New System.Drawing.Point(12, 17)
        Me.RadioButtonWithout.Name = "RadioButtonWithout"
        Me.RadioButtonWithout.Size = New System.Drawing.Size(228, 19)
        Me.RadioButtonWithout.TabIndex = 1
        Me.RadioButtonWithout.TabStop = True
        Me.RadioButtonWithout.Text = " Without site min. temp or temp coeff."
        Me.RadioButtonWithout.UseVisualStyleBackColor = True
        '
        'RadioButtonWith
        '
        Me.RadioButtonWith.AutoSize = True
        Me.RadioButtonWith.Location = New System.Drawing.Point(12, 86)
        Me.RadioButtonWith.Name = "RadioButtonWith"
        Me.RadioButtonWith.Size = New System.Drawing.Size(311, 19)
        Me.RadioButtonWith.TabIndex = 2
        Me.RadioButtonWith.TabStop = True
        Me.RadioButtonWith.Text = "With site min. temp and temp coeff. (IEC 60364-7-712)"
        Me.RadioButtonWith.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(84, 236)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(158, 15)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Uoc_MAX = Ku x Uoc_STC  ="
        '
        'LabelUocMax_NoInfo
        '
        Me.LabelUocMax_NoInfo.AutoSize = True
        Me.LabelUocMax_NoInfo.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelUocMax_NoInfo.Location = New System.Drawing.Point(239, 236)
        Me.LabelUocMax_NoInfo.Name = "LabelUocMax_NoInfo"
        Me.LabelUocMax_NoInfo.Size = New System.Drawing.Size(10, 15)
        Me.LabelUocMax_NoInfo.TabIndex = 4
        Me.LabelUocMax_NoInfo.Text = "."
        '
        'PanelWithout
        '
        Me.PanelWithout.Controls.Add(Me.PictureBox1)
        Me.PanelWithout.Controls.Add(Me.Label2)
        Me.PanelWithout.Location = New System.Drawing.Point(25, 38)
        Me.PanelWithout.Name = "PanelWithout"
        Me.PanelWithout.Size = New System.Drawing.Size(314, 36)
        Me.PanelWithout.TabIndex = 5
        '
        'PictureBox1
        '
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(74, 10)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 5
        Me.PictureBox1.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 15)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Ku = 1.2"
        '
        'PanelWith
        '
        Me.PanelWith.Controls.Add(Me.LabelCalcWith)
        Me.PanelWith.Controls.Add(Me.PictureBox3)
        Me.PanelWith.Controls.Add(Me.PictureBox2)
        Me.PanelWith.Controls.Add(Me.TextBoxTmin)
        Me.PanelWith.Controls.Add(Me.Label6)
        Me.PanelWith.Controls.Add(Me.RadioButtonmV)
        Me.PanelWith.Controls.Add(Me.RadioButtonPer)
        Me.PanelWith.Controls.Add(Me.TextBoxaUoc)
        Me.PanelWith.Controls.Add(Me.Label5)
        Me.PanelWith.Controls.Add(Me.Label3)
        Me.PanelWith.Location = New System.Drawing.Point(24, 111)
        Me.PanelWith.Name = "PanelWith"
        Me.PanelWith.Size = New System.Drawing.Size(315, 103)
        Me.PanelWith.TabIndex = 6
        '
        'PictureBox3
        '
        Me.PictureBox3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(144, 45)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabIndex = 16
        Me.PictureBox3.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(286, 16)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 15
        Me.PictureBox2.TabStop = False
        '
        'TextBoxTmin
        '
        Me.TextBoxTmin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxTmin.Location = New System.Drawing.Point(52, 41)
        Me.TextBoxTmin.Name = "TextBoxTmin"
        Me.TextBoxTmin.Size = New System.Drawing.Size(73, 23)
        Me.TextBoxTmin.TabIndex = 14
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 44)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(34, 15)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "Tmin"
        '
        'RadioButtonmV
        '
        Me.RadioButtonmV.AutoSize = True
        Me.RadioButtonmV.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.RadioButtonmV.Location = New System.Drawing.Point(210, 14)
        Me.RadioButtonmV.Name = "RadioButtonmV"
        Me.RadioButtonmV.Size = New System.Drawing.Size(60, 19)
        Me.RadioButtonmV.TabIndex = 12
        Me.RadioButtonmV.TabStop = True
        Me.RadioButtonmV.Text = "mV/°C"
        Me.RadioButtonmV.UseVisualStyleBackColor = True
        '
        'RadioButtonPer
        '
        Me.RadioButtonPer.AutoSize = True
        Me.RadioButtonPer.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.RadioButtonPer.Location = New System.Drawing.Point(144, 14)
        Me.RadioButtonPer.Name = "RadioButtonPer"
        Me.RadioButtonPer.Size = New System.Drawing.Size(52, 19)
        Me.RadioButtonPer.TabIndex = 11
        Me.RadioButtonPer.TabStop = True
        Me.RadioButtonPer.Text = "%/°C"
        Me.RadioButtonPer.UseVisualStyleBackColor = True
        '
        'TextBoxaUoc
        '
        Me.TextBoxaUoc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxaUoc.Location = New System.Drawing.Point(52, 12)
        Me.TextBoxaUoc.Name = "TextBoxaUoc"
        Me.TextBoxaUoc.Size = New System.Drawing.Size(73, 23)
        Me.TextBoxaUoc.TabIndex = 9
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 15)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(35, 15)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "αUoc"
        '
        'LabelCalcWith
        '
        Me.LabelCalcWith.AutoSize = True
        Me.LabelCalcWith.Location = New System.Drawing.Point(204, 78)
        Me.LabelCalcWith.Name = "LabelCalcWith"
        Me.LabelCalcWith.Size = New System.Drawing.Size(10, 15)
        Me.LabelCalcWith.TabIndex = 6
        Me.LabelCalcWith.Text = "."
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 78)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(197, 15)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Ku = 1 + (αUoc / 100)x(Tmin  - 25) ="
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(12, 224)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(333, 2)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = " "
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Location = New System.Drawing.Point(12, 262)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(333, 2)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = " "
        '
        'UocMaxCalculator
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(357, 323)
        Me.Controls.Add(Me.LabelUocMax_NoInfo)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.PanelWith)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.RadioButtonWith)
        Me.Controls.Add(Me.RadioButtonWithout)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.PanelWithout)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "UocMaxCalculator"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Uoc_MAX"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.PanelWithout.ResumeLayout(False)
        Me.PanelWithout.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelWith.ResumeLayout(False)
        Me.PanelWith.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents RadioButtonWithout As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonWith As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LabelUocMax_NoInfo As System.Windows.Forms.Label
    Friend WithEvents PanelWithout As System.Windows.Forms.Panel
    Friend WithEvents PanelWith As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents LabelCalcWith As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBoxaUoc As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents TextBoxTmin As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents RadioButtonmV As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonPer As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As Label
    Friend WithEvents Label7 As Label
End Class
