<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BS7909_G1_Part4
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BS7909_G1_Part4))
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        Me.DateG1Declaration = New DevExpress.XtraEditors.DateEdit()
        Me.cbUse_Signature = New System.Windows.Forms.CheckBox()
        Me.picSigned = New System.Windows.Forms.PictureBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtRensponsibility = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtOnBehalf = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtCompany = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        CType(Me.DateG1Declaration.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateG1Declaration.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSigned, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupControl1
        '
        Me.GroupControl1.Controls.Add(Me.DateG1Declaration)
        Me.GroupControl1.Controls.Add(Me.cbUse_Signature)
        Me.GroupControl1.Controls.Add(Me.picSigned)
        Me.GroupControl1.Controls.Add(Me.Label7)
        Me.GroupControl1.Controls.Add(Me.Label6)
        Me.GroupControl1.Controls.Add(Me.txtRensponsibility)
        Me.GroupControl1.Controls.Add(Me.Label5)
        Me.GroupControl1.Controls.Add(Me.txtOnBehalf)
        Me.GroupControl1.Controls.Add(Me.Label4)
        Me.GroupControl1.Controls.Add(Me.txtName)
        Me.GroupControl1.Controls.Add(Me.Label3)
        Me.GroupControl1.Controls.Add(Me.txtCompany)
        Me.GroupControl1.Controls.Add(Me.Label2)
        Me.GroupControl1.Controls.Add(Me.Label1)
        Me.GroupControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupControl1.Location = New System.Drawing.Point(0, 0)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(853, 187)
        Me.GroupControl1.TabIndex = 0
        Me.GroupControl1.Text = " PART 4: DECLARATION"
        '
        'DateG1Declaration
        '
        Me.DateG1Declaration.EditValue = Nothing
        Me.DateG1Declaration.Location = New System.Drawing.Point(747, 156)
        Me.DateG1Declaration.Name = "DateG1Declaration"
        Me.DateG1Declaration.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DateG1Declaration.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DateG1Declaration.Size = New System.Drawing.Size(87, 20)
        Me.DateG1Declaration.TabIndex = 14
        '
        'cbUse_Signature
        '
        Me.cbUse_Signature.AutoSize = True
        Me.cbUse_Signature.Location = New System.Drawing.Point(93, 131)
        Me.cbUse_Signature.Name = "cbUse_Signature"
        Me.cbUse_Signature.Size = New System.Drawing.Size(44, 17)
        Me.cbUse_Signature.TabIndex = 13
        Me.cbUse_Signature.Text = "Use"
        Me.cbUse_Signature.UseVisualStyleBackColor = True
        '
        'picSigned
        '
        Me.picSigned.BackColor = System.Drawing.Color.White
        Me.picSigned.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picSigned.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picSigned.Location = New System.Drawing.Point(143, 104)
        Me.picSigned.Name = "picSigned"
        Me.picSigned.Size = New System.Drawing.Size(228, 63)
        Me.picSigned.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picSigned.TabIndex = 12
        Me.picSigned.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(95, 104)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(48, 13)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Signed:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(707, 159)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(37, 13)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Date:"
        '
        'txtRensponsibility
        '
        Me.txtRensponsibility.Location = New System.Drawing.Point(619, 129)
        Me.txtRensponsibility.Name = "txtRensponsibility"
        Me.txtRensponsibility.Size = New System.Drawing.Size(215, 21)
        Me.txtRensponsibility.TabIndex = 8
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(478, 129)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(139, 13)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Responsibilty on event:"
        '
        'txtOnBehalf
        '
        Me.txtOnBehalf.Location = New System.Drawing.Point(619, 101)
        Me.txtOnBehalf.Name = "txtOnBehalf"
        Me.txtOnBehalf.Size = New System.Drawing.Size(215, 21)
        Me.txtOnBehalf.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(494, 101)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(121, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "For and on behalf of:"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(619, 77)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(215, 21)
        Me.txtName.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(571, 77)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(42, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Name:"
        '
        'txtCompany
        '
        Me.txtCompany.Location = New System.Drawing.Point(143, 77)
        Me.txtCompany.Name = "txtCompany"
        Me.txtCompany.Size = New System.Drawing.Size(228, 21)
        Me.txtCompany.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(5, 77)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(135, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Company / Trading As:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(799, 26)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = resources.GetString("Label1.Text")
        '
        'BS7909_G1_Part4
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupControl1)
        Me.Name = "BS7909_G1_Part4"
        Me.Size = New System.Drawing.Size(853, 187)
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        Me.GroupControl1.PerformLayout()
        CType(Me.DateG1Declaration.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateG1Declaration.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSigned, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents txtCompany As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents txtRensponsibility As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents txtOnBehalf As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents txtName As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents picSigned As PictureBox
    Friend WithEvents cbUse_Signature As CheckBox
    Friend WithEvents DateG1Declaration As DevExpress.XtraEditors.DateEdit
End Class
