<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class BS7909_6kVA_Part3
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BS7909_6kVA_Part3))
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        Me.DateDeclaration = New DevExpress.XtraEditors.DateEdit()
        Me.cbUse_Signature = New System.Windows.Forms.CheckBox()
        Me.picSignature = New System.Windows.Forms.PictureBox()
        Me.txtResponsibility = New System.Windows.Forms.TextBox()
        Me.txtOnBehlf = New System.Windows.Forms.TextBox()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        CType(Me.DateDeclaration.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateDeclaration.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSignature, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupControl1
        '
        Me.GroupControl1.Controls.Add(Me.DateDeclaration)
        Me.GroupControl1.Controls.Add(Me.cbUse_Signature)
        Me.GroupControl1.Controls.Add(Me.picSignature)
        Me.GroupControl1.Controls.Add(Me.txtResponsibility)
        Me.GroupControl1.Controls.Add(Me.txtOnBehlf)
        Me.GroupControl1.Controls.Add(Me.txtName)
        Me.GroupControl1.Controls.Add(Me.Label5)
        Me.GroupControl1.Controls.Add(Me.Label6)
        Me.GroupControl1.Controls.Add(Me.Label3)
        Me.GroupControl1.Controls.Add(Me.Label4)
        Me.GroupControl1.Controls.Add(Me.Label2)
        Me.GroupControl1.Controls.Add(Me.Label1)
        Me.GroupControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupControl1.Location = New System.Drawing.Point(0, 0)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(918, 361)
        Me.GroupControl1.TabIndex = 0
        Me.GroupControl1.Text = "`"
        '
        'DateDeclaration
        '
        Me.DateDeclaration.EditValue = Nothing
        Me.DateDeclaration.Location = New System.Drawing.Point(64, 208)
        Me.DateDeclaration.Name = "DateDeclaration"
        Me.DateDeclaration.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DateDeclaration.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DateDeclaration.Size = New System.Drawing.Size(114, 20)
        Me.DateDeclaration.TabIndex = 12
        '
        'cbUse_Signature
        '
        Me.cbUse_Signature.AutoSize = True
        Me.cbUse_Signature.Location = New System.Drawing.Point(14, 283)
        Me.cbUse_Signature.Name = "cbUse_Signature"
        Me.cbUse_Signature.Size = New System.Drawing.Size(44, 17)
        Me.cbUse_Signature.TabIndex = 11
        Me.cbUse_Signature.Text = "Use"
        Me.cbUse_Signature.UseVisualStyleBackColor = True
        '
        'picSignature
        '
        Me.picSignature.BackColor = System.Drawing.Color.White
        Me.picSignature.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picSignature.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picSignature.Location = New System.Drawing.Point(64, 253)
        Me.picSignature.Name = "picSignature"
        Me.picSignature.Size = New System.Drawing.Size(301, 83)
        Me.picSignature.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picSignature.TabIndex = 10
        Me.picSignature.TabStop = False
        '
        'txtResponsibility
        '
        Me.txtResponsibility.Location = New System.Drawing.Point(136, 121)
        Me.txtResponsibility.Name = "txtResponsibility"
        Me.txtResponsibility.Size = New System.Drawing.Size(767, 21)
        Me.txtResponsibility.TabIndex = 8
        Me.txtResponsibility.Text = "`"
        '
        'txtOnBehlf
        '
        Me.txtOnBehlf.Location = New System.Drawing.Point(136, 158)
        Me.txtOnBehlf.Name = "txtOnBehlf"
        Me.txtOnBehlf.Size = New System.Drawing.Size(767, 21)
        Me.txtOnBehlf.TabIndex = 7
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(64, 78)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(839, 21)
        Me.txtName.TabIndex = 6
        Me.txtName.Text = "`"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(5, 211)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(37, 13)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Date: "
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(5, 121)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(125, 13)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Responsibility on event: "
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(5, 253)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Signature"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(5, 161)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(112, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "For and on behalf of: "
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(5, 78)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(34, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Name"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(898, 26)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = resources.GetString("Label1.Text")
        '
        'BS7909_6kVA_Part3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupControl1)
        Me.Name = "BS7909_6kVA_Part3"
        Me.Size = New System.Drawing.Size(918, 361)
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        Me.GroupControl1.PerformLayout()
        CType(Me.DateDeclaration.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateDeclaration.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSignature, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents txtResponsibility As TextBox
    Friend WithEvents txtOnBehlf As TextBox
    Friend WithEvents txtName As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents picSignature As PictureBox
    Friend WithEvents cbUse_Signature As CheckBox
    Friend WithEvents DateDeclaration As DevExpress.XtraEditors.DateEdit
End Class
