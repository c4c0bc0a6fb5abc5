<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WiringProperties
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
        Me.CheckBoxCurved = New System.Windows.Forms.CheckBox()
        Me.GroupBoxLabel = New System.Windows.Forms.GroupBox()
        Me.CheckBoxSymbolAtTheEnd = New System.Windows.Forms.CheckBox()
        Me.ButtonClearSymbol = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PictureBoxSymbol = New System.Windows.Forms.PictureBox()
        Me.TextBoxPrefix = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.NumericUpDownElevation = New System.Windows.Forms.NumericUpDown()
        Me.ComboBoxEndDir = New System.Windows.Forms.ComboBox()
        Me.NumericUpDownEndExtraLength = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ComboBoxStartDir = New System.Windows.Forms.ComboBox()
        Me.NumericUpDownExtraLengthStart = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.NumericUpDownArrowExtraLength = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CheckBoxUseArrowAtEnd = New System.Windows.Forms.CheckBox()
        Me.TextBoxArrowText = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBoxLabel.SuspendLayout()
        CType(Me.PictureBoxSymbol, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.NumericUpDownElevation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownEndExtraLength, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownExtraLengthStart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.NumericUpDownArrowExtraLength, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CheckBoxCurved
        '
        Me.CheckBoxCurved.AutoSize = True
        Me.CheckBoxCurved.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxCurved.Location = New System.Drawing.Point(6, 20)
        Me.CheckBoxCurved.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckBoxCurved.Name = "CheckBoxCurved"
        Me.CheckBoxCurved.Size = New System.Drawing.Size(60, 17)
        Me.CheckBoxCurved.TabIndex = 0
        Me.CheckBoxCurved.Text = "Curved"
        Me.CheckBoxCurved.UseVisualStyleBackColor = True
        '
        'GroupBoxLabel
        '
        Me.GroupBoxLabel.Controls.Add(Me.CheckBoxSymbolAtTheEnd)
        Me.GroupBoxLabel.Controls.Add(Me.ButtonClearSymbol)
        Me.GroupBoxLabel.Controls.Add(Me.Label2)
        Me.GroupBoxLabel.Controls.Add(Me.PictureBoxSymbol)
        Me.GroupBoxLabel.Controls.Add(Me.TextBoxPrefix)
        Me.GroupBoxLabel.Location = New System.Drawing.Point(4, 204)
        Me.GroupBoxLabel.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBoxLabel.Name = "GroupBoxLabel"
        Me.GroupBoxLabel.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBoxLabel.Size = New System.Drawing.Size(250, 105)
        Me.GroupBoxLabel.TabIndex = 9
        Me.GroupBoxLabel.TabStop = False
        Me.GroupBoxLabel.Text = "Wire symbol"
        Me.GroupBoxLabel.Visible = False
        '
        'CheckBoxSymbolAtTheEnd
        '
        Me.CheckBoxSymbolAtTheEnd.AutoSize = True
        Me.CheckBoxSymbolAtTheEnd.Location = New System.Drawing.Point(99, 47)
        Me.CheckBoxSymbolAtTheEnd.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckBoxSymbolAtTheEnd.Name = "CheckBoxSymbolAtTheEnd"
        Me.CheckBoxSymbolAtTheEnd.Size = New System.Drawing.Size(108, 17)
        Me.CheckBoxSymbolAtTheEnd.TabIndex = 15
        Me.CheckBoxSymbolAtTheEnd.Text = "Place at the end"
        Me.CheckBoxSymbolAtTheEnd.UseVisualStyleBackColor = True
        '
        'ButtonClearSymbol
        '
        Me.ButtonClearSymbol.Location = New System.Drawing.Point(99, 72)
        Me.ButtonClearSymbol.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ButtonClearSymbol.Name = "ButtonClearSymbol"
        Me.ButtonClearSymbol.Size = New System.Drawing.Size(144, 27)
        Me.ButtonClearSymbol.TabIndex = 11
        Me.ButtonClearSymbol.Text = "Clear symbol"
        Me.ButtonClearSymbol.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(96, 21)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(34, 13)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Label"
        '
        'PictureBoxSymbol
        '
        Me.PictureBoxSymbol.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBoxSymbol.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxSymbol.Location = New System.Drawing.Point(7, 17)
        Me.PictureBoxSymbol.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PictureBoxSymbol.Name = "PictureBoxSymbol"
        Me.PictureBoxSymbol.Size = New System.Drawing.Size(82, 82)
        Me.PictureBoxSymbol.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBoxSymbol.TabIndex = 8
        Me.PictureBoxSymbol.TabStop = False
        '
        'TextBoxPrefix
        '
        Me.TextBoxPrefix.Location = New System.Drawing.Point(140, 17)
        Me.TextBoxPrefix.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxPrefix.Name = "TextBoxPrefix"
        Me.TextBoxPrefix.Size = New System.Drawing.Size(102, 21)
        Me.TextBoxPrefix.TabIndex = 6
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.NumericUpDownElevation)
        Me.GroupBox1.Controls.Add(Me.ComboBoxEndDir)
        Me.GroupBox1.Controls.Add(Me.NumericUpDownEndExtraLength)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.ComboBoxStartDir)
        Me.GroupBox1.Controls.Add(Me.NumericUpDownExtraLengthStart)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.CheckBoxCurved)
        Me.GroupBox1.Controls.Add(Me.GroupBoxLabel)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox1.Size = New System.Drawing.Size(257, 70)
        Me.GroupBox1.TabIndex = 10
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Wiring properties"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(192, 45)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(54, 13)
        Me.Label6.TabIndex = 20
        Me.Label6.Text = "Direction"
        Me.Label6.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(2, 45)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 13)
        Me.Label5.TabIndex = 19
        Me.Label5.Text = "Elevation (m)"
        '
        'NumericUpDownElevation
        '
        Me.NumericUpDownElevation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDownElevation.DecimalPlaces = 2
        Me.NumericUpDownElevation.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumericUpDownElevation.Location = New System.Drawing.Point(100, 43)
        Me.NumericUpDownElevation.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.NumericUpDownElevation.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.NumericUpDownElevation.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.NumericUpDownElevation.Name = "NumericUpDownElevation"
        Me.NumericUpDownElevation.Size = New System.Drawing.Size(75, 21)
        Me.NumericUpDownElevation.TabIndex = 18
        Me.NumericUpDownElevation.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ComboBoxEndDir
        '
        Me.ComboBoxEndDir.FormattingEnabled = True
        Me.ComboBoxEndDir.Items.AddRange(New Object() {"Up", "Down"})
        Me.ComboBoxEndDir.Location = New System.Drawing.Point(174, 97)
        Me.ComboBoxEndDir.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ComboBoxEndDir.Name = "ComboBoxEndDir"
        Me.ComboBoxEndDir.Size = New System.Drawing.Size(75, 20)
        Me.ComboBoxEndDir.TabIndex = 15
        Me.ComboBoxEndDir.Visible = False
        '
        'NumericUpDownEndExtraLength
        '
        Me.NumericUpDownEndExtraLength.DecimalPlaces = 2
        Me.NumericUpDownEndExtraLength.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumericUpDownEndExtraLength.Location = New System.Drawing.Point(120, 113)
        Me.NumericUpDownEndExtraLength.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.NumericUpDownEndExtraLength.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.NumericUpDownEndExtraLength.Name = "NumericUpDownEndExtraLength"
        Me.NumericUpDownEndExtraLength.Size = New System.Drawing.Size(75, 21)
        Me.NumericUpDownEndExtraLength.TabIndex = 16
        Me.NumericUpDownEndExtraLength.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDownEndExtraLength.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(2, 100)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(82, 13)
        Me.Label4.TabIndex = 17
        Me.Label4.Text = "End length (m)"
        Me.Label4.Visible = False
        '
        'ComboBoxStartDir
        '
        Me.ComboBoxStartDir.FormattingEnabled = True
        Me.ComboBoxStartDir.Items.AddRange(New Object() {"Up", "Down"})
        Me.ComboBoxStartDir.Location = New System.Drawing.Point(174, 69)
        Me.ComboBoxStartDir.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ComboBoxStartDir.Name = "ComboBoxStartDir"
        Me.ComboBoxStartDir.Size = New System.Drawing.Size(75, 20)
        Me.ComboBoxStartDir.TabIndex = 11
        Me.ComboBoxStartDir.Visible = False
        '
        'NumericUpDownExtraLengthStart
        '
        Me.NumericUpDownExtraLengthStart.DecimalPlaces = 2
        Me.NumericUpDownExtraLengthStart.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumericUpDownExtraLengthStart.Location = New System.Drawing.Point(120, 81)
        Me.NumericUpDownExtraLengthStart.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.NumericUpDownExtraLengthStart.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.NumericUpDownExtraLengthStart.Name = "NumericUpDownExtraLengthStart"
        Me.NumericUpDownExtraLengthStart.Size = New System.Drawing.Size(75, 21)
        Me.NumericUpDownExtraLengthStart.TabIndex = 12
        Me.NumericUpDownExtraLengthStart.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDownExtraLengthStart.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.NumericUpDownArrowExtraLength)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.CheckBoxUseArrowAtEnd)
        Me.GroupBox2.Controls.Add(Me.TextBoxArrowText)
        Me.GroupBox2.Location = New System.Drawing.Point(4, 125)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox2.Size = New System.Drawing.Size(250, 74)
        Me.GroupBox2.TabIndex = 14
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Arrow at end"
        Me.GroupBox2.Visible = False
        '
        'NumericUpDownArrowExtraLength
        '
        Me.NumericUpDownArrowExtraLength.DecimalPlaces = 2
        Me.NumericUpDownArrowExtraLength.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumericUpDownArrowExtraLength.Location = New System.Drawing.Point(212, 23)
        Me.NumericUpDownArrowExtraLength.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.NumericUpDownArrowExtraLength.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.NumericUpDownArrowExtraLength.Name = "NumericUpDownArrowExtraLength"
        Me.NumericUpDownArrowExtraLength.Size = New System.Drawing.Size(75, 21)
        Me.NumericUpDownArrowExtraLength.TabIndex = 16
        Me.NumericUpDownArrowExtraLength.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(4, 48)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(66, 13)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "Arrow label"
        '
        'CheckBoxUseArrowAtEnd
        '
        Me.CheckBoxUseArrowAtEnd.AutoSize = True
        Me.CheckBoxUseArrowAtEnd.Location = New System.Drawing.Point(7, 21)
        Me.CheckBoxUseArrowAtEnd.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckBoxUseArrowAtEnd.Name = "CheckBoxUseArrowAtEnd"
        Me.CheckBoxUseArrowAtEnd.Size = New System.Drawing.Size(161, 17)
        Me.CheckBoxUseArrowAtEnd.TabIndex = 11
        Me.CheckBoxUseArrowAtEnd.Text = "Use arrow. Extra length(m)"
        Me.CheckBoxUseArrowAtEnd.UseVisualStyleBackColor = True
        '
        'TextBoxArrowText
        '
        Me.TextBoxArrowText.Location = New System.Drawing.Point(79, 45)
        Me.TextBoxArrowText.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxArrowText.Name = "TextBoxArrowText"
        Me.TextBoxArrowText.Size = New System.Drawing.Size(166, 21)
        Me.TextBoxArrowText.TabIndex = 10
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(2, 73)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(86, 13)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Start length (m)"
        Me.Label1.Visible = False
        '
        'WiringProperties
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Segoe UI", 7.75!)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "WiringProperties"
        Me.Size = New System.Drawing.Size(257, 70)
        Me.GroupBoxLabel.ResumeLayout(False)
        Me.GroupBoxLabel.PerformLayout()
        CType(Me.PictureBoxSymbol, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.NumericUpDownElevation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownEndExtraLength, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownExtraLengthStart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.NumericUpDownArrowExtraLength, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CheckBoxCurved As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBoxLabel As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxPrefix As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBoxSymbol As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBoxUseArrowAtEnd As System.Windows.Forms.CheckBox
    Friend WithEvents TextBoxArrowText As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDownExtraLengthStart As NumericUpDown
    Friend WithEvents Label2 As Label
    Friend WithEvents ButtonClearSymbol As Button
    Friend WithEvents CheckBoxSymbolAtTheEnd As CheckBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents NumericUpDownArrowExtraLength As NumericUpDown
    Friend WithEvents Label3 As Label
    Friend WithEvents ComboBoxEndDir As ComboBox
    Friend WithEvents NumericUpDownEndExtraLength As NumericUpDown
    Friend WithEvents Label4 As Label
    Friend WithEvents ComboBoxStartDir As ComboBox
    Friend WithEvents Label5 As Label
    Friend WithEvents NumericUpDownElevation As NumericUpDown
    Friend WithEvents Label6 As Label
End Class
