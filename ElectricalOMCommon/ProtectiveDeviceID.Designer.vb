<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ProtectiveDeviceID
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.LabelLine = New System.Windows.Forms.Label()
        Me.CheckBoxUsePD = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.CheckBoxDescrPD = New System.Windows.Forms.CheckBox()
        Me.CheckBoxUseEF = New System.Windows.Forms.CheckBox()
        Me.CheckBoxDescrEF = New System.Windows.Forms.CheckBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.CheckBoxUseIncomerPD = New System.Windows.Forms.CheckBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.CheckBoxDescrIncomerPD = New System.Windows.Forms.CheckBox()
        Me.CheckBoxUseIncomerEF = New System.Windows.Forms.CheckBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.CheckBoxDescrIncomerEF = New System.Windows.Forms.CheckBox()
        Me.CheckBoxDescrIsol = New System.Windows.Forms.CheckBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.CheckBoxUseIsol = New System.Windows.Forms.CheckBox()
        Me.TextBoxCustomIsol = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxCustomIncomerEF = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxCustomIncomerPD = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxCustomEF = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxCustomPD = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxIsolator_ID = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxIsolator = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxEFIncomer_ID = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxEFIncomer = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxPDIncomer_ID = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxPDIncomer = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxEF_ID = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxEF = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxPD_ID = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxPD = New ElectricalOMCommon.TextBoxEx()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(166, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Circuit Overcurrent Protection"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(151, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(18, 15)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "ID"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(151, 153)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(18, 15)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "ID"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 122)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(159, 15)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Circuit Earth Fault Protection"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(151, 383)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(18, 15)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "ID"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 354)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(168, 15)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Incomer Earth Fault Protection"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(151, 272)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(18, 15)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "ID"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(3, 242)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(175, 15)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "Incomer Overcurrent Protection"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(151, 493)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(18, 15)
        Me.Label9.TabIndex = 18
        Me.Label9.Text = "ID"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(6, 462)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(168, 15)
        Me.Label10.TabIndex = 16
        Me.Label10.Text = "Incomer Disconnector/Isolator"
        '
        'LabelLine
        '
        Me.LabelLine.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelLine.Location = New System.Drawing.Point(9, 227)
        Me.LabelLine.Name = "LabelLine"
        Me.LabelLine.Size = New System.Drawing.Size(641, 2)
        Me.LabelLine.TabIndex = 20
        Me.LabelLine.Text = "..."
        '
        'CheckBoxUsePD
        '
        Me.CheckBoxUsePD.AutoSize = True
        Me.CheckBoxUsePD.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxUsePD.Location = New System.Drawing.Point(524, 40)
        Me.CheckBoxUsePD.Name = "CheckBoxUsePD"
        Me.CheckBoxUsePD.Size = New System.Drawing.Size(43, 19)
        Me.CheckBoxUsePD.TabIndex = 21
        Me.CheckBoxUsePD.Text = "Use"
        Me.CheckBoxUsePD.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(58, 66)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(111, 15)
        Me.Label11.TabIndex = 23
        Me.Label11.Text = "Custom description"
        '
        'CheckBoxDescrPD
        '
        Me.CheckBoxDescrPD.AutoSize = True
        Me.CheckBoxDescrPD.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxDescrPD.Location = New System.Drawing.Point(524, 66)
        Me.CheckBoxDescrPD.Name = "CheckBoxDescrPD"
        Me.CheckBoxDescrPD.Size = New System.Drawing.Size(43, 19)
        Me.CheckBoxDescrPD.TabIndex = 23
        Me.CheckBoxDescrPD.Text = "Use"
        Me.CheckBoxDescrPD.UseVisualStyleBackColor = True
        '
        'CheckBoxUseEF
        '
        Me.CheckBoxUseEF.AutoSize = True
        Me.CheckBoxUseEF.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxUseEF.Location = New System.Drawing.Point(524, 151)
        Me.CheckBoxUseEF.Name = "CheckBoxUseEF"
        Me.CheckBoxUseEF.Size = New System.Drawing.Size(43, 19)
        Me.CheckBoxUseEF.TabIndex = 25
        Me.CheckBoxUseEF.Text = "Use"
        Me.CheckBoxUseEF.UseVisualStyleBackColor = True
        '
        'CheckBoxDescrEF
        '
        Me.CheckBoxDescrEF.AutoSize = True
        Me.CheckBoxDescrEF.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxDescrEF.Location = New System.Drawing.Point(524, 176)
        Me.CheckBoxDescrEF.Name = "CheckBoxDescrEF"
        Me.CheckBoxDescrEF.Size = New System.Drawing.Size(43, 19)
        Me.CheckBoxDescrEF.TabIndex = 27
        Me.CheckBoxDescrEF.Text = "Use"
        Me.CheckBoxDescrEF.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(58, 176)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(111, 15)
        Me.Label12.TabIndex = 27
        Me.Label12.Text = "Custom description"
        '
        'CheckBoxUseIncomerPD
        '
        Me.CheckBoxUseIncomerPD.AutoSize = True
        Me.CheckBoxUseIncomerPD.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxUseIncomerPD.Location = New System.Drawing.Point(524, 270)
        Me.CheckBoxUseIncomerPD.Name = "CheckBoxUseIncomerPD"
        Me.CheckBoxUseIncomerPD.Size = New System.Drawing.Size(43, 19)
        Me.CheckBoxUseIncomerPD.TabIndex = 29
        Me.CheckBoxUseIncomerPD.Text = "Use"
        Me.CheckBoxUseIncomerPD.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(63, 297)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(111, 15)
        Me.Label13.TabIndex = 31
        Me.Label13.Text = "Custom description"
        '
        'CheckBoxDescrIncomerPD
        '
        Me.CheckBoxDescrIncomerPD.AutoSize = True
        Me.CheckBoxDescrIncomerPD.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxDescrIncomerPD.Location = New System.Drawing.Point(524, 293)
        Me.CheckBoxDescrIncomerPD.Name = "CheckBoxDescrIncomerPD"
        Me.CheckBoxDescrIncomerPD.Size = New System.Drawing.Size(43, 19)
        Me.CheckBoxDescrIncomerPD.TabIndex = 31
        Me.CheckBoxDescrIncomerPD.Text = "Use"
        Me.CheckBoxDescrIncomerPD.UseVisualStyleBackColor = True
        '
        'CheckBoxUseIncomerEF
        '
        Me.CheckBoxUseIncomerEF.AutoSize = True
        Me.CheckBoxUseIncomerEF.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxUseIncomerEF.Location = New System.Drawing.Point(524, 381)
        Me.CheckBoxUseIncomerEF.Name = "CheckBoxUseIncomerEF"
        Me.CheckBoxUseIncomerEF.Size = New System.Drawing.Size(43, 19)
        Me.CheckBoxUseIncomerEF.TabIndex = 33
        Me.CheckBoxUseIncomerEF.Text = "Use"
        Me.CheckBoxUseIncomerEF.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(63, 408)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(111, 15)
        Me.Label14.TabIndex = 35
        Me.Label14.Text = "Custom description"
        '
        'CheckBoxDescrIncomerEF
        '
        Me.CheckBoxDescrIncomerEF.AutoSize = True
        Me.CheckBoxDescrIncomerEF.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxDescrIncomerEF.Location = New System.Drawing.Point(524, 404)
        Me.CheckBoxDescrIncomerEF.Name = "CheckBoxDescrIncomerEF"
        Me.CheckBoxDescrIncomerEF.Size = New System.Drawing.Size(43, 19)
        Me.CheckBoxDescrIncomerEF.TabIndex = 35
        Me.CheckBoxDescrIncomerEF.Text = "Use"
        Me.CheckBoxDescrIncomerEF.UseVisualStyleBackColor = True
        '
        'CheckBoxDescrIsol
        '
        Me.CheckBoxDescrIsol.AutoSize = True
        Me.CheckBoxDescrIsol.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxDescrIsol.Location = New System.Drawing.Point(524, 514)
        Me.CheckBoxDescrIsol.Name = "CheckBoxDescrIsol"
        Me.CheckBoxDescrIsol.Size = New System.Drawing.Size(43, 19)
        Me.CheckBoxDescrIsol.TabIndex = 40
        Me.CheckBoxDescrIsol.Text = "Use"
        Me.CheckBoxDescrIsol.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(63, 516)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(111, 15)
        Me.Label15.TabIndex = 39
        Me.Label15.Text = "Custom description"
        '
        'CheckBoxUseIsol
        '
        Me.CheckBoxUseIsol.AutoSize = True
        Me.CheckBoxUseIsol.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxUseIsol.Location = New System.Drawing.Point(524, 491)
        Me.CheckBoxUseIsol.Name = "CheckBoxUseIsol"
        Me.CheckBoxUseIsol.Size = New System.Drawing.Size(43, 19)
        Me.CheckBoxUseIsol.TabIndex = 37
        Me.CheckBoxUseIsol.Text = "Use"
        Me.CheckBoxUseIsol.UseVisualStyleBackColor = True
        '
        'TextBoxCustomIsol
        '
        Me.TextBoxCustomIsol.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxCustomIsol.Location = New System.Drawing.Point(185, 514)
        Me.TextBoxCustomIsol.Multiline = True
        Me.TextBoxCustomIsol.Name = "TextBoxCustomIsol"
        Me.TextBoxCustomIsol.Size = New System.Drawing.Size(333, 46)
        Me.TextBoxCustomIsol.TabIndex = 38
        '
        'TextBoxCustomIncomerEF
        '
        Me.TextBoxCustomIncomerEF.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxCustomIncomerEF.Location = New System.Drawing.Point(185, 404)
        Me.TextBoxCustomIncomerEF.Multiline = True
        Me.TextBoxCustomIncomerEF.Name = "TextBoxCustomIncomerEF"
        Me.TextBoxCustomIncomerEF.Size = New System.Drawing.Size(333, 46)
        Me.TextBoxCustomIncomerEF.TabIndex = 34
        '
        'TextBoxCustomIncomerPD
        '
        Me.TextBoxCustomIncomerPD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxCustomIncomerPD.Location = New System.Drawing.Point(185, 294)
        Me.TextBoxCustomIncomerPD.Multiline = True
        Me.TextBoxCustomIncomerPD.Name = "TextBoxCustomIncomerPD"
        Me.TextBoxCustomIncomerPD.Size = New System.Drawing.Size(333, 46)
        Me.TextBoxCustomIncomerPD.TabIndex = 30
        '
        'TextBoxCustomEF
        '
        Me.TextBoxCustomEF.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxCustomEF.Location = New System.Drawing.Point(185, 174)
        Me.TextBoxCustomEF.Multiline = True
        Me.TextBoxCustomEF.Name = "TextBoxCustomEF"
        Me.TextBoxCustomEF.Size = New System.Drawing.Size(333, 46)
        Me.TextBoxCustomEF.TabIndex = 26
        '
        'TextBoxCustomPD
        '
        Me.TextBoxCustomPD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxCustomPD.Location = New System.Drawing.Point(185, 64)
        Me.TextBoxCustomPD.Multiline = True
        Me.TextBoxCustomPD.Name = "TextBoxCustomPD"
        Me.TextBoxCustomPD.Size = New System.Drawing.Size(333, 46)
        Me.TextBoxCustomPD.TabIndex = 22
        '
        'TextBoxIsolator_ID
        '
        Me.TextBoxIsolator_ID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxIsolator_ID.Location = New System.Drawing.Point(185, 488)
        Me.TextBoxIsolator_ID.Name = "TextBoxIsolator_ID"
        Me.TextBoxIsolator_ID.Size = New System.Drawing.Size(333, 23)
        Me.TextBoxIsolator_ID.TabIndex = 36
        '
        'TextBoxIsolator
        '
        Me.TextBoxIsolator.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxIsolator.Location = New System.Drawing.Point(185, 462)
        Me.TextBoxIsolator.Name = "TextBoxIsolator"
        Me.TextBoxIsolator.ReadOnly = True
        Me.TextBoxIsolator.Size = New System.Drawing.Size(465, 23)
        Me.TextBoxIsolator.TabIndex = 17
        Me.TextBoxIsolator.TabStop = False
        '
        'TextBoxEFIncomer_ID
        '
        Me.TextBoxEFIncomer_ID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxEFIncomer_ID.Location = New System.Drawing.Point(185, 378)
        Me.TextBoxEFIncomer_ID.Name = "TextBoxEFIncomer_ID"
        Me.TextBoxEFIncomer_ID.Size = New System.Drawing.Size(333, 23)
        Me.TextBoxEFIncomer_ID.TabIndex = 32
        '
        'TextBoxEFIncomer
        '
        Me.TextBoxEFIncomer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxEFIncomer.Location = New System.Drawing.Point(185, 352)
        Me.TextBoxEFIncomer.Name = "TextBoxEFIncomer"
        Me.TextBoxEFIncomer.ReadOnly = True
        Me.TextBoxEFIncomer.Size = New System.Drawing.Size(465, 23)
        Me.TextBoxEFIncomer.TabIndex = 13
        Me.TextBoxEFIncomer.TabStop = False
        '
        'TextBoxPDIncomer_ID
        '
        Me.TextBoxPDIncomer_ID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxPDIncomer_ID.Location = New System.Drawing.Point(185, 268)
        Me.TextBoxPDIncomer_ID.Name = "TextBoxPDIncomer_ID"
        Me.TextBoxPDIncomer_ID.Size = New System.Drawing.Size(333, 23)
        Me.TextBoxPDIncomer_ID.TabIndex = 28
        '
        'TextBoxPDIncomer
        '
        Me.TextBoxPDIncomer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxPDIncomer.Location = New System.Drawing.Point(185, 242)
        Me.TextBoxPDIncomer.Name = "TextBoxPDIncomer"
        Me.TextBoxPDIncomer.ReadOnly = True
        Me.TextBoxPDIncomer.Size = New System.Drawing.Size(465, 23)
        Me.TextBoxPDIncomer.TabIndex = 9
        Me.TextBoxPDIncomer.TabStop = False
        '
        'TextBoxEF_ID
        '
        Me.TextBoxEF_ID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxEF_ID.Location = New System.Drawing.Point(185, 148)
        Me.TextBoxEF_ID.Name = "TextBoxEF_ID"
        Me.TextBoxEF_ID.Size = New System.Drawing.Size(333, 23)
        Me.TextBoxEF_ID.TabIndex = 24
        '
        'TextBoxEF
        '
        Me.TextBoxEF.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxEF.Location = New System.Drawing.Point(185, 122)
        Me.TextBoxEF.Name = "TextBoxEF"
        Me.TextBoxEF.ReadOnly = True
        Me.TextBoxEF.Size = New System.Drawing.Size(465, 23)
        Me.TextBoxEF.TabIndex = 5
        Me.TextBoxEF.TabStop = False
        '
        'TextBoxPD_ID
        '
        Me.TextBoxPD_ID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxPD_ID.Location = New System.Drawing.Point(185, 38)
        Me.TextBoxPD_ID.Name = "TextBoxPD_ID"
        Me.TextBoxPD_ID.Size = New System.Drawing.Size(333, 23)
        Me.TextBoxPD_ID.TabIndex = 3
        '
        'TextBoxPD
        '
        Me.TextBoxPD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxPD.Location = New System.Drawing.Point(185, 12)
        Me.TextBoxPD.Name = "TextBoxPD"
        Me.TextBoxPD.ReadOnly = True
        Me.TextBoxPD.Size = New System.Drawing.Size(465, 23)
        Me.TextBoxPD.TabIndex = 1
        Me.TextBoxPD.TabStop = False
        '
        'ProtectiveDeviceID
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.CheckBoxDescrIsol)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.TextBoxCustomIsol)
        Me.Controls.Add(Me.CheckBoxUseIsol)
        Me.Controls.Add(Me.CheckBoxDescrIncomerEF)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.TextBoxCustomIncomerEF)
        Me.Controls.Add(Me.CheckBoxUseIncomerEF)
        Me.Controls.Add(Me.CheckBoxDescrIncomerPD)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.TextBoxCustomIncomerPD)
        Me.Controls.Add(Me.CheckBoxUseIncomerPD)
        Me.Controls.Add(Me.CheckBoxDescrEF)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.TextBoxCustomEF)
        Me.Controls.Add(Me.CheckBoxUseEF)
        Me.Controls.Add(Me.CheckBoxDescrPD)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.TextBoxCustomPD)
        Me.Controls.Add(Me.CheckBoxUsePD)
        Me.Controls.Add(Me.LabelLine)
        Me.Controls.Add(Me.TextBoxIsolator_ID)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.TextBoxIsolator)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.TextBoxEFIncomer_ID)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TextBoxEFIncomer)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TextBoxPDIncomer_ID)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.TextBoxPDIncomer)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.TextBoxEF_ID)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBoxEF)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TextBoxPD_ID)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBoxPD)
        Me.Controls.Add(Me.Label1)
        Me.Name = "ProtectiveDeviceID"
        Me.Size = New System.Drawing.Size(664, 572)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents TextBoxPD As TextBoxEx
    Friend WithEvents Label2 As Label
    Friend WithEvents TextBoxPD_ID As TextBoxEx
    Friend WithEvents TextBoxEF_ID As TextBoxEx
    Friend WithEvents Label3 As Label
    Friend WithEvents TextBoxEF As TextBoxEx
    Friend WithEvents Label4 As Label
    Friend WithEvents TextBoxEFIncomer_ID As TextBoxEx
    Friend WithEvents Label5 As Label
    Friend WithEvents TextBoxEFIncomer As TextBoxEx
    Friend WithEvents Label6 As Label
    Friend WithEvents TextBoxPDIncomer_ID As TextBoxEx
    Friend WithEvents Label7 As Label
    Friend WithEvents TextBoxPDIncomer As TextBoxEx
    Friend WithEvents Label8 As Label
    Friend WithEvents TextBoxIsolator_ID As TextBoxEx
    Friend WithEvents Label9 As Label
    Friend WithEvents TextBoxIsolator As TextBoxEx
    Friend WithEvents Label10 As Label
    Friend WithEvents LabelLine As Label
    Friend WithEvents CheckBoxUsePD As CheckBox
    Friend WithEvents TextBoxCustomPD As TextBoxEx
    Friend WithEvents Label11 As Label
    Friend WithEvents CheckBoxDescrPD As CheckBox
    Friend WithEvents CheckBoxUseEF As CheckBox
    Friend WithEvents CheckBoxDescrEF As CheckBox
    Friend WithEvents Label12 As Label
    Friend WithEvents TextBoxCustomEF As TextBoxEx
    Friend WithEvents CheckBoxUseIncomerPD As CheckBox
    Friend WithEvents TextBoxCustomIncomerPD As TextBoxEx
    Friend WithEvents Label13 As Label
    Friend WithEvents CheckBoxDescrIncomerPD As CheckBox
    Friend WithEvents CheckBoxUseIncomerEF As CheckBox
    Friend WithEvents Label14 As Label
    Friend WithEvents TextBoxCustomIncomerEF As TextBoxEx
    Friend WithEvents CheckBoxDescrIncomerEF As CheckBox
    Friend WithEvents CheckBoxDescrIsol As CheckBox
    Friend WithEvents Label15 As Label
    Friend WithEvents TextBoxCustomIsol As TextBoxEx
    Friend WithEvents CheckBoxUseIsol As CheckBox
End Class
