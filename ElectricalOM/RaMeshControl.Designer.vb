<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RaMeshControl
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RaMeshControl))
        Me.lblArea = New System.Windows.Forms.Label()
        Me.lblLength = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.nudArea = New System.Windows.Forms.NumericUpDown()
        Me.nudLength = New System.Windows.Forms.NumericUpDown()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudArea, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLength, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblArea
        '
        Me.lblArea.AutoSize = True
        Me.lblArea.Location = New System.Drawing.Point(133, 32)
        Me.lblArea.Name = "lblArea"
        Me.lblArea.Size = New System.Drawing.Size(56, 15)
        Me.lblArea.TabIndex = 0
        Me.lblArea.Text = "Area (m):"
        '
        'lblLength
        '
        Me.lblLength.AutoSize = True
        Me.lblLength.Location = New System.Drawing.Point(18, 67)
        Me.lblLength.Name = "lblLength"
        Me.lblLength.Size = New System.Drawing.Size(171, 15)
        Me.lblLength.TabIndex = 2
        Me.lblLength.Text = "Total Length of strips used (m):"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(301, 30)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(143, 68)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 8
        Me.PictureBox1.TabStop = False
        '
        'nudArea
        '
        Me.nudArea.DecimalPlaces = 3
        Me.nudArea.Maximum = Decimal.MaxValue
        Me.nudArea.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudArea.Location = New System.Drawing.Point(195, 30)
        Me.nudArea.Minimum = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.nudArea.Name = "nudArea"
        Me.nudArea.Size = New System.Drawing.Size(100, 23)
        Me.nudArea.TabIndex = 11
        Me.nudArea.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudArea.Value = New Decimal(New Integer() {1, 0, 0, 65536})
        '
        'nudLength
        '
        Me.nudLength.DecimalPlaces = 3
        Me.nudLength.Maximum = Decimal.MaxValue
        Me.nudLength.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.nudLength.Location = New System.Drawing.Point(195, 65)
        Me.nudLength.Minimum = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.nudLength.Name = "nudLength"
        Me.nudLength.Size = New System.Drawing.Size(100, 23)
        Me.nudLength.TabIndex = 12
        Me.nudLength.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudLength.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'RaMeshControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.Controls.Add(Me.nudLength)
        Me.Controls.Add(Me.nudArea)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lblLength)
        Me.Controls.Add(Me.lblArea)
        Me.Name = "RaMeshControl"
        Me.Size = New System.Drawing.Size(462, 129)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudArea, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLength, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblArea As Label
    Friend WithEvents lblLength As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents nudArea As NumericUpDown
    Friend WithEvents nudLength As NumericUpDown
End Class
