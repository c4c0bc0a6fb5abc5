<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class PlanAddDb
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PlanAddDb))
        TableLayoutPanel1 = New TableLayoutPanel()
        OK_Button = New Button()
        Cancel_Button = New Button()
        Label1 = New Label()
        Label2 = New Label()
        Label3 = New Label()
        ComboBoxFrom = New ComboBox()
        Label4 = New Label()
        ComboBoxWay = New ComboBox()
        Label5 = New Label()
        ComboBoxPhase = New ComboBox()
        Label6 = New Label()
        ComboBoxKind = New ComboBox()
        Label7 = New Label()
        ComboBoxWays = New ComboBox()
        Label8 = New Label()
        CheckBoxShowFeeder = New CheckBox()
        CheckBoxShowWay = New CheckBox()
        CheckBoxShowPrefix = New CheckBox()
        TextBoxWatts = New TextBoxEx()
        TextBoxDescription = New TextBoxEx()
        TextBoxPrefix = New TextBoxEx()
        TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        ' 
        ' TableLayoutPanel1
        ' 
        TableLayoutPanel1.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        TableLayoutPanel1.ColumnCount = 2
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        TableLayoutPanel1.Controls.Add(OK_Button, 0, 0)
        TableLayoutPanel1.Controls.Add(Cancel_Button, 1, 0)
        TableLayoutPanel1.Location = New Point(112, 230)
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        TableLayoutPanel1.RowCount = 1
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Percent, 50F))
        TableLayoutPanel1.Size = New Size(146, 29)
        TableLayoutPanel1.TabIndex = 10
        ' 
        ' OK_Button
        ' 
        OK_Button.Anchor = AnchorStyles.None
        OK_Button.FlatStyle = FlatStyle.Popup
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
        Cancel_Button.FlatStyle = FlatStyle.Popup
        Cancel_Button.Location = New Point(76, 3)
        Cancel_Button.Name = "Cancel_Button"
        Cancel_Button.Size = New Size(67, 23)
        Cancel_Button.TabIndex = 1
        Cancel_Button.Text = "Cancel"
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Location = New Point(6, 15)
        Label1.Name = "Label1"
        Label1.Size = New Size(35, 13)
        Label1.TabIndex = 2
        Label1.Text = "Prefix"
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.Location = New Point(6, 41)
        Label2.Name = "Label2"
        Label2.Size = New Size(66, 13)
        Label2.TabIndex = 4
        Label2.Text = "Description"
        ' 
        ' Label3
        ' 
        Label3.AutoSize = True
        Label3.Location = New Point(6, 149)
        Label3.Name = "Label3"
        Label3.Size = New Size(80, 13)
        Label3.TabIndex = 7
        Label3.Text = "Supplied from"
        ' 
        ' ComboBoxFrom
        ' 
        ComboBoxFrom.DropDownStyle = ComboBoxStyle.DropDownList
        ComboBoxFrom.FlatStyle = FlatStyle.Popup
        ComboBoxFrom.FormattingEnabled = True
        ComboBoxFrom.Location = New Point(90, 146)
        ComboBoxFrom.Name = "ComboBoxFrom"
        ComboBoxFrom.Size = New Size(184, 21)
        ComboBoxFrom.TabIndex = 6
        ' 
        ' Label4
        ' 
        Label4.AutoSize = True
        Label4.Location = New Point(10, 176)
        Label4.Name = "Label4"
        Label4.Size = New Size(29, 13)
        Label4.TabIndex = 9
        Label4.Text = "Way"
        ' 
        ' ComboBoxWay
        ' 
        ComboBoxWay.DropDownStyle = ComboBoxStyle.DropDownList
        ComboBoxWay.FlatStyle = FlatStyle.Popup
        ComboBoxWay.FormattingEnabled = True
        ComboBoxWay.Location = New Point(90, 173)
        ComboBoxWay.Name = "ComboBoxWay"
        ComboBoxWay.Size = New Size(92, 21)
        ComboBoxWay.TabIndex = 8
        ' 
        ' Label5
        ' 
        Label5.AutoSize = True
        Label5.Location = New Point(6, 67)
        Label5.Name = "Label5"
        Label5.Size = New Size(37, 13)
        Label5.TabIndex = 11
        Label5.Text = "Phase"
        ' 
        ' ComboBoxPhase
        ' 
        ComboBoxPhase.DropDownStyle = ComboBoxStyle.DropDownList
        ComboBoxPhase.FlatStyle = FlatStyle.Popup
        ComboBoxPhase.FormattingEnabled = True
        ComboBoxPhase.Items.AddRange(New Object() {"1Ph", "3Ph"})
        ComboBoxPhase.Location = New Point(90, 64)
        ComboBoxPhase.Name = "ComboBoxPhase"
        ComboBoxPhase.Size = New Size(92, 21)
        ComboBoxPhase.TabIndex = 3
        ' 
        ' Label6
        ' 
        Label6.AutoSize = True
        Label6.Location = New Point(6, 94)
        Label6.Name = "Label6"
        Label6.Size = New Size(30, 13)
        Label6.TabIndex = 13
        Label6.Text = "Kind"
        ' 
        ' ComboBoxKind
        ' 
        ComboBoxKind.DropDownStyle = ComboBoxStyle.DropDownList
        ComboBoxKind.FlatStyle = FlatStyle.Popup
        ComboBoxKind.FormattingEnabled = True
        ComboBoxKind.Items.AddRange(New Object() {"Switchboard", "Distribution board"})
        ComboBoxKind.Location = New Point(90, 91)
        ComboBoxKind.Name = "ComboBoxKind"
        ComboBoxKind.Size = New Size(276, 21)
        ComboBoxKind.TabIndex = 4
        ' 
        ' Label7
        ' 
        Label7.BorderStyle = BorderStyle.Fixed3D
        Label7.Location = New Point(12, 212)
        Label7.Name = "Label7"
        Label7.Size = New Size(354, 2)
        Label7.TabIndex = 14
        Label7.Text = "..."
        ' 
        ' ComboBoxWays
        ' 
        ComboBoxWays.DropDownStyle = ComboBoxStyle.DropDownList
        ComboBoxWays.FormattingEnabled = True
        ComboBoxWays.Location = New Point(90, 119)
        ComboBoxWays.Name = "ComboBoxWays"
        ComboBoxWays.Size = New Size(65, 21)
        ComboBoxWays.TabIndex = 15
        ' 
        ' Label8
        ' 
        Label8.AutoSize = True
        Label8.Location = New Point(6, 122)
        Label8.Name = "Label8"
        Label8.Size = New Size(34, 13)
        Label8.TabIndex = 16
        Label8.Text = "Ways"
        ' 
        ' CheckBoxShowFeeder
        ' 
        CheckBoxShowFeeder.AutoSize = True
        CheckBoxShowFeeder.FlatStyle = FlatStyle.Popup
        CheckBoxShowFeeder.Location = New Point(281, 148)
        CheckBoxShowFeeder.Name = "CheckBoxShowFeeder"
        CheckBoxShowFeeder.Size = New Size(89, 17)
        CheckBoxShowFeeder.TabIndex = 7
        CheckBoxShowFeeder.Text = "Show feeder"
        CheckBoxShowFeeder.UseVisualStyleBackColor = True
        ' 
        ' CheckBoxShowWay
        ' 
        CheckBoxShowWay.AutoSize = True
        CheckBoxShowWay.FlatStyle = FlatStyle.Popup
        CheckBoxShowWay.Location = New Point(188, 173)
        CheckBoxShowWay.Name = "CheckBoxShowWay"
        CheckBoxShowWay.Size = New Size(76, 17)
        CheckBoxShowWay.TabIndex = 9
        CheckBoxShowWay.Text = "Show way"
        CheckBoxShowWay.UseVisualStyleBackColor = True
        ' 
        ' CheckBoxShowPrefix
        ' 
        CheckBoxShowPrefix.AutoSize = True
        CheckBoxShowPrefix.FlatStyle = FlatStyle.Popup
        CheckBoxShowPrefix.Location = New Point(188, 14)
        CheckBoxShowPrefix.Name = "CheckBoxShowPrefix"
        CheckBoxShowPrefix.Size = New Size(85, 17)
        CheckBoxShowPrefix.TabIndex = 1
        CheckBoxShowPrefix.Text = "Show prefix"
        CheckBoxShowPrefix.UseVisualStyleBackColor = True
        ' 
        ' TextBoxWatts
        ' 
        TextBoxWatts.BorderStyle = BorderStyle.FixedSingle
        TextBoxWatts.Location = New Point(90, 119)
        TextBoxWatts.Name = "TextBoxWatts"
        TextBoxWatts.Size = New Size(65, 22)
        TextBoxWatts.TabIndex = 5
        TextBoxWatts.Visible = False
        ' 
        ' TextBoxDescription
        ' 
        TextBoxDescription.BorderStyle = BorderStyle.FixedSingle
        TextBoxDescription.Location = New Point(90, 38)
        TextBoxDescription.MaxLength = 30
        TextBoxDescription.Name = "TextBoxDescription"
        TextBoxDescription.Size = New Size(276, 22)
        TextBoxDescription.TabIndex = 2
        ' 
        ' TextBoxPrefix
        ' 
        TextBoxPrefix.BorderStyle = BorderStyle.FixedSingle
        TextBoxPrefix.Location = New Point(90, 12)
        TextBoxPrefix.MaxLength = 15
        TextBoxPrefix.Name = "TextBoxPrefix"
        TextBoxPrefix.Size = New Size(92, 22)
        TextBoxPrefix.TabIndex = 0
        ' 
        ' PlanAddDb
        ' 
        AcceptButton = OK_Button
        AutoScaleDimensions = New SizeF(96F, 96F)
        AutoScaleMode = AutoScaleMode.Dpi
        CancelButton = Cancel_Button
        ClientSize = New Size(378, 271)
        Controls.Add(CheckBoxShowPrefix)
        Controls.Add(CheckBoxShowWay)
        Controls.Add(CheckBoxShowFeeder)
        Controls.Add(TextBoxWatts)
        Controls.Add(ComboBoxWays)
        Controls.Add(Label8)
        Controls.Add(Label7)
        Controls.Add(ComboBoxKind)
        Controls.Add(Label6)
        Controls.Add(ComboBoxPhase)
        Controls.Add(Label5)
        Controls.Add(ComboBoxWay)
        Controls.Add(Label4)
        Controls.Add(ComboBoxFrom)
        Controls.Add(Label3)
        Controls.Add(Label2)
        Controls.Add(TextBoxDescription)
        Controls.Add(Label1)
        Controls.Add(TextBoxPrefix)
        Controls.Add(TableLayoutPanel1)
        Font = New Font("Segoe UI", 8F)
        FormBorderStyle = FormBorderStyle.FixedDialog
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        MaximizeBox = False
        MinimizeBox = False
        Name = "PlanAddDb"
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        Text = "Insert circuit"
        TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button
    Friend WithEvents TextBoxPrefix As TextBoxEx
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents TextBoxDescription As TextBoxEx
    Friend WithEvents Label3 As Label
    Friend WithEvents ComboBoxFrom As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents ComboBoxWay As ComboBox
    Friend WithEvents Label5 As Label
    Friend WithEvents ComboBoxPhase As ComboBox
    Friend WithEvents Label6 As Label
    Friend WithEvents ComboBoxKind As ComboBox
    Friend WithEvents Label7 As Label
    Friend WithEvents ComboBoxWays As ComboBox
    Friend WithEvents Label8 As Label
    Friend WithEvents TextBoxWatts As TextBoxEx
    Public WithEvents CheckBoxShowFeeder As CheckBox
    Public WithEvents CheckBoxShowWay As CheckBox
    Public WithEvents CheckBoxShowPrefix As CheckBox
End Class
