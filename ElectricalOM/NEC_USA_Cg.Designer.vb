Imports ElectricalOMCommon

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NEC_USA_Cg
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NEC_USA_Cg))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBoxNoOther = New ElectricalOMCommon.TextBoxEx()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBoxNoThis = New ElectricalOMCommon.TextBoxEx()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBoxNoTotal = New ElectricalOMCommon.TextBoxEx()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.PictureBoxCgNEC = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        CType(Me.PictureBoxCgNEC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 121)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(291, 15)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Extra Current-Carrying Conductors from other circuits"
        '
        'TextBoxNoOther
        '
        Me.TextBoxNoOther.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxNoOther.Location = New System.Drawing.Point(331, 119)
        Me.TextBoxNoOther.Name = "TextBoxNoOther"
        Me.TextBoxNoOther.Size = New System.Drawing.Size(65, 23)
        Me.TextBoxNoOther.TabIndex = 1
        Me.TextBoxNoOther.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 80)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(249, 15)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Current-Carrying Conductors from this circuit"
        '
        'TextBoxNoThis
        '
        Me.TextBoxNoThis.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxNoThis.Location = New System.Drawing.Point(331, 78)
        Me.TextBoxNoThis.Name = "TextBoxNoThis"
        Me.TextBoxNoThis.ReadOnly = True
        Me.TextBoxNoThis.Size = New System.Drawing.Size(65, 23)
        Me.TextBoxNoThis.TabIndex = 0
        Me.TextBoxNoThis.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 161)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(191, 15)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Total Current-Carrying Conductors"
        '
        'TextBoxNoTotal
        '
        Me.TextBoxNoTotal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxNoTotal.Location = New System.Drawing.Point(331, 159)
        Me.TextBoxNoTotal.Name = "TextBoxNoTotal"
        Me.TextBoxNoTotal.ReadOnly = True
        Me.TextBoxNoTotal.Size = New System.Drawing.Size(65, 23)
        Me.TextBoxNoTotal.TabIndex = 5
        Me.TextBoxNoTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.RadioButton1.Location = New System.Drawing.Point(6, 31)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(84, 19)
        Me.RadioButton1.TabIndex = 6
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "From setup"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.RadioButton2.Location = New System.Drawing.Point(154, 31)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(90, 19)
        Me.RadioButton2.TabIndex = 7
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "User defined"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'PictureBoxCgNEC
        '
        Me.PictureBoxCgNEC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBoxCgNEC.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxCgNEC.Image = CType(resources.GetObject("PictureBoxCgNEC.Image"), System.Drawing.Image)
        Me.PictureBoxCgNEC.Location = New System.Drawing.Point(403, 161)
        Me.PictureBoxCgNEC.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PictureBoxCgNEC.Name = "PictureBoxCgNEC"
        Me.PictureBoxCgNEC.Size = New System.Drawing.Size(16, 16)
        Me.PictureBoxCgNEC.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBoxCgNEC.TabIndex = 130
        Me.PictureBoxCgNEC.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(403, 80)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 131
        Me.PictureBox1.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Controls.Add(Me.PictureBoxCgNEC)
        Me.GroupBox1.Controls.Add(Me.RadioButton2)
        Me.GroupBox1.Controls.Add(Me.RadioButton1)
        Me.GroupBox1.Controls.Add(Me.TextBoxNoTotal)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.TextBoxNoThis)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.TextBoxNoOther)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(429, 214)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Number of Current-Carrying Conductors in the Raceway or Cable"
        '
        'NEC_USA_Cg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "NEC_USA_Cg"
        Me.Size = New System.Drawing.Size(429, 214)
        CType(Me.PictureBoxCgNEC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TextBoxConductorNumFromOther As TextBoxEx
    Friend WithEvents ComboboxNoScroll1 As ComboboxNoScroll
    Friend WithEvents Label1 As Label
    Friend WithEvents TextBoxNoOther As TextBoxEx
    Friend WithEvents Label2 As Label
    Friend WithEvents TextBoxNoThis As TextBoxEx
    Friend WithEvents Label3 As Label
    Friend WithEvents TextBoxNoTotal As TextBoxEx
    Friend WithEvents RadioButton1 As RadioButton
    Friend WithEvents RadioButton2 As RadioButton
    Friend WithEvents PictureBoxCgNEC As PictureBox
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents GroupBox1 As GroupBox
End Class
