Partial Class VELROTEC_FORMS
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart7()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(VELROTEC_FORMS))
        Me.TextBox163.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox163.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox163.Location = New System.Drawing.Point(374, 171)
        Me.TextBox163.Name = "TextBox163"
        Me.TextBox163.Size = New System.Drawing.Size(291, 13)
        Me.TextBox163.TabIndex = 9
        Me.TextBox162.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox162.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox162.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox162.Location = New System.Drawing.Point(374, 156)
        Me.TextBox162.Name = "TextBox162"
        Me.TextBox162.Size = New System.Drawing.Size(291, 13)
        Me.TextBox162.TabIndex = 8
        Me.TextBox161.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox161.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox161.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox161.Location = New System.Drawing.Point(77, 218)
        Me.TextBox161.Name = "TextBox161"
        Me.TextBox161.Size = New System.Drawing.Size(289, 13)
        Me.TextBox161.TabIndex = 6
        Me.TextBox160.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox160.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox160.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox160.Location = New System.Drawing.Point(77, 203)
        Me.TextBox160.Name = "TextBox160"
        Me.TextBox160.Size = New System.Drawing.Size(289, 13)
        Me.TextBox160.TabIndex = 5
        Me.TextBox159.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox159.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox159.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox159.Location = New System.Drawing.Point(77, 187)
        Me.TextBox159.Name = "TextBox159"
        Me.TextBox159.Size = New System.Drawing.Size(289, 13)
        Me.TextBox159.TabIndex = 4
        Me.TextBox158.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox158.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox158.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox158.Location = New System.Drawing.Point(227, 170)
        Me.TextBox158.Name = "TextBox158"
        Me.TextBox158.Size = New System.Drawing.Size(139, 13)
        Me.TextBox158.TabIndex = 3
        Me.TextBox157.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox157.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox157.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox157.Location = New System.Drawing.Point(187, 155)
        Me.TextBox157.Name = "TextBox157"
        Me.TextBox157.Size = New System.Drawing.Size(179, 13)
        Me.TextBox157.TabIndex = 2
        Me.TextBox155.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox155.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox155.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox155.Location = New System.Drawing.Point(152, 140)
        Me.TextBox155.Name = "TextBox155"
        Me.TextBox155.Size = New System.Drawing.Size(214, 13)
        Me.TextBox155.TabIndex = 1
        '
        'Panel_99999
        '
        Me.Panel_99999.BackColor = System.Drawing.Color.White
        Me.Panel_99999.BackgroundImage = CType(resources.GetObject("Panel_99999.BackgroundImage"), System.Drawing.Image)
        Me.Panel_99999.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel_99999.Controls.Add(Me.Label39)
        Me.Panel_99999.Controls.Add(Me.TextBox156)
        Me.Panel_99999.Controls.Add(Me.TextBox169)
        Me.Panel_99999.Controls.Add(Me.TextBox500)
        Me.Panel_99999.Location = New System.Drawing.Point(10, 10)
        Me.Panel_99999.Name = "Panel_99999"
        Me.Panel_99999.Size = New System.Drawing.Size(791, 1122)
        Me.Panel_99999.TabIndex = 8
        Me.Panel_99999.Visible = False
        '
        'Label39
        '
        Me.Label39.BackColor = System.Drawing.Color.White
        Me.Label39.Location = New System.Drawing.Point(570, 156)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(27, 13)
        Me.Label39.TabIndex = 64
        Me.Label39.Text = "        "
        '
        'TextBox156
        '
        Me.TextBox156.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox156.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox156.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox156.Location = New System.Drawing.Point(726, 1100)
        Me.TextBox156.Name = "TextBox156"
        Me.TextBox156.Size = New System.Drawing.Size(21, 13)
        Me.TextBox156.TabIndex = 63
        Me.TextBox156.Visible = False
        '
        'TextBox169
        '
        Me.TextBox169.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox169.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox169.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox169.Location = New System.Drawing.Point(192, 157)
        Me.TextBox169.Name = "TextBox169"
        Me.TextBox169.Size = New System.Drawing.Size(153, 13)
        Me.TextBox169.TabIndex = 62
        Me.TextBox169.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox500
        '
        Me.TextBox500.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox500.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox500.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox500.Location = New System.Drawing.Point(61, 279)
        Me.TextBox500.Name = "TextBox500"
        Me.TextBox500.Size = New System.Drawing.Size(39, 13)
        Me.TextBox500.TabIndex = 11
        Me.TextBox500.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PrintDocument1
        '
        Me.PrintDocument1.DocumentName = "Certificate"
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Document = Me.PrintDocument1
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.ShowIcon = False
        Me.PrintPreviewDialog1.UseAntiAlias = True
        Me.PrintPreviewDialog1.Visible = False
        '
        'PrintDialog1
        '
        Me.PrintDialog1.Document = Me.PrintDocument1
        Me.PrintDialog1.UseEXDialog = True
        '
        'PageSetupDialog1
        '
        Me.PageSetupDialog1.Document = Me.PrintDocument1
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.FileName = "certificate.pdf"
        Me.SaveFileDialog1.Filter = "PDF Files (*.pdf)|*.pdf"
        '
        'Panel1
        '
        Me.Panel1.Location = New System.Drawing.Point(93, 120)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(200, 100)
        Me.Panel1.TabIndex = 91
        Me.Panel1.Visible = False
        '
        'VELROTEC_FORMS
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1008, 730)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "VELROTEC_FORMS"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Έντυπα ΑΗΚ και ΗΜΥ"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox21, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.Panel_8.ResumeLayout(False)
        Me.Panel_8.PerformLayout()
        Me.Panel_999.ResumeLayout(False)
        Me.Panel_999.PerformLayout()
        Me.Panel_9999.ResumeLayout(False)
        Me.Panel_9999.PerformLayout()
        Me.Panel_9999999.ResumeLayout(False)
        Me.Panel_9999999.PerformLayout()
        Me.Panel_7.ResumeLayout(False)
        Me.Panel_7.PerformLayout()
        Me.Panel_6.ResumeLayout(False)
        Me.Panel_6.PerformLayout()
        Me.Panel_3.ResumeLayout(False)
        Me.Panel_3.PerformLayout()
        Me.Panel_5.ResumeLayout(False)
        Me.Panel_5.PerformLayout()
        Me.Panel_4.ResumeLayout(False)
        Me.Panel_4.PerformLayout()
        Me.Panel_99.ResumeLayout(False)
        Me.Panel_99.PerformLayout()
        Me.Panel_999999.ResumeLayout(False)
        Me.Panel_999999.PerformLayout()
        Me.Panel_99999.ResumeLayout(False)
        Me.Panel_99999.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
