<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ArcFlashCapacitorCalculationsDialog
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBoxVrms = New ElectricalOMCommon.TextBoxEx()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBoxkVAR = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxVp = New ElectricalOMCommon.TextBoxEx()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBoxC = New ElectricalOMCommon.TextBoxEx()
        Me.CheckBoxOvewrite = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.LabelArc = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TextBoxArc = New ElectricalOMCommon.TextBoxEx()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TextBoxRl = New ElectricalOMCommon.TextBoxEx()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBoxRe = New ElectricalOMCommon.TextBoxEx()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBoxE = New ElectricalOMCommon.TextBoxEx()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.CheckBoxReport = New System.Windows.Forms.CheckBox()
        Me.CheckBoxContr = New System.Windows.Forms.CheckBox()
        Me.TextBoxDesc = New ElectricalOMCommon.TextBoxEx()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(192, 409)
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
        Me.Label1.Location = New System.Drawing.Point(12, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 15)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "PFC unit"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 42)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(117, 15)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "C - Total capacitance"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.TextBoxVrms)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.CheckBoxOvewrite)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.TextBoxkVAR)
        Me.GroupBox1.Controls.Add(Me.TextBoxVp)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.TextBoxC)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 58)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(508, 113)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Calculation parameters               "
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(375, 71)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(32, 15)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Peak"
        '
        'TextBoxVrms
        '
        Me.TextBoxVrms.Location = New System.Drawing.Point(197, 68)
        Me.TextBoxVrms.Name = "TextBoxVrms"
        Me.TextBoxVrms.ReadOnly = True
        Me.TextBoxVrms.Size = New System.Drawing.Size(74, 23)
        Me.TextBoxVrms.TabIndex = 13
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(162, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 15)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "kVar"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(168, 71)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(27, 15)
        Me.Label10.TabIndex = 10
        Me.Label10.Text = "rms"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(309, 45)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(99, 15)
        Me.Label9.TabIndex = 9
        Me.Label9.Text = "μF (micro Farads)"
        '
        'TextBoxkVAR
        '
        Me.TextBoxkVAR.Location = New System.Drawing.Point(197, 42)
        Me.TextBoxkVAR.Name = "TextBoxkVAR"
        Me.TextBoxkVAR.ReadOnly = True
        Me.TextBoxkVAR.Size = New System.Drawing.Size(74, 23)
        Me.TextBoxkVAR.TabIndex = 6
        '
        'TextBoxVp
        '
        Me.TextBoxVp.Location = New System.Drawing.Point(413, 68)
        Me.TextBoxVp.Name = "TextBoxVp"
        Me.TextBoxVp.ReadOnly = True
        Me.TextBoxVp.Size = New System.Drawing.Size(74, 23)
        Me.TextBoxVp.TabIndex = 8
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 71)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(46, 15)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Voltage"
        '
        'TextBoxC
        '
        Me.TextBoxC.Location = New System.Drawing.Point(413, 42)
        Me.TextBoxC.Name = "TextBoxC"
        Me.TextBoxC.ReadOnly = True
        Me.TextBoxC.Size = New System.Drawing.Size(74, 23)
        Me.TextBoxC.TabIndex = 6
        '
        'CheckBoxOvewrite
        '
        Me.CheckBoxOvewrite.AutoSize = True
        Me.CheckBoxOvewrite.Location = New System.Drawing.Point(152, 0)
        Me.CheckBoxOvewrite.Name = "CheckBoxOvewrite"
        Me.CheckBoxOvewrite.Size = New System.Drawing.Size(77, 19)
        Me.CheckBoxOvewrite.TabIndex = 8
        Me.CheckBoxOvewrite.Text = "Overwrite"
        Me.CheckBoxOvewrite.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.LabelArc)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.TextBoxArc)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.TextBoxRl)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.TextBoxRe)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.TextBoxE)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Location = New System.Drawing.Point(15, 189)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(508, 146)
        Me.GroupBox2.TabIndex = 9
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Results"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(309, 112)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(48, 15)
        Me.Label14.TabIndex = 18
        Me.Label14.Text = "cal/cm²"
        '
        'LabelArc
        '
        Me.LabelArc.AutoSize = True
        Me.LabelArc.Location = New System.Drawing.Point(6, 112)
        Me.LabelArc.Name = "LabelArc"
        Me.LabelArc.Size = New System.Drawing.Size(64, 15)
        Me.LabelArc.TabIndex = 13
        Me.LabelArc.Text = "Arc Energy"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(309, 86)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(111, 15)
        Me.Label13.TabIndex = 17
        Me.Label13.Text = "cm (1% probability)"
        '
        'TextBoxArc
        '
        Me.TextBoxArc.Location = New System.Drawing.Point(228, 109)
        Me.TextBoxArc.Name = "TextBoxArc"
        Me.TextBoxArc.ReadOnly = True
        Me.TextBoxArc.Size = New System.Drawing.Size(74, 23)
        Me.TextBoxArc.TabIndex = 12
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(309, 60)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(111, 15)
        Me.Label12.TabIndex = 16
        Me.Label12.Text = "cm (1% probability)"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(309, 34)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(39, 15)
        Me.Label11.TabIndex = 15
        Me.Label11.Text = "Joules"
        '
        'TextBoxRl
        '
        Me.TextBoxRl.Location = New System.Drawing.Point(228, 83)
        Me.TextBoxRl.Name = "TextBoxRl"
        Me.TextBoxRl.ReadOnly = True
        Me.TextBoxRl.Size = New System.Drawing.Size(74, 23)
        Me.TextBoxRl.TabIndex = 14
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 82)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(160, 15)
        Me.Label8.TabIndex = 13
        Me.Label8.Text = "R_l - Lung collapse boundary"
        '
        'TextBoxRe
        '
        Me.TextBoxRe.Location = New System.Drawing.Point(228, 57)
        Me.TextBoxRe.Name = "TextBoxRe"
        Me.TextBoxRe.ReadOnly = True
        Me.TextBoxRe.Size = New System.Drawing.Size(74, 23)
        Me.TextBoxRe.TabIndex = 12
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 56)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(180, 15)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "R_e - Ear drum rupture boundary"
        '
        'TextBoxE
        '
        Me.TextBoxE.Location = New System.Drawing.Point(228, 31)
        Me.TextBoxE.Name = "TextBoxE"
        Me.TextBoxE.ReadOnly = True
        Me.TextBoxE.Size = New System.Drawing.Size(74, 23)
        Me.TextBoxE.TabIndex = 10
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 34)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(154, 15)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "E - Capacitive energy stored"
        '
        'CheckBoxReport
        '
        Me.CheckBoxReport.AutoSize = True
        Me.CheckBoxReport.Location = New System.Drawing.Point(15, 357)
        Me.CheckBoxReport.Name = "CheckBoxReport"
        Me.CheckBoxReport.Size = New System.Drawing.Size(113, 19)
        Me.CheckBoxReport.TabIndex = 10
        Me.CheckBoxReport.Text = "Include in report"
        Me.CheckBoxReport.UseVisualStyleBackColor = True
        '
        'CheckBoxContr
        '
        Me.CheckBoxContr.AutoSize = True
        Me.CheckBoxContr.Location = New System.Drawing.Point(144, 357)
        Me.CheckBoxContr.Name = "CheckBoxContr"
        Me.CheckBoxContr.Size = New System.Drawing.Size(148, 19)
        Me.CheckBoxContr.TabIndex = 11
        Me.CheckBoxContr.Text = "Contribute to Arc Flash"
        Me.CheckBoxContr.UseVisualStyleBackColor = True
        '
        'TextBoxDesc
        '
        Me.TextBoxDesc.Location = New System.Drawing.Point(77, 19)
        Me.TextBoxDesc.Name = "TextBoxDesc"
        Me.TextBoxDesc.ReadOnly = True
        Me.TextBoxDesc.Size = New System.Drawing.Size(446, 23)
        Me.TextBoxDesc.TabIndex = 2
        '
        'ArcFlashCapacitorCalculationsDialog
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(535, 450)
        Me.Controls.Add(Me.CheckBoxContr)
        Me.Controls.Add(Me.CheckBoxReport)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.TextBoxDesc)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ArcFlashCapacitorCalculationsDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Capacitor Calculations"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents TextBoxDesc As ElectricalOMCommon.TextBoxEx
    Friend WithEvents TextBoxkVAR As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label3 As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents CheckBoxOvewrite As CheckBox
    Friend WithEvents TextBoxC As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label10 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents TextBoxVp As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label5 As Label
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents Label13 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents TextBoxRl As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label8 As Label
    Friend WithEvents TextBoxRe As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label6 As Label
    Friend WithEvents TextBoxE As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label7 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents TextBoxVrms As ElectricalOMCommon.TextBoxEx
    Friend WithEvents CheckBoxReport As CheckBox
    Friend WithEvents CheckBoxContr As CheckBox
    Friend WithEvents LabelArc As Label
    Friend WithEvents TextBoxArc As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label14 As Label
End Class
