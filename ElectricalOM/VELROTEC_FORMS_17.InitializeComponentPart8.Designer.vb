Partial Class VELROTEC_FORMS_17
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart8()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(VELROTEC_FORMS_17))
        TextBox9.TabIndex = 20
        TextBox8.BackColor = System.Drawing.Color.LightBlue
        TextBox8.BorderStyle = System.Windows.Forms.BorderStyle.None
        TextBox8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        TextBox8.Location = New System.Drawing.Point(48, 466)
        TextBox8.Name = "TextBox8"
        TextBox8.Size = New System.Drawing.Size(698, 13)
        TextBox8.TabIndex = 17
        TextBox7.BackColor = System.Drawing.Color.LightBlue
        TextBox7.BorderStyle = System.Windows.Forms.BorderStyle.None
        TextBox7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        TextBox7.Location = New System.Drawing.Point(48, 435)
        TextBox7.Name = "TextBox7"
        TextBox7.Size = New System.Drawing.Size(698, 13)
        TextBox7.TabIndex = 15
        TextBox6.BackColor = System.Drawing.Color.LightBlue
        TextBox6.BorderStyle = System.Windows.Forms.BorderStyle.None
        TextBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        TextBox6.Location = New System.Drawing.Point(48, 419)
        TextBox6.Name = "TextBox6"
        TextBox6.Size = New System.Drawing.Size(698, 13)
        TextBox6.TabIndex = 14
        TextBox5.BackColor = System.Drawing.Color.LightBlue
        TextBox5.BorderStyle = System.Windows.Forms.BorderStyle.None
        TextBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        TextBox5.Location = New System.Drawing.Point(48, 451)
        TextBox5.Name = "TextBox5"
        TextBox5.Size = New System.Drawing.Size(698, 13)
        TextBox5.TabIndex = 16
        TextBox4.BackColor = System.Drawing.Color.LightBlue
        TextBox4.BorderStyle = System.Windows.Forms.BorderStyle.None
        TextBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        TextBox4.Location = New System.Drawing.Point(48, 404)
        TextBox4.Name = "TextBox4"
        TextBox4.Size = New System.Drawing.Size(698, 13)
        TextBox4.TabIndex = 13
        CheckBox3.AutoSize = True
        CheckBox3.BackColor = System.Drawing.Color.White
        CheckBox3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        CheckBox3.Location = New System.Drawing.Point(722, 316)
        CheckBox3.Name = "CheckBox3"
        CheckBox3.Size = New System.Drawing.Size(12, 11)
        CheckBox3.TabIndex = 12
        CheckBox3.UseVisualStyleBackColor = False
        CheckBox2.AutoSize = True
        CheckBox2.BackColor = System.Drawing.Color.White
        CheckBox2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        CheckBox2.Location = New System.Drawing.Point(613, 316)
        CheckBox2.Name = "CheckBox2"
        CheckBox2.Size = New System.Drawing.Size(12, 11)
        CheckBox2.TabIndex = 11
        CheckBox2.UseVisualStyleBackColor = False
        CheckBox1.AutoSize = True
        CheckBox1.BackColor = System.Drawing.Color.White
        CheckBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        CheckBox1.Location = New System.Drawing.Point(505, 316)
        CheckBox1.Name = "CheckBox1"
        CheckBox1.Size = New System.Drawing.Size(12, 11)
        CheckBox1.TabIndex = 10
        CheckBox1.UseVisualStyleBackColor = False
        PrintDocument1.DocumentName = "Certificate"
        PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        PrintPreviewDialog1.Document = PrintDocument1
        PrintPreviewDialog1.Enabled = True
        PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        PrintPreviewDialog1.ShowIcon = False
        PrintPreviewDialog1.UseAntiAlias = True
        PrintPreviewDialog1.Visible = False
        PrintDialog1.Document = PrintDocument1
        PrintDialog1.UseEXDialog = True
        PageSetupDialog1.Document = PrintDocument1
        ImageList2.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        ImageList2.TransparentColor = System.Drawing.Color.Transparent
        SaveFileDialog1.FileName = "certificate.pdf"
        SaveFileDialog1.Filter = "PDF Files (*.pdf)|*.pdf"
        Panel1.Location = New System.Drawing.Point(93, 120)
        Panel1.Name = "Panel1"
        Panel1.Size = New System.Drawing.Size(200, 100)
        Panel1.TabIndex = 91
        Panel1.Visible = False
        MyBase.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        MyBase.ClientSize = New System.Drawing.Size(1348, 730)
        MyBase.Controls.Add(Panel1)
        MyBase.Controls.Add(SplitContainer1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        MyBase.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        MyBase.Name = "VELROTEC_FORMS_17"
        MyBase.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Έντυπα ΑΗΚ και ΗΜΥ"
        MyBase.WindowState = System.Windows.Forms.FormWindowState.Maximized
        SplitContainer1.Panel1.ResumeLayout(False)
        SplitContainer1.Panel1.PerformLayout()
        SplitContainer1.Panel2.ResumeLayout(False)
        CType(SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        SplitContainer1.ResumeLayout(False)
        GroupBox4.ResumeLayout(False)
        GroupBox3.ResumeLayout(False)
        GroupBox3.PerformLayout()
        CType(PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        GroupBox1.ResumeLayout(False)
        GroupBox1.PerformLayout()
        CType(PictureBox21, System.ComponentModel.ISupportInitialize).EndInit()
        GroupBox2.ResumeLayout(False)
        ContextMenuStrip1.ResumeLayout(False)
        Panel_6.ResumeLayout(False)
        Panel_6.PerformLayout()
        Panel_5.ResumeLayout(False)
        Panel_5.PerformLayout()
        Panel7_eicr.ResumeLayout(False)
        Panel7_eicr.PerformLayout()
        Panel23_radio.ResumeLayout(False)
        Panel23_radio.PerformLayout()
        Panel22_radio.ResumeLayout(False)
        Panel22_radio.PerformLayout()
        Panel21_radio.ResumeLayout(False)
        Panel21_radio.PerformLayout()
        Panel20_radio.ResumeLayout(False)
        Panel20_radio.PerformLayout()
        Panel19_radio.ResumeLayout(False)
        Panel19_radio.PerformLayout()
        Panel18_radio.ResumeLayout(False)
        Panel18_radio.PerformLayout()
        Panel17_radio.ResumeLayout(False)
        Panel17_radio.PerformLayout()
        Panel16_radio.ResumeLayout(False)
        Panel16_radio.PerformLayout()
        Panel15_radio.ResumeLayout(False)
        Panel15_radio.PerformLayout()
        Panel14_radio.ResumeLayout(False)
        Panel14_radio.PerformLayout()
        Panel13_radio.ResumeLayout(False)
        Panel13_radio.PerformLayout()
        Panel12_radio.ResumeLayout(False)
        Panel12_radio.PerformLayout()
        Panel11_radio.ResumeLayout(False)
        Panel11_radio.PerformLayout()
        Panel10_radio.ResumeLayout(False)
        Panel10_radio.PerformLayout()
        Panel9_radio.ResumeLayout(False)
        Panel9_radio.PerformLayout()
        Panel8_radio.ResumeLayout(False)
        Panel8_radio.PerformLayout()
        Panel7_radio.ResumeLayout(False)
        Panel7_radio.PerformLayout()
        Panel66_radio.ResumeLayout(False)
        Panel66_radio.PerformLayout()
        Panel6_radio.ResumeLayout(False)
        Panel6_radio.PerformLayout()
        Panel5_radio.ResumeLayout(False)
        Panel5_radio.PerformLayout()
        Panel4_radio.ResumeLayout(False)
        Panel4_radio.PerformLayout()
        Panel3_radio.ResumeLayout(False)
        Panel3_radio.PerformLayout()
        Panel2_radio.ResumeLayout(False)
        Panel2_radio.PerformLayout()
        Panel1_radio.ResumeLayout(False)
        Panel1_radio.PerformLayout()
        Panel_9999.ResumeLayout(False)
        Panel_9999.PerformLayout()
        Panel_8.ResumeLayout(False)
        Panel_8.PerformLayout()
        Panel_999.ResumeLayout(False)
        Panel_999.PerformLayout()
        Panel11_eicr.ResumeLayout(False)
        Panel11_eicr.PerformLayout()
        Panel_7.ResumeLayout(False)
        Panel_7.PerformLayout()
        Panel2_eicr.ResumeLayout(False)
        Panel2_eicr.PerformLayout()
        Panel6_eicr.ResumeLayout(False)
        Panel6_eicr.PerformLayout()
        Panel_4.ResumeLayout(False)
        Panel_4.PerformLayout()
        Panel_99.ResumeLayout(False)
        Panel_99.PerformLayout()
        Panel3_eicr.ResumeLayout(False)
        Panel3_eicr.PerformLayout()
        Panel_3.ResumeLayout(False)
        Panel_3.PerformLayout()
        MyBase.ResumeLayout(False)
    End Sub
End Class
