<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BS7909_G1_Part1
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtEvent = New System.Windows.Forms.TextBox()
        Me.txtVenueName = New System.Windows.Forms.TextBox()
        Me.txtIfYes = New System.Windows.Forms.TextBox()
        Me.txtSubsection = New System.Windows.Forms.TextBox()
        Me.txtSupply = New System.Windows.Forms.TextBox()
        Me.txtMaxDemand = New System.Windows.Forms.TextBox()
        Me.txtDistSchematic = New System.Windows.Forms.TextBox()
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(10, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "1.1 Event:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label2.Location = New System.Drawing.Point(405, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(163, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "1.2 Venue name or location:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(442, 85)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(134, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "if yes, give details below ↓"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label6.Location = New System.Drawing.Point(10, 85)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(361, 13)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "1.3 Does this certificate cover a subsection of a larger system?"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label5.Location = New System.Drawing.Point(10, 139)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(68, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "1.4 Supply:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label4.Location = New System.Drawing.Point(231, 141)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(135, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "1.5 Maximum demand:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label7.Location = New System.Drawing.Point(472, 141)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(213, 13)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "1.6 Distribution schematic provided?"
        '
        'txtEvent
        '
        Me.txtEvent.Location = New System.Drawing.Point(10, 48)
        Me.txtEvent.Name = "txtEvent"
        Me.txtEvent.Size = New System.Drawing.Size(389, 21)
        Me.txtEvent.TabIndex = 7
        '
        'txtVenueName
        '
        Me.txtVenueName.Location = New System.Drawing.Point(405, 48)
        Me.txtVenueName.Multiline = True
        Me.txtVenueName.Name = "txtVenueName"
        Me.txtVenueName.Size = New System.Drawing.Size(431, 21)
        Me.txtVenueName.TabIndex = 8
        '
        'txtIfYes
        '
        Me.txtIfYes.Location = New System.Drawing.Point(5, 111)
        Me.txtIfYes.Name = "txtIfYes"
        Me.txtIfYes.Size = New System.Drawing.Size(831, 21)
        Me.txtIfYes.TabIndex = 9
        '
        'txtSubsection
        '
        Me.txtSubsection.Location = New System.Drawing.Point(377, 82)
        Me.txtSubsection.Name = "txtSubsection"
        Me.txtSubsection.Size = New System.Drawing.Size(59, 21)
        Me.txtSubsection.TabIndex = 10
        '
        'txtSupply
        '
        Me.txtSupply.Location = New System.Drawing.Point(81, 139)
        Me.txtSupply.Name = "txtSupply"
        Me.txtSupply.Size = New System.Drawing.Size(139, 21)
        Me.txtSupply.TabIndex = 11
        '
        'txtMaxDemand
        '
        Me.txtMaxDemand.Location = New System.Drawing.Point(377, 139)
        Me.txtMaxDemand.Name = "txtMaxDemand"
        Me.txtMaxDemand.Size = New System.Drawing.Size(59, 21)
        Me.txtMaxDemand.TabIndex = 12
        '
        'txtDistSchematic
        '
        Me.txtDistSchematic.Location = New System.Drawing.Point(705, 141)
        Me.txtDistSchematic.Name = "txtDistSchematic"
        Me.txtDistSchematic.Size = New System.Drawing.Size(131, 21)
        Me.txtDistSchematic.TabIndex = 13
        '
        'GroupControl1
        '
        Me.GroupControl1.Controls.Add(Me.txtDistSchematic)
        Me.GroupControl1.Controls.Add(Me.txtMaxDemand)
        Me.GroupControl1.Controls.Add(Me.txtSupply)
        Me.GroupControl1.Controls.Add(Me.txtSubsection)
        Me.GroupControl1.Controls.Add(Me.txtIfYes)
        Me.GroupControl1.Controls.Add(Me.txtVenueName)
        Me.GroupControl1.Controls.Add(Me.txtEvent)
        Me.GroupControl1.Controls.Add(Me.Label7)
        Me.GroupControl1.Controls.Add(Me.Label4)
        Me.GroupControl1.Controls.Add(Me.Label5)
        Me.GroupControl1.Controls.Add(Me.Label6)
        Me.GroupControl1.Controls.Add(Me.Label3)
        Me.GroupControl1.Controls.Add(Me.Label2)
        Me.GroupControl1.Controls.Add(Me.Label1)
        Me.GroupControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupControl1.Location = New System.Drawing.Point(0, 0)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(870, 182)
        Me.GroupControl1.TabIndex = 0
        Me.GroupControl1.Text = "Part 1: Description of the activity being covered and supply characteristics "
        '
        'BS7909_G1_Part1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupControl1)
        Me.Name = "BS7909_G1_Part1"
        Me.Size = New System.Drawing.Size(870, 182)
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        Me.GroupControl1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents txtEvent As TextBox
    Friend WithEvents txtVenueName As TextBox
    Friend WithEvents txtIfYes As TextBox
    Friend WithEvents txtSubsection As TextBox
    Friend WithEvents txtSupply As TextBox
    Friend WithEvents txtMaxDemand As TextBox
    Friend WithEvents txtDistSchematic As TextBox
    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
End Class
