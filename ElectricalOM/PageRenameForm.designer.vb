<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class PageRenameForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PageRenameForm))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TextBoxWidth = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxHeight = New ElectricalOMCommon.TextBoxEx()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBoxReference = New System.Windows.Forms.TextBox()
        Me.btnCustomAttr = New System.Windows.Forms.Button()
        Me.CheckBoxScaleTitleBlock = New System.Windows.Forms.CheckBox()
        Me.LabelScaleWithFrame = New System.Windows.Forms.Label()
        Me.CheckedListBoxScaleWithFrame = New System.Windows.Forms.CheckedListBox()
        Me.ButtonScaleWithFrameAll = New System.Windows.Forms.Button()
        Me.ButtonDeletePage = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(10, 422)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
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
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'TextBox1
        '
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox1.Location = New System.Drawing.Point(23, 36)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(242, 23)
        Me.TextBox1.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(23, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 15)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Page name"
        '
        'TextBox2
        '
        Me.TextBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox2.Location = New System.Drawing.Point(23, 81)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(242, 23)
        Me.TextBox2.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(23, 63)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(71, 15)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Drawing no."
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(23, 113)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 15)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Sheet no."
        '
        'TextBox3
        '
        Me.TextBox3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox3.Location = New System.Drawing.Point(23, 131)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(242, 23)
        Me.TextBox3.TabIndex = 5
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TextBoxWidth)
        Me.GroupBox1.Controls.Add(Me.TextBoxHeight)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox1.Location = New System.Drawing.Point(23, 210)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(242, 79)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Custom size"
        '
        'TextBoxWidth
        '
        Me.TextBoxWidth.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxWidth.Location = New System.Drawing.Point(165, 21)
        Me.TextBoxWidth.Name = "TextBoxWidth"
        Me.TextBoxWidth.Size = New System.Drawing.Size(60, 23)
        Me.TextBoxWidth.TabIndex = 8
        '
        'TextBoxHeight
        '
        Me.TextBoxHeight.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxHeight.Location = New System.Drawing.Point(165, 50)
        Me.TextBoxHeight.Name = "TextBoxHeight"
        Me.TextBoxHeight.Size = New System.Drawing.Size(60, 23)
        Me.TextBoxHeight.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 23)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 15)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Width (mm)"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 52)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(76, 15)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Height (mm)"
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(290, 36)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(339, 168)
        Me.PictureBox1.TabIndex = 8
        Me.PictureBox1.TabStop = False
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Location = New System.Drawing.Point(634, 36)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 9
        Me.Button1.Text = "Default"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Location = New System.Drawing.Point(634, 179)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 10
        Me.Button2.Text = "Custom..."
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Location = New System.Drawing.Point(10, 412)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(693, 2)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Label6"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(289, 18)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(70, 15)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Page frame:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(23, 163)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(85, 15)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "Page reference"
        '
        'TextBoxReference
        '
        Me.TextBoxReference.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxReference.Location = New System.Drawing.Point(23, 181)
        Me.TextBoxReference.Name = "TextBoxReference"
        Me.TextBoxReference.Size = New System.Drawing.Size(242, 23)
        Me.TextBoxReference.TabIndex = 13
        '
        'btnCustomAttr
        '
        Me.btnCustomAttr.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCustomAttr.Location = New System.Drawing.Point(289, 210)
        Me.btnCustomAttr.Name = "btnCustomAttr"
        Me.btnCustomAttr.Size = New System.Drawing.Size(242, 23)
        Me.btnCustomAttr.TabIndex = 15
        Me.btnCustomAttr.Text = "Frame Custom Attributes..."
        Me.btnCustomAttr.UseVisualStyleBackColor = True
        '
        'CheckBoxScaleTitleBlock
        '
        Me.CheckBoxScaleTitleBlock.AutoSize = True
        Me.CheckBoxScaleTitleBlock.Location = New System.Drawing.Point(289, 245)
        Me.CheckBoxScaleTitleBlock.Name = "CheckBoxScaleTitleBlock"
        Me.CheckBoxScaleTitleBlock.Size = New System.Drawing.Size(170, 19)
        Me.CheckBoxScaleTitleBlock.TabIndex = 16
        Me.CheckBoxScaleTitleBlock.Text = "Scale title block with frame"
        Me.CheckBoxScaleTitleBlock.UseVisualStyleBackColor = True
        '
        'LabelScaleWithFrame
        '
        Me.LabelScaleWithFrame.AutoSize = True
        Me.LabelScaleWithFrame.Location = New System.Drawing.Point(289, 272)
        Me.LabelScaleWithFrame.Name = "LabelScaleWithFrame"
        Me.LabelScaleWithFrame.Size = New System.Drawing.Size(237, 15)
        Me.LabelScaleWithFrame.TabIndex = 17
        Me.LabelScaleWithFrame.Text = "Drawing figures scaled with the frame:"
        '
        'CheckedListBoxScaleWithFrame
        '
        Me.CheckedListBoxScaleWithFrame.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CheckedListBoxScaleWithFrame.CheckOnClick = True
        Me.CheckedListBoxScaleWithFrame.FormattingEnabled = True
        Me.CheckedListBoxScaleWithFrame.Items.AddRange(New Object() {"Cable schedules / BoQ", "Legends and tables", "Texts", "Symbols / blocks", "Other figures", "Element labels"})
        Me.CheckedListBoxScaleWithFrame.Location = New System.Drawing.Point(289, 290)
        Me.CheckedListBoxScaleWithFrame.Name = "CheckedListBoxScaleWithFrame"
        Me.CheckedListBoxScaleWithFrame.Size = New System.Drawing.Size(242, 110)
        Me.CheckedListBoxScaleWithFrame.TabIndex = 18
        '
        'ButtonScaleWithFrameAll
        '
        Me.ButtonScaleWithFrameAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonScaleWithFrameAll.Location = New System.Drawing.Point(537, 290)
        Me.ButtonScaleWithFrameAll.Name = "ButtonScaleWithFrameAll"
        Me.ButtonScaleWithFrameAll.Size = New System.Drawing.Size(92, 23)
        Me.ButtonScaleWithFrameAll.TabIndex = 19
        Me.ButtonScaleWithFrameAll.Text = "Check all"
        Me.ButtonScaleWithFrameAll.UseVisualStyleBackColor = True
        '
        'ButtonDeletePage
        '
        Me.ButtonDeletePage.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonDeletePage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonDeletePage.Location = New System.Drawing.Point(603, 425)
        Me.ButtonDeletePage.Name = "ButtonDeletePage"
        Me.ButtonDeletePage.Size = New System.Drawing.Size(100, 23)
        Me.ButtonDeletePage.TabIndex = 20
        Me.ButtonDeletePage.Text = "Delete page"
        Me.ButtonDeletePage.UseVisualStyleBackColor = True
        Me.ButtonDeletePage.Visible = False
        '
        'PageRenameForm
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(731, 461)
        Me.Controls.Add(Me.ButtonDeletePage)
        Me.Controls.Add(Me.ButtonScaleWithFrameAll)
        Me.Controls.Add(Me.CheckedListBoxScaleWithFrame)
        Me.Controls.Add(Me.LabelScaleWithFrame)
        Me.Controls.Add(Me.CheckBoxScaleTitleBlock)
        Me.Controls.Add(Me.btnCustomAttr)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.TextBoxReference)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PageRenameForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Page details"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxWidth As ElectricalOMCommon.TextBoxEx
    Friend WithEvents TextBoxHeight As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TextBoxReference As TextBox
    Friend WithEvents btnCustomAttr As Button
    Friend WithEvents CheckBoxScaleTitleBlock As CheckBox
    Friend WithEvents LabelScaleWithFrame As Label
    Friend WithEvents CheckedListBoxScaleWithFrame As CheckedListBox
    Friend WithEvents ButtonScaleWithFrameAll As Button
    Friend WithEvents ButtonDeletePage As Button
End Class
