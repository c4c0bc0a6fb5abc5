<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CableRoutingEditor
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.CheckBoxEnable = New System.Windows.Forms.CheckBox()
        Me.CheckBoxControlCables = New System.Windows.Forms.CheckBox()
        Me.CableRoutingControl1 = New ElectricalOM.CableRoutingControl()
        Me.TableLayoutPanel1.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(14, 468)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(170, 33)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.OK_Button.Location = New System.Drawing.Point(4, 3)
        Me.OK_Button.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(77, 27)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Cancel_Button.Location = New System.Drawing.Point(89, 3)
        Me.Cancel_Button.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(77, 27)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'CheckBoxEnable
        '
        Me.CheckBoxEnable.AutoSize = True
        Me.CheckBoxEnable.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxEnable.Location = New System.Drawing.Point(22, 8)
        Me.CheckBoxEnable.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckBoxEnable.Name = "CheckBoxEnable"
        Me.CheckBoxEnable.Size = New System.Drawing.Size(59, 19)
        Me.CheckBoxEnable.TabIndex = 3
        Me.CheckBoxEnable.Text = "Enable"
        Me.CheckBoxEnable.UseVisualStyleBackColor = True
        '
        'CheckBoxControlCables
        '
        Me.CheckBoxControlCables.AutoSize = True
        Me.CheckBoxControlCables.Enabled = False
        Me.CheckBoxControlCables.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxControlCables.Location = New System.Drawing.Point(319, 479)
        Me.CheckBoxControlCables.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckBoxControlCables.Name = "CheckBoxControlCables"
        Me.CheckBoxControlCables.Size = New System.Drawing.Size(180, 19)
        Me.CheckBoxControlCables.TabIndex = 4
        Me.CheckBoxControlCables.Text = "Makeup of circuit conductors"
        Me.CheckBoxControlCables.UseVisualStyleBackColor = True
        '
        'CableRoutingControl1
        '
        Me.CableRoutingControl1.Location = New System.Drawing.Point(14, 33)
        Me.CableRoutingControl1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CableRoutingControl1.Name = "CableRoutingControl1"
        Me.CableRoutingControl1.Size = New System.Drawing.Size(517, 418)
        Me.CableRoutingControl1.TabIndex = 5
        '
        'CableRoutingEditor
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(535, 513)
        Me.Controls.Add(Me.CableRoutingControl1)
        Me.Controls.Add(Me.CheckBoxControlCables)
        Me.Controls.Add(Me.CheckBoxEnable)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CableRoutingEditor"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Cable Composition Editor"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents CheckBoxEnable As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxControlCables As System.Windows.Forms.CheckBox
    Friend WithEvents CableRoutingControl1 As CableRoutingControl
End Class
