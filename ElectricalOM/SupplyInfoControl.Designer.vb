<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class SupplyInfoControl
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
        Label40 = New Label()
        Panel14 = New Panel()
        Label38 = New Label()
        TextBox31 = New TextBox()
        TextBox32 = New TextBox()
        Label39 = New Label()
        TextBox33 = New TextBox()
        TextBox34 = New TextBox()
        Label37 = New Label()
        GroupBox4 = New GroupBox()
        TextBox25 = New TextBox()
        TextBox24 = New TextBox()
        Label28 = New Label()
        TextBox23 = New TextBox()
        Label29 = New Label()
        Label30 = New Label()
        TextBox21 = New TextBox()
        Label25 = New Label()
        TextBox17 = New TextBox()
        GroupBox1 = New GroupBox()
        TextBoxVoltage = New TextBox()
        LabelSourceVoltage = New Label()
        TextBoxVoltageDrop = New TextBox()
        LabelMaxVoltDrop = New Label()
        GroupBox2 = New GroupBox()
        Label8 = New Label()
        Label1 = New Label()
        LabelZe = New Label()
        Labelief = New Label()
        TextBoxZe = New TextBox()
        TextBoxIef = New TextBox()
        Panel14.SuspendLayout()
        GroupBox4.SuspendLayout()
        GroupBox1.SuspendLayout()
        GroupBox2.SuspendLayout()
        SuspendLayout()
        ' 
        ' Label40
        ' 
        Label40.Location = New Point(10, 89)
        Label40.Margin = New Padding(2, 0, 2, 0)
        Label40.Name = "Label40"
        Label40.Size = New Size(86, 13)
        Label40.TabIndex = 15
        Label40.Text = "Zpn (Ω)"
        ' 
        ' Panel14
        ' 
        Panel14.Controls.Add(Label38)
        Panel14.Controls.Add(TextBox31)
        Panel14.Controls.Add(TextBox32)
        Panel14.Controls.Add(Label39)
        Panel14.Location = New Point(5, 18)
        Panel14.Margin = New Padding(2)
        Panel14.Name = "Panel14"
        Panel14.Size = New Size(331, 42)
        Panel14.TabIndex = 37
        ' 
        ' Label38
        ' 
        Label38.Location = New Point(5, 2)
        Label38.Margin = New Padding(2, 0, 2, 0)
        Label38.Name = "Label38"
        Label38.Size = New Size(162, 13)
        Label38.TabIndex = 9
        Label38.Text = "Συμμετρικό ρεύμα βλάβης (kA)"
        ' 
        ' TextBox31
        ' 
        TextBox31.BorderStyle = BorderStyle.FixedSingle
        TextBox31.Location = New Point(271, 0)
        TextBox31.Margin = New Padding(2)
        TextBox31.Name = "TextBox31"
        TextBox31.ReadOnly = True
        TextBox31.Size = New Size(57, 20)
        TextBox31.TabIndex = 10
        TextBox31.TabStop = False
        TextBox31.TextAlign = HorizontalAlignment.Center
        ' 
        ' TextBox32
        ' 
        TextBox32.BorderStyle = BorderStyle.FixedSingle
        TextBox32.Location = New Point(271, 21)
        TextBox32.Margin = New Padding(2)
        TextBox32.Name = "TextBox32"
        TextBox32.ReadOnly = True
        TextBox32.Size = New Size(57, 20)
        TextBox32.TabIndex = 12
        TextBox32.TabStop = False
        TextBox32.TextAlign = HorizontalAlignment.Center
        ' 
        ' Label39
        ' 
        Label39.Location = New Point(5, 23)
        Label39.Margin = New Padding(2, 0, 2, 0)
        Label39.Name = "Label39"
        Label39.Size = New Size(86, 13)
        Label39.TabIndex = 11
        Label39.Text = "Zp (Ω)"
        ' 
        ' TextBox33
        ' 
        TextBox33.BorderStyle = BorderStyle.FixedSingle
        TextBox33.Location = New Point(276, 66)
        TextBox33.Margin = New Padding(2)
        TextBox33.Name = "TextBox33"
        TextBox33.ReadOnly = True
        TextBox33.Size = New Size(57, 20)
        TextBox33.TabIndex = 14
        TextBox33.TabStop = False
        TextBox33.TextAlign = HorizontalAlignment.Center
        ' 
        ' TextBox34
        ' 
        TextBox34.BorderStyle = BorderStyle.FixedSingle
        TextBox34.Location = New Point(276, 87)
        TextBox34.Margin = New Padding(2)
        TextBox34.Name = "TextBox34"
        TextBox34.ReadOnly = True
        TextBox34.Size = New Size(57, 20)
        TextBox34.TabIndex = 16
        TextBox34.TabStop = False
        TextBox34.TextAlign = HorizontalAlignment.Center
        ' 
        ' Label37
        ' 
        Label37.Location = New Point(10, 68)
        Label37.Margin = New Padding(2, 0, 2, 0)
        Label37.Name = "Label37"
        Label37.Size = New Size(237, 13)
        Label37.TabIndex = 13
        Label37.Text = "Ρεύμα βλάβης φάσεως - ουδετέρου (kA)"
        ' 
        ' GroupBox4
        ' 
        GroupBox4.Controls.Add(TextBox25)
        GroupBox4.Controls.Add(TextBox24)
        GroupBox4.Controls.Add(Label28)
        GroupBox4.Controls.Add(TextBox23)
        GroupBox4.Controls.Add(Label29)
        GroupBox4.Controls.Add(Label30)
        GroupBox4.Location = New Point(5, 113)
        GroupBox4.Margin = New Padding(2)
        GroupBox4.Name = "GroupBox4"
        GroupBox4.Padding = New Padding(2)
        GroupBox4.Size = New Size(337, 37)
        GroupBox4.TabIndex = 36
        GroupBox4.TabStop = False
        GroupBox4.Text = "Σύστημα γείωσης TT"
        GroupBox4.Visible = False
        ' 
        ' TextBox25
        ' 
        TextBox25.Location = New Point(285, 59)
        TextBox25.Margin = New Padding(2)
        TextBox25.Name = "TextBox25"
        TextBox25.ReadOnly = True
        TextBox25.Size = New Size(36, 20)
        TextBox25.TabIndex = 40
        TextBox25.Visible = False
        ' 
        ' TextBox24
        ' 
        TextBox24.Location = New Point(238, 59)
        TextBox24.Margin = New Padding(2)
        TextBox24.Name = "TextBox24"
        TextBox24.ReadOnly = True
        TextBox24.Size = New Size(36, 20)
        TextBox24.TabIndex = 39
        TextBox24.Visible = False
        ' 
        ' Label28
        ' 
        Label28.AutoSize = True
        Label28.Location = New Point(5, 62)
        Label28.Margin = New Padding(2, 0, 2, 0)
        Label28.Name = "Label28"
        Label28.Size = New Size(285, 13)
        Label28.TabIndex = 38
        Label28.Text = "Αντίσταση Αγωγού Σύνθετης Αντίστασης - Rc / Xc (Ω)"
        Label28.Visible = False
        ' 
        ' TextBox23
        ' 
        TextBox23.BorderStyle = BorderStyle.FixedSingle
        TextBox23.Location = New Point(278, 12)
        TextBox23.Margin = New Padding(2)
        TextBox23.Name = "TextBox23"
        TextBox23.ReadOnly = True
        TextBox23.Size = New Size(49, 20)
        TextBox23.TabIndex = 37
        TextBox23.TabStop = False
        TextBox23.TextAlign = HorizontalAlignment.Center
        ' 
        ' Label29
        ' 
        Label29.Location = New Point(6, 16)
        Label29.Margin = New Padding(2, 0, 2, 0)
        Label29.Name = "Label29"
        Label29.Size = New Size(262, 13)
        Label29.TabIndex = 36
        Label29.Text = "Προτεινόμενη αντίσταση ηλεκτροδίου γείωσης (Ω)"
        ' 
        ' Label30
        ' 
        Label30.AutoSize = True
        Label30.Location = New Point(274, 62)
        Label30.Margin = New Padding(2, 0, 2, 0)
        Label30.Name = "Label30"
        Label30.Size = New Size(12, 13)
        Label30.TabIndex = 41
        Label30.Text = "/"
        Label30.Visible = False
        ' 
        ' TextBox21
        ' 
        TextBox21.BorderStyle = BorderStyle.FixedSingle
        TextBox21.Location = New Point(282, 55)
        TextBox21.Margin = New Padding(2)
        TextBox21.Name = "TextBox21"
        TextBox21.ReadOnly = True
        TextBox21.Size = New Size(60, 20)
        TextBox21.TabIndex = 5
        TextBox21.TabStop = False
        TextBox21.TextAlign = HorizontalAlignment.Center
        ' 
        ' Label25
        ' 
        Label25.Location = New Point(181, 57)
        Label25.Margin = New Padding(2, 0, 2, 0)
        Label25.Name = "Label25"
        Label25.Size = New Size(100, 13)
        Label25.TabIndex = 4
        Label25.Text = "Σύστημα  γείωσης"
        ' 
        ' TextBox17
        ' 
        TextBox17.BorderStyle = BorderStyle.FixedSingle
        TextBox17.Location = New Point(5, 15)
        TextBox17.Margin = New Padding(2)
        TextBox17.Multiline = True
        TextBox17.Name = "TextBox17"
        TextBox17.ReadOnly = True
        TextBox17.Size = New Size(337, 35)
        TextBox17.TabIndex = 1
        TextBox17.TabStop = False
        TextBox17.TextAlign = HorizontalAlignment.Center
        ' 
        ' GroupBox1
        ' 
        GroupBox1.Controls.Add(TextBoxVoltage)
        GroupBox1.Controls.Add(LabelSourceVoltage)
        GroupBox1.Controls.Add(TextBoxVoltageDrop)
        GroupBox1.Controls.Add(LabelMaxVoltDrop)
        GroupBox1.Controls.Add(TextBox21)
        GroupBox1.Controls.Add(Label25)
        GroupBox1.Controls.Add(TextBox17)
        GroupBox1.Controls.Add(GroupBox4)
        GroupBox1.Location = New Point(3, 0)
        GroupBox1.Name = "GroupBox1"
        GroupBox1.Size = New Size(347, 157)
        GroupBox1.TabIndex = 24
        GroupBox1.TabStop = False
        GroupBox1.Text = "Πληροφορίες πηγής"
        ' 
        ' TextBoxVoltage
        ' 
        TextBoxVoltage.BorderStyle = BorderStyle.FixedSingle
        TextBoxVoltage.Location = New Point(82, 55)
        TextBoxVoltage.Margin = New Padding(2)
        TextBoxVoltage.Name = "TextBoxVoltage"
        TextBoxVoltage.ReadOnly = True
        TextBoxVoltage.Size = New Size(95, 20)
        TextBoxVoltage.TabIndex = 9
        TextBoxVoltage.TabStop = False
        TextBoxVoltage.TextAlign = HorizontalAlignment.Center
        ' 
        ' LabelSourceVoltage
        ' 
        LabelSourceVoltage.Location = New Point(5, 57)
        LabelSourceVoltage.Margin = New Padding(2, 0, 2, 0)
        LabelSourceVoltage.Name = "LabelSourceVoltage"
        LabelSourceVoltage.Size = New Size(100, 13)
        LabelSourceVoltage.TabIndex = 8
        LabelSourceVoltage.Text = "Τάση πηγής"
        ' 
        ' TextBoxVoltageDrop
        ' 
        TextBoxVoltageDrop.BorderStyle = BorderStyle.FixedSingle
        TextBoxVoltageDrop.Location = New Point(111, 86)
        TextBoxVoltageDrop.Margin = New Padding(2)
        TextBoxVoltageDrop.Name = "TextBoxVoltageDrop"
        TextBoxVoltageDrop.ReadOnly = True
        TextBoxVoltageDrop.Size = New Size(231, 20)
        TextBoxVoltageDrop.TabIndex = 7
        TextBoxVoltageDrop.TabStop = False
        TextBoxVoltageDrop.TextAlign = HorizontalAlignment.Center
        ' 
        ' LabelMaxVoltDrop
        ' 
        LabelMaxVoltDrop.Location = New Point(5, 88)
        LabelMaxVoltDrop.Margin = New Padding(2, 0, 2, 0)
        LabelMaxVoltDrop.Name = "LabelMaxVoltDrop"
        LabelMaxVoltDrop.Size = New Size(108, 13)
        LabelMaxVoltDrop.TabIndex = 6
        LabelMaxVoltDrop.Text = "Όριο πτώσης τάσης"
        ' 
        ' GroupBox2
        ' 
        GroupBox2.Controls.Add(Label1)
        GroupBox2.Controls.Add(LabelZe)
        GroupBox2.Controls.Add(Labelief)
        GroupBox2.Controls.Add(TextBoxZe)
        GroupBox2.Controls.Add(TextBoxIef)
        GroupBox2.Controls.Add(Label8)
        GroupBox2.Controls.Add(Label40)
        GroupBox2.Controls.Add(Label37)
        GroupBox2.Controls.Add(TextBox34)
        GroupBox2.Controls.Add(TextBox33)
        GroupBox2.Controls.Add(Panel14)
        GroupBox2.Location = New Point(356, 2)
        GroupBox2.Name = "GroupBox2"
        GroupBox2.Size = New Size(341, 155)
        GroupBox2.TabIndex = 25
        GroupBox2.TabStop = False
        GroupBox2.Text = "Προσδοκώμενη βλάβη στην αφετηρία"
        ' 
        ' Label8
        ' 
        Label8.BackColor = Color.Gainsboro
        Label8.BorderStyle = BorderStyle.Fixed3D
        Label8.Location = New Point(5, 62)
        Label8.Margin = New Padding(2, 0, 2, 0)
        Label8.Name = "Label8"
        Label8.Size = New Size(327, 2)
        Label8.TabIndex = 38
        Label8.Text = " "
        ' 
        ' Label1
        ' 
        Label1.BackColor = Color.Gainsboro
        Label1.BorderStyle = BorderStyle.Fixed3D
        Label1.Location = New Point(4, 109)
        Label1.Margin = New Padding(2, 0, 2, 0)
        Label1.Name = "Label1"
        Label1.Size = New Size(327, 2)
        Label1.TabIndex = 43
        Label1.Text = " "
        ' 
        ' LabelZe
        ' 
        LabelZe.Location = New Point(9, 134)
        LabelZe.Margin = New Padding(2, 0, 2, 0)
        LabelZe.Name = "LabelZe"
        LabelZe.Size = New Size(86, 13)
        LabelZe.TabIndex = 41
        LabelZe.Text = "Ze (Ω)"
        ' 
        ' Labelief
        ' 
        Labelief.Location = New Point(9, 113)
        Labelief.Margin = New Padding(2, 0, 2, 0)
        Labelief.Name = "Labelief"
        Labelief.Size = New Size(237, 13)
        Labelief.TabIndex = 39
        Labelief.Text = "Ρεύμα προς τη γή (kA)"
        ' 
        ' TextBoxZe
        ' 
        TextBoxZe.BorderStyle = BorderStyle.FixedSingle
        TextBoxZe.Location = New Point(276, 132)
        TextBoxZe.Margin = New Padding(2)
        TextBoxZe.Name = "TextBoxZe"
        TextBoxZe.ReadOnly = True
        TextBoxZe.Size = New Size(57, 20)
        TextBoxZe.TabIndex = 42
        TextBoxZe.TabStop = False
        TextBoxZe.TextAlign = HorizontalAlignment.Center
        ' 
        ' TextBoxIef
        ' 
        TextBoxIef.BorderStyle = BorderStyle.FixedSingle
        TextBoxIef.Location = New Point(276, 111)
        TextBoxIef.Margin = New Padding(2)
        TextBoxIef.Name = "TextBoxIef"
        TextBoxIef.ReadOnly = True
        TextBoxIef.Size = New Size(57, 20)
        TextBoxIef.TabIndex = 40
        TextBoxIef.TabStop = False
        TextBoxIef.TextAlign = HorizontalAlignment.Center
        ' 
        ' SupplyInfoControl
        ' 
        AutoScaleMode = AutoScaleMode.Inherit
        Controls.Add(GroupBox2)
        Controls.Add(GroupBox1)
        Name = "SupplyInfoControl"
        Size = New Size(702, 160)
        Panel14.ResumeLayout(False)
        Panel14.PerformLayout()
        GroupBox4.ResumeLayout(False)
        GroupBox4.PerformLayout()
        GroupBox1.ResumeLayout(False)
        GroupBox1.PerformLayout()
        GroupBox2.ResumeLayout(False)
        GroupBox2.PerformLayout()
        ResumeLayout(False)
    End Sub

    Friend WithEvents Label40 As Label
    Friend WithEvents Panel14 As Panel
    Friend WithEvents Label38 As Label
    Friend WithEvents TextBox31 As TextBox
    Friend WithEvents TextBox32 As TextBox
    Friend WithEvents Label39 As Label
    Friend WithEvents TextBox33 As TextBox
    Friend WithEvents TextBox34 As TextBox
    Friend WithEvents Label37 As Label
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents TextBox25 As TextBox
    Friend WithEvents TextBox24 As TextBox
    Friend WithEvents Label28 As Label
    Friend WithEvents TextBox23 As TextBox
    Friend WithEvents Label29 As Label
    Friend WithEvents Label30 As Label
    Friend WithEvents TextBox21 As TextBox
    Friend WithEvents Label25 As Label
    Friend WithEvents TextBox17 As TextBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents TextBoxVoltage As TextBox
    Friend WithEvents LabelSourceVoltage As Label
    Friend WithEvents TextBoxVoltageDrop As TextBox
    Friend WithEvents LabelMaxVoltDrop As Label
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents Label8 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents LabelZe As Label
    Friend WithEvents Labelief As Label
    Friend WithEvents TextBoxZe As TextBox
    Friend WithEvents TextBoxIef As TextBox
End Class
