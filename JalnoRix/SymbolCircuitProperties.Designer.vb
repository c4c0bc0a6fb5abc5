<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SymbolCircuitProperties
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SymbolCircuitProperties))
        Me.ButtonSelect = New System.Windows.Forms.Button()
        Me.ButtonRemove = New System.Windows.Forms.Button()
        Me.ButtonApply = New System.Windows.Forms.Button()
        Me.ButtonLink = New System.Windows.Forms.Button()
        Me.ComboBoxDBs = New System.Windows.Forms.ComboBox()
        Me.ComboBoxFC = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CheckBoxAutoSelect = New System.Windows.Forms.CheckBox()
        Me.CheckBoxAutoCreateCircuit = New System.Windows.Forms.CheckBox()
        Me.ButtonRefresh = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ButtonClearAll = New System.Windows.Forms.Button()
        Me.GroupBoxSymbolMeasurements = New System.Windows.Forms.GroupBox()
        Me.SymbolMeasurement1 = New JalnoRix.SymbolMeasurement()
        Me.GroupBoxSymbolMeasurements.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonSelect
        '
        Me.ButtonSelect.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonSelect.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ButtonSelect.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonSelect.Location = New System.Drawing.Point(5, 100)
        Me.ButtonSelect.Name = "ButtonSelect"
        Me.ButtonSelect.Size = New System.Drawing.Size(224, 24)
        Me.ButtonSelect.TabIndex = 14
        Me.ButtonSelect.Text = "Select all symbols/wiring of the circuit"
        Me.ToolTip1.SetToolTip(Me.ButtonSelect, "Select elements to be applied to the selected circuit")
        Me.ButtonSelect.UseVisualStyleBackColor = True
        '
        'ButtonRemove
        '
        Me.ButtonRemove.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonRemove.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ButtonRemove.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonRemove.Location = New System.Drawing.Point(5, 150)
        Me.ButtonRemove.Name = "ButtonRemove"
        Me.ButtonRemove.Size = New System.Drawing.Size(224, 24)
        Me.ButtonRemove.TabIndex = 13
        Me.ButtonRemove.Text = "Dissociate selected symbols/wiring"
        Me.ToolTip1.SetToolTip(Me.ButtonRemove, "Select elements to be removed from the selected circuit")
        Me.ButtonRemove.UseVisualStyleBackColor = True
        '
        'ButtonApply
        '
        Me.ButtonApply.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonApply.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ButtonApply.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonApply.Location = New System.Drawing.Point(5, 125)
        Me.ButtonApply.Name = "ButtonApply"
        Me.ButtonApply.Size = New System.Drawing.Size(224, 24)
        Me.ButtonApply.TabIndex = 10
        Me.ButtonApply.Text = "Assign symbols/wiring to the circuit"
        Me.ToolTip1.SetToolTip(Me.ButtonApply, "Select elements to be applied to the selected circuit")
        Me.ButtonApply.UseVisualStyleBackColor = True
        '
        'ButtonLink
        '
        Me.ButtonLink.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonLink.BackgroundImage = CType(resources.GetObject("ButtonLink.BackgroundImage"), System.Drawing.Image)
        Me.ButtonLink.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ButtonLink.Location = New System.Drawing.Point(205, 24)
        Me.ButtonLink.Name = "ButtonLink"
        Me.ButtonLink.Size = New System.Drawing.Size(24, 24)
        Me.ButtonLink.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.ButtonLink, "Link circuit element from tree")
        Me.ButtonLink.UseVisualStyleBackColor = True
        '
        'ComboBoxDBs
        '
        Me.ComboBoxDBs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxDBs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxDBs.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboBoxDBs.FormattingEnabled = True
        Me.ComboBoxDBs.Location = New System.Drawing.Point(79, 51)
        Me.ComboBoxDBs.Name = "ComboBoxDBs"
        Me.ComboBoxDBs.Size = New System.Drawing.Size(149, 21)
        Me.ComboBoxDBs.TabIndex = 4
        '
        'ComboBoxFC
        '
        Me.ComboBoxFC.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxFC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxFC.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboBoxFC.FormattingEnabled = True
        Me.ComboBoxFC.Location = New System.Drawing.Point(79, 76)
        Me.ComboBoxFC.Name = "ComboBoxFC"
        Me.ComboBoxFC.Size = New System.Drawing.Size(150, 21)
        Me.ComboBoxFC.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(1, 54)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Board/Bus"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(2, 79)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Final Circuit"
        '
        'CheckBoxAutoSelect
        '
        Me.CheckBoxAutoSelect.AutoSize = True
        Me.CheckBoxAutoSelect.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxAutoSelect.Location = New System.Drawing.Point(3, 29)
        Me.CheckBoxAutoSelect.Name = "CheckBoxAutoSelect"
        Me.CheckBoxAutoSelect.Size = New System.Drawing.Size(177, 17)
        Me.CheckBoxAutoSelect.TabIndex = 11
        Me.CheckBoxAutoSelect.Text = "Auto select from network tree"
        Me.CheckBoxAutoSelect.UseVisualStyleBackColor = True
        '
        'CheckBoxAutoCreateCircuit
        '
        Me.CheckBoxAutoCreateCircuit.AutoSize = True
        Me.CheckBoxAutoCreateCircuit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxAutoCreateCircuit.Location = New System.Drawing.Point(3, 3)
        Me.CheckBoxAutoCreateCircuit.Name = "CheckBoxAutoCreateCircuit"
        Me.CheckBoxAutoCreateCircuit.Size = New System.Drawing.Size(198, 17)
        Me.CheckBoxAutoCreateCircuit.TabIndex = 12
        Me.CheckBoxAutoCreateCircuit.Text = "Auto create circuit after insertions"
        Me.CheckBoxAutoCreateCircuit.UseVisualStyleBackColor = True
        '
        'ButtonRefresh
        '
        Me.ButtonRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonRefresh.BackgroundImage = CType(resources.GetObject("ButtonRefresh.BackgroundImage"), System.Drawing.Image)
        Me.ButtonRefresh.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ButtonRefresh.Location = New System.Drawing.Point(205, 1)
        Me.ButtonRefresh.Name = "ButtonRefresh"
        Me.ButtonRefresh.Size = New System.Drawing.Size(24, 24)
        Me.ButtonRefresh.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.ButtonRefresh, "Refresh circuits")
        Me.ButtonRefresh.UseVisualStyleBackColor = True
        '
        'ButtonClearAll
        '
        Me.ButtonClearAll.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonClearAll.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ButtonClearAll.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonClearAll.Location = New System.Drawing.Point(5, 175)
        Me.ButtonClearAll.Name = "ButtonClearAll"
        Me.ButtonClearAll.Size = New System.Drawing.Size(224, 24)
        Me.ButtonClearAll.TabIndex = 16
        Me.ButtonClearAll.Text = "Clear all assigned symbols/wiring"
        Me.ToolTip1.SetToolTip(Me.ButtonClearAll, "Remove all assigned symbols/wires")
        Me.ButtonClearAll.UseVisualStyleBackColor = True
        '
        'GroupBoxSymbolMeasurements
        '
        Me.GroupBoxSymbolMeasurements.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxSymbolMeasurements.Controls.Add(Me.SymbolMeasurement1)
        Me.GroupBoxSymbolMeasurements.Location = New System.Drawing.Point(5, 200)
        Me.GroupBoxSymbolMeasurements.Name = "GroupBoxSymbolMeasurements"
        Me.GroupBoxSymbolMeasurements.Size = New System.Drawing.Size(223, 126)
        Me.GroupBoxSymbolMeasurements.TabIndex = 15
        Me.GroupBoxSymbolMeasurements.TabStop = False
        Me.GroupBoxSymbolMeasurements.Text = "Assigned measurments"
        '
        'SymbolMeasurement1
        '
        Me.SymbolMeasurement1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SymbolMeasurement1.Font = New System.Drawing.Font("Segoe UI", 7.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SymbolMeasurement1.Location = New System.Drawing.Point(3, 18)
        Me.SymbolMeasurement1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SymbolMeasurement1.Name = "SymbolMeasurement1"
        Me.SymbolMeasurement1.Size = New System.Drawing.Size(217, 105)
        Me.SymbolMeasurement1.TabIndex = 0
        '
        'SymbolCircuitProperties
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.ButtonClearAll)
        Me.Controls.Add(Me.GroupBoxSymbolMeasurements)
        Me.Controls.Add(Me.ButtonSelect)
        Me.Controls.Add(Me.ButtonRemove)
        Me.Controls.Add(Me.ButtonRefresh)
        Me.Controls.Add(Me.ButtonApply)
        Me.Controls.Add(Me.ButtonLink)
        Me.Controls.Add(Me.ComboBoxDBs)
        Me.Controls.Add(Me.ComboBoxFC)
        Me.Controls.Add(Me.CheckBoxAutoCreateCircuit)
        Me.Controls.Add(Me.CheckBoxAutoSelect)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "SymbolCircuitProperties"
        Me.Size = New System.Drawing.Size(232, 329)
        Me.GroupBoxSymbolMeasurements.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents ComboBoxDBs As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents ComboBoxFC As ComboBox
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents ButtonApply As System.Windows.Forms.Button
    Public WithEvents CheckBoxAutoSelect As System.Windows.Forms.CheckBox
    Public WithEvents ButtonLink As Button
    Public WithEvents ButtonRefresh As Button
    Friend WithEvents ButtonRemove As System.Windows.Forms.Button
    Friend WithEvents ButtonSelect As System.Windows.Forms.Button
    Public WithEvents CheckBoxAutoCreateCircuit As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBoxSymbolMeasurements As System.Windows.Forms.GroupBox
    Friend WithEvents SymbolMeasurement1 As SymbolMeasurement
    Friend WithEvents ButtonClearAll As System.Windows.Forms.Button
End Class
