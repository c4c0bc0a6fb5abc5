<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ClientInfoGeneral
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
        Me.GroupControlClient = New DevExpress.XtraEditors.GroupControl()
        Me.SimpleButton2 = New DevExpress.XtraEditors.SimpleButton()
        Me.TextEditPostCode = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControlAddress = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControlClient = New DevExpress.XtraEditors.LabelControl()
        Me.TextEditClient = New DevExpress.XtraEditors.TextEdit()
        Me.TextEditClientAddress = New DevExpress.XtraEditors.MemoEdit()
        CType(Me.GroupControlClient, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControlClient.SuspendLayout()
        CType(Me.TextEditPostCode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditClient.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditClientAddress.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupControlClient
        '
        Me.GroupControlClient.Controls.Add(Me.SimpleButton2)
        Me.GroupControlClient.Controls.Add(Me.TextEditPostCode)
        Me.GroupControlClient.Controls.Add(Me.LabelControl1)
        Me.GroupControlClient.Controls.Add(Me.LabelControlAddress)
        Me.GroupControlClient.Controls.Add(Me.LabelControlClient)
        Me.GroupControlClient.Controls.Add(Me.TextEditClient)
        Me.GroupControlClient.Controls.Add(Me.TextEditClientAddress)
        Me.GroupControlClient.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupControlClient.Location = New System.Drawing.Point(0, 0)
        Me.GroupControlClient.Margin = New System.Windows.Forms.Padding(5)
        Me.GroupControlClient.Name = "GroupControlClient"
        Me.GroupControlClient.Size = New System.Drawing.Size(732, 145)
        Me.GroupControlClient.TabIndex = 2
        Me.GroupControlClient.Text = "DETAILS OF THE CLIENT"
        '
        'SimpleButton2
        '
        Me.SimpleButton2.Location = New System.Drawing.Point(104, 29)
        Me.SimpleButton2.Margin = New System.Windows.Forms.Padding(5)
        Me.SimpleButton2.Name = "SimpleButton2"
        Me.SimpleButton2.Size = New System.Drawing.Size(35, 25)
        Me.SimpleButton2.TabIndex = 41
        Me.SimpleButton2.TabStop = False
        Me.SimpleButton2.Text = "..."
        '
        'TextEditPostCode
        '
        Me.TextEditPostCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextEditPostCode.Location = New System.Drawing.Point(623, 93)
        Me.TextEditPostCode.Margin = New System.Windows.Forms.Padding(5)
        Me.TextEditPostCode.Name = "TextEditPostCode"
        Me.TextEditPostCode.Size = New System.Drawing.Size(100, 20)
        Me.TextEditPostCode.TabIndex = 5
        '
        'LabelControl1
        '
        Me.LabelControl1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl1.Location = New System.Drawing.Point(569, 98)
        Me.LabelControl1.Margin = New System.Windows.Forms.Padding(5)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(44, 13)
        Me.LabelControl1.TabIndex = 4
        Me.LabelControl1.Text = "Postcode"
        '
        'LabelControlAddress
        '
        Me.LabelControlAddress.Location = New System.Drawing.Point(5, 72)
        Me.LabelControlAddress.Margin = New System.Windows.Forms.Padding(5)
        Me.LabelControlAddress.Name = "LabelControlAddress"
        Me.LabelControlAddress.Size = New System.Drawing.Size(39, 13)
        Me.LabelControlAddress.TabIndex = 3
        Me.LabelControlAddress.Text = "Address"
        '
        'LabelControlClient
        '
        Me.LabelControlClient.Location = New System.Drawing.Point(7, 37)
        Me.LabelControlClient.Margin = New System.Windows.Forms.Padding(5)
        Me.LabelControlClient.Name = "LabelControlClient"
        Me.LabelControlClient.Size = New System.Drawing.Size(27, 13)
        Me.LabelControlClient.TabIndex = 1
        Me.LabelControlClient.Text = "Client"
        '
        'TextEditClient
        '
        Me.TextEditClient.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextEditClient.Location = New System.Drawing.Point(149, 34)
        Me.TextEditClient.Margin = New System.Windows.Forms.Padding(5)
        Me.TextEditClient.Name = "TextEditClient"
        Me.TextEditClient.Size = New System.Drawing.Size(574, 20)
        Me.TextEditClient.TabIndex = 0
        '
        'TextEditClientAddress
        '
        Me.TextEditClientAddress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextEditClientAddress.Location = New System.Drawing.Point(149, 71)
        Me.TextEditClientAddress.Margin = New System.Windows.Forms.Padding(5)
        Me.TextEditClientAddress.Name = "TextEditClientAddress"
        Me.TextEditClientAddress.Size = New System.Drawing.Size(375, 49)
        Me.TextEditClientAddress.TabIndex = 2
        '
        'ClientInfoGeneral
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.GroupControlClient)
        Me.Name = "ClientInfoGeneral"
        Me.Size = New System.Drawing.Size(732, 145)
        CType(Me.GroupControlClient, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControlClient.ResumeLayout(False)
        Me.GroupControlClient.PerformLayout()
        CType(Me.TextEditPostCode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditClient.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditClientAddress.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupControlClient As DevExpress.XtraEditors.GroupControl
    Friend WithEvents SimpleButton2 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents TextEditPostCode As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControlAddress As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControlClient As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TextEditClient As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEditClientAddress As DevExpress.XtraEditors.MemoEdit

End Class
