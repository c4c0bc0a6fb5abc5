<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BS7909_G1_Part3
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
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        Me.txtEarthLoop = New System.Windows.Forms.TextBox()
        Me.txtEvidenceTest = New System.Windows.Forms.TextBox()
        Me.txtRcdFunction = New System.Windows.Forms.TextBox()
        Me.txtPolarity = New System.Windows.Forms.TextBox()
        Me.txtEarthFault = New System.Windows.Forms.TextBox()
        Me.txtVisualInspection = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupControl1
        '
        Me.GroupControl1.Controls.Add(Me.txtEarthLoop)
        Me.GroupControl1.Controls.Add(Me.txtEvidenceTest)
        Me.GroupControl1.Controls.Add(Me.txtRcdFunction)
        Me.GroupControl1.Controls.Add(Me.txtPolarity)
        Me.GroupControl1.Controls.Add(Me.txtEarthFault)
        Me.GroupControl1.Controls.Add(Me.txtVisualInspection)
        Me.GroupControl1.Controls.Add(Me.Label6)
        Me.GroupControl1.Controls.Add(Me.Label5)
        Me.GroupControl1.Controls.Add(Me.Label4)
        Me.GroupControl1.Controls.Add(Me.Label3)
        Me.GroupControl1.Controls.Add(Me.Label2)
        Me.GroupControl1.Controls.Add(Me.Label1)
        Me.GroupControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupControl1.Location = New System.Drawing.Point(0, 0)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(836, 179)
        Me.GroupControl1.TabIndex = 0
        Me.GroupControl1.Text = "PART 3: ESSENTIAL INSPECTION & TESTS"
        '
        'txtEarthLoop
        '
        Me.txtEarthLoop.Location = New System.Drawing.Point(533, 111)
        Me.txtEarthLoop.Name = "txtEarthLoop"
        Me.txtEarthLoop.Size = New System.Drawing.Size(89, 21)
        Me.txtEarthLoop.TabIndex = 11
        '
        'txtEvidenceTest
        '
        Me.txtEvidenceTest.Location = New System.Drawing.Point(504, 79)
        Me.txtEvidenceTest.Name = "txtEvidenceTest"
        Me.txtEvidenceTest.Size = New System.Drawing.Size(30, 21)
        Me.txtEvidenceTest.TabIndex = 10
        '
        'txtRcdFunction
        '
        Me.txtRcdFunction.Location = New System.Drawing.Point(769, 54)
        Me.txtRcdFunction.Name = "txtRcdFunction"
        Me.txtRcdFunction.Size = New System.Drawing.Size(62, 21)
        Me.txtRcdFunction.TabIndex = 9
        '
        'txtPolarity
        '
        Me.txtPolarity.Location = New System.Drawing.Point(769, 31)
        Me.txtPolarity.Name = "txtPolarity"
        Me.txtPolarity.Size = New System.Drawing.Size(62, 21)
        Me.txtPolarity.TabIndex = 8
        '
        'txtEarthFault
        '
        Me.txtEarthFault.Location = New System.Drawing.Point(277, 54)
        Me.txtEarthFault.Name = "txtEarthFault"
        Me.txtEarthFault.Size = New System.Drawing.Size(30, 21)
        Me.txtEarthFault.TabIndex = 7
        '
        'txtVisualInspection
        '
        Me.txtVisualInspection.Location = New System.Drawing.Point(277, 31)
        Me.txtVisualInspection.Name = "txtVisualInspection"
        Me.txtVisualInspection.Size = New System.Drawing.Size(30, 21)
        Me.txtVisualInspection.TabIndex = 6
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(529, 57)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(230, 13)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "3.4 RCD T buttons function satisfactory:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(529, 34)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(212, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "3.2 Polarity throughout satisfactory:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(9, 111)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(518, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "3.6 Earth loop impedance of the supply, measured at the source of supply or ISU i" & _
            "f present:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(9, 82)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(489, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "3.5 Evidence of formal inspection & test provided & satisfactory for electrical e" & _
            "quipment:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(9, 57)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(264, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "3.3 Earth fault loop Z throughout satisfactory:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(9, 34)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(195, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "3.1 Visual inspection satisfactory:"
        '
        'BS7909_G1_Part3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupControl1)
        Me.Name = "BS7909_G1_Part3"
        Me.Size = New System.Drawing.Size(836, 179)
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        Me.GroupControl1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents txtEarthLoop As TextBox
    Friend WithEvents txtEvidenceTest As TextBox
    Friend WithEvents txtRcdFunction As TextBox
    Friend WithEvents txtPolarity As TextBox
    Friend WithEvents txtEarthFault As TextBox
    Friend WithEvents txtVisualInspection As TextBox
End Class
