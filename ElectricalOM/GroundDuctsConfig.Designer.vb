<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GroundDuctsConfig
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GroundDuctsConfig))
        Me.LabelConfig = New System.Windows.Forms.Label()
        Me.ComboboxConfig = New ElectricalOM.ComboboxNoScroll()
        Me.PictureBoxOverwiteIt = New System.Windows.Forms.PictureBox()
        Me.ComboboxDucts = New ElectricalOM.ComboboxNoScroll()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBoxNoPerDuct = New ElectricalOMCommon.TextBoxEx()
        Me.PanelDuctsConfig = New System.Windows.Forms.Panel()
        CType(Me.PictureBoxOverwiteIt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelDuctsConfig.SuspendLayout()
        Me.SuspendLayout()
        '
        'LabelConfig
        '
        Me.LabelConfig.Location = New System.Drawing.Point(6, 15)
        Me.LabelConfig.Name = "LabelConfig"
        Me.LabelConfig.Size = New System.Drawing.Size(127, 13)
        Me.LabelConfig.TabIndex = 0
        Me.LabelConfig.Text = "Ducts configuration"
        Me.LabelConfig.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboboxConfig
        '
        Me.ComboboxConfig.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboboxConfig.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboboxConfig.FormattingEnabled = True
        Me.ComboboxConfig.Items.AddRange(New Object() {"Single-way ducts", "Define the number of ducts"})
        Me.ComboboxConfig.Location = New System.Drawing.Point(139, 12)
        Me.ComboboxConfig.Name = "ComboboxConfig"
        Me.ComboboxConfig.Size = New System.Drawing.Size(156, 21)
        Me.ComboboxConfig.TabIndex = 1
        '
        'PictureBoxOverwiteIt
        '
        Me.PictureBoxOverwiteIt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBoxOverwiteIt.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxOverwiteIt.Image = CType(resources.GetObject("PictureBoxOverwiteIt.Image"), System.Drawing.Image)
        Me.PictureBoxOverwiteIt.Location = New System.Drawing.Point(300, 14)
        Me.PictureBoxOverwiteIt.Name = "PictureBoxOverwiteIt"
        Me.PictureBoxOverwiteIt.Size = New System.Drawing.Size(18, 18)
        Me.PictureBoxOverwiteIt.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBoxOverwiteIt.TabIndex = 118
        Me.PictureBoxOverwiteIt.TabStop = False
        '
        'ComboboxDucts
        '
        Me.ComboboxDucts.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboboxDucts.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboboxDucts.FormattingEnabled = True
        Me.ComboboxDucts.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.ComboboxDucts.Location = New System.Drawing.Point(222, 5)
        Me.ComboboxDucts.Name = "ComboboxDucts"
        Me.ComboboxDucts.Size = New System.Drawing.Size(67, 21)
        Me.ComboboxDucts.TabIndex = 120
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(4, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(212, 13)
        Me.Label1.TabIndex = 119
        Me.Label1.Text = "No. of ducts"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(1, 37)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(215, 13)
        Me.Label2.TabIndex = 121
        Me.Label2.Text = "Grouped circuits per duct"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBoxNoPerDuct
        '
        Me.TextBoxNoPerDuct.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxNoPerDuct.Location = New System.Drawing.Point(222, 34)
        Me.TextBoxNoPerDuct.Name = "TextBoxNoPerDuct"
        Me.TextBoxNoPerDuct.ReadOnly = True
        Me.TextBoxNoPerDuct.Size = New System.Drawing.Size(66, 22)
        Me.TextBoxNoPerDuct.TabIndex = 122
        '
        'PanelDuctsConfig
        '
        Me.PanelDuctsConfig.Controls.Add(Me.TextBoxNoPerDuct)
        Me.PanelDuctsConfig.Controls.Add(Me.ComboboxDucts)
        Me.PanelDuctsConfig.Controls.Add(Me.Label2)
        Me.PanelDuctsConfig.Controls.Add(Me.Label1)
        Me.PanelDuctsConfig.Location = New System.Drawing.Point(6, 39)
        Me.PanelDuctsConfig.Name = "PanelDuctsConfig"
        Me.PanelDuctsConfig.Size = New System.Drawing.Size(318, 61)
        Me.PanelDuctsConfig.TabIndex = 123
        Me.PanelDuctsConfig.Visible = False
        '
        'GroundDuctsConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.PictureBoxOverwiteIt)
        Me.Controls.Add(Me.ComboboxConfig)
        Me.Controls.Add(Me.LabelConfig)
        Me.Controls.Add(Me.PanelDuctsConfig)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Name = "GroundDuctsConfig"
        Me.Size = New System.Drawing.Size(327, 105)
        CType(Me.PictureBoxOverwiteIt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelDuctsConfig.ResumeLayout(False)
        Me.PanelDuctsConfig.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LabelConfig As Label
    Friend WithEvents ComboboxConfig As ComboboxNoScroll
    Friend WithEvents PictureBoxOverwiteIt As PictureBox
    Friend WithEvents ComboboxDucts As ComboboxNoScroll
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents TextBoxNoPerDuct As ElectricalOMCommon.TextBoxEx
    Friend WithEvents PanelDuctsConfig As Panel
End Class
