<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class BS7909_6kVA_Part1
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rbWatts = New System.Windows.Forms.RadioButton()
        Me.rbAmp = New System.Windows.Forms.RadioButton()
        Me.txtOther = New System.Windows.Forms.TextBox()
        Me.cbOther = New System.Windows.Forms.CheckBox()
        Me.cbRingMain = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtMaximum = New System.Windows.Forms.TextBox()
        Me.txtLocation = New System.Windows.Forms.TextBox()
        Me.txtDate = New System.Windows.Forms.TextBox()
        Me.txtEvent = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupControl1
        '
        Me.GroupControl1.Controls.Add(Me.GroupBox1)
        Me.GroupControl1.Controls.Add(Me.txtOther)
        Me.GroupControl1.Controls.Add(Me.cbOther)
        Me.GroupControl1.Controls.Add(Me.cbRingMain)
        Me.GroupControl1.Controls.Add(Me.Label5)
        Me.GroupControl1.Controls.Add(Me.txtMaximum)
        Me.GroupControl1.Controls.Add(Me.txtLocation)
        Me.GroupControl1.Controls.Add(Me.txtDate)
        Me.GroupControl1.Controls.Add(Me.txtEvent)
        Me.GroupControl1.Controls.Add(Me.Label4)
        Me.GroupControl1.Controls.Add(Me.Label3)
        Me.GroupControl1.Controls.Add(Me.Label2)
        Me.GroupControl1.Controls.Add(Me.Label1)
        Me.GroupControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupControl1.Location = New System.Drawing.Point(0, 0)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(934, 247)
        Me.GroupControl1.TabIndex = 0
        Me.GroupControl1.Text = "Part 1: Description of the activity being covered and supply characteristics"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbWatts)
        Me.GroupBox1.Controls.Add(Me.rbAmp)
        Me.GroupBox1.Location = New System.Drawing.Point(272, 174)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(138, 45)
        Me.GroupBox1.TabIndex = 15
        Me.GroupBox1.TabStop = False
        '
        'rbWatts
        '
        Me.rbWatts.AutoSize = True
        Me.rbWatts.Location = New System.Drawing.Point(6, 22)
        Me.rbWatts.Name = "rbWatts"
        Me.rbWatts.Size = New System.Drawing.Size(54, 17)
        Me.rbWatts.TabIndex = 13
        Me.rbWatts.TabStop = True
        Me.rbWatts.Text = "Watts"
        Me.rbWatts.UseVisualStyleBackColor = True
        '
        'rbAmp
        '
        Me.rbAmp.AutoSize = True
        Me.rbAmp.Location = New System.Drawing.Point(66, 23)
        Me.rbAmp.Name = "rbAmp"
        Me.rbAmp.Size = New System.Drawing.Size(46, 17)
        Me.rbAmp.TabIndex = 14
        Me.rbAmp.TabStop = True
        Me.rbAmp.Text = "Amp"
        Me.rbAmp.UseVisualStyleBackColor = True
        '
        'txtOther
        '
        Me.txtOther.Location = New System.Drawing.Point(272, 147)
        Me.txtOther.Name = "txtOther"
        Me.txtOther.Size = New System.Drawing.Size(629, 21)
        Me.txtOther.TabIndex = 12
        '
        'cbOther
        '
        Me.cbOther.AutoSize = True
        Me.cbOther.Location = New System.Drawing.Point(146, 147)
        Me.cbOther.Name = "cbOther"
        Me.cbOther.Size = New System.Drawing.Size(120, 17)
        Me.cbOther.TabIndex = 11
        Me.cbOther.Text = "Other Outlet (type)"
        Me.cbOther.UseVisualStyleBackColor = True
        '
        'cbRingMain
        '
        Me.cbRingMain.AutoSize = True
        Me.cbRingMain.Location = New System.Drawing.Point(68, 146)
        Me.cbRingMain.Name = "cbRingMain"
        Me.cbRingMain.Size = New System.Drawing.Size(72, 17)
        Me.cbRingMain.TabIndex = 10
        Me.cbRingMain.Text = "Ring main"
        Me.cbRingMain.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(4, 200)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(137, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Maximum anticipated load: "
        '
        'txtMaximum
        '
        Me.txtMaximum.Location = New System.Drawing.Point(146, 195)
        Me.txtMaximum.Name = "txtMaximum"
        Me.txtMaximum.Size = New System.Drawing.Size(87, 21)
        Me.txtMaximum.TabIndex = 7
        '
        'txtLocation
        '
        Me.txtLocation.Location = New System.Drawing.Point(146, 66)
        Me.txtLocation.Name = "txtLocation"
        Me.txtLocation.Size = New System.Drawing.Size(755, 21)
        Me.txtLocation.TabIndex = 6
        '
        'txtDate
        '
        Me.txtDate.Location = New System.Drawing.Point(169, 105)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(732, 21)
        Me.txtDate.TabIndex = 5
        '
        'txtEvent
        '
        Me.txtEvent.Location = New System.Drawing.Point(67, 33)
        Me.txtEvent.Name = "txtEvent"
        Me.txtEvent.Size = New System.Drawing.Size(834, 21)
        Me.txtEvent.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(4, 147)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "4. Supply:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(4, 71)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(113, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "2. Location or venue: "
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 108)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(157, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "3. Date of inspection and test: "
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "1. Event: "
        '
        'BS7909_6kVA_Part1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupControl1)
        Me.Name = "BS7909_6kVA_Part1"
        Me.Size = New System.Drawing.Size(934, 247)
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        Me.GroupControl1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents txtLocation As TextBox
    Friend WithEvents txtDate As TextBox
    Friend WithEvents txtEvent As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents txtMaximum As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents txtOther As TextBox
    Friend WithEvents cbOther As CheckBox
    Friend WithEvents cbRingMain As CheckBox
    Friend WithEvents rbAmp As RadioButton
    Friend WithEvents rbWatts As RadioButton
    Friend WithEvents GroupBox1 As GroupBox
End Class
