Partial Class VELROTEC_FORMS_17
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        Me.Panel7_eicr.Size = New System.Drawing.Size(791, 1122)
        Me.Panel7_eicr.TabIndex = 17
        Me.Panel7_eicr.Visible = False
        '
        'Panel23_radio
        '
        Me.Panel23_radio.Controls.Add(Me.RadioButton75)
        Me.Panel23_radio.Controls.Add(Me.RadioButton76)
        Me.Panel23_radio.Controls.Add(Me.RadioButton77)
        Me.Panel23_radio.Location = New System.Drawing.Point(660, 783)
        Me.Panel23_radio.Name = "Panel23_radio"
        Me.Panel23_radio.Size = New System.Drawing.Size(91, 22)
        Me.Panel23_radio.TabIndex = 64
        '
        'RadioButton75
        '
        Me.RadioButton75.AutoSize = True
        Me.RadioButton75.Location = New System.Drawing.Point(69, 5)
        Me.RadioButton75.Name = "RadioButton75"
        Me.RadioButton75.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton75.TabIndex = 42
        Me.RadioButton75.TabStop = True
        Me.RadioButton75.UseVisualStyleBackColor = True
        '
        'RadioButton76
        '
        Me.RadioButton76.AutoSize = True
        Me.RadioButton76.Location = New System.Drawing.Point(38, 5)
        Me.RadioButton76.Name = "RadioButton76"
        Me.RadioButton76.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton76.TabIndex = 41
        Me.RadioButton76.TabStop = True
        Me.RadioButton76.UseVisualStyleBackColor = True
        '
        'RadioButton77
        '
        Me.RadioButton77.AutoSize = True
        Me.RadioButton77.Location = New System.Drawing.Point(6, 6)
        Me.RadioButton77.Name = "RadioButton77"
        Me.RadioButton77.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton77.TabIndex = 40
        Me.RadioButton77.TabStop = True
        Me.RadioButton77.UseVisualStyleBackColor = True
        '
        'Panel22_radio
        '
        Me.Panel22_radio.Controls.Add(Me.RadioButton72)
        Me.Panel22_radio.Controls.Add(Me.RadioButton73)
        Me.Panel22_radio.Controls.Add(Me.RadioButton74)
        Me.Panel22_radio.Location = New System.Drawing.Point(660, 762)
        Me.Panel22_radio.Name = "Panel22_radio"
        Me.Panel22_radio.Size = New System.Drawing.Size(91, 22)
        Me.Panel22_radio.TabIndex = 63
        '
        'RadioButton72
        '
        Me.RadioButton72.AutoSize = True
        Me.RadioButton72.Location = New System.Drawing.Point(69, 5)
        Me.RadioButton72.Name = "RadioButton72"
        Me.RadioButton72.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton72.TabIndex = 42
        Me.RadioButton72.TabStop = True
        Me.RadioButton72.UseVisualStyleBackColor = True
        '
        'RadioButton73
        '
        Me.RadioButton73.AutoSize = True
        Me.RadioButton73.Location = New System.Drawing.Point(38, 5)
        Me.RadioButton73.Name = "RadioButton73"
        Me.RadioButton73.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton73.TabIndex = 41
        Me.RadioButton73.TabStop = True
        Me.RadioButton73.UseVisualStyleBackColor = True
        '
        'RadioButton74
        '
        Me.RadioButton74.AutoSize = True
        Me.RadioButton74.Location = New System.Drawing.Point(6, 6)
        Me.RadioButton74.Name = "RadioButton74"
        Me.RadioButton74.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton74.TabIndex = 40
        Me.RadioButton74.TabStop = True
        Me.RadioButton74.UseVisualStyleBackColor = True
        '
        'Panel21_radio
        '
        Me.Panel21_radio.Controls.Add(Me.RadioButton69)
        Me.Panel21_radio.Controls.Add(Me.RadioButton70)
        Me.Panel21_radio.Controls.Add(Me.RadioButton71)
        Me.Panel21_radio.Location = New System.Drawing.Point(660, 741)
        Me.Panel21_radio.Name = "Panel21_radio"
        Me.Panel21_radio.Size = New System.Drawing.Size(91, 22)
        Me.Panel21_radio.TabIndex = 62
        '
        'RadioButton69
        '
        Me.RadioButton69.AutoSize = True
        Me.RadioButton69.Location = New System.Drawing.Point(69, 5)
        Me.RadioButton69.Name = "RadioButton69"
        Me.RadioButton69.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton69.TabIndex = 42
        Me.RadioButton69.TabStop = True
        Me.RadioButton69.UseVisualStyleBackColor = True
        '
        'RadioButton70
        '
        Me.RadioButton70.AutoSize = True
        Me.RadioButton70.Location = New System.Drawing.Point(38, 5)
        Me.RadioButton70.Name = "RadioButton70"
        Me.RadioButton70.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton70.TabIndex = 41
        Me.RadioButton70.TabStop = True
        Me.RadioButton70.UseVisualStyleBackColor = True
        '
        'RadioButton71
        '
        Me.RadioButton71.AutoSize = True
        Me.RadioButton71.Location = New System.Drawing.Point(6, 6)
        Me.RadioButton71.Name = "RadioButton71"
        Me.RadioButton71.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton71.TabIndex = 40
        Me.RadioButton71.TabStop = True
        Me.RadioButton71.UseVisualStyleBackColor = True
        '
        'Panel20_radio
        '
        Me.Panel20_radio.Controls.Add(Me.RadioButton66)
        Me.Panel20_radio.Controls.Add(Me.RadioButton67)
        Me.Panel20_radio.Controls.Add(Me.RadioButton68)
        Me.Panel20_radio.Location = New System.Drawing.Point(660, 719)
        Me.Panel20_radio.Name = "Panel20_radio"
        Me.Panel20_radio.Size = New System.Drawing.Size(91, 22)
        Me.Panel20_radio.TabIndex = 61
        '
        'RadioButton66
        '
        Me.RadioButton66.AutoSize = True
        Me.RadioButton66.Location = New System.Drawing.Point(69, 5)
        Me.RadioButton66.Name = "RadioButton66"
        Me.RadioButton66.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton66.TabIndex = 42
        Me.RadioButton66.TabStop = True
        Me.RadioButton66.UseVisualStyleBackColor = True
        '
        'RadioButton67
        '
        Me.RadioButton67.AutoSize = True
        Me.RadioButton67.Location = New System.Drawing.Point(38, 5)
        Me.RadioButton67.Name = "RadioButton67"
        Me.RadioButton67.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton67.TabIndex = 41
        Me.RadioButton67.TabStop = True
        Me.RadioButton67.UseVisualStyleBackColor = True
        '
        'RadioButton68
        '
        Me.RadioButton68.AutoSize = True
        Me.RadioButton68.Location = New System.Drawing.Point(6, 6)
        Me.RadioButton68.Name = "RadioButton68"
        Me.RadioButton68.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton68.TabIndex = 40
        Me.RadioButton68.TabStop = True
        Me.RadioButton68.UseVisualStyleBackColor = True
        '
        'Panel19_radio
        '
        Me.Panel19_radio.Controls.Add(Me.RadioButton63)
        Me.Panel19_radio.Controls.Add(Me.RadioButton64)
        Me.Panel19_radio.Controls.Add(Me.RadioButton65)
        Me.Panel19_radio.Location = New System.Drawing.Point(660, 698)
        Me.Panel19_radio.Name = "Panel19_radio"
        Me.Panel19_radio.Size = New System.Drawing.Size(91, 22)
        Me.Panel19_radio.TabIndex = 60
        '
        'RadioButton63
        '
        Me.RadioButton63.AutoSize = True
        Me.RadioButton63.Location = New System.Drawing.Point(69, 5)
        Me.RadioButton63.Name = "RadioButton63"
        Me.RadioButton63.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton63.TabIndex = 42
        Me.RadioButton63.TabStop = True
        Me.RadioButton63.UseVisualStyleBackColor = True
        '
        'RadioButton64
        '
        Me.RadioButton64.AutoSize = True
        Me.RadioButton64.Location = New System.Drawing.Point(38, 5)
        Me.RadioButton64.Name = "RadioButton64"
        Me.RadioButton64.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton64.TabIndex = 41
        Me.RadioButton64.TabStop = True
        Me.RadioButton64.UseVisualStyleBackColor = True
        '
        'RadioButton65
        '
        Me.RadioButton65.AutoSize = True
        Me.RadioButton65.Location = New System.Drawing.Point(6, 6)
        Me.RadioButton65.Name = "RadioButton65"
        Me.RadioButton65.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton65.TabIndex = 40
        Me.RadioButton65.TabStop = True
        Me.RadioButton65.UseVisualStyleBackColor = True
        '
        'Panel18_radio
        '
        Me.Panel18_radio.Controls.Add(Me.RadioButton60)
        Me.Panel18_radio.Controls.Add(Me.RadioButton61)
        Me.Panel18_radio.Controls.Add(Me.RadioButton62)
        Me.Panel18_radio.Location = New System.Drawing.Point(668, 517)
        Me.Panel18_radio.Name = "Panel18_radio"
        Me.Panel18_radio.Size = New System.Drawing.Size(91, 22)
        Me.Panel18_radio.TabIndex = 59
        '
        'RadioButton60
        '
        Me.RadioButton60.AutoSize = True
        Me.RadioButton60.Location = New System.Drawing.Point(69, 5)
        Me.RadioButton60.Name = "RadioButton60"
        Me.RadioButton60.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton60.TabIndex = 42
        Me.RadioButton60.TabStop = True
        Me.RadioButton60.UseVisualStyleBackColor = True
        '
        'RadioButton61
        '
        Me.RadioButton61.AutoSize = True
        Me.RadioButton61.Location = New System.Drawing.Point(38, 5)
        Me.RadioButton61.Name = "RadioButton61"
        Me.RadioButton61.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton61.TabIndex = 41
        Me.RadioButton61.TabStop = True
        Me.RadioButton61.UseVisualStyleBackColor = True
        '
        'RadioButton62
        '
        Me.RadioButton62.AutoSize = True
        Me.RadioButton62.Location = New System.Drawing.Point(6, 6)
        Me.RadioButton62.Name = "RadioButton62"
        Me.RadioButton62.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton62.TabIndex = 40
        Me.RadioButton62.TabStop = True
        Me.RadioButton62.UseVisualStyleBackColor = True
        '
        'Panel17_radio
        '
        Me.Panel17_radio.Controls.Add(Me.RadioButton57)
        Me.Panel17_radio.Controls.Add(Me.RadioButton58)
        Me.Panel17_radio.Controls.Add(Me.RadioButton59)
        Me.Panel17_radio.Location = New System.Drawing.Point(668, 495)
        Me.Panel17_radio.Name = "Panel17_radio"
        Me.Panel17_radio.Size = New System.Drawing.Size(91, 22)
        Me.Panel17_radio.TabIndex = 58
        '
        'RadioButton57
        '
        Me.RadioButton57.AutoSize = True
        Me.RadioButton57.Location = New System.Drawing.Point(69, 5)
        Me.RadioButton57.Name = "RadioButton57"
        Me.RadioButton57.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton57.TabIndex = 42
        Me.RadioButton57.TabStop = True
        Me.RadioButton57.UseVisualStyleBackColor = True
        '
        'RadioButton58
        '
        Me.RadioButton58.AutoSize = True
        Me.RadioButton58.Location = New System.Drawing.Point(38, 5)
        Me.RadioButton58.Name = "RadioButton58"
        Me.RadioButton58.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton58.TabIndex = 41
        Me.RadioButton58.TabStop = True
        Me.RadioButton58.UseVisualStyleBackColor = True
        '
        'RadioButton59
        '
        Me.RadioButton59.AutoSize = True
        Me.RadioButton59.Location = New System.Drawing.Point(6, 6)
        Me.RadioButton59.Name = "RadioButton59"
        Me.RadioButton59.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton59.TabIndex = 40
        Me.RadioButton59.TabStop = True
        Me.RadioButton59.UseVisualStyleBackColor = True
        '
        'Panel16_radio
        '
        Me.Panel16_radio.Controls.Add(Me.RadioButton54)
        Me.Panel16_radio.Controls.Add(Me.RadioButton55)
        Me.Panel16_radio.Controls.Add(Me.RadioButton56)
        Me.Panel16_radio.Location = New System.Drawing.Point(668, 471)
        Me.Panel16_radio.Name = "Panel16_radio"
        Me.Panel16_radio.Size = New System.Drawing.Size(91, 22)
        Me.Panel16_radio.TabIndex = 57
        '
        'RadioButton54
        '
        Me.RadioButton54.AutoSize = True
        Me.RadioButton54.Location = New System.Drawing.Point(69, 5)
        Me.RadioButton54.Name = "RadioButton54"
        Me.RadioButton54.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton54.TabIndex = 42
        Me.RadioButton54.TabStop = True
        Me.RadioButton54.UseVisualStyleBackColor = True
        '
        'RadioButton55
        '
        Me.RadioButton55.AutoSize = True
        Me.RadioButton55.Location = New System.Drawing.Point(38, 5)
        Me.RadioButton55.Name = "RadioButton55"
        Me.RadioButton55.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton55.TabIndex = 41
        Me.RadioButton55.TabStop = True
        Me.RadioButton55.UseVisualStyleBackColor = True
        '
        'RadioButton56
        '
        Me.RadioButton56.AutoSize = True
        Me.RadioButton56.Location = New System.Drawing.Point(6, 6)
        Me.RadioButton56.Name = "RadioButton56"
        Me.RadioButton56.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton56.TabIndex = 40
        Me.RadioButton56.TabStop = True
        Me.RadioButton56.UseVisualStyleBackColor = True
        '
        'Panel15_radio
        '
        Me.Panel15_radio.Controls.Add(Me.RadioButton51)
        Me.Panel15_radio.Controls.Add(Me.RadioButton52)
        Me.Panel15_radio.Controls.Add(Me.RadioButton53)
        Me.Panel15_radio.Location = New System.Drawing.Point(668, 449)
        Me.Panel15_radio.Name = "Panel15_radio"
        Me.Panel15_radio.Size = New System.Drawing.Size(91, 22)
        Me.Panel15_radio.TabIndex = 56
        '
        'RadioButton51
        '
        Me.RadioButton51.AutoSize = True
        Me.RadioButton51.Location = New System.Drawing.Point(69, 5)
        Me.RadioButton51.Name = "RadioButton51"
        Me.RadioButton51.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton51.TabIndex = 42
        Me.RadioButton51.TabStop = True
        Me.RadioButton51.UseVisualStyleBackColor = True
        '
        'RadioButton52
        '
        Me.RadioButton52.AutoSize = True
        Me.RadioButton52.Location = New System.Drawing.Point(38, 5)
        Me.RadioButton52.Name = "RadioButton52"
        Me.RadioButton52.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton52.TabIndex = 41
        Me.RadioButton52.TabStop = True
        Me.RadioButton52.UseVisualStyleBackColor = True
        '
        'RadioButton53
        '
        Me.RadioButton53.AutoSize = True
        Me.RadioButton53.Location = New System.Drawing.Point(6, 6)
        Me.RadioButton53.Name = "RadioButton53"
        Me.RadioButton53.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton53.TabIndex = 40
        Me.RadioButton53.TabStop = True
        Me.RadioButton53.UseVisualStyleBackColor = True
        '
        'Panel14_radio
        '
        Me.Panel14_radio.Controls.Add(Me.RadioButton48)
        Me.Panel14_radio.Controls.Add(Me.RadioButton49)
        Me.Panel14_radio.Controls.Add(Me.RadioButton50)
        Me.Panel14_radio.Location = New System.Drawing.Point(668, 427)
        Me.Panel14_radio.Name = "Panel14_radio"
        Me.Panel14_radio.Size = New System.Drawing.Size(91, 22)
        Me.Panel14_radio.TabIndex = 55
        '
        'RadioButton48
        '
        Me.RadioButton48.AutoSize = True
        Me.RadioButton48.Location = New System.Drawing.Point(69, 5)
        Me.RadioButton48.Name = "RadioButton48"
        Me.RadioButton48.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton48.TabIndex = 42
        Me.RadioButton48.TabStop = True
        Me.RadioButton48.UseVisualStyleBackColor = True
        '
        'RadioButton49
        '
        Me.RadioButton49.AutoSize = True
        Me.RadioButton49.Location = New System.Drawing.Point(38, 5)
        Me.RadioButton49.Name = "RadioButton49"
        Me.RadioButton49.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton49.TabIndex = 41
        Me.RadioButton49.TabStop = True
        Me.RadioButton49.UseVisualStyleBackColor = True
        '
        'RadioButton50
        '
        Me.RadioButton50.AutoSize = True
        Me.RadioButton50.Location = New System.Drawing.Point(6, 6)
        Me.RadioButton50.Name = "RadioButton50"
        Me.RadioButton50.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton50.TabIndex = 40
        Me.RadioButton50.TabStop = True
        Me.RadioButton50.UseVisualStyleBackColor = True
        '
        'Panel13_radio
        '
        Me.Panel13_radio.Controls.Add(Me.RadioButton45)
        Me.Panel13_radio.Controls.Add(Me.RadioButton46)
        Me.Panel13_radio.Controls.Add(Me.RadioButton47)
        Me.Panel13_radio.Location = New System.Drawing.Point(668, 404)
        Me.Panel13_radio.Name = "Panel13_radio"
        Me.Panel13_radio.Size = New System.Drawing.Size(91, 22)
        Me.Panel13_radio.TabIndex = 54
        '
        'RadioButton45
        '
        Me.RadioButton45.AutoSize = True
        Me.RadioButton45.Location = New System.Drawing.Point(69, 5)
        Me.RadioButton45.Name = "RadioButton45"
        Me.RadioButton45.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton45.TabIndex = 42
        Me.RadioButton45.TabStop = True
        Me.RadioButton45.UseVisualStyleBackColor = True
        '
        'RadioButton46
        '
        Me.RadioButton46.AutoSize = True
        Me.RadioButton46.Location = New System.Drawing.Point(38, 5)
        Me.RadioButton46.Name = "RadioButton46"
        Me.RadioButton46.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton46.TabIndex = 41
        Me.RadioButton46.TabStop = True
        Me.RadioButton46.UseVisualStyleBackColor = True
        '
        'RadioButton47
        '
        Me.RadioButton47.AutoSize = True
        Me.RadioButton47.Location = New System.Drawing.Point(6, 6)
        Me.RadioButton47.Name = "RadioButton47"
        Me.RadioButton47.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton47.TabIndex = 40
        Me.RadioButton47.TabStop = True
        Me.RadioButton47.UseVisualStyleBackColor = True
        '
        'Panel12_radio
        '
        Me.Panel12_radio.Controls.Add(Me.RadioButton42)
        Me.Panel12_radio.Controls.Add(Me.RadioButton43)
        Me.Panel12_radio.Controls.Add(Me.RadioButton44)
        Me.Panel12_radio.Location = New System.Drawing.Point(668, 382)
        Me.Panel12_radio.Name = "Panel12_radio"
        Me.Panel12_radio.Size = New System.Drawing.Size(91, 22)
        Me.Panel12_radio.TabIndex = 53
        '
        'RadioButton42
        '
        Me.RadioButton42.AutoSize = True
        Me.RadioButton42.Location = New System.Drawing.Point(69, 5)
        Me.RadioButton42.Name = "RadioButton42"
        Me.RadioButton42.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton42.TabIndex = 42
        Me.RadioButton42.TabStop = True
        Me.RadioButton42.UseVisualStyleBackColor = True
        '
        'RadioButton43
        '
        Me.RadioButton43.AutoSize = True
        Me.RadioButton43.Location = New System.Drawing.Point(38, 5)
        Me.RadioButton43.Name = "RadioButton43"
        Me.RadioButton43.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton43.TabIndex = 41
        Me.RadioButton43.TabStop = True
        Me.RadioButton43.UseVisualStyleBackColor = True
        '
        'RadioButton44
        '
        Me.RadioButton44.AutoSize = True
        Me.RadioButton44.Location = New System.Drawing.Point(6, 6)
        Me.RadioButton44.Name = "RadioButton44"
        Me.RadioButton44.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton44.TabIndex = 40
        Me.RadioButton44.TabStop = True
        Me.RadioButton44.UseVisualStyleBackColor = True
        '
        'Panel11_radio
        '
        Me.Panel11_radio.Controls.Add(Me.RadioButton39)
        Me.Panel11_radio.Controls.Add(Me.RadioButton40)
        Me.Panel11_radio.Controls.Add(Me.RadioButton41)
        Me.Panel11_radio.Location = New System.Drawing.Point(668, 360)
        Me.Panel11_radio.Name = "Panel11_radio"
        Me.Panel11_radio.Size = New System.Drawing.Size(91, 22)
        Me.Panel11_radio.TabIndex = 52
        '
        'RadioButton39
        '
        Me.RadioButton39.AutoSize = True
        Me.RadioButton39.Location = New System.Drawing.Point(69, 5)
        Me.RadioButton39.Name = "RadioButton39"
        Me.RadioButton39.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton39.TabIndex = 42
        Me.RadioButton39.TabStop = True
        Me.RadioButton39.UseVisualStyleBackColor = True
        '
        'RadioButton40
        '
        Me.RadioButton40.AutoSize = True
        Me.RadioButton40.Location = New System.Drawing.Point(38, 5)
        Me.RadioButton40.Name = "RadioButton40"
        Me.RadioButton40.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton40.TabIndex = 41
        Me.RadioButton40.TabStop = True
        Me.RadioButton40.UseVisualStyleBackColor = True
        '
        'RadioButton41
        '
        Me.RadioButton41.AutoSize = True
        Me.RadioButton41.Location = New System.Drawing.Point(6, 6)
        Me.RadioButton41.Name = "RadioButton41"
        Me.RadioButton41.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton41.TabIndex = 40
        Me.RadioButton41.TabStop = True
        Me.RadioButton41.UseVisualStyleBackColor = True
        '
        'Panel10_radio
        '
        Me.Panel10_radio.Controls.Add(Me.RadioButton36)
        Me.Panel10_radio.Controls.Add(Me.RadioButton37)
        Me.Panel10_radio.Controls.Add(Me.RadioButton38)
        Me.Panel10_radio.Location = New System.Drawing.Point(668, 338)
        Me.Panel10_radio.Name = "Panel10_radio"
        Me.Panel10_radio.Size = New System.Drawing.Size(91, 22)
        Me.Panel10_radio.TabIndex = 51
        '
        'RadioButton36
        '
        Me.RadioButton36.AutoSize = True
        Me.RadioButton36.Location = New System.Drawing.Point(69, 5)
        Me.RadioButton36.Name = "RadioButton36"
        Me.RadioButton36.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton36.TabIndex = 42
        Me.RadioButton36.TabStop = True
        Me.RadioButton36.UseVisualStyleBackColor = True
        '
        'RadioButton37
        '
        Me.RadioButton37.AutoSize = True
        Me.RadioButton37.Location = New System.Drawing.Point(38, 5)
        Me.RadioButton37.Name = "RadioButton37"
        Me.RadioButton37.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton37.TabIndex = 41
        Me.RadioButton37.TabStop = True
        Me.RadioButton37.UseVisualStyleBackColor = True
        '
        'RadioButton38
        '
        Me.RadioButton38.AutoSize = True
        Me.RadioButton38.Location = New System.Drawing.Point(6, 6)
        Me.RadioButton38.Name = "RadioButton38"
        Me.RadioButton38.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton38.TabIndex = 40
        Me.RadioButton38.TabStop = True
        Me.RadioButton38.UseVisualStyleBackColor = True
        '
        'Panel9_radio
        '
        Me.Panel9_radio.Controls.Add(Me.RadioButton33)
        Me.Panel9_radio.Controls.Add(Me.RadioButton34)
        Me.Panel9_radio.Controls.Add(Me.RadioButton35)
        Me.Panel9_radio.Location = New System.Drawing.Point(668, 315)
        Me.Panel9_radio.Name = "Panel9_radio"
        Me.Panel9_radio.Size = New System.Drawing.Size(91, 22)
        Me.Panel9_radio.TabIndex = 50
        '
        'RadioButton33
        '
        Me.RadioButton33.AutoSize = True
        Me.RadioButton33.Location = New System.Drawing.Point(69, 5)
        Me.RadioButton33.Name = "RadioButton33"
        Me.RadioButton33.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton33.TabIndex = 42
        Me.RadioButton33.TabStop = True
        Me.RadioButton33.UseVisualStyleBackColor = True
        '
        'RadioButton34
        '
        Me.RadioButton34.AutoSize = True
        Me.RadioButton34.Location = New System.Drawing.Point(38, 5)
        Me.RadioButton34.Name = "RadioButton34"
        Me.RadioButton34.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton34.TabIndex = 41
        Me.RadioButton34.TabStop = True
        Me.RadioButton34.UseVisualStyleBackColor = True
        '
        'RadioButton35
        '
        Me.RadioButton35.AutoSize = True
        Me.RadioButton35.Location = New System.Drawing.Point(6, 6)
        Me.RadioButton35.Name = "RadioButton35"
        Me.RadioButton35.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton35.TabIndex = 40
        Me.RadioButton35.TabStop = True
        Me.RadioButton35.UseVisualStyleBackColor = True
        '
        'Panel8_radio
        '
        Me.Panel8_radio.Controls.Add(Me.RadioButton30)
        Me.Panel8_radio.Controls.Add(Me.RadioButton31)
        Me.Panel8_radio.Controls.Add(Me.RadioButton32)
        Me.Panel8_radio.Location = New System.Drawing.Point(668, 292)
        Me.Panel8_radio.Name = "Panel8_radio"
        Me.Panel8_radio.Size = New System.Drawing.Size(91, 22)
        Me.Panel8_radio.TabIndex = 49
        '
        'RadioButton30
        '
        Me.RadioButton30.AutoSize = True
        Me.RadioButton30.Location = New System.Drawing.Point(69, 5)
        Me.RadioButton30.Name = "RadioButton30"
        Me.RadioButton30.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton30.TabIndex = 42
        Me.RadioButton30.TabStop = True
        Me.RadioButton30.UseVisualStyleBackColor = True
        '
        'RadioButton31
        '
        Me.RadioButton31.AutoSize = True
        Me.RadioButton31.Location = New System.Drawing.Point(38, 5)
        Me.RadioButton31.Name = "RadioButton31"
        Me.RadioButton31.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton31.TabIndex = 41
        Me.RadioButton31.TabStop = True
        Me.RadioButton31.UseVisualStyleBackColor = True
        '
        'RadioButton32
        '
        Me.RadioButton32.AutoSize = True
        Me.RadioButton32.Location = New System.Drawing.Point(6, 6)
        Me.RadioButton32.Name = "RadioButton32"
        Me.RadioButton32.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton32.TabIndex = 40
        Me.RadioButton32.TabStop = True
        Me.RadioButton32.UseVisualStyleBackColor = True
        '
        'Panel7_radio
        '
        Me.Panel7_radio.Controls.Add(Me.RadioButton27)
        Me.Panel7_radio.Controls.Add(Me.RadioButton28)
        Me.Panel7_radio.Controls.Add(Me.RadioButton29)
        Me.Panel7_radio.Location = New System.Drawing.Point(668, 269)
        Me.Panel7_radio.Name = "Panel7_radio"
        Me.Panel7_radio.Size = New System.Drawing.Size(91, 22)
        Me.Panel7_radio.TabIndex = 48
        '
        'RadioButton27
        '
        Me.RadioButton27.AutoSize = True
        Me.RadioButton27.Location = New System.Drawing.Point(69, 5)
        Me.RadioButton27.Name = "RadioButton27"
        Me.RadioButton27.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton27.TabIndex = 42
        Me.RadioButton27.TabStop = True
        Me.RadioButton27.UseVisualStyleBackColor = True
        '
        'RadioButton28
        '
        Me.RadioButton28.AutoSize = True
        Me.RadioButton28.Location = New System.Drawing.Point(38, 5)
        Me.RadioButton28.Name = "RadioButton28"
        Me.RadioButton28.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton28.TabIndex = 41
        Me.RadioButton28.TabStop = True
        Me.RadioButton28.UseVisualStyleBackColor = True
        '
        'RadioButton29
        '
        Me.RadioButton29.AutoSize = True
        Me.RadioButton29.Location = New System.Drawing.Point(6, 6)
        Me.RadioButton29.Name = "RadioButton29"
        Me.RadioButton29.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton29.TabIndex = 40
        Me.RadioButton29.TabStop = True
        Me.RadioButton29.UseVisualStyleBackColor = True
        '
        'Panel66_radio
        '
        Me.Panel66_radio.Controls.Add(Me.RadioButton24)
        Me.Panel66_radio.Controls.Add(Me.RadioButton25)
        Me.Panel66_radio.Controls.Add(Me.RadioButton26)
        Me.Panel66_radio.Location = New System.Drawing.Point(668, 247)
        Me.Panel66_radio.Name = "Panel66_radio"
        Me.Panel66_radio.Size = New System.Drawing.Size(91, 22)
        Me.Panel66_radio.TabIndex = 47
        '
        'RadioButton24
        '
        Me.RadioButton24.AutoSize = True
        Me.RadioButton24.Location = New System.Drawing.Point(69, 5)
        Me.RadioButton24.Name = "RadioButton24"
        Me.RadioButton24.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton24.TabIndex = 42
        Me.RadioButton24.TabStop = True
        Me.RadioButton24.UseVisualStyleBackColor = True
        '
        'RadioButton25
        '
        Me.RadioButton25.AutoSize = True
        Me.RadioButton25.Location = New System.Drawing.Point(38, 5)
        Me.RadioButton25.Name = "RadioButton25"
        Me.RadioButton25.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton25.TabIndex = 41
        Me.RadioButton25.TabStop = True
        Me.RadioButton25.UseVisualStyleBackColor = True
        '
        'RadioButton26
        '
        Me.RadioButton26.AutoSize = True
        Me.RadioButton26.Location = New System.Drawing.Point(6, 6)
        Me.RadioButton26.Name = "RadioButton26"
        Me.RadioButton26.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton26.TabIndex = 40
        Me.RadioButton26.TabStop = True
        Me.RadioButton26.UseVisualStyleBackColor = True
        '
        'Panel6_radio
        '
        Me.Panel6_radio.Controls.Add(Me.RadioButton21)
        Me.Panel6_radio.Controls.Add(Me.RadioButton22)
        Me.Panel6_radio.Controls.Add(Me.RadioButton23)
        Me.Panel6_radio.Location = New System.Drawing.Point(668, 225)
        Me.Panel6_radio.Name = "Panel6_radio"
        Me.Panel6_radio.Size = New System.Drawing.Size(91, 22)
        Me.Panel6_radio.TabIndex = 46
        '
        'RadioButton21
        '
        Me.RadioButton21.AutoSize = True
        Me.RadioButton21.Location = New System.Drawing.Point(69, 5)
        Me.RadioButton21.Name = "RadioButton21"
        Me.RadioButton21.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton21.TabIndex = 42
        Me.RadioButton21.TabStop = True
        Me.RadioButton21.UseVisualStyleBackColor = True
        '
        'RadioButton22
        '
        Me.RadioButton22.AutoSize = True
        Me.RadioButton22.Location = New System.Drawing.Point(38, 5)
        Me.RadioButton22.Name = "RadioButton22"
        Me.RadioButton22.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton22.TabIndex = 41
        Me.RadioButton22.TabStop = True
        Me.RadioButton22.UseVisualStyleBackColor = True
        '
        'RadioButton23
        '
        Me.RadioButton23.AutoSize = True
        Me.RadioButton23.Location = New System.Drawing.Point(6, 6)
        Me.RadioButton23.Name = "RadioButton23"
        Me.RadioButton23.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton23.TabIndex = 40
        Me.RadioButton23.TabStop = True
        Me.RadioButton23.UseVisualStyleBackColor = True
        '
        'Panel5_radio
        '
        Me.Panel5_radio.Controls.Add(Me.RadioButton18)
        Me.Panel5_radio.Controls.Add(Me.RadioButton19)
        Me.Panel5_radio.Controls.Add(Me.RadioButton20)
        Me.Panel5_radio.Location = New System.Drawing.Point(668, 202)
        Me.Panel5_radio.Name = "Panel5_radio"
        Me.Panel5_radio.Size = New System.Drawing.Size(91, 22)
        Me.Panel5_radio.TabIndex = 45
        '
        'RadioButton18
        '
        Me.RadioButton18.AutoSize = True
        Me.RadioButton18.Location = New System.Drawing.Point(69, 5)
        Me.RadioButton18.Name = "RadioButton18"
        Me.RadioButton18.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton18.TabIndex = 42
        Me.RadioButton18.TabStop = True
        Me.RadioButton18.UseVisualStyleBackColor = True
        '
        'RadioButton19
        '
        Me.RadioButton19.AutoSize = True
        Me.RadioButton19.Location = New System.Drawing.Point(38, 5)
        Me.RadioButton19.Name = "RadioButton19"
        Me.RadioButton19.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton19.TabIndex = 41
        Me.RadioButton19.TabStop = True
        Me.RadioButton19.UseVisualStyleBackColor = True
        '
        'RadioButton20
        '
        Me.RadioButton20.AutoSize = True
        Me.RadioButton20.Location = New System.Drawing.Point(6, 6)
        Me.RadioButton20.Name = "RadioButton20"
        Me.RadioButton20.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton20.TabIndex = 40
        Me.RadioButton20.TabStop = True
        Me.RadioButton20.UseVisualStyleBackColor = True
        '
        'Panel4_radio
        '
        Me.Panel4_radio.Controls.Add(Me.RadioButton15)
        Me.Panel4_radio.Controls.Add(Me.RadioButton16)
        Me.Panel4_radio.Controls.Add(Me.RadioButton17)
        Me.Panel4_radio.Location = New System.Drawing.Point(668, 179)
        Me.Panel4_radio.Name = "Panel4_radio"
        Me.Panel4_radio.Size = New System.Drawing.Size(91, 22)
        Me.Panel4_radio.TabIndex = 44
        '
        'RadioButton15
        '
        Me.RadioButton15.AutoSize = True
        Me.RadioButton15.Location = New System.Drawing.Point(69, 5)
        Me.RadioButton15.Name = "RadioButton15"
        Me.RadioButton15.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton15.TabIndex = 42
        Me.RadioButton15.TabStop = True
        Me.RadioButton15.UseVisualStyleBackColor = True
        '
        'RadioButton16
        '
        Me.RadioButton16.AutoSize = True
        Me.RadioButton16.Location = New System.Drawing.Point(38, 5)
        Me.RadioButton16.Name = "RadioButton16"
        Me.RadioButton16.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton16.TabIndex = 41
        Me.RadioButton16.TabStop = True
        Me.RadioButton16.UseVisualStyleBackColor = True
        '
        'RadioButton17
        '
        Me.RadioButton17.AutoSize = True
        Me.RadioButton17.Location = New System.Drawing.Point(6, 6)
        Me.RadioButton17.Name = "RadioButton17"
        Me.RadioButton17.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton17.TabIndex = 40
        Me.RadioButton17.TabStop = True
        Me.RadioButton17.UseVisualStyleBackColor = True
        '
        'Panel3_radio
        '
        Me.Panel3_radio.Controls.Add(Me.RadioButton12)
        Me.Panel3_radio.Controls.Add(Me.RadioButton13)
        Me.Panel3_radio.Controls.Add(Me.RadioButton14)
        Me.Panel3_radio.Location = New System.Drawing.Point(668, 155)
        Me.Panel3_radio.Name = "Panel3_radio"
        Me.Panel3_radio.Size = New System.Drawing.Size(91, 22)
        Me.Panel3_radio.TabIndex = 43
        '
        'RadioButton12
        '
        Me.RadioButton12.AutoSize = True
        Me.RadioButton12.Location = New System.Drawing.Point(69, 5)
        Me.RadioButton12.Name = "RadioButton12"
        Me.RadioButton12.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton12.TabIndex = 42
        Me.RadioButton12.TabStop = True
        Me.RadioButton12.UseVisualStyleBackColor = True
        '
        'RadioButton13
        '
        Me.RadioButton13.AutoSize = True
        Me.RadioButton13.Location = New System.Drawing.Point(38, 5)
        Me.RadioButton13.Name = "RadioButton13"
        Me.RadioButton13.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton13.TabIndex = 41
        Me.RadioButton13.TabStop = True
        Me.RadioButton13.UseVisualStyleBackColor = True
        '
        'RadioButton14
        '
        Me.RadioButton14.AutoSize = True
        Me.RadioButton14.Location = New System.Drawing.Point(6, 6)
        Me.RadioButton14.Name = "RadioButton14"
        Me.RadioButton14.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton14.TabIndex = 40
        Me.RadioButton14.TabStop = True
        Me.RadioButton14.UseVisualStyleBackColor = True
        '
        'Panel2_radio
        '
        Me.Panel2_radio.Controls.Add(Me.RadioButton9)
        Me.Panel2_radio.Controls.Add(Me.RadioButton10)
        Me.Panel2_radio.Controls.Add(Me.RadioButton11)
        Me.Panel2_radio.Location = New System.Drawing.Point(668, 132)
        Me.Panel2_radio.Name = "Panel2_radio"
        Me.Panel2_radio.Size = New System.Drawing.Size(91, 22)
        Me.Panel2_radio.TabIndex = 42
        '
        'RadioButton9
        '
        Me.RadioButton9.AutoSize = True
        Me.RadioButton9.Location = New System.Drawing.Point(69, 5)
        Me.RadioButton9.Name = "RadioButton9"
        Me.RadioButton9.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton9.TabIndex = 42
        Me.RadioButton9.TabStop = True
        Me.RadioButton9.UseVisualStyleBackColor = True
        '
        'RadioButton10
        '
        Me.RadioButton10.AutoSize = True
        Me.RadioButton10.Location = New System.Drawing.Point(38, 5)
        Me.RadioButton10.Name = "RadioButton10"
        Me.RadioButton10.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton10.TabIndex = 41
        Me.RadioButton10.TabStop = True
        Me.RadioButton10.UseVisualStyleBackColor = True
        '
        'RadioButton11
        '
        Me.RadioButton11.AutoSize = True
        Me.RadioButton11.Location = New System.Drawing.Point(6, 6)
        Me.RadioButton11.Name = "RadioButton11"
        Me.RadioButton11.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton11.TabIndex = 40
        Me.RadioButton11.TabStop = True
        Me.RadioButton11.UseVisualStyleBackColor = True
        '
        'Panel1_radio
        '
        Me.Panel1_radio.Controls.Add(Me.RadioButton8)
        Me.Panel1_radio.Controls.Add(Me.RadioButton7)
        Me.Panel1_radio.Controls.Add(Me.RadioButton6)
        Me.Panel1_radio.Location = New System.Drawing.Point(668, 109)
        Me.Panel1_radio.Name = "Panel1_radio"
        Me.Panel1_radio.Size = New System.Drawing.Size(91, 22)
        Me.Panel1_radio.TabIndex = 41
        '
        'RadioButton8
        '
        Me.RadioButton8.AutoSize = True
        Me.RadioButton8.Location = New System.Drawing.Point(69, 5)
        Me.RadioButton8.Name = "RadioButton8"
        Me.RadioButton8.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton8.TabIndex = 42
        Me.RadioButton8.TabStop = True
        Me.RadioButton8.UseVisualStyleBackColor = True
        '
        'RadioButton7
        '
        Me.RadioButton7.AutoSize = True
        Me.RadioButton7.Location = New System.Drawing.Point(38, 5)
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton7.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton7.TabIndex = 41
        Me.RadioButton7.TabStop = True
        Me.RadioButton7.UseVisualStyleBackColor = True
        '
        'RadioButton6
        '
        Me.RadioButton6.AutoSize = True
        Me.RadioButton6.Location = New System.Drawing.Point(6, 6)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton6.TabIndex = 40
        Me.RadioButton6.TabStop = True
        Me.RadioButton6.UseVisualStyleBackColor = True
        '
        'TextBox222
        '
        Me.TextBox222.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox222.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox222.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox222.Location = New System.Drawing.Point(592, 661)
        Me.TextBox222.Name = "TextBox222"
        Me.TextBox222.Size = New System.Drawing.Size(53, 13)
        Me.TextBox222.TabIndex = 39
        '
        'TextBox223
        '
        Me.TextBox223.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox223.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox223.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox223.Location = New System.Drawing.Point(614, 638)
        Me.TextBox223.Name = "TextBox223"
        Me.TextBox223.Size = New System.Drawing.Size(31, 13)
        Me.TextBox223.TabIndex = 38
        '
        'TextBox224
        '
        Me.TextBox224.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox224.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox224.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox224.Location = New System.Drawing.Point(589, 597)
        Me.TextBox224.Name = "TextBox224"
        Me.TextBox224.Size = New System.Drawing.Size(56, 13)
        Me.TextBox224.TabIndex = 37
        '
        'TextBox225
        '
        Me.TextBox225.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox225.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox225.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox225.Location = New System.Drawing.Point(293, 618)
        Me.TextBox225.Name = "TextBox225"
        Me.TextBox225.Size = New System.Drawing.Size(55, 13)
        Me.TextBox225.TabIndex = 36
        '
        'TextBox226
        '
        Me.TextBox226.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox226.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox226.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))

    End Sub

End Class
