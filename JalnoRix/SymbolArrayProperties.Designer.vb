<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class SymbolArrayProperties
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
        Label1 = New Label()
        NumericUpDownX = New NumericUpDown()
        NumericUpDownY = New NumericUpDown()
        Label2 = New Label()
        CheckBoxRotate = New CheckBox()
        GroupBox1 = New GroupBox()
        CheckBoxWiring = New CheckBox()
        CType(NumericUpDownX, ComponentModel.ISupportInitialize).BeginInit()
        CType(NumericUpDownY, ComponentModel.ISupportInitialize).BeginInit()
        GroupBox1.SuspendLayout()
        SuspendLayout()
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Location = New Point(4, 22)
        Label1.Margin = New Padding(4, 0, 4, 0)
        Label1.Name = "Label1"
        Label1.Size = New Size(110, 13)
        Label1.TabIndex = 0
        Label1.Text = "Horizontal Elements"
        ' 
        ' NumericUpDownX
        ' 
        NumericUpDownX.BorderStyle = BorderStyle.FixedSingle
        NumericUpDownX.Location = New Point(123, 16)
        NumericUpDownX.Margin = New Padding(5, 3, 5, 3)
        NumericUpDownX.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        NumericUpDownX.Name = "NumericUpDownX"
        NumericUpDownX.Size = New Size(54, 21)
        NumericUpDownX.TabIndex = 1
        NumericUpDownX.Value = New Decimal(New Integer() {2, 0, 0, 0})
        ' 
        ' NumericUpDownY
        ' 
        NumericUpDownY.BorderStyle = BorderStyle.FixedSingle
        NumericUpDownY.Location = New Point(123, 43)
        NumericUpDownY.Margin = New Padding(5, 3, 5, 3)
        NumericUpDownY.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        NumericUpDownY.Name = "NumericUpDownY"
        NumericUpDownY.Size = New Size(54, 21)
        NumericUpDownY.TabIndex = 3
        NumericUpDownY.Value = New Decimal(New Integer() {2, 0, 0, 0})
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.Location = New Point(4, 48)
        Label2.Margin = New Padding(4, 0, 4, 0)
        Label2.Name = "Label2"
        Label2.Size = New Size(93, 13)
        Label2.TabIndex = 2
        Label2.Text = "Vertical Elements"
        ' 
        ' CheckBoxRotate
        ' 
        CheckBoxRotate.AutoSize = True
        CheckBoxRotate.FlatStyle = FlatStyle.Popup
        CheckBoxRotate.Location = New Point(186, 18)
        CheckBoxRotate.Margin = New Padding(4, 3, 4, 3)
        CheckBoxRotate.Name = "CheckBoxRotate"
        CheckBoxRotate.Size = New Size(58, 17)
        CheckBoxRotate.TabIndex = 4
        CheckBoxRotate.Text = "Rotate"
        CheckBoxRotate.UseVisualStyleBackColor = True
        ' 
        ' GroupBox1
        ' 
        GroupBox1.Controls.Add(CheckBoxWiring)
        GroupBox1.Controls.Add(CheckBoxRotate)
        GroupBox1.Controls.Add(NumericUpDownX)
        GroupBox1.Controls.Add(NumericUpDownY)
        GroupBox1.Controls.Add(Label2)
        GroupBox1.Controls.Add(Label1)
        GroupBox1.Dock = DockStyle.Fill
        GroupBox1.FlatStyle = FlatStyle.Popup
        GroupBox1.Location = New Point(0, 0)
        GroupBox1.Margin = New Padding(4, 3, 4, 3)
        GroupBox1.Name = "GroupBox1"
        GroupBox1.Padding = New Padding(4, 3, 4, 3)
        GroupBox1.Size = New Size(257, 67)
        GroupBox1.TabIndex = 5
        GroupBox1.TabStop = False
        GroupBox1.Text = "Array properties"
        ' 
        ' CheckBoxWiring
        ' 
        CheckBoxWiring.AutoSize = True
        CheckBoxWiring.FlatStyle = FlatStyle.Popup
        CheckBoxWiring.Location = New Point(186, 47)
        CheckBoxWiring.Margin = New Padding(4, 3, 4, 3)
        CheckBoxWiring.Name = "CheckBoxWiring"
        CheckBoxWiring.Size = New Size(59, 17)
        CheckBoxWiring.TabIndex = 5
        CheckBoxWiring.Text = "Wiring"
        CheckBoxWiring.UseVisualStyleBackColor = True
        ' 
        ' SymbolArrayProperties
        ' 
        AutoScaleMode = AutoScaleMode.None
        Controls.Add(GroupBox1)
        Font = New Font("Segoe UI", 7.75F)
        Margin = New Padding(4, 3, 4, 3)
        Name = "SymbolArrayProperties"
        Size = New Size(257, 67)
        CType(NumericUpDownX, ComponentModel.ISupportInitialize).EndInit()
        CType(NumericUpDownY, ComponentModel.ISupportInitialize).EndInit()
        GroupBox1.ResumeLayout(False)
        GroupBox1.PerformLayout()
        ResumeLayout(False)
    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents NumericUpDownX As NumericUpDown
    Friend WithEvents NumericUpDownY As NumericUpDown
    Friend WithEvents Label2 As Label
    Friend WithEvents CheckBoxRotate As CheckBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents CheckBoxWiring As CheckBox
End Class
