<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DBImages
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DBImages))
        Me.PictureEdit1 = New DevExpress.XtraEditors.PictureEdit()
        Me.PictureEdit2 = New DevExpress.XtraEditors.PictureEdit()
        Me.CheckBoxShowDBImages = New System.Windows.Forms.CheckBox()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ButtonRotate1 = New System.Windows.Forms.Button()
        Me.ButtonRotate2 = New System.Windows.Forms.Button()
        Me.ButtonSelect1 = New System.Windows.Forms.Button()
        Me.ButtonSelect2 = New System.Windows.Forms.Button()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        CType(Me.PictureEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureEdit2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureEdit1
        '
        Me.PictureEdit1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureEdit1.Location = New System.Drawing.Point(0, 0)
        Me.PictureEdit1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PictureEdit1.Name = "PictureEdit1"
        Me.PictureEdit1.Properties.ShowCameraMenuItem = DevExpress.XtraEditors.Controls.CameraMenuItemVisibility.Auto
        Me.PictureEdit1.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Stretch
        Me.PictureEdit1.Size = New System.Drawing.Size(474, 446)
        Me.PictureEdit1.TabIndex = 0
        '
        'PictureEdit2
        '
        Me.PictureEdit2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureEdit2.Location = New System.Drawing.Point(0, 0)
        Me.PictureEdit2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PictureEdit2.Name = "PictureEdit2"
        Me.PictureEdit2.Properties.ShowCameraMenuItem = DevExpress.XtraEditors.Controls.CameraMenuItemVisibility.Auto
        Me.PictureEdit2.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Stretch
        Me.PictureEdit2.Size = New System.Drawing.Size(471, 446)
        Me.PictureEdit2.TabIndex = 1
        '
        'CheckBoxShowDBImages
        '
        Me.CheckBoxShowDBImages.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxShowDBImages.AutoSize = True
        Me.CheckBoxShowDBImages.Location = New System.Drawing.Point(630, 517)
        Me.CheckBoxShowDBImages.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckBoxShowDBImages.Name = "CheckBoxShowDBImages"
        Me.CheckBoxShowDBImages.Size = New System.Drawing.Size(130, 19)
        Me.CheckBoxShowDBImages.TabIndex = 2
        Me.CheckBoxShowDBImages.Text = "Show Board Images"
        Me.CheckBoxShowDBImages.UseVisualStyleBackColor = True
        '
        'ButtonOK
        '
        Me.ButtonOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonOK.Location = New System.Drawing.Point(778, 512)
        Me.ButtonOK.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(88, 27)
        Me.ButtonOK.TabIndex = 3
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonCancel.Location = New System.Drawing.Point(873, 512)
        Me.ButtonCancel.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(88, 27)
        Me.ButtonCancel.TabIndex = 4
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(15, 497)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(947, 2)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "..."
        '
        'ButtonRotate1
        '
        Me.ButtonRotate1.Location = New System.Drawing.Point(111, 15)
        Me.ButtonRotate1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ButtonRotate1.Name = "ButtonRotate1"
        Me.ButtonRotate1.Size = New System.Drawing.Size(88, 27)
        Me.ButtonRotate1.TabIndex = 6
        Me.ButtonRotate1.Text = "Rotate"
        Me.ButtonRotate1.UseVisualStyleBackColor = True
        '
        'ButtonRotate2
        '
        Me.ButtonRotate2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonRotate2.Location = New System.Drawing.Point(875, 15)
        Me.ButtonRotate2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ButtonRotate2.Name = "ButtonRotate2"
        Me.ButtonRotate2.Size = New System.Drawing.Size(88, 27)
        Me.ButtonRotate2.TabIndex = 7
        Me.ButtonRotate2.Text = "Rotate"
        Me.ButtonRotate2.UseVisualStyleBackColor = True
        '
        'ButtonSelect1
        '
        Me.ButtonSelect1.Location = New System.Drawing.Point(14, 15)
        Me.ButtonSelect1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ButtonSelect1.Name = "ButtonSelect1"
        Me.ButtonSelect1.Size = New System.Drawing.Size(88, 27)
        Me.ButtonSelect1.TabIndex = 8
        Me.ButtonSelect1.Text = "Select..."
        Me.ButtonSelect1.UseVisualStyleBackColor = True
        '
        'ButtonSelect2
        '
        Me.ButtonSelect2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonSelect2.Location = New System.Drawing.Point(781, 15)
        Me.ButtonSelect2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ButtonSelect2.Name = "ButtonSelect2"
        Me.ButtonSelect2.Size = New System.Drawing.Size(88, 27)
        Me.ButtonSelect2.TabIndex = 9
        Me.ButtonSelect2.Text = "Select..."
        Me.ButtonSelect2.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.IsSplitterFixed = True
        Me.SplitContainer1.Location = New System.Drawing.Point(12, 48)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.PictureEdit1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.PictureEdit2)
        Me.SplitContainer1.Size = New System.Drawing.Size(949, 446)
        Me.SplitContainer1.SplitterDistance = 474
        Me.SplitContainer1.TabIndex = 10
        '
        'DBImages
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(974, 554)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.ButtonSelect2)
        Me.Controls.Add(Me.ButtonSelect1)
        Me.Controls.Add(Me.ButtonRotate2)
        Me.Controls.Add(Me.ButtonRotate1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.CheckBoxShowDBImages)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MinimizeBox = False
        Me.Name = "DBImages"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Board Images"
        CType(Me.PictureEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureEdit2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents PictureEdit1 As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents PictureEdit2 As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents CheckBoxShowDBImages As Windows.Forms.CheckBox
    Friend WithEvents ButtonOK As Windows.Forms.Button
    Friend WithEvents ButtonCancel As Windows.Forms.Button
    Friend WithEvents Label1 As Windows.Forms.Label
    Friend WithEvents ButtonRotate1 As Windows.Forms.Button
    Friend WithEvents ButtonRotate2 As Windows.Forms.Button
    Friend WithEvents ButtonSelect1 As Windows.Forms.Button
    Friend WithEvents ButtonSelect2 As Windows.Forms.Button
    Friend WithEvents SplitContainer1 As Windows.Forms.SplitContainer
End Class
