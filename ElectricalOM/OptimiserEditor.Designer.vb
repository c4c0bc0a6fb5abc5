<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OptimiserEditor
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
        Me.GroupBoxOptimiser = New System.Windows.Forms.GroupBox()
        Me.RSCA_Label = New System.Windows.Forms.Label()
        Me.TextBoxRSC = New System.Windows.Forms.TextBox()
        Me.RScLabel = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.NumericUpDownNoParallel = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.NumericUpDownNoSeries = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBoxOptPmax = New System.Windows.Forms.TextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.TextBoxMinModNo = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.TextBoxMaxModNo = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.TextBoxMaxW = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.TextBoxOptVocOut = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.TextBoxOptIscOut = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.TextBoxOptVocIn = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.TextBoxOptIscIn = New System.Windows.Forms.TextBox()
        Me.GroupBoxOptimiser.SuspendLayout()
        CType(Me.NumericUpDownNoParallel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownNoSeries, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBoxOptimiser
        '
        Me.GroupBoxOptimiser.Controls.Add(Me.RSCA_Label)
        Me.GroupBoxOptimiser.Controls.Add(Me.TextBoxRSC)
        Me.GroupBoxOptimiser.Controls.Add(Me.RScLabel)
        Me.GroupBoxOptimiser.Controls.Add(Me.Label4)
        Me.GroupBoxOptimiser.Controls.Add(Me.NumericUpDownNoParallel)
        Me.GroupBoxOptimiser.Controls.Add(Me.Label3)
        Me.GroupBoxOptimiser.Controls.Add(Me.NumericUpDownNoSeries)
        Me.GroupBoxOptimiser.Controls.Add(Me.Label1)
        Me.GroupBoxOptimiser.Controls.Add(Me.Label2)
        Me.GroupBoxOptimiser.Controls.Add(Me.TextBoxOptPmax)
        Me.GroupBoxOptimiser.Controls.Add(Me.Label44)
        Me.GroupBoxOptimiser.Controls.Add(Me.Label43)
        Me.GroupBoxOptimiser.Controls.Add(Me.TextBoxMinModNo)
        Me.GroupBoxOptimiser.Controls.Add(Me.Label42)
        Me.GroupBoxOptimiser.Controls.Add(Me.TextBoxMaxModNo)
        Me.GroupBoxOptimiser.Controls.Add(Me.Label41)
        Me.GroupBoxOptimiser.Controls.Add(Me.TextBoxMaxW)
        Me.GroupBoxOptimiser.Controls.Add(Me.Label40)
        Me.GroupBoxOptimiser.Controls.Add(Me.Label38)
        Me.GroupBoxOptimiser.Controls.Add(Me.Label39)
        Me.GroupBoxOptimiser.Controls.Add(Me.TextBoxOptVocOut)
        Me.GroupBoxOptimiser.Controls.Add(Me.Label36)
        Me.GroupBoxOptimiser.Controls.Add(Me.Label37)
        Me.GroupBoxOptimiser.Controls.Add(Me.TextBoxOptIscOut)
        Me.GroupBoxOptimiser.Controls.Add(Me.Label35)
        Me.GroupBoxOptimiser.Controls.Add(Me.Label34)
        Me.GroupBoxOptimiser.Controls.Add(Me.Label29)
        Me.GroupBoxOptimiser.Controls.Add(Me.Label33)
        Me.GroupBoxOptimiser.Controls.Add(Me.TextBoxOptVocIn)
        Me.GroupBoxOptimiser.Controls.Add(Me.Label31)
        Me.GroupBoxOptimiser.Controls.Add(Me.Label32)
        Me.GroupBoxOptimiser.Controls.Add(Me.TextBoxOptIscIn)
        Me.GroupBoxOptimiser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBoxOptimiser.Location = New System.Drawing.Point(0, 0)
        Me.GroupBoxOptimiser.Name = "GroupBoxOptimiser"
        Me.GroupBoxOptimiser.Size = New System.Drawing.Size(457, 370)
        Me.GroupBoxOptimiser.TabIndex = 134
        Me.GroupBoxOptimiser.TabStop = False
        Me.GroupBoxOptimiser.Text = "Power Optimiser Settings"
        '
        'RSCA_Label
        '
        Me.RSCA_Label.AutoSize = True
        Me.RSCA_Label.Location = New System.Drawing.Point(434, 245)
        Me.RSCA_Label.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.RSCA_Label.Name = "RSCA_Label"
        Me.RSCA_Label.Size = New System.Drawing.Size(15, 15)
        Me.RSCA_Label.TabIndex = 165
        Me.RSCA_Label.Text = "A"
        '
        'TextBoxRSC
        '
        Me.TextBoxRSC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxRSC.Location = New System.Drawing.Point(355, 243)
        Me.TextBoxRSC.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxRSC.Name = "TextBoxRSC"
        Me.TextBoxRSC.ReadOnly = True
        Me.TextBoxRSC.Size = New System.Drawing.Size(72, 23)
        Me.TextBoxRSC.TabIndex = 164
        Me.TextBoxRSC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'RScLabel
        '
        Me.RScLabel.AutoSize = True
        Me.RScLabel.Location = New System.Drawing.Point(7, 244)
        Me.RScLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.RScLabel.Name = "RScLabel"
        Me.RScLabel.Size = New System.Drawing.Size(338, 15)
        Me.RScLabel.TabIndex = 163
        Me.RScLabel.Text = "Rated String Current (No. of PV Mod.  x Wp / Fixed String Volts)"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 146)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(260, 15)
        Me.Label4.TabIndex = 162
        Me.Label4.Text = "Number of PV Modules In Parallel Per Optimiser"
        '
        'NumericUpDownNoParallel
        '
        Me.NumericUpDownNoParallel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDownNoParallel.Location = New System.Drawing.Point(357, 146)
        Me.NumericUpDownNoParallel.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NumericUpDownNoParallel.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownNoParallel.Name = "NumericUpDownNoParallel"
        Me.NumericUpDownNoParallel.Size = New System.Drawing.Size(87, 23)
        Me.NumericUpDownNoParallel.TabIndex = 4
        Me.NumericUpDownNoParallel.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDownNoParallel.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 120)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(252, 15)
        Me.Label3.TabIndex = 160
        Me.Label3.Text = "Number of PV Modules In Series Per Optimiser"
        '
        'NumericUpDownNoSeries
        '
        Me.NumericUpDownNoSeries.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDownNoSeries.Location = New System.Drawing.Point(357, 120)
        Me.NumericUpDownNoSeries.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NumericUpDownNoSeries.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownNoSeries.Name = "NumericUpDownNoSeries"
        Me.NumericUpDownNoSeries.Size = New System.Drawing.Size(87, 23)
        Me.NumericUpDownNoSeries.TabIndex = 3
        Me.NumericUpDownNoSeries.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDownNoSeries.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(436, 95)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(18, 15)
        Me.Label1.TabIndex = 158
        Me.Label1.Text = "W"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 95)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(179, 15)
        Me.Label2.TabIndex = 157
        Me.Label2.Text = "Rated Input Power Per Optimiser"
        '
        'TextBoxOptPmax
        '
        Me.TextBoxOptPmax.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxOptPmax.Location = New System.Drawing.Point(357, 93)
        Me.TextBoxOptPmax.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxOptPmax.Name = "TextBoxOptPmax"
        Me.TextBoxOptPmax.Size = New System.Drawing.Size(72, 23)
        Me.TextBoxOptPmax.TabIndex = 2
        Me.TextBoxOptPmax.Text = "1"
        Me.TextBoxOptPmax.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(434, 294)
        Me.Label44.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(18, 15)
        Me.Label44.TabIndex = 155
        Me.Label44.Text = "W"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(4, 346)
        Me.Label43.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(195, 15)
        Me.Label43.TabIndex = 154
        Me.Label43.Text = "Min. Number of Modules Per String"
        '
        'TextBoxMinModNo
        '
        Me.TextBoxMinModNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxMinModNo.Location = New System.Drawing.Point(355, 344)
        Me.TextBoxMinModNo.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxMinModNo.Name = "TextBoxMinModNo"
        Me.TextBoxMinModNo.Size = New System.Drawing.Size(72, 23)
        Me.TextBoxMinModNo.TabIndex = 9
        Me.TextBoxMinModNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(5, 320)
        Me.Label42.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(196, 15)
        Me.Label42.TabIndex = 152
        Me.Label42.Text = "Max. Number of Modules Per String"
        '
        'TextBoxMaxModNo
        '
        Me.TextBoxMaxModNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxMaxModNo.Location = New System.Drawing.Point(355, 318)
        Me.TextBoxMaxModNo.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxMaxModNo.Name = "TextBoxMaxModNo"
        Me.TextBoxMaxModNo.Size = New System.Drawing.Size(72, 23)
        Me.TextBoxMaxModNo.TabIndex = 8
        Me.TextBoxMaxModNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(5, 294)
        Me.Label41.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(229, 15)
        Me.Label41.TabIndex = 150
        Me.Label41.Text = "Max. Allowed Connected Power Per String"
        '
        'TextBoxMaxW
        '
        Me.TextBoxMaxW.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxMaxW.Location = New System.Drawing.Point(355, 292)
        Me.TextBoxMaxW.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxMaxW.Name = "TextBoxMaxW"
        Me.TextBoxMaxW.Size = New System.Drawing.Size(72, 23)
        Me.TextBoxMaxW.TabIndex = 7
        Me.TextBoxMaxW.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(8, 272)
        Me.Label40.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(122, 13)
        Me.Label40.TabIndex = 148
        Me.Label40.Text = "FUNTIONAL LIMITS"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(434, 193)
        Me.Label38.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(14, 15)
        Me.Label38.TabIndex = 147
        Me.Label38.Text = "V"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(5, 193)
        Me.Label39.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(190, 15)
        Me.Label39.TabIndex = 146
        Me.Label39.Text = "Max. Output Voltage Per Optimiser"
        '
        'TextBoxOptVocOut
        '
        Me.TextBoxOptVocOut.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxOptVocOut.Location = New System.Drawing.Point(355, 191)
        Me.TextBoxOptVocOut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxOptVocOut.Name = "TextBoxOptVocOut"
        Me.TextBoxOptVocOut.Size = New System.Drawing.Size(72, 23)
        Me.TextBoxOptVocOut.TabIndex = 5
        Me.TextBoxOptVocOut.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(434, 219)
        Me.Label36.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(15, 15)
        Me.Label36.TabIndex = 144
        Me.Label36.Text = "A"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(6, 219)
        Me.Label37.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(260, 15)
        Me.Label37.TabIndex = 143
        Me.Label37.Text = "Max. Output Short Circuit Current Per Optimiser"
        '
        'TextBoxOptIscOut
        '
        Me.TextBoxOptIscOut.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxOptIscOut.Location = New System.Drawing.Point(355, 217)
        Me.TextBoxOptIscOut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxOptIscOut.Name = "TextBoxOptIscOut"
        Me.TextBoxOptIscOut.Size = New System.Drawing.Size(72, 23)
        Me.TextBoxOptIscOut.TabIndex = 6
        Me.TextBoxOptIscOut.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(7, 172)
        Me.Label35.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(58, 13)
        Me.Label35.TabIndex = 141
        Me.Label35.Text = "OUTPUT"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(7, 22)
        Me.Label34.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(45, 13)
        Me.Label34.TabIndex = 140
        Me.Label34.Text = "INPUT"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(436, 43)
        Me.Label29.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(14, 15)
        Me.Label29.TabIndex = 139
        Me.Label29.Text = "V"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(7, 43)
        Me.Label33.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(255, 15)
        Me.Label33.TabIndex = 138
        Me.Label33.Text = "Max. Input Voltage of PV Module per Optimiser"
        '
        'TextBoxOptVocIn
        '
        Me.TextBoxOptVocIn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxOptVocIn.Location = New System.Drawing.Point(357, 41)
        Me.TextBoxOptVocIn.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxOptVocIn.Name = "TextBoxOptVocIn"
        Me.TextBoxOptVocIn.Size = New System.Drawing.Size(72, 23)
        Me.TextBoxOptVocIn.TabIndex = 0
        Me.TextBoxOptVocIn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(436, 69)
        Me.Label31.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(15, 15)
        Me.Label31.TabIndex = 136
        Me.Label31.Text = "A"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(8, 69)
        Me.Label32.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(325, 15)
        Me.Label32.TabIndex = 135
        Me.Label32.Text = "Max. Input Short Circuit Current of PV Module per Optimiser"
        '
        'TextBoxOptIscIn
        '
        Me.TextBoxOptIscIn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxOptIscIn.Location = New System.Drawing.Point(357, 67)
        Me.TextBoxOptIscIn.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxOptIscIn.Name = "TextBoxOptIscIn"
        Me.TextBoxOptIscIn.Size = New System.Drawing.Size(72, 23)
        Me.TextBoxOptIscIn.TabIndex = 1
        Me.TextBoxOptIscIn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'OptimiserEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupBoxOptimiser)
        Me.Name = "OptimiserEditor"
        Me.Size = New System.Drawing.Size(457, 370)
        Me.GroupBoxOptimiser.ResumeLayout(False)
        Me.GroupBoxOptimiser.PerformLayout()
        CType(Me.NumericUpDownNoParallel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownNoSeries, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBoxOptimiser As GroupBox
    Friend WithEvents Label44 As Label
    Friend WithEvents Label43 As Label
    Friend WithEvents TextBoxMinModNo As TextBox
    Friend WithEvents Label42 As Label
    Friend WithEvents TextBoxMaxModNo As TextBox
    Friend WithEvents Label41 As Label
    Friend WithEvents TextBoxMaxW As TextBox
    Friend WithEvents Label40 As Label
    Friend WithEvents Label38 As Label
    Friend WithEvents Label39 As Label
    Friend WithEvents TextBoxOptVocOut As TextBox
    Friend WithEvents Label36 As Label
    Friend WithEvents Label37 As Label
    Friend WithEvents TextBoxOptIscOut As TextBox
    Friend WithEvents Label35 As Label
    Friend WithEvents Label34 As Label
    Friend WithEvents Label29 As Label
    Friend WithEvents Label33 As Label
    Friend WithEvents TextBoxOptVocIn As TextBox
    Friend WithEvents Label31 As Label
    Friend WithEvents Label32 As Label
    Friend WithEvents TextBoxOptIscIn As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents TextBoxOptPmax As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents NumericUpDownNoParallel As NumericUpDown
    Friend WithEvents Label3 As Label
    Friend WithEvents NumericUpDownNoSeries As NumericUpDown
    Friend WithEvents RSCA_Label As Label
    Friend WithEvents TextBoxRSC As TextBox
    Friend WithEvents RScLabel As Label
End Class
