<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ResizeSymbol
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        components = New ComponentModel.Container()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(ResizeSymbol))
        ButtonTop = New Button()
        ButtonDown = New Button()
        ToolTip1 = New ToolTip(components)
        ButtonReduceWidth = New Button()
        ButtonIncreaseWidth = New Button()
        ButtonTopLeft = New Button()
        ButtonButtomMiddle = New Button()
        ButtonTopRight = New Button()
        ButtonStraingtAlingment = New Button()
        ButtonStraightOnly = New Button()
        ButtonWayWidthDown = New Button()
        ButtonWayWidthUp = New Button()
        ButtonReset = New Button()
        ButtonResetLabel = New Button()
        ButtonHideWays = New Button()
        ButtonShowWays = New Button()
        ButtonAlignH = New Button()
        Label1 = New Label()
        Label2 = New Label()
        Label3 = New Label()
        Label4 = New Label()
        PictureBox2 = New PictureBox()
        Label5 = New Label()
        CType(PictureBox2, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' ButtonTop
        ' 
        ButtonTop.Image = CType(resources.GetObject("ButtonTop.Image"), Image)
        ButtonTop.Location = New Point(20, 4)
        ButtonTop.Name = "ButtonTop"
        ButtonTop.Size = New Size(40, 40)
        ButtonTop.TabIndex = 0
        ToolTip1.SetToolTip(ButtonTop, "Increase height")
        ButtonTop.UseVisualStyleBackColor = True
        ' 
        ' ButtonDown
        ' 
        ButtonDown.Image = CType(resources.GetObject("ButtonDown.Image"), Image)
        ButtonDown.Location = New Point(20, 47)
        ButtonDown.Name = "ButtonDown"
        ButtonDown.Size = New Size(40, 40)
        ButtonDown.TabIndex = 1
        ToolTip1.SetToolTip(ButtonDown, "Reduce height")
        ButtonDown.UseVisualStyleBackColor = True
        ' 
        ' ButtonReduceWidth
        ' 
        ButtonReduceWidth.Image = CType(resources.GetObject("ButtonReduceWidth.Image"), Image)
        ButtonReduceWidth.Location = New Point(66, 47)
        ButtonReduceWidth.Name = "ButtonReduceWidth"
        ButtonReduceWidth.Size = New Size(40, 40)
        ButtonReduceWidth.TabIndex = 3
        ToolTip1.SetToolTip(ButtonReduceWidth, "Reduce width")
        ButtonReduceWidth.UseVisualStyleBackColor = True
        ' 
        ' ButtonIncreaseWidth
        ' 
        ButtonIncreaseWidth.Image = CType(resources.GetObject("ButtonIncreaseWidth.Image"), Image)
        ButtonIncreaseWidth.Location = New Point(66, 4)
        ButtonIncreaseWidth.Name = "ButtonIncreaseWidth"
        ButtonIncreaseWidth.Size = New Size(40, 40)
        ButtonIncreaseWidth.TabIndex = 2
        ToolTip1.SetToolTip(ButtonIncreaseWidth, "Increase width")
        ButtonIncreaseWidth.UseVisualStyleBackColor = True
        ' 
        ' ButtonTopLeft
        ' 
        ButtonTopLeft.Location = New Point(12, 182)
        ButtonTopLeft.Name = "ButtonTopLeft"
        ButtonTopLeft.Size = New Size(64, 23)
        ButtonTopLeft.TabIndex = 5
        ButtonTopLeft.Text = "Left"
        ToolTip1.SetToolTip(ButtonTopLeft, "Reduce width")
        ButtonTopLeft.UseVisualStyleBackColor = True
        ' 
        ' ButtonButtomMiddle
        ' 
        ButtonButtomMiddle.Location = New Point(12, 206)
        ButtonButtomMiddle.Name = "ButtonButtomMiddle"
        ButtonButtomMiddle.Size = New Size(139, 23)
        ButtonButtomMiddle.TabIndex = 6
        ButtonButtomMiddle.Text = "Middle"
        ToolTip1.SetToolTip(ButtonButtomMiddle, "Reduce width")
        ButtonButtomMiddle.UseVisualStyleBackColor = True
        ' 
        ' ButtonTopRight
        ' 
        ButtonTopRight.Location = New Point(87, 182)
        ButtonTopRight.Name = "ButtonTopRight"
        ButtonTopRight.Size = New Size(64, 23)
        ButtonTopRight.TabIndex = 7
        ButtonTopRight.Text = "Right"
        ToolTip1.SetToolTip(ButtonTopRight, "Reduce width")
        ButtonTopRight.UseVisualStyleBackColor = True
        ' 
        ' ButtonStraingtAlingment
        ' 
        ButtonStraingtAlingment.Location = New Point(4, 294)
        ButtonStraingtAlingment.Name = "ButtonStraingtAlingment"
        ButtonStraingtAlingment.Size = New Size(152, 24)
        ButtonStraingtAlingment.TabIndex = 11
        ButtonStraingtAlingment.Text = "Straight cable and align"
        ToolTip1.SetToolTip(ButtonStraingtAlingment, "Reduce width")
        ButtonStraingtAlingment.UseVisualStyleBackColor = True
        ' 
        ' ButtonStraightOnly
        ' 
        ButtonStraightOnly.Location = New Point(4, 324)
        ButtonStraightOnly.Name = "ButtonStraightOnly"
        ButtonStraightOnly.Size = New Size(152, 24)
        ButtonStraightOnly.TabIndex = 12
        ButtonStraightOnly.Text = "Straight cable only"
        ToolTip1.SetToolTip(ButtonStraightOnly, "Reduce width")
        ButtonStraightOnly.UseVisualStyleBackColor = True
        ' 
        ' ButtonWayWidthDown
        ' 
        ButtonWayWidthDown.Image = CType(resources.GetObject("ButtonWayWidthDown.Image"), Image)
        ButtonWayWidthDown.Location = New Point(111, 47)
        ButtonWayWidthDown.Name = "ButtonWayWidthDown"
        ButtonWayWidthDown.Size = New Size(40, 40)
        ButtonWayWidthDown.TabIndex = 16
        ToolTip1.SetToolTip(ButtonWayWidthDown, "Reduce ways space")
        ButtonWayWidthDown.UseVisualStyleBackColor = True
        ' 
        ' ButtonWayWidthUp
        ' 
        ButtonWayWidthUp.Image = CType(resources.GetObject("ButtonWayWidthUp.Image"), Image)
        ButtonWayWidthUp.Location = New Point(111, 4)
        ButtonWayWidthUp.Name = "ButtonWayWidthUp"
        ButtonWayWidthUp.Size = New Size(40, 40)
        ButtonWayWidthUp.TabIndex = 15
        ToolTip1.SetToolTip(ButtonWayWidthUp, "Increase ways space")
        ButtonWayWidthUp.UseVisualStyleBackColor = True
        ' 
        ' ButtonReset
        ' 
        ButtonReset.Location = New Point(56, 95)
        ButtonReset.Name = "ButtonReset"
        ButtonReset.Size = New Size(60, 22)
        ButtonReset.TabIndex = 17
        ButtonReset.Text = "Reset"
        ToolTip1.SetToolTip(ButtonReset, "Reset")
        ButtonReset.UseVisualStyleBackColor = True
        ' 
        ' ButtonResetLabel
        ' 
        ButtonResetLabel.Location = New Point(56, 237)
        ButtonResetLabel.Name = "ButtonResetLabel"
        ButtonResetLabel.Size = New Size(60, 22)
        ButtonResetLabel.TabIndex = 18
        ButtonResetLabel.Text = "Reset"
        ToolTip1.SetToolTip(ButtonResetLabel, "Reset")
        ButtonResetLabel.UseVisualStyleBackColor = True
        ' 
        ' ButtonHideWays
        ' 
        ButtonHideWays.Location = New Point(9, 129)
        ButtonHideWays.Name = "ButtonHideWays"
        ButtonHideWays.Size = New Size(72, 23)
        ButtonHideWays.TabIndex = 19
        ButtonHideWays.Text = "Hide ways"
        ToolTip1.SetToolTip(ButtonHideWays, "Reduce width")
        ButtonHideWays.UseVisualStyleBackColor = True
        ' 
        ' ButtonShowWays
        ' 
        ButtonShowWays.Location = New Point(84, 129)
        ButtonShowWays.Name = "ButtonShowWays"
        ButtonShowWays.Size = New Size(72, 23)
        ButtonShowWays.TabIndex = 21
        ButtonShowWays.Text = "Show ways"
        ToolTip1.SetToolTip(ButtonShowWays, "Reduce width")
        ButtonShowWays.UseVisualStyleBackColor = True
        ' 
        ' ButtonAlignH
        ' 
        ButtonAlignH.Location = New Point(4, 353)
        ButtonAlignH.Name = "ButtonAlignH"
        ButtonAlignH.Size = New Size(152, 24)
        ButtonAlignH.TabIndex = 22
        ButtonAlignH.Text = "Align only"
        ToolTip1.SetToolTip(ButtonAlignH, "Reduce width")
        ButtonAlignH.UseVisualStyleBackColor = True
        ' 
        ' Label1
        ' 
        Label1.BorderStyle = BorderStyle.Fixed3D
        Label1.Location = New Point(12, 159)
        Label1.Name = "Label1"
        Label1.Size = New Size(140, 2)
        Label1.TabIndex = 4
        Label1.Text = "   "
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.Location = New Point(21, 165)
        Label2.Name = "Label2"
        Label2.Size = New Size(129, 13)
        Label2.TabIndex = 8
        Label2.Text = "Quick label adjusments:"
        ' 
        ' Label3
        ' 
        Label3.AutoSize = True
        Label3.Location = New Point(12, 276)
        Label3.Name = "Label3"
        Label3.Size = New Size(136, 13)
        Label3.TabIndex = 10
        Label3.Text = "Quick layout adjusments:"
        ' 
        ' Label4
        ' 
        Label4.BorderStyle = BorderStyle.Fixed3D
        Label4.Location = New Point(12, 265)
        Label4.Name = "Label4"
        Label4.Size = New Size(140, 2)
        Label4.TabIndex = 9
        Label4.Text = "   "
        ' 
        ' PictureBox2
        ' 
        PictureBox2.Cursor = Cursors.Hand
        PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), Image)
        PictureBox2.Location = New Point(154, 274)
        PictureBox2.Name = "PictureBox2"
        PictureBox2.Size = New Size(20, 20)
        PictureBox2.SizeMode = PictureBoxSizeMode.CenterImage
        PictureBox2.TabIndex = 14
        PictureBox2.TabStop = False
        ' 
        ' Label5
        ' 
        Label5.BorderStyle = BorderStyle.Fixed3D
        Label5.Location = New Point(12, 120)
        Label5.Name = "Label5"
        Label5.Size = New Size(140, 2)
        Label5.TabIndex = 20
        Label5.Text = "   "
        ' 
        ' ResizeSymbol
        ' 
        AutoScaleDimensions = New SizeF(96F, 96F)
        AutoScaleMode = AutoScaleMode.Dpi
        ClientSize = New Size(180, 383)
        Controls.Add(ButtonAlignH)
        Controls.Add(ButtonShowWays)
        Controls.Add(Label5)
        Controls.Add(ButtonHideWays)
        Controls.Add(ButtonResetLabel)
        Controls.Add(ButtonReset)
        Controls.Add(ButtonWayWidthDown)
        Controls.Add(ButtonWayWidthUp)
        Controls.Add(PictureBox2)
        Controls.Add(ButtonStraightOnly)
        Controls.Add(ButtonStraingtAlingment)
        Controls.Add(Label3)
        Controls.Add(Label4)
        Controls.Add(Label2)
        Controls.Add(ButtonTopRight)
        Controls.Add(ButtonButtomMiddle)
        Controls.Add(ButtonTopLeft)
        Controls.Add(Label1)
        Controls.Add(ButtonReduceWidth)
        Controls.Add(ButtonIncreaseWidth)
        Controls.Add(ButtonDown)
        Controls.Add(ButtonTop)
        Font = New Font("Segoe UI", 8F)
        FormBorderStyle = FormBorderStyle.FixedToolWindow
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        Name = "ResizeSymbol"
        ShowIcon = False
        Text = "Extended Functions"
        CType(PictureBox2, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub
    Friend WithEvents ButtonTop As Button
    Friend WithEvents ButtonDown As Button
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents ButtonReduceWidth As Button
    Friend WithEvents ButtonIncreaseWidth As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents ButtonTopLeft As Button
    Friend WithEvents ButtonButtomMiddle As Button
    Friend WithEvents ButtonTopRight As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents ButtonStraingtAlingment As Button
    Friend WithEvents ButtonStraightOnly As Button
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents ButtonWayWidthDown As Button
    Friend WithEvents ButtonWayWidthUp As Button
    Friend WithEvents ButtonReset As Button
    Friend WithEvents ButtonResetLabel As Button
    Friend WithEvents ButtonHideWays As Button
    Friend WithEvents Label5 As Label
    Friend WithEvents ButtonShowWays As Button
    Friend WithEvents ButtonAlignH As Button
End Class
