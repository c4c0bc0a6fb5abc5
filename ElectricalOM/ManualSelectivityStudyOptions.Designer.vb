<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ManualSelectivityStudyOptions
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBoxStudy = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxNotes = New ElectricalOMCommon.TextBoxEx()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBoxDate = New ElectricalOMCommon.TextBoxEx()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ButtonDelete = New System.Windows.Forms.Button()
        Me.TextBoxProject = New ElectricalOMCommon.TextBoxEx()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBoxEngineer = New ElectricalOMCommon.TextBoxEx()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBoxFrame = New System.Windows.Forms.GroupBox()
        Me.CheckBoxShowFrame = New System.Windows.Forms.CheckBox()
        Me.LabelPage = New System.Windows.Forms.Label()
        Me.ComboBoxPage = New System.Windows.Forms.ComboBox()
        Me.LabelFrameStyle = New System.Windows.Forms.Label()
        Me.LabelFrameStyleName = New System.Windows.Forms.Label()
        Me.ButtonFrameStyle = New System.Windows.Forms.Button()
        Me.ButtonDefaultFrame = New System.Windows.Forms.Button()
        Me.LabelDocNo = New System.Windows.Forms.Label()
        Me.TextBoxDocNo = New ElectricalOMCommon.TextBoxEx()
        Me.LabelSheetNo = New System.Windows.Forms.Label()
        Me.TextBoxSheetNo = New ElectricalOMCommon.TextBoxEx()
        Me.ButtonCustomAttributes = New System.Windows.Forms.Button()
        Me.CheckBoxFit = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBoxFrame.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(74, 340)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(34, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Study"
        '
        'TextBoxStudy
        '
        Me.TextBoxStudy.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxStudy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxStudy.Location = New System.Drawing.Point(74, 25)
        Me.TextBoxStudy.Name = "TextBoxStudy"
        Me.TextBoxStudy.Size = New System.Drawing.Size(381, 20)
        Me.TextBoxStudy.TabIndex = 2
        '
        'TextBoxNotes
        '
        Me.TextBoxNotes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxNotes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxNotes.Location = New System.Drawing.Point(74, 51)
        Me.TextBoxNotes.Multiline = True
        Me.TextBoxNotes.Name = "TextBoxNotes"
        Me.TextBoxNotes.Size = New System.Drawing.Size(381, 55)
        Me.TextBoxNotes.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 54)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Notes"
        '
        'TextBoxDate
        '
        Me.TextBoxDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxDate.Location = New System.Drawing.Point(74, 112)
        Me.TextBoxDate.Name = "TextBoxDate"
        Me.TextBoxDate.Size = New System.Drawing.Size(123, 20)
        Me.TextBoxDate.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 115)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(30, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Date"
        '
        'ButtonDelete
        '
        Me.ButtonDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonDelete.Location = New System.Drawing.Point(388, 343)
        Me.ButtonDelete.Name = "ButtonDelete"
        Me.ButtonDelete.Size = New System.Drawing.Size(67, 23)
        Me.ButtonDelete.TabIndex = 7
        Me.ButtonDelete.Text = "Delete"
        '
        'TextBoxProject
        '
        Me.TextBoxProject.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxProject.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxProject.Location = New System.Drawing.Point(74, 138)
        Me.TextBoxProject.Name = "TextBoxProject"
        Me.TextBoxProject.Size = New System.Drawing.Size(381, 20)
        Me.TextBoxProject.TabIndex = 9
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 141)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Project"
        '
        'TextBoxEngineer
        '
        Me.TextBoxEngineer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxEngineer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxEngineer.Location = New System.Drawing.Point(74, 164)
        Me.TextBoxEngineer.Name = "TextBoxEngineer"
        Me.TextBoxEngineer.Size = New System.Drawing.Size(381, 20)
        Me.TextBoxEngineer.TabIndex = 11
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 167)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(49, 13)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Engineer"
        '
        'GroupBoxFrame
        '
        Me.GroupBoxFrame.Controls.Add(Me.CheckBoxShowFrame)
        Me.GroupBoxFrame.Controls.Add(Me.LabelPage)
        Me.GroupBoxFrame.Controls.Add(Me.ComboBoxPage)
        Me.GroupBoxFrame.Controls.Add(Me.LabelFrameStyle)
        Me.GroupBoxFrame.Controls.Add(Me.LabelFrameStyleName)
        Me.GroupBoxFrame.Controls.Add(Me.ButtonFrameStyle)
        Me.GroupBoxFrame.Controls.Add(Me.ButtonDefaultFrame)
        Me.GroupBoxFrame.Controls.Add(Me.LabelDocNo)
        Me.GroupBoxFrame.Controls.Add(Me.TextBoxDocNo)
        Me.GroupBoxFrame.Controls.Add(Me.LabelSheetNo)
        Me.GroupBoxFrame.Controls.Add(Me.TextBoxSheetNo)
        Me.GroupBoxFrame.Controls.Add(Me.ButtonCustomAttributes)
        Me.GroupBoxFrame.Controls.Add(Me.CheckBoxFit)
        Me.GroupBoxFrame.Location = New System.Drawing.Point(12, 194)
        Me.GroupBoxFrame.Name = "GroupBoxFrame"
        Me.GroupBoxFrame.Size = New System.Drawing.Size(443, 138)
        Me.GroupBoxFrame.TabIndex = 12
        Me.GroupBoxFrame.TabStop = False
        Me.GroupBoxFrame.Text = "Frame"
        '
        'CheckBoxShowFrame
        '
        Me.CheckBoxShowFrame.AutoSize = True
        Me.CheckBoxShowFrame.Location = New System.Drawing.Point(10, 22)
        Me.CheckBoxShowFrame.Name = "CheckBoxShowFrame"
        Me.CheckBoxShowFrame.Size = New System.Drawing.Size(81, 17)
        Me.CheckBoxShowFrame.TabIndex = 0
        Me.CheckBoxShowFrame.Text = "Show frame"
        Me.CheckBoxShowFrame.UseVisualStyleBackColor = True
        '
        'LabelPage
        '
        Me.LabelPage.AutoSize = True
        Me.LabelPage.Location = New System.Drawing.Point(160, 23)
        Me.LabelPage.Name = "LabelPage"
        Me.LabelPage.Size = New System.Drawing.Size(32, 13)
        Me.LabelPage.TabIndex = 1
        Me.LabelPage.Text = "Page"
        '
        'ComboBoxPage
        '
        Me.ComboBoxPage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxPage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBoxPage.Location = New System.Drawing.Point(200, 19)
        Me.ComboBoxPage.Name = "ComboBoxPage"
        Me.ComboBoxPage.Size = New System.Drawing.Size(140, 21)
        Me.ComboBoxPage.TabIndex = 2
        '
        'LabelFrameStyle
        '
        Me.LabelFrameStyle.AutoSize = True
        Me.LabelFrameStyle.Location = New System.Drawing.Point(7, 53)
        Me.LabelFrameStyle.Name = "LabelFrameStyle"
        Me.LabelFrameStyle.Size = New System.Drawing.Size(30, 13)
        Me.LabelFrameStyle.TabIndex = 3
        Me.LabelFrameStyle.Text = "Style"
        '
        'LabelFrameStyleName
        '
        Me.LabelFrameStyleName.Location = New System.Drawing.Point(62, 53)
        Me.LabelFrameStyleName.Name = "LabelFrameStyleName"
        Me.LabelFrameStyleName.Size = New System.Drawing.Size(200, 13)
        Me.LabelFrameStyleName.TabIndex = 4
        '
        'ButtonFrameStyle
        '
        Me.ButtonFrameStyle.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonFrameStyle.Location = New System.Drawing.Point(270, 48)
        Me.ButtonFrameStyle.Name = "ButtonFrameStyle"
        Me.ButtonFrameStyle.Size = New System.Drawing.Size(80, 23)
        Me.ButtonFrameStyle.TabIndex = 5
        Me.ButtonFrameStyle.Text = "Select..."
        '
        'ButtonDefaultFrame
        '
        Me.ButtonDefaultFrame.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonDefaultFrame.Location = New System.Drawing.Point(356, 48)
        Me.ButtonDefaultFrame.Name = "ButtonDefaultFrame"
        Me.ButtonDefaultFrame.Size = New System.Drawing.Size(80, 23)
        Me.ButtonDefaultFrame.TabIndex = 6
        Me.ButtonDefaultFrame.Text = "Standard"
        '
        'LabelDocNo
        '
        Me.LabelDocNo.AutoSize = True
        Me.LabelDocNo.Location = New System.Drawing.Point(7, 83)
        Me.LabelDocNo.Name = "LabelDocNo"
        Me.LabelDocNo.Size = New System.Drawing.Size(66, 13)
        Me.LabelDocNo.TabIndex = 7
        Me.LabelDocNo.Text = "Drawing No."
        '
        'TextBoxDocNo
        '
        Me.TextBoxDocNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxDocNo.Location = New System.Drawing.Point(80, 80)
        Me.TextBoxDocNo.Name = "TextBoxDocNo"
        Me.TextBoxDocNo.Size = New System.Drawing.Size(130, 20)
        Me.TextBoxDocNo.TabIndex = 8
        '
        'LabelSheetNo
        '
        Me.LabelSheetNo.AutoSize = True
        Me.LabelSheetNo.Location = New System.Drawing.Point(230, 83)
        Me.LabelSheetNo.Name = "LabelSheetNo"
        Me.LabelSheetNo.Size = New System.Drawing.Size(55, 13)
        Me.LabelSheetNo.TabIndex = 9
        Me.LabelSheetNo.Text = "Sheet No."
        '
        'TextBoxSheetNo
        '
        Me.TextBoxSheetNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxSheetNo.Location = New System.Drawing.Point(291, 80)
        Me.TextBoxSheetNo.Name = "TextBoxSheetNo"
        Me.TextBoxSheetNo.Size = New System.Drawing.Size(145, 20)
        Me.TextBoxSheetNo.TabIndex = 10
        '
        'ButtonCustomAttributes
        '
        Me.ButtonCustomAttributes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonCustomAttributes.Location = New System.Drawing.Point(10, 107)
        Me.ButtonCustomAttributes.Name = "ButtonCustomAttributes"
        Me.ButtonCustomAttributes.Size = New System.Drawing.Size(130, 23)
        Me.ButtonCustomAttributes.TabIndex = 11
        Me.ButtonCustomAttributes.Text = "Custom attributes..."
        '
        'CheckBoxFit
        '
        Me.CheckBoxFit.AutoSize = True
        Me.CheckBoxFit.Location = New System.Drawing.Point(160, 111)
        Me.CheckBoxFit.Name = "CheckBoxFit"
        Me.CheckBoxFit.Size = New System.Drawing.Size(80, 17)
        Me.CheckBoxFit.TabIndex = 12
        Me.CheckBoxFit.Text = "Fit to chart"
        Me.CheckBoxFit.UseVisualStyleBackColor = True
        '
        'ManualSelectivityStudyOptions
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(484, 381)
        Me.Controls.Add(Me.GroupBoxFrame)
        Me.Controls.Add(Me.TextBoxEngineer)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TextBoxProject)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ButtonDelete)
        Me.Controls.Add(Me.TextBoxDate)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBoxNotes)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBoxStudy)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ManualSelectivityStudyOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Manual Selectivity Study Options"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBoxFrame.ResumeLayout(False)
        Me.GroupBoxFrame.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBoxStudy As ElectricalOMCommon.TextBoxEx
    Friend WithEvents TextBoxNotes As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBoxDate As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ButtonDelete As System.Windows.Forms.Button
    Friend WithEvents TextBoxProject As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBoxEngineer As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBoxFrame As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxShowFrame As System.Windows.Forms.CheckBox
    Friend WithEvents LabelPage As System.Windows.Forms.Label
    Friend WithEvents ComboBoxPage As System.Windows.Forms.ComboBox
    Friend WithEvents LabelFrameStyle As System.Windows.Forms.Label
    Friend WithEvents LabelFrameStyleName As System.Windows.Forms.Label
    Friend WithEvents ButtonFrameStyle As System.Windows.Forms.Button
    Friend WithEvents ButtonDefaultFrame As System.Windows.Forms.Button
    Friend WithEvents LabelDocNo As System.Windows.Forms.Label
    Friend WithEvents TextBoxDocNo As ElectricalOMCommon.TextBoxEx
    Friend WithEvents LabelSheetNo As System.Windows.Forms.Label
    Friend WithEvents TextBoxSheetNo As ElectricalOMCommon.TextBoxEx
    Friend WithEvents ButtonCustomAttributes As System.Windows.Forms.Button
    Friend WithEvents CheckBoxFit As System.Windows.Forms.CheckBox
End Class
