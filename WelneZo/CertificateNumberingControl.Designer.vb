<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CertificateNumberingControl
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
        GroupBox1 = New Windows.Forms.GroupBox()
        Label4 = New Windows.Forms.Label()
        NumericUpDownNextNumber = New Windows.Forms.NumericUpDown()
        Label3 = New Windows.Forms.Label()
        CheckBoxD = New Windows.Forms.CheckBox()
        CheckBoxM = New Windows.Forms.CheckBox()
        CheckBoxY = New Windows.Forms.CheckBox()
        Label2 = New Windows.Forms.Label()
        TextBoxPrefix = New ElectricalOMCommon.TextBoxEx()
        Label1 = New Windows.Forms.Label()
        GroupBox1.SuspendLayout()
        DirectCast(NumericUpDownNextNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' GroupBox1
        ' 
        GroupBox1.Anchor = Windows.Forms.AnchorStyles.Top Or Windows.Forms.AnchorStyles.Left Or Windows.Forms.AnchorStyles.Right
        GroupBox1.Controls.Add(Label4)
        GroupBox1.Controls.Add(NumericUpDownNextNumber)
        GroupBox1.Controls.Add(Label3)
        GroupBox1.Controls.Add(CheckBoxD)
        GroupBox1.Controls.Add(CheckBoxM)
        GroupBox1.Controls.Add(CheckBoxY)
        GroupBox1.Controls.Add(Label2)
        GroupBox1.Controls.Add(TextBoxPrefix)
        GroupBox1.Controls.Add(Label1)
        GroupBox1.Location = New Drawing.Point(3, 3)
        GroupBox1.Name = "GroupBox1"
        GroupBox1.Size = New Drawing.Size(570, 56)
        GroupBox1.TabIndex = 2
        GroupBox1.TabStop = False
        GroupBox1.Text = "Electrical Installation Certificate"
        ' 
        ' Label4
        ' 
        Label4.AutoSize = True
        Label4.Location = New Drawing.Point(319, 26)
        Label4.Name = "Label4"
        Label4.Size = New Drawing.Size(77, 15)
        Label4.TabIndex = 8
        Label4.Text = "Next number"
        ' 
        ' NumericUpDownNextNumber
        ' 
        NumericUpDownNextNumber.Location = New Drawing.Point(424, 23)
        NumericUpDownNextNumber.Maximum = New Decimal(New Integer() {100000000, 0, 0, 0})
        NumericUpDownNextNumber.Name = "NumericUpDownNextNumber"
        NumericUpDownNextNumber.Size = New Drawing.Size(75, 23)
        NumericUpDownNextNumber.TabIndex = 7
        ' 
        ' Label3
        ' 
        Label3.AutoSize = True
        Label3.Location = New Drawing.Point(300, 26)
        Label3.Name = "Label3"
        Label3.Size = New Drawing.Size(12, 15)
        Label3.TabIndex = 6
        Label3.Text = "-"
        ' 
        ' CheckBoxD
        ' 
        CheckBoxD.AutoSize = True
        CheckBoxD.Location = New Drawing.Point(254, 25)
        CheckBoxD.Name = "CheckBoxD"
        CheckBoxD.Size = New Drawing.Size(46, 19)
        CheckBoxD.TabIndex = 5
        CheckBoxD.Text = "Day"
        CheckBoxD.UseVisualStyleBackColor = True
        ' 
        ' CheckBoxM
        ' 
        CheckBoxM.AutoSize = True
        CheckBoxM.Location = New Drawing.Point(192, 25)
        CheckBoxM.Name = "CheckBoxM"
        CheckBoxM.Size = New Drawing.Size(62, 19)
        CheckBoxM.TabIndex = 4
        CheckBoxM.Text = "Month"
        CheckBoxM.UseVisualStyleBackColor = True
        ' 
        ' CheckBoxY
        ' 
        CheckBoxY.AutoSize = True
        CheckBoxY.Location = New Drawing.Point(138, 25)
        CheckBoxY.Name = "CheckBoxY"
        CheckBoxY.Size = New Drawing.Size(48, 19)
        CheckBoxY.TabIndex = 3
        CheckBoxY.Text = "Year"
        CheckBoxY.UseVisualStyleBackColor = True
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.Location = New Drawing.Point(122, 26)
        Label2.Name = "Label2"
        Label2.Size = New Drawing.Size(12, 15)
        Label2.TabIndex = 2
        Label2.Text = "-"
        ' 
        ' TextBoxPrefix
        ' 
        TextBoxPrefix.Location = New Drawing.Point(45, 23)
        TextBoxPrefix.Name = "TextBoxPrefix"
        TextBoxPrefix.Size = New Drawing.Size(71, 23)
        TextBoxPrefix.TabIndex = 1
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Location = New Drawing.Point(6, 26)
        Label1.Name = "Label1"
        Label1.Size = New Drawing.Size(37, 15)
        Label1.TabIndex = 0
        Label1.Text = "Prefix"
        ' 
        ' CertificateNumberingControl
        ' 
        AutoScaleMode = Windows.Forms.AutoScaleMode.Inherit
        Controls.Add(GroupBox1)
        Name = "CertificateNumberingControl"
        Size = New Drawing.Size(576, 66)
        GroupBox1.ResumeLayout(False)
        GroupBox1.PerformLayout()
        DirectCast(NumericUpDownNextNumber, System.ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
    End Sub
    Friend WithEvents GroupBox1 As Windows.Forms.GroupBox
    Friend WithEvents Label4 As Windows.Forms.Label
    Friend WithEvents NumericUpDownNextNumber As Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As Windows.Forms.Label
    Friend WithEvents CheckBoxD As Windows.Forms.CheckBox
    Friend WithEvents CheckBoxM As Windows.Forms.CheckBox
    Friend WithEvents CheckBoxY As Windows.Forms.CheckBox
    Friend WithEvents Label2 As Windows.Forms.Label
    Friend WithEvents TextBoxPrefix As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label1 As Windows.Forms.Label

End Class
