<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RevitSyncIDs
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
        button1 = New Button
        textBox2 = New TextBox
        label2 = New Label
        label1 = New Label
        textBox1 = New TextBox
        Label3 = New Label
        TextBox3 = New TextBox
        GroupBox1 = New GroupBox
        CheckBoxEnable = New CheckBox
        GroupBox2 = New GroupBox
        CheckBoxFinalCircuitKind = New CheckBox
        CheckBoxDescription = New CheckBox
        CheckBoxExcludeWiring = New CheckBox
        CheckBoxLength = New CheckBox
        CheckBoxRating = New CheckBox
        CheckBoxLoad = New CheckBox
        CheckBoxPoints = New CheckBox
        GroupBox1.SuspendLayout()
        GroupBox2.SuspendLayout()
        SuspendLayout()
        ' 
        ' button1
        ' 
        button1.FlatStyle = FlatStyle.Flat
        button1.Location = New Point(295, 51)
        button1.Name = "button1"
        button1.Size = New Size(106, 23)
        button1.TabIndex = 9
        button1.Text = "Get from Revit"
        button1.UseVisualStyleBackColor = True
        ' 
        ' textBox2
        ' 
        textBox2.BorderStyle = BorderStyle.FixedSingle
        textBox2.Location = New Point(148, 77)
        textBox2.Name = "textBox2"
        textBox2.ReadOnly = True
        textBox2.Size = New Size(132, 23)
        textBox2.TabIndex = 8
        textBox2.TextAlign = HorizontalAlignment.Center
        ' 
        ' label2
        ' 
        label2.AutoSize = True
        label2.Location = New Point(6, 79)
        label2.Name = "label2"
        label2.Size = New Size(103, 15)
        label2.TabIndex = 7
        label2.Text = "Family Instance ID"
        ' 
        ' label1
        ' 
        label1.AutoSize = True
        label1.Location = New Point(6, 53)
        label1.Name = "label1"
        label1.Size = New Size(56, 15)
        label1.TabIndex = 6
        label1.Text = "Circuit ID"
        ' 
        ' textBox1
        ' 
        textBox1.BorderStyle = BorderStyle.FixedSingle
        textBox1.Location = New Point(148, 51)
        textBox1.Name = "textBox1"
        textBox1.ReadOnly = True
        textBox1.Size = New Size(132, 23)
        textBox1.TabIndex = 5
        textBox1.TextAlign = HorizontalAlignment.Center
        ' 
        ' Label3
        ' 
        Label3.AutoSize = True
        Label3.Location = New Point(6, 27)
        Label3.Name = "Label3"
        Label3.Size = New Size(39, 15)
        Label3.TabIndex = 11
        Label3.Text = "Name"
        ' 
        ' TextBox3
        ' 
        TextBox3.BorderStyle = BorderStyle.FixedSingle
        TextBox3.Location = New Point(148, 25)
        TextBox3.Name = "TextBox3"
        TextBox3.ReadOnly = True
        TextBox3.Size = New Size(132, 23)
        TextBox3.TabIndex = 10
        TextBox3.TextAlign = HorizontalAlignment.Center
        ' 
        ' GroupBox1
        ' 
        GroupBox1.Controls.Add(CheckBoxEnable)
        GroupBox1.Controls.Add(GroupBox2)
        GroupBox1.Controls.Add(Label3)
        GroupBox1.Controls.Add(TextBox3)
        GroupBox1.Controls.Add(textBox1)
        GroupBox1.Controls.Add(button1)
        GroupBox1.Controls.Add(label1)
        GroupBox1.Controls.Add(textBox2)
        GroupBox1.Controls.Add(label2)
        GroupBox1.Dock = DockStyle.Fill
        GroupBox1.Location = New Point(0, 0)
        GroupBox1.Name = "GroupBox1"
        GroupBox1.Size = New Size(419, 351)
        GroupBox1.TabIndex = 12
        GroupBox1.TabStop = False
        GroupBox1.Text = "Revit Sync"
        ' 
        ' CheckBoxEnable
        ' 
        CheckBoxEnable.AutoSize = True
        CheckBoxEnable.FlatStyle = FlatStyle.Flat
        CheckBoxEnable.Location = New Point(6, 129)
        CheckBoxEnable.Name = "CheckBoxEnable"
        CheckBoxEnable.Size = New Size(192, 19)
        CheckBoxEnable.TabIndex = 154
        CheckBoxEnable.Text = "Enable Local Revit Sync Options"
        CheckBoxEnable.UseVisualStyleBackColor = True
        ' 
        ' GroupBox2
        ' 
        GroupBox2.Controls.Add(CheckBoxFinalCircuitKind)
        GroupBox2.Controls.Add(CheckBoxDescription)
        GroupBox2.Controls.Add(CheckBoxExcludeWiring)
        GroupBox2.Controls.Add(CheckBoxLength)
        GroupBox2.Controls.Add(CheckBoxRating)
        GroupBox2.Controls.Add(CheckBoxLoad)
        GroupBox2.Controls.Add(CheckBoxPoints)
        GroupBox2.Enabled = False
        GroupBox2.FlatStyle = FlatStyle.Flat
        GroupBox2.Location = New Point(6, 154)
        GroupBox2.Name = "GroupBox2"
        GroupBox2.Size = New Size(399, 185)
        GroupBox2.TabIndex = 153
        GroupBox2.TabStop = False
        GroupBox2.Text = "Revit sync options"
        ' 
        ' CheckBoxFinalCircuitKind
        ' 
        CheckBoxFinalCircuitKind.AutoSize = True
        CheckBoxFinalCircuitKind.FlatStyle = FlatStyle.Flat
        CheckBoxFinalCircuitKind.Location = New Point(6, 152)
        CheckBoxFinalCircuitKind.Name = "CheckBoxFinalCircuitKind"
        CheckBoxFinalCircuitKind.Size = New Size(157, 19)
        CheckBoxFinalCircuitKind.TabIndex = 148
        CheckBoxFinalCircuitKind.Text = "Exclude final circuits kind"
        CheckBoxFinalCircuitKind.UseVisualStyleBackColor = True
        ' 
        ' CheckBoxDescription
        ' 
        CheckBoxDescription.AutoSize = True
        CheckBoxDescription.FlatStyle = FlatStyle.Flat
        CheckBoxDescription.Location = New Point(6, 22)
        CheckBoxDescription.Name = "CheckBoxDescription"
        CheckBoxDescription.Size = New Size(126, 19)
        CheckBoxDescription.TabIndex = 143
        CheckBoxDescription.Text = "Exclude description"
        CheckBoxDescription.UseVisualStyleBackColor = True
        ' 
        ' CheckBoxExcludeWiring
        ' 
        CheckBoxExcludeWiring.AutoSize = True
        CheckBoxExcludeWiring.FlatStyle = FlatStyle.Flat
        CheckBoxExcludeWiring.Location = New Point(169, 50)
        CheckBoxExcludeWiring.Name = "CheckBoxExcludeWiring"
        CheckBoxExcludeWiring.Size = New Size(171, 19)
        CheckBoxExcludeWiring.TabIndex = 150
        CheckBoxExcludeWiring.Text = "Exclude wiring type and size"
        CheckBoxExcludeWiring.UseVisualStyleBackColor = True
        ' 
        ' CheckBoxLength
        ' 
        CheckBoxLength.AutoSize = True
        CheckBoxLength.FlatStyle = FlatStyle.Flat
        CheckBoxLength.Location = New Point(6, 47)
        CheckBoxLength.Name = "CheckBoxLength"
        CheckBoxLength.Size = New Size(101, 19)
        CheckBoxLength.TabIndex = 144
        CheckBoxLength.Text = "Exclude length"
        CheckBoxLength.UseVisualStyleBackColor = True
        ' 
        ' CheckBoxRating
        ' 
        CheckBoxRating.AutoSize = True
        CheckBoxRating.FlatStyle = FlatStyle.Flat
        CheckBoxRating.Location = New Point(169, 22)
        CheckBoxRating.Name = "CheckBoxRating"
        CheckBoxRating.Size = New Size(191, 19)
        CheckBoxRating.TabIndex = 149
        CheckBoxRating.Text = "Exclude protective device rating"
        CheckBoxRating.UseVisualStyleBackColor = True
        ' 
        ' CheckBoxLoad
        ' 
        CheckBoxLoad.AutoSize = True
        CheckBoxLoad.FlatStyle = FlatStyle.Flat
        CheckBoxLoad.Location = New Point(6, 104)
        CheckBoxLoad.Name = "CheckBoxLoad"
        CheckBoxLoad.Size = New Size(157, 19)
        CheckBoxLoad.TabIndex = 145
        CheckBoxLoad.Text = "Exclude final circuits load"
        CheckBoxLoad.UseVisualStyleBackColor = True
        ' 
        ' CheckBoxPoints
        ' 
        CheckBoxPoints.AutoSize = True
        CheckBoxPoints.FlatStyle = FlatStyle.Flat
        CheckBoxPoints.Location = New Point(6, 127)
        CheckBoxPoints.Name = "CheckBoxPoints"
        CheckBoxPoints.Size = New Size(228, 19)
        CheckBoxPoints.TabIndex = 146
        CheckBoxPoints.Text = "Exclude final circuits installation points"
        CheckBoxPoints.UseVisualStyleBackColor = True
        ' 
        ' RevitSyncIDs
        ' 
        AutoScaleDimensions = New SizeF(96F, 96F)
        AutoScaleMode = AutoScaleMode.Dpi
        Controls.Add(GroupBox1)
        Name = "RevitSyncIDs"
        Size = New Size(419, 351)
        GroupBox1.ResumeLayout(False)
        GroupBox1.PerformLayout()
        GroupBox2.ResumeLayout(False)
        GroupBox2.PerformLayout()
        ResumeLayout(False)
    End Sub

    Private WithEvents button1 As Button
    Friend WithEvents textBox2 As TextBox
    Friend WithEvents textBox1 As TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents label2 As Label
    Friend WithEvents label1 As Label
    Friend WithEvents CheckBoxEnable As CheckBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents CheckBoxFinalCircuitKind As CheckBox
    Friend WithEvents CheckBoxDescription As CheckBox
    Friend WithEvents CheckBoxExcludeWiring As CheckBox
    Friend WithEvents CheckBoxLength As CheckBox
    Friend WithEvents CheckBoxRating As CheckBox
    Friend WithEvents CheckBoxLoad As CheckBox
    Friend WithEvents CheckBoxPoints As CheckBox
End Class
