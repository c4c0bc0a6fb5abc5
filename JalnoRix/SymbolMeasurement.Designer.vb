<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SymbolMeasurement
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SymbolMeasurement))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ButtonApply = New System.Windows.Forms.Button()
        Me.ButtonRefresh = New System.Windows.Forms.Button()
        Me.LabelInstallationPoints = New System.Windows.Forms.Label()
        Me.LabelLength = New System.Windows.Forms.Label()
        Me.LabelNode = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label1.Location = New System.Drawing.Point(4, 6)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Circuit:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label2.Location = New System.Drawing.Point(4, 35)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(71, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Circuit length:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label3.Location = New System.Drawing.Point(4, 63)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(99, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Final circuits points:"
        '
        'ButtonApply
        '
        Me.ButtonApply.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonApply.BackgroundImage = CType(resources.GetObject("ButtonApply.BackgroundImage"), System.Drawing.Image)
        Me.ButtonApply.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonApply.Location = New System.Drawing.Point(159, 57)
        Me.ButtonApply.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ButtonApply.Name = "ButtonApply"
        Me.ButtonApply.Size = New System.Drawing.Size(25, 25)
        Me.ButtonApply.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.ButtonApply, "Apply to circuit")
        Me.ButtonApply.UseVisualStyleBackColor = True
        '
        'ButtonRefresh
        '
        Me.ButtonRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonRefresh.BackgroundImage = CType(resources.GetObject("ButtonRefresh.BackgroundImage"), System.Drawing.Image)
        Me.ButtonRefresh.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonRefresh.Location = New System.Drawing.Point(159, 28)
        Me.ButtonRefresh.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ButtonRefresh.Name = "ButtonRefresh"
        Me.ButtonRefresh.Size = New System.Drawing.Size(25, 25)
        Me.ButtonRefresh.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.ButtonRefresh, "Refresh")
        Me.ButtonRefresh.UseVisualStyleBackColor = True
        '
        'LabelInstallationPoints
        '
        Me.LabelInstallationPoints.AutoSize = True
        Me.LabelInstallationPoints.Location = New System.Drawing.Point(124, 63)
        Me.LabelInstallationPoints.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelInstallationPoints.Name = "LabelInstallationPoints"
        Me.LabelInstallationPoints.Size = New System.Drawing.Size(11, 13)
        Me.LabelInstallationPoints.TabIndex = 5
        Me.LabelInstallationPoints.Text = "-"
        '
        'LabelLength
        '
        Me.LabelLength.AutoSize = True
        Me.LabelLength.Location = New System.Drawing.Point(124, 35)
        Me.LabelLength.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelLength.Name = "LabelLength"
        Me.LabelLength.Size = New System.Drawing.Size(11, 13)
        Me.LabelLength.TabIndex = 4
        Me.LabelLength.Text = "-"
        '
        'LabelNode
        '
        Me.LabelNode.AutoSize = True
        Me.LabelNode.Location = New System.Drawing.Point(56, 6)
        Me.LabelNode.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelNode.Name = "LabelNode"
        Me.LabelNode.Size = New System.Drawing.Size(11, 13)
        Me.LabelNode.TabIndex = 3
        Me.LabelNode.Text = "-"
        '
        'SymbolMeasurement
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.ButtonApply)
        Me.Controls.Add(Me.ButtonRefresh)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LabelInstallationPoints)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.LabelLength)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.LabelNode)
        Me.Font = New System.Drawing.Font("Segoe UI", 7.75!)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "SymbolMeasurement"
        Me.Size = New System.Drawing.Size(188, 87)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents LabelInstallationPoints As Label
    Friend WithEvents LabelLength As Label
    Friend WithEvents LabelNode As Label
    Friend WithEvents ButtonApply As Button
    Friend WithEvents ButtonRefresh As Button
    Friend WithEvents ToolTip1 As ToolTip
End Class
