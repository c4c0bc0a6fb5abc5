Imports ElectricalOMCommon

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ContainmentElementEditor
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
        components = New System.ComponentModel.Container()
        Label1 = New Label()
        Label2 = New Label()
        ComboBoxType = New ComboBox()
        Label3 = New Label()
        ButtonLink = New Button()
        ButtonUnLink = New Button()
        PanelReference = New Panel()
        ButtonCopyName = New Button()
        ButtonRefreshLink = New Button()
        Label4 = New Label()
        Label5 = New Label()
        ToolTip1 = New ToolTip(components)
        Label6 = New Label()
        GroupBoxCable = New GroupBox()
        ComboBoxSpacingSide = New ComboBox()
        Label15 = New Label()
        CheckBoxUseSectionLength = New CheckBox()
        Label14 = New Label()
        Label13 = New Label()
        Label11 = New Label()
        CheckBoxSpaced1xDE = New CheckBox()
        CheckBoxSpaced2xDE = New CheckBox()
        Label10 = New Label()
        Label7 = New Label()
        Label12 = New Label()
        ComboBoxCoresArrangment = New ComboBox()
        Label9 = New Label()
        Label8 = New Label()
        ButtonSelectCable = New Button()
        TextBoxCPCWeight = New TextBoxEx()
        TextBoxLength = New TextBoxEx()
        TextBoxCableWeight = New TextBoxEx()
        TextBoxParallelRuns = New TextBoxEx()
        TextBoxNoOfCPC = New TextBoxEx()
        TextBoxCPCDiameter = New TextBoxEx()
        TextBoxCables = New TextBoxEx()
        TextBoxDiameter = New TextBoxEx()
        TextBoxCode = New TextBoxEx()
        TextBoxName = New TextBoxEx()
        TextBoxSuppliedFrom = New TextBoxEx()
        TextBoxCircuit = New TextBoxEx()
        ButtonSelectCPC = New Button()
        PanelReference.SuspendLayout()
        GroupBoxCable.SuspendLayout()
        SuspendLayout()
        ' Label1
        Label1.AutoSize = True
        Label1.Location = New Point(16, 15)
        Label1.Name = "Label1"
        Label1.Size = New Size(35, 13)
        Label1.TabIndex = 0
        Label1.Text = "Name"
        ' Label2
        Label2.AutoSize = True
        Label2.Location = New Point(16, 67)
        Label2.Name = "Label2"
        Label2.Size = New Size(31, 13)
        Label2.TabIndex = 2
        Label2.Text = "Type"
        ' ComboBoxType
        ComboBoxType.DropDownStyle = ComboBoxStyle.DropDownList
        ComboBoxType.FormattingEnabled = True
        ComboBoxType.Items.AddRange(New Object() {"Circuit", "Cable", "Services", "Fixed Barrier"})
        ComboBoxType.Location = New Point(58, 64)
        ComboBoxType.Name = "ComboBoxType"
        ComboBoxType.Size = New Size(228, 21)
        ComboBoxType.TabIndex = 3
        ' Label3
        Label3.AutoSize = True
        Label3.Location = New Point(20, 12)
        Label3.Name = "Label3"
        Label3.Size = New Size(57, 13)
        Label3.TabIndex = 4
        Label3.Text = "Reference"
        ' ButtonLink
        ButtonLink.Location = New Point(453, 8)
        ButtonLink.Name = "ButtonLink"
        ButtonLink.Size = New Size(52, 23)
        ButtonLink.TabIndex = 6
        ButtonLink.Text = "Link"
        ButtonLink.UseVisualStyleBackColor = True
        ' ButtonUnLink
        ButtonUnLink.Location = New Point(511, 8)
        ButtonUnLink.Name = "ButtonUnLink"
        ButtonUnLink.Size = New Size(52, 23)
        ButtonUnLink.TabIndex = 7
        ButtonUnLink.Text = "Un-link"
        ButtonUnLink.UseVisualStyleBackColor = True
        ' PanelReference
        PanelReference.Controls.Add(ButtonCopyName)
        PanelReference.Controls.Add(ButtonRefreshLink)
        PanelReference.Controls.Add(TextBoxSuppliedFrom)
        PanelReference.Controls.Add(Label4)
        PanelReference.Controls.Add(ButtonUnLink)
        PanelReference.Controls.Add(Label3)
        PanelReference.Controls.Add(ButtonLink)
        PanelReference.Controls.Add(TextBoxCircuit)
        PanelReference.Location = New Point(307, 3)
        PanelReference.Name = "PanelReference"
        PanelReference.Size = New Size(650, 66)
        PanelReference.TabIndex = 8
        PanelReference.Visible = False
        ' ButtonCopyName
        ButtonCopyName.BackgroundImageLayout = ImageLayout.Stretch
        ButtonCopyName.Location = New Point(595, 7)
        ButtonCopyName.Name = "ButtonCopyName"
        ButtonCopyName.Size = New Size(23, 23)
        ButtonCopyName.TabIndex = 11
        ButtonCopyName.Text = "C"
        ToolTip1.SetToolTip(ButtonCopyName, "Copy circuit description to name")
        ButtonCopyName.UseVisualStyleBackColor = True
        ' ButtonRefreshLink
        ButtonRefreshLink.BackgroundImage = My.Resources.Resources.refresh_22_NEW
        ButtonRefreshLink.BackgroundImageLayout = ImageLayout.Stretch
        ButtonRefreshLink.Location = New Point(624, 7)
        ButtonRefreshLink.Name = "ButtonRefreshLink"
        ButtonRefreshLink.Size = New Size(23, 23)
        ButtonRefreshLink.TabIndex = 10
        ToolTip1.SetToolTip(ButtonRefreshLink, "Refresh reference")
        ButtonRefreshLink.UseVisualStyleBackColor = True
        ' Label4
        Label4.AutoSize = True
        Label4.Location = New Point(6, 41)
        Label4.Name = "Label4"
        Label4.Size = New Size(71, 13)
        Label4.TabIndex = 8
        Label4.Text = "Supplied from"
        ' Label5
        Label5.AutoSize = True
        Label5.Location = New Point(29, 41)
        Label5.Name = "Label5"
        Label5.Size = New Size(18, 13)
        Label5.TabIndex = 9
        Label5.Text = "ID"
        ' Label6
        Label6.AutoSize = True
        Label6.Location = New Point(3, 73)
        Label6.Name = "Label6"
        Label6.Size = New Size(125, 13)
        Label6.TabIndex = 11
        Label6.Text = "Cable diameter - De (mm)"
        ' GroupBoxCable
        GroupBoxCable.Controls.Add(ButtonSelectCPC)
        GroupBoxCable.Controls.Add(ButtonSelectCable)
        GroupBoxCable.Controls.Add(ComboBoxSpacingSide)
        GroupBoxCable.Controls.Add(Label15)
        GroupBoxCable.Controls.Add(CheckBoxUseSectionLength)
        GroupBoxCable.Controls.Add(TextBoxCPCWeight)
        GroupBoxCable.Controls.Add(Label14)
        GroupBoxCable.Controls.Add(TextBoxLength)
        GroupBoxCable.Controls.Add(Label13)
        GroupBoxCable.Controls.Add(TextBoxCableWeight)
        GroupBoxCable.Controls.Add(Label11)
        GroupBoxCable.Controls.Add(CheckBoxSpaced1xDE)
        GroupBoxCable.Controls.Add(CheckBoxSpaced2xDE)
        GroupBoxCable.Controls.Add(TextBoxParallelRuns)
        GroupBoxCable.Controls.Add(Label10)
        GroupBoxCable.Controls.Add(TextBoxNoOfCPC)
        GroupBoxCable.Controls.Add(Label7)
        GroupBoxCable.Controls.Add(TextBoxCPCDiameter)
        GroupBoxCable.Controls.Add(Label12)
        GroupBoxCable.Controls.Add(ComboBoxCoresArrangment)
        GroupBoxCable.Controls.Add(Label9)
        GroupBoxCable.Controls.Add(TextBoxCables)
        GroupBoxCable.Controls.Add(Label8)
        GroupBoxCable.Controls.Add(TextBoxDiameter)
        GroupBoxCable.Controls.Add(Label6)
        GroupBoxCable.Location = New Point(19, 124)
        GroupBoxCable.Name = "GroupBoxCable"
        GroupBoxCable.Size = New Size(935, 195)
        GroupBoxCable.TabIndex = 13
        GroupBoxCable.TabStop = False
        GroupBoxCable.Text = "Cable"
        ' ComboBoxSpacingSide
        ComboBoxSpacingSide.DropDownStyle = ComboBoxStyle.DropDownList
        ComboBoxSpacingSide.FormattingEnabled = True
        ComboBoxSpacingSide.Items.AddRange(New Object() {"Both", "Left", "Right"})
        ComboBoxSpacingSide.Location = New Point(318, 146)
        ComboBoxSpacingSide.Name = "ComboBoxSpacingSide"
        ComboBoxSpacingSide.Size = New Size(120, 21)
        ComboBoxSpacingSide.TabIndex = 43
        ' Label15
        Label15.AutoSize = True
        Label15.Location = New Point(244, 149)
        Label15.Name = "Label15"
        Label15.Size = New Size(68, 13)
        Label15.TabIndex = 42
        Label15.Text = "Spacing side"
        ' CheckBoxUseSectionLength
        CheckBoxUseSectionLength.AutoSize = True
        CheckBoxUseSectionLength.Location = New Point(544, 33)
        CheckBoxUseSectionLength.Name = "CheckBoxUseSectionLength"
        CheckBoxUseSectionLength.Size = New Size(114, 17)
        CheckBoxUseSectionLength.TabIndex = 41
        CheckBoxUseSectionLength.Text = "Use section length"
        CheckBoxUseSectionLength.UseVisualStyleBackColor = True
        ' Label14
        Label14.AutoSize = True
        Label14.Location = New Point(677, 70)
        Label14.Name = "Label14"
        Label14.Size = New Size(96, 13)
        Label14.TabIndex = 39
        Label14.Text = "CPC weight (kg/m)"
        ' Label13
        Label13.AutoSize = True
        Label13.Location = New Point(381, 36)
        Label13.Name = "Label13"
        Label13.Size = New Size(57, 13)
        Label13.TabIndex = 37
        Label13.Text = "Length (m)"
        ' Label11
        Label11.AutoSize = True
        Label11.Location = New Point(196, 73)
        Label11.Name = "Label11"
        Label11.Size = New Size(108, 13)
        Label11.TabIndex = 35
        Label11.Text = "Cable weight (kg/km)"
        ' CheckBoxSpaced1xDE
        CheckBoxSpaced1xDE.AutoSize = True
        CheckBoxSpaced1xDE.Location = New Point(134, 148)
        CheckBoxSpaced1xDE.Name = "CheckBoxSpaced1xDE"
        CheckBoxSpaced1xDE.Size = New Size(91, 17)
        CheckBoxSpaced1xDE.TabIndex = 34
        CheckBoxSpaced1xDE.Text = "Spaced 1xDe"
        CheckBoxSpaced1xDE.UseVisualStyleBackColor = True
        ' CheckBoxSpaced2xDE
        CheckBoxSpaced2xDE.AutoSize = True
        CheckBoxSpaced2xDE.Location = New Point(134, 171)
        CheckBoxSpaced2xDE.Name = "CheckBoxSpaced2xDE"
        CheckBoxSpaced2xDE.Size = New Size(91, 17)
        CheckBoxSpaced2xDE.TabIndex = 33
        CheckBoxSpaced2xDE.Text = "Spaced 2xDe"
        CheckBoxSpaced2xDE.UseVisualStyleBackColor = True
        ' Label10
        Label10.AutoSize = True
        Label10.Location = New Point(64, 125)
        Label10.Name = "Label10"
        Label10.Size = New Size(64, 13)
        Label10.TabIndex = 31
        Label10.Text = "Parallel runs"
        ' Label7
        Label7.AutoSize = True
        Label7.Location = New Point(530, 99)
        Label7.Name = "Label7"
        Label7.Size = New Size(60, 13)
        Label7.TabIndex = 29
        Label7.Text = "No. of CPC"
        ' Label12
        Label12.AutoSize = True
        Label12.Location = New Point(448, 73)
        Label12.Name = "Label12"
        Label12.Size = New Size(142, 13)
        Label12.TabIndex = 25
        Label12.Text = "Separate CPC diameter (mm)"
        ' ComboBoxCoresArrangment
        ComboBoxCoresArrangment.DropDownStyle = ComboBoxStyle.DropDownList
        ComboBoxCoresArrangment.FormattingEnabled = True
        ComboBoxCoresArrangment.Items.AddRange(New Object() {"Multicore", "Single-core trefoil", "Single-core flat touching", "Single-core flat spaced"})
        ComboBoxCoresArrangment.Location = New Point(134, 33)
        ComboBoxCoresArrangment.Name = "ComboBoxCoresArrangment"
        ComboBoxCoresArrangment.Size = New Size(212, 21)
        ComboBoxCoresArrangment.TabIndex = 18
        ' Label9
        Label9.AutoSize = True
        Label9.Location = New Point(67, 36)
        Label9.Name = "Label9"
        Label9.Size = New Size(61, 13)
        Label9.TabIndex = 17
        Label9.Text = "Arrangment"
        ' Label8
        Label8.AutoSize = True
        Label8.Location = New Point(57, 99)
        Label8.Name = "Label8"
        Label8.Size = New Size(71, 13)
        Label8.TabIndex = 15
        Label8.Text = "No. of Cables"
        ' ButtonSelectCable
        ButtonSelectCable.Location = New Point(372, 68)
        ButtonSelectCable.Name = "ButtonSelectCable"
        ButtonSelectCable.Size = New Size(51, 23)
        ButtonSelectCable.TabIndex = 44
        ButtonSelectCable.Text = "Select"
        ButtonSelectCable.UseVisualStyleBackColor = True
        ' TextBoxCPCWeight
        TextBoxCPCWeight.Location = New Point(779, 66)
        TextBoxCPCWeight.MaxLength = 5
        TextBoxCPCWeight.Name = "TextBoxCPCWeight"
        TextBoxCPCWeight.Size = New Size(57, 20)
        TextBoxCPCWeight.TabIndex = 40
        ' TextBoxLength
        TextBoxLength.Location = New Point(444, 33)
        TextBoxLength.MaxLength = 5
        TextBoxLength.Name = "TextBoxLength"
        TextBoxLength.Size = New Size(57, 20)
        TextBoxLength.TabIndex = 38
        ' TextBoxCableWeight
        TextBoxCableWeight.Location = New Point(309, 70)
        TextBoxCableWeight.MaxLength = 5
        TextBoxCableWeight.Name = "TextBoxCableWeight"
        TextBoxCableWeight.Size = New Size(57, 20)
        TextBoxCableWeight.TabIndex = 36
        ' TextBoxParallelRuns
        TextBoxParallelRuns.Location = New Point(134, 122)
        TextBoxParallelRuns.MaxLength = 5
        TextBoxParallelRuns.Name = "TextBoxParallelRuns"
        TextBoxParallelRuns.Size = New Size(57, 20)
        TextBoxParallelRuns.TabIndex = 32
        ' TextBoxNoOfCPC
        TextBoxNoOfCPC.Location = New Point(596, 96)
        TextBoxNoOfCPC.MaxLength = 5
        TextBoxNoOfCPC.Name = "TextBoxNoOfCPC"
        TextBoxNoOfCPC.Size = New Size(57, 20)
        TextBoxNoOfCPC.TabIndex = 30
        ' TextBoxCPCDiameter
        TextBoxCPCDiameter.Location = New Point(596, 70)
        TextBoxCPCDiameter.MaxLength = 5
        TextBoxCPCDiameter.Name = "TextBoxCPCDiameter"
        TextBoxCPCDiameter.Size = New Size(57, 20)
        TextBoxCPCDiameter.TabIndex = 26
        ' TextBoxCables
        TextBoxCables.Location = New Point(134, 96)
        TextBoxCables.MaxLength = 5
        TextBoxCables.Name = "TextBoxCables"
        TextBoxCables.Size = New Size(57, 20)
        TextBoxCables.TabIndex = 16
        ' TextBoxDiameter
        TextBoxDiameter.Location = New Point(134, 70)
        TextBoxDiameter.MaxLength = 5
        TextBoxDiameter.Name = "TextBoxDiameter"
        TextBoxDiameter.Size = New Size(57, 20)
        TextBoxDiameter.TabIndex = 12
        ' TextBoxCode
        TextBoxCode.Location = New Point(58, 38)
        TextBoxCode.MaxLength = 5
        TextBoxCode.Name = "TextBoxCode"
        TextBoxCode.Size = New Size(44, 20)
        TextBoxCode.TabIndex = 10
        ' TextBoxName
        TextBoxName.Location = New Point(58, 12)
        TextBoxName.Name = "TextBoxName"
        TextBoxName.Size = New Size(228, 20)
        TextBoxName.TabIndex = 1
        ' TextBoxSuppliedFrom
        TextBoxSuppliedFrom.Location = New Point(89, 35)
        TextBoxSuppliedFrom.Name = "TextBoxSuppliedFrom"
        TextBoxSuppliedFrom.ReadOnly = True
        TextBoxSuppliedFrom.Size = New Size(358, 20)
        TextBoxSuppliedFrom.TabIndex = 9
        ' TextBoxCircuit
        TextBoxCircuit.Location = New Point(89, 9)
        TextBoxCircuit.Name = "TextBoxCircuit"
        TextBoxCircuit.ReadOnly = True
        TextBoxCircuit.Size = New Size(358, 20)
        TextBoxCircuit.TabIndex = 5
        ' ButtonSelectCPC
        ButtonSelectCPC.Location = New Point(842, 65)
        ButtonSelectCPC.Name = "ButtonSelectCPC"
        ButtonSelectCPC.Size = New Size(51, 23)
        ButtonSelectCPC.TabIndex = 45
        ButtonSelectCPC.Text = "Select"
        ButtonSelectCPC.UseVisualStyleBackColor = True
        ' ContainmentElementEditor
        AutoScaleDimensions = New SizeF(96F, 96F)
        AutoScaleMode = AutoScaleMode.Dpi
        Controls.Add(GroupBoxCable)
        Controls.Add(TextBoxCode)
        Controls.Add(Label5)
        Controls.Add(ComboBoxType)
        Controls.Add(Label2)
        Controls.Add(TextBoxName)
        Controls.Add(Label1)
        Controls.Add(PanelReference)
        Name = "ContainmentElementEditor"
        Size = New Size(960, 438)
        PanelReference.ResumeLayout(False)
        PanelReference.PerformLayout()
        GroupBoxCable.ResumeLayout(False)
        GroupBoxCable.PerformLayout()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents TextBoxName As TextBoxEx
    Friend WithEvents Label2 As Label
    Friend WithEvents ComboBoxType As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents TextBoxCircuit As TextBoxEx
    Friend WithEvents ButtonLink As Button
    Friend WithEvents ButtonUnLink As Button
    Friend WithEvents PanelReference As Panel
    Friend WithEvents TextBoxSuppliedFrom As TextBoxEx
    Friend WithEvents Label4 As Label
    Friend WithEvents ButtonRefreshLink As Button
    Friend WithEvents Label5 As Label
    Friend WithEvents TextBoxCode As TextBoxEx
    Friend WithEvents ButtonCopyName As Button
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents TextBoxDiameter As TextBoxEx
    Friend WithEvents Label6 As Label
    Friend WithEvents GroupBoxCable As GroupBox
    Friend WithEvents TextBoxCables As TextBoxEx
    Friend WithEvents Label8 As Label
    Friend WithEvents ComboBoxCoresArrangment As ComboBox
    Friend WithEvents Label9 As Label
    Friend WithEvents TextBoxCPCDiameter As TextBoxEx
    Friend WithEvents Label12 As Label
    Friend WithEvents TextBoxNoOfCPC As TextBoxEx
    Friend WithEvents Label7 As Label
    Friend WithEvents TextBoxParallelRuns As TextBoxEx
    Friend WithEvents Label10 As Label
    Friend WithEvents CheckBoxSpaced2xDE As CheckBox
    Friend WithEvents CheckBoxSpaced1xDE As CheckBox
    Friend WithEvents TextBoxLength As TextBoxEx
    Friend WithEvents Label13 As Label
    Friend WithEvents TextBoxCableWeight As TextBoxEx
    Friend WithEvents Label11 As Label
    Friend WithEvents TextBoxCPCWeight As TextBoxEx
    Friend WithEvents Label14 As Label
    Friend WithEvents CheckBoxUseSectionLength As CheckBox
    Friend WithEvents ComboBoxSpacingSide As ComboBox
    Friend WithEvents Label15 As Label
    Friend WithEvents ButtonSelectCable As Button
    Friend WithEvents ButtonSelectCPC As Button
End Class
