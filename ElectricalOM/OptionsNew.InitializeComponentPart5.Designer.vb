Partial Class OptionsNew
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OptionsNew))
        '
        'CheckBoxAutoSaveCircuitEditor
        '
        CheckBoxAutoSaveCircuitEditor.TabIndex = 7
        CheckBoxAutoSaveCircuitEditor.Text = "Αυτόματη αποθήκευση κατά την επεξεργασία κυκλώματος"
        CheckBoxAutoSaveCircuitEditor.UseVisualStyleBackColor = True
        '
        'CheckBoxDeactivateOnExit
        '
        CheckBoxDeactivateOnExit.AutoSize = True
        CheckBoxDeactivateOnExit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        CheckBoxDeactivateOnExit.Location = New System.Drawing.Point(21, 154)
        CheckBoxDeactivateOnExit.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        CheckBoxDeactivateOnExit.Name = "CheckBoxDeactivateOnExit"
        CheckBoxDeactivateOnExit.Size = New System.Drawing.Size(273, 19)
        CheckBoxDeactivateOnExit.TabIndex = 5
        CheckBoxDeactivateOnExit.Text = "Προβολή για απενεργοποίηση άδειας με έξοδο"
        CheckBoxDeactivateOnExit.UseVisualStyleBackColor = True
        '
        'ComboBoxLanguage
        '
        ComboBoxLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBoxLanguage.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        ComboBoxLanguage.FormattingEnabled = True
        ComboBoxLanguage.Items.AddRange(New Object() {"English", "Greek", "Turkish (reports only)", "Polish (reports only)"})
        ComboBoxLanguage.Location = New System.Drawing.Point(85, 97)
        ComboBoxLanguage.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        ComboBoxLanguage.Name = "ComboBoxLanguage"
        ComboBoxLanguage.Size = New System.Drawing.Size(228, 23)
        ComboBoxLanguage.TabIndex = 4
        '
        'Label3
        '
        Label3.AutoSize = True
        Label3.Location = New System.Drawing.Point(18, 100)
        Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(51, 15)
        Label3.TabIndex = 73
        Label3.Text = "Γλώσσα"
        '
        'Button5
        '
        Button5.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Button5.Location = New System.Drawing.Point(605, 20)
        Button5.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Button5.Name = "Button5"
        Button5.Size = New System.Drawing.Size(31, 27)
        Button5.TabIndex = 2
        Button5.Text = "..."
        ToolTip1.SetToolTip(Button5, "Άνοιγμα φακέλου αυτόματης αποθήκευσης")
        Button5.UseVisualStyleBackColor = True
        '
        'NumericUpDownAutoSaveTime
        '
        NumericUpDownAutoSaveTime.BorderStyle = System.Windows.Forms.BorderStyle.None
        NumericUpDownAutoSaveTime.Location = New System.Drawing.Point(501, 24)
        NumericUpDownAutoSaveTime.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        NumericUpDownAutoSaveTime.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        NumericUpDownAutoSaveTime.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        NumericUpDownAutoSaveTime.Name = "NumericUpDownAutoSaveTime"
        NumericUpDownAutoSaveTime.Size = New System.Drawing.Size(49, 19)
        NumericUpDownAutoSaveTime.TabIndex = 1
        NumericUpDownAutoSaveTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        NumericUpDownAutoSaveTime.Value = New Decimal(New Integer() {15, 0, 0, 0})
        '
        'CheckBoxAutoSave
        '
        CheckBoxAutoSave.AutoSize = True
        CheckBoxAutoSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        CheckBoxAutoSave.Location = New System.Drawing.Point(21, 24)
        CheckBoxAutoSave.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        CheckBoxAutoSave.Name = "CheckBoxAutoSave"
        CheckBoxAutoSave.Size = New System.Drawing.Size(476, 19)
        CheckBoxAutoSave.TabIndex = 0
        CheckBoxAutoSave.Text = "Αποθήκευση αντιγράφου ενεργού έργου στο φάκελο αυτόματης αποθήκευσης κάθε"
        CheckBoxAutoSave.UseVisualStyleBackColor = True
        '
        'Label71
        '
        Label71.AutoSize = True
        Label71.Location = New System.Drawing.Point(554, 26)
        Label71.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Label71.Name = "Label71"
        Label71.Size = New System.Drawing.Size(28, 15)
        Label71.TabIndex = 71
        Label71.Text = "min"
        '
        'TextBoxFileName
        '
        TextBoxFileName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        TextBoxFileName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        TextBoxFileName.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TextBoxFileName.Location = New System.Drawing.Point(198, 726)
        TextBoxFileName.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        TextBoxFileName.Name = "TextBoxFileName"
        TextBoxFileName.ReadOnly = True
        TextBoxFileName.Size = New System.Drawing.Size(620, 22)
        TextBoxFileName.TabIndex = 4
        '
        'Label20
        '
        Label20.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Label20.AutoSize = True
        Label20.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label20.Location = New System.Drawing.Point(94, 730)
        Label20.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Label20.Name = "Label20"
        Label20.Size = New System.Drawing.Size(98, 13)
        Label20.TabIndex = 3
        Label20.Text = "Active project file:"
        '
        'CheckBoxCurrentLimitingMessage
        '
        CheckBoxCurrentLimitingMessage.AutoSize = True
        CheckBoxCurrentLimitingMessage.Location = New System.Drawing.Point(425, 725)
        CheckBoxCurrentLimitingMessage.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        CheckBoxCurrentLimitingMessage.Name = "CheckBoxCurrentLimitingMessage"
        CheckBoxCurrentLimitingMessage.Size = New System.Drawing.Size(288, 19)
        CheckBoxCurrentLimitingMessage.TabIndex = 1001
        CheckBoxCurrentLimitingMessage.Text = "Show device voltage warnings for current limiting"
        CheckBoxCurrentLimitingMessage.UseVisualStyleBackColor = True
        CheckBoxCurrentLimitingMessage.Visible = False
        '
        'CheckBoxShow70Warning
        '
        CheckBoxShow70Warning.AutoSize = True
        CheckBoxShow70Warning.Location = New System.Drawing.Point(222, 725)
        CheckBoxShow70Warning.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        CheckBoxShow70Warning.Name = "CheckBoxShow70Warning"
        CheckBoxShow70Warning.Size = New System.Drawing.Size(175, 19)
        CheckBoxShow70Warning.TabIndex = 1000
        CheckBoxShow70Warning.Text = "Show cable option warnings"
        CheckBoxShow70Warning.UseVisualStyleBackColor = True
        CheckBoxShow70Warning.Visible = False
        '
        'OK_Button
        '
        OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        OK_Button.Location = New System.Drawing.Point(6, 726)
        OK_Button.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        OK_Button.Name = "OK_Button"
        OK_Button.Size = New System.Drawing.Size(78, 27)
        OK_Button.TabIndex = 3
        OK_Button.Text = "Κλείσιμο"
        '
        'OptionsNew
        '
        AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        ClientSize = New System.Drawing.Size(831, 765)
        Controls.Add(TextBoxFileName)
        Controls.Add(Label20)
        Controls.Add(TabControl1)
        Controls.Add(CheckBoxCurrentLimitingMessage)
        Controls.Add(CheckBoxShow70Warning)
        Controls.Add(OK_Button)
        FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        MaximizeBox = False
        MinimizeBox = False
        Name = "OptionsNew"
        StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Text = "Στοιχεία έργου και επιλογές"
        TabControl1.ResumeLayout(False)
        TabPageProjectInfo.ResumeLayout(False)
        TabPageDefaultUserInfo.ResumeLayout(False)
        GroupBoxOffice.ResumeLayout(False)
        GroupBoxOffice.PerformLayout()
        CType(PictureBoxLogo, ComponentModel.ISupportInitialize).EndInit()
        TabPageCalculationsAndChecks.ResumeLayout(False)
        TabControl2.ResumeLayout(False)
        TabPageConductorSizing.ResumeLayout(False)
        PanelNEC_Checks.ResumeLayout(False)
        PanelNEC_Checks.PerformLayout()
        CType(PictureBoxNEC_VDTempCorrection, ComponentModel.ISupportInitialize).EndInit()
        CType(PictureBox13, ComponentModel.ISupportInitialize).EndInit()
        CType(PictureBoxNEC_IEC_Checks, ComponentModel.ISupportInitialize).EndInit()
        GroupBoxRing.ResumeLayout(False)
        GroupBoxRing.PerformLayout()
        GroupBoxASNZSCurves.ResumeLayout(False)
        GroupBoxASNZSCurves.PerformLayout()
        GroupBox6.ResumeLayout(False)
        GroupBox6.PerformLayout()
        CType(NumericUpDownMaxTemp, ComponentModel.ISupportInitialize).EndInit()
        PanelBS7671_IEC_Checks.ResumeLayout(False)
        PanelBS7671_IEC_Checks.PerformLayout()
        CType(PictureBox15, ComponentModel.ISupportInitialize).EndInit()
        CType(PictureBox2, ComponentModel.ISupportInitialize).EndInit()
        CType(PictureBox3, ComponentModel.ISupportInitialize).EndInit()
        CType(PictureBox7, ComponentModel.ISupportInitialize).EndInit()
        CType(PictureBox8, ComponentModel.ISupportInitialize).EndInit()
        CType(PictureBox11, ComponentModel.ISupportInitialize).EndInit()
        CType(PictureBox9, ComponentModel.ISupportInitialize).EndInit()
        CType(PictureBoxUseCC, ComponentModel.ISupportInitialize).EndInit()
        CType(PictureBoxUseCt, ComponentModel.ISupportInitialize).EndInit()
        CType(PictureBoxSimOverload, ComponentModel.ISupportInitialize).EndInit()
        TabPageSelecivity.ResumeLayout(False)
        TabPageSelecivity.PerformLayout()
        GroupBox5.ResumeLayout(False)
        GroupBox5.PerformLayout()
        CType(PictureBox5, ComponentModel.ISupportInitialize).EndInit()
        Panel1.ResumeLayout(False)
        Panel1.PerformLayout()
        CType(PictureBox10, ComponentModel.ISupportInitialize).EndInit()
        CType(PictureBox4, ComponentModel.ISupportInitialize).EndInit()
        TabPageFaultLevels.ResumeLayout(False)
        GroupBox12.ResumeLayout(False)
        GroupBox12.PerformLayout()
        CType(PictureBox14, ComponentModel.ISupportInitialize).EndInit()
        CType(PictureBox12, ComponentModel.ISupportInitialize).EndInit()
        GroupBox1.ResumeLayout(False)
        GroupBox1.PerformLayout()
        CType(NumericUpDownLengthAllowance, ComponentModel.ISupportInitialize).EndInit()
        GroupBox8.ResumeLayout(False)
        GroupBox8.PerformLayout()
        GroupBox2.ResumeLayout(False)
        GroupBox2.PerformLayout()
        CType(PictureBox1, ComponentModel.ISupportInitialize).EndInit()
        TabPage1.ResumeLayout(False)
        GroupBox10.ResumeLayout(False)
        GroupBox10.PerformLayout()
        CType(NumericUpDownArcElectronic, ComponentModel.ISupportInitialize).EndInit()
        CType(NumericUpDownArcFuses, ComponentModel.ISupportInitialize).EndInit()
        CType(NumericUpDownArcRelay, ComponentModel.ISupportInitialize).EndInit()
        GroupBox9.ResumeLayout(False)
        GroupBox9.PerformLayout()
        CType(NumericUpDownArcWorkingDistanceLV, ComponentModel.ISupportInitialize).EndInit()
        CType(NumericUpDownArcWorkingDistanceHV, ComponentModel.ISupportInitialize).EndInit()
        TabPageOtherChecks.ResumeLayout(False)
        TabPageOtherChecks.PerformLayout()
        TabPageSchematic.ResumeLayout(False)
        TabPageSchematic.PerformLayout()
        CType(PictureBoxSpecialText, ComponentModel.ISupportInitialize).EndInit()
        GroupBox7.ResumeLayout(False)
        GroupBox7.PerformLayout()
        GroupBox4.ResumeLayout(False)
        CType(PictureBoxFrame, ComponentModel.ISupportInitialize).EndInit()
        CType(PictureBox6, ComponentModel.ISupportInitialize).EndInit()
        GroupBox3.ResumeLayout(False)
        GroupBox3.PerformLayout()
        TabPageProgramOptions.ResumeLayout(False)
        TabPageProgramOptions.PerformLayout()
        GroupBox11.ResumeLayout(False)
        GroupBoxLocalRegs.ResumeLayout(False)
        GroupBoxLocalRegs.PerformLayout()
        GroupBoxVALVANIX.ResumeLayout(False)
        GroupBoxVALVANIX.PerformLayout()
        GroupBoxRegulation.ResumeLayout(False)
        GroupBoxRegulation.PerformLayout()
        CType(NumericUpDownAutoSaveTime, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()

    End Sub


End Class
