<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EmailSubmission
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EmailSubmission))
        TableLayoutPanel1 = New TableLayoutPanel()
        OK_Button = New Button()
        Cancel_Button = New Button()
        CheckBoxEnable = New CheckBox()
        Label1 = New Label()
        TextBoxEx1 = New MidaTraCommon.TextBoxEx()
        ButtonTest = New Button()
        LinkLabel1 = New LinkLabel()
        TableLayoutPanel1.SuspendLayout()
        SuspendLayout()
        ' 
        ' TableLayoutPanel1
        ' 
        TableLayoutPanel1.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        TableLayoutPanel1.ColumnCount = 2
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        TableLayoutPanel1.Controls.Add(OK_Button, 0, 0)
        TableLayoutPanel1.Controls.Add(Cancel_Button, 1, 0)
        TableLayoutPanel1.Location = New Point(277, 155)
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        TableLayoutPanel1.RowCount = 1
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Percent, 50F))
        TableLayoutPanel1.Size = New Size(146, 29)
        TableLayoutPanel1.TabIndex = 0
        ' 
        ' OK_Button
        ' 
        OK_Button.Anchor = AnchorStyles.None
        OK_Button.Location = New Point(3, 3)
        OK_Button.Name = "OK_Button"
        OK_Button.Size = New Size(67, 23)
        OK_Button.TabIndex = 0
        OK_Button.Text = "OK"
        ' 
        ' Cancel_Button
        ' 
        Cancel_Button.Anchor = AnchorStyles.None
        Cancel_Button.DialogResult = DialogResult.Cancel
        Cancel_Button.Location = New Point(76, 3)
        Cancel_Button.Name = "Cancel_Button"
        Cancel_Button.Size = New Size(67, 23)
        Cancel_Button.TabIndex = 1
        Cancel_Button.Text = "Cancel"
        ' 
        ' CheckBoxEnable
        ' 
        CheckBoxEnable.AutoSize = True
        CheckBoxEnable.FlatStyle = FlatStyle.Popup
        CheckBoxEnable.Location = New Point(21, 34)
        CheckBoxEnable.Name = "CheckBoxEnable"
        CheckBoxEnable.Size = New Size(315, 19)
        CheckBoxEnable.TabIndex = 1
        CheckBoxEnable.Text = "Enable email submission of your completed certificates"
        CheckBoxEnable.UseVisualStyleBackColor = True
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Location = New Point(25, 70)
        Label1.Name = "Label1"
        Label1.Size = New Size(137, 15)
        Label1.TabIndex = 2
        Label1.Text = "Submit to email address:"
        ' 
        ' TextBoxEx1
        ' 
        TextBoxEx1.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
        TextBoxEx1.Enabled = False
        TextBoxEx1.Location = New Point(21, 87)
        TextBoxEx1.Name = "TextBoxEx1"
        TextBoxEx1.Size = New Size(337, 23)
        TextBoxEx1.TabIndex = 3
        ' 
        ' ButtonTest
        ' 
        ButtonTest.Enabled = False
        ButtonTest.Location = New Point(364, 85)
        ButtonTest.Name = "ButtonTest"
        ButtonTest.Size = New Size(56, 23)
        ButtonTest.TabIndex = 4
        ButtonTest.Text = "Test"
        ButtonTest.UseVisualStyleBackColor = True
        ' 
        ' LinkLabel1
        ' 
        LinkLabel1.AutoSize = True
        LinkLabel1.Location = New Point(18, 168)
        LinkLabel1.Name = "LinkLabel1"
        LinkLabel1.Size = New Size(195, 15)
        LinkLabel1.TabIndex = 5
        LinkLabel1.TabStop = True
        LinkLabel1.Text = "Email submission service disclaimer"
        ' 
        ' EmailSubmission
        ' 
        AcceptButton = OK_Button
        AutoScaleDimensions = New SizeF(96F, 96F)
        AutoScaleMode = AutoScaleMode.Dpi
        CancelButton = Cancel_Button
        ClientSize = New Size(435, 196)
        Controls.Add(LinkLabel1)
        Controls.Add(ButtonTest)
        Controls.Add(TextBoxEx1)
        Controls.Add(Label1)
        Controls.Add(CheckBoxEnable)
        Controls.Add(TableLayoutPanel1)
        FormBorderStyle = FormBorderStyle.FixedDialog
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        MaximizeBox = False
        MinimizeBox = False
        Name = "EmailSubmission"
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        Text = "Email Submission"
        TableLayoutPanel1.ResumeLayout(False)
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button
    Friend WithEvents CheckBoxEnable As CheckBox
    Friend WithEvents Label1 As Label
    Friend WithEvents TextBoxEx1 As MidaTraCommon.TextBoxEx
    Friend WithEvents ButtonTest As Button
    Friend WithEvents LinkLabel1 As LinkLabel
End Class
