<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SymbolGeneralProperties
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.NumericUpDownInstallPoints = New System.Windows.Forms.NumericUpDown()
        Me.TextBoxPrefix = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.NumericUpDownElevation = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox1.SuspendLayout()
        CType(Me.NumericUpDownInstallPoints, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownElevation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.NumericUpDownInstallPoints)
        Me.GroupBox1.Controls.Add(Me.TextBoxPrefix)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.NumericUpDownElevation)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(201, 88)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Symbol Properties"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 13)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Label"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 65)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(102, 13)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "Final circuit points"
        '
        'NumericUpDownInstallPoints
        '
        Me.NumericUpDownInstallPoints.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDownInstallPoints.Location = New System.Drawing.Point(120, 63)
        Me.NumericUpDownInstallPoints.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.NumericUpDownInstallPoints.Name = "NumericUpDownInstallPoints"
        Me.NumericUpDownInstallPoints.Size = New System.Drawing.Size(72, 21)
        Me.NumericUpDownInstallPoints.TabIndex = 12
        Me.NumericUpDownInstallPoints.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDownInstallPoints.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'TextBoxPrefix
        '
        Me.TextBoxPrefix.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxPrefix.Location = New System.Drawing.Point(120, 13)
        Me.TextBoxPrefix.MaxLength = 15
        Me.TextBoxPrefix.Name = "TextBoxPrefix"
        Me.TextBoxPrefix.Size = New System.Drawing.Size(72, 21)
        Me.TextBoxPrefix.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 13)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Elevation (m)"
        '
        'NumericUpDownElevation
        '
        Me.NumericUpDownElevation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDownElevation.DecimalPlaces = 2
        Me.NumericUpDownElevation.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumericUpDownElevation.Location = New System.Drawing.Point(120, 38)
        Me.NumericUpDownElevation.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.NumericUpDownElevation.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.NumericUpDownElevation.Name = "NumericUpDownElevation"
        Me.NumericUpDownElevation.Size = New System.Drawing.Size(72, 21)
        Me.NumericUpDownElevation.TabIndex = 10
        Me.NumericUpDownElevation.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'SymbolGeneralProperties
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Segoe UI", 7.75!)
        Me.Name = "SymbolGeneralProperties"
        Me.Size = New System.Drawing.Size(201, 88)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.NumericUpDownInstallPoints, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownElevation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxPrefix As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDownElevation As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDownInstallPoints As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label

End Class
