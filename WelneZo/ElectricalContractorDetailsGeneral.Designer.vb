<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ElectricalContractorDetailsGeneral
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
        Me.GroupControlClient = New DevExpress.XtraEditors.GroupControl
        Me.SimpleButton3 = New DevExpress.XtraEditors.SimpleButton
        Me.J_Tel = New DevExpress.XtraEditors.TextEdit
        Me.LabelControl37 = New DevExpress.XtraEditors.LabelControl
        Me.J_Reg = New DevExpress.XtraEditors.TextEdit
        Me.LabelControl38 = New DevExpress.XtraEditors.LabelControl
        Me.LabelControl14 = New DevExpress.XtraEditors.LabelControl
        Me.LabelControl41 = New DevExpress.XtraEditors.LabelControl
        Me.J_TradingTitle = New DevExpress.XtraEditors.TextEdit
        Me.J_Address = New DevExpress.XtraEditors.MemoEdit
        Me.J_PostCode = New DevExpress.XtraEditors.TextEdit
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl
        CType(Me.GroupControlClient, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControlClient.SuspendLayout()
        CType(Me.J_Tel.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.J_Reg.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.J_TradingTitle.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.J_Address.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.J_PostCode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupControlClient
        '
        Me.GroupControlClient.Controls.Add(Me.LabelControl1)
        Me.GroupControlClient.Controls.Add(Me.J_PostCode)
        Me.GroupControlClient.Controls.Add(Me.SimpleButton3)
        Me.GroupControlClient.Controls.Add(Me.J_Tel)
        Me.GroupControlClient.Controls.Add(Me.LabelControl37)
        Me.GroupControlClient.Controls.Add(Me.J_Reg)
        Me.GroupControlClient.Controls.Add(Me.LabelControl38)
        Me.GroupControlClient.Controls.Add(Me.LabelControl14)
        Me.GroupControlClient.Controls.Add(Me.LabelControl41)
        Me.GroupControlClient.Controls.Add(Me.J_TradingTitle)
        Me.GroupControlClient.Controls.Add(Me.J_Address)
        Me.GroupControlClient.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupControlClient.Location = New System.Drawing.Point(0, 0)
        Me.GroupControlClient.Margin = New System.Windows.Forms.Padding(5)
        Me.GroupControlClient.Name = "GroupControlClient"
        Me.GroupControlClient.Size = New System.Drawing.Size(871, 142)
        Me.GroupControlClient.TabIndex = 2
        Me.GroupControlClient.Text = "DETAILS OF THE ELECTRICAL CONTRACTOR"
        '
        'SimpleButton3
        '
        Me.SimpleButton3.Location = New System.Drawing.Point(87, 25)
        Me.SimpleButton3.Name = "SimpleButton3"
        Me.SimpleButton3.Size = New System.Drawing.Size(26, 23)
        Me.SimpleButton3.TabIndex = 52
        Me.SimpleButton3.TabStop = False
        Me.SimpleButton3.Text = "..."
        '
        'J_Tel
        '
        Me.J_Tel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.J_Tel.Location = New System.Drawing.Point(717, 76)
        Me.J_Tel.Name = "J_Tel"
        Me.J_Tel.Size = New System.Drawing.Size(148, 20)
        Me.J_Tel.TabIndex = 51
        '
        'LabelControl37
        '
        Me.LabelControl37.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl37.Location = New System.Drawing.Point(597, 78)
        Me.LabelControl37.Name = "LabelControl37"
        Me.LabelControl37.Size = New System.Drawing.Size(90, 13)
        Me.LabelControl37.TabIndex = 50
        Me.LabelControl37.Text = "Telephone Number"
        '
        'J_Reg
        '
        Me.J_Reg.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.J_Reg.Location = New System.Drawing.Point(717, 51)
        Me.J_Reg.Name = "J_Reg"
        Me.J_Reg.Size = New System.Drawing.Size(148, 20)
        Me.J_Reg.TabIndex = 49
        '
        'LabelControl38
        '
        Me.LabelControl38.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl38.Location = New System.Drawing.Point(597, 54)
        Me.LabelControl38.Name = "LabelControl38"
        Me.LabelControl38.Size = New System.Drawing.Size(98, 13)
        Me.LabelControl38.TabIndex = 48
        Me.LabelControl38.Text = "Registration Number"
        '
        'LabelControl14
        '
        Me.LabelControl14.Location = New System.Drawing.Point(10, 51)
        Me.LabelControl14.Name = "LabelControl14"
        Me.LabelControl14.Size = New System.Drawing.Size(39, 13)
        Me.LabelControl14.TabIndex = 47
        Me.LabelControl14.Text = "Address"
        '
        'LabelControl41
        '
        Me.LabelControl41.Location = New System.Drawing.Point(10, 28)
        Me.LabelControl41.Name = "LabelControl41"
        Me.LabelControl41.Size = New System.Drawing.Size(59, 13)
        Me.LabelControl41.TabIndex = 45
        Me.LabelControl41.Text = "Trading Title"
        '
        'J_TradingTitle
        '
        Me.J_TradingTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.J_TradingTitle.Location = New System.Drawing.Point(119, 25)
        Me.J_TradingTitle.Name = "J_TradingTitle"
        Me.J_TradingTitle.Size = New System.Drawing.Size(746, 20)
        Me.J_TradingTitle.TabIndex = 44
        '
        'J_Address
        '
        Me.J_Address.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.J_Address.Location = New System.Drawing.Point(119, 53)
        Me.J_Address.Name = "J_Address"
        Me.J_Address.Size = New System.Drawing.Size(433, 41)
        Me.J_Address.TabIndex = 46
        '
        'J_PostCode
        '
        Me.J_PostCode.Location = New System.Drawing.Point(119, 100)
        Me.J_PostCode.Name = "J_PostCode"
        Me.J_PostCode.Size = New System.Drawing.Size(123, 20)
        Me.J_PostCode.TabIndex = 53
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(10, 105)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(47, 13)
        Me.LabelControl1.TabIndex = 54
        Me.LabelControl1.Text = "Post code"
        '
        'ElectricalContractorDetailsGeneral
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.GroupControlClient)
        Me.Name = "ElectricalContractorDetailsGeneral"
        Me.Size = New System.Drawing.Size(871, 142)
        CType(Me.GroupControlClient, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControlClient.ResumeLayout(False)
        Me.GroupControlClient.PerformLayout()
        CType(Me.J_Tel.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.J_Reg.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.J_TradingTitle.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.J_Address.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.J_PostCode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupControlClient As DevExpress.XtraEditors.GroupControl
    Friend WithEvents SimpleButton3 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents J_Tel As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl37 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents J_Reg As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl38 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl14 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl41 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents J_TradingTitle As DevExpress.XtraEditors.TextEdit
    Friend WithEvents J_Address As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents J_PostCode As DevExpress.XtraEditors.TextEdit

End Class
