' SetLang adjusts the edit-source form's controls for the active regulation and language. When the
' core regulation is NEC, it swaps the source combo box for the NEC list and retitles GroupBox4,
' whatever the language. When the language code is "_en", it writes English captions to tabs,
' labels, group boxes, buttons and check boxes, and rewrites ComboBox4's item texts according to
' supply.type. Inside the English block, each NEC check comes after the default assignment, so
' "grounding" wording replaces "earthing" wording.
Imports ElectricalOMCommon

Partial Public Class editsupply
    Inherits System.Windows.Forms.Form

    Private Sub SetLang()

        ' This check sits outside the language block, so the NEC combo box swap also happens for
        ' languages other than "_en".
        If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NEC Then
            GroupBox4.Text = "Grounding conductor size check"

            ComboBox4.Visible = False

            ComboBoxNEC_List.Visible = True
            ' ComboBoxNEC_List takes ComboBox4's position, so the visible list occupies the slot
            ' of the hidden one.
            ComboBoxNEC_List.Location = ComboBox4.Location


        End If

        ' Only "_en" is handled; for any other language code the captions keep whatever text they
        ' already had.
        If Electrical2OMeditionFunctions.lang = "_en" Then
            LabelEqTag.Text = "Equipment type"
            ButtonSelectTag.Text = "Select..."
            Me.Text = "ElectricalOM - Edit Source"
            TabPageOther.Text = "Other"
            Label68.Text = "Notes"
            GroupBox1HV.Text = "High Voltage Protection"
            Label66.Text = "LV Connection"
            TabPageHV.Text = "High Voltage Settings"
            ButtonPfCalc.Text = "Calc. Power factor for short circuit"
            CheckBoxMV.Text = "Show HV source" & ControlChars.CrLf & "in the schematic"

            TabPageEarthing.Text = "Earthing"

            ' The default caption is assigned first and then overwritten for NEC; reversing the
            ' order would show "Earthing" under NEC.
            If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NEC Then
                TabPageEarthing.Text = "Grounding"
            End If

            TabPageOthers.Text = "LV Protective device"
            TabPageSupplyMethod.Text = "Source properties"
            TabPagePremises.Text = "Premises & Diversity"
            If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NEC Then
                TabPagePremises.Text = "Premises"
            End If

            Label60.Text = "Supply frequency"
            GroupBox9.Text = "Main protective bonding conductor"
            ' These two are form fields, not control captions, so they hold English descriptions
            ' for code that reads them later.
            SystemDetailTTelectrodeDescription = "Rod / Pipe"
            SystemDetailTTgroundDescription = "Farming / loamy / clay"

            CheckBoxUseBondingConductor.Text = "Use"
            CheckBoxUseEarthingConductor.Text = "Use"


            Button6.Text = "Set..."
            CheckBoxExtraCables.Text = "Set extra cables"

            Label2.Text = "Supply cable"
            Label10.Text = "Cable length (m)"
            ButtonCalcIsc.Text = "Calc. Short circuit"
            Label47.Text = "Voltage"

            GroupBoxEACProtection.Text = "Protection from supplier / Distribution Network Operator (DNO)"
            CheckBoxUseEACProtection.Text = "Use"
            CheckBoxUseHVProtection.Text = "Use"
            CheckBoxUseCT.Text = "Use"
            CheckBoxUseMVCable.Text = "Use"

            CheckBoxArcFlash.Text = "Use"

            GroupBoxIp.Text = "Prospective Fault Current at the origin point"

            Label32.Text = "Earthing system"
            If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NEC Then
                Label32.Text = "Grounding system"
            End If
            Label26.Text = "Method of supply"
            Label30.Text = "Description"
            Label4.Text = "Max permitted voltage drop(%)"
            GroupBox1.Text = "Source characteristics"
            Label23.Text = "Earth fault current at the starting point with the earthing conductor and/or electrode (kΑ)"
            If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NEC Then
                Label23.Text = "Ground fault current at the starting point with the grounding conductor and/or electrode (kΑ)"
            End If
            ' This centres the label and text box as a pair inside PanelTT_Ief, using the label
            ' width after its text has been set. For example, with a panel width of 600, a label
            ' width of 400 and a text box width of 100, the left edge is 300 - 200 - 50 = 50, and
            ' the pair spans 50 to 550.
            Label23.Left = CInt(PanelTT_Ief.Width / 2 - Label23.Width / 2 - TextBoxTT_Ief.Width / 2)
            ' The text box starts where the label ends, so it must be placed after the label's
            ' Left has been computed.
            TextBoxTT_Ief.Left = Label23.Left + Label23.Width
            Button1.Text = "Calculate..."
            Button2.Text = "Calculate (Beta)..."
            GroupBox5.Text = "Resistance of the earthing electrode (Ω)"
            If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NEC Then
                GroupBox5.Text = "Resistance of the grounding electrode (Ω)"
            End If

            CheckBoxMeterTail.Text = "Use             "
            GroupBoxMeterTail.Text = "Meter tails conductor "
            GroupBox7.Text = "Earthing conductor "
            If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NEC Then
                GroupBox7.Text = "Grounding conductor "
            End If

            rdbManually.Text = "Enter manually"
            rdbSimple.Text = "Use simple calculator"
            rdbCalculator.Text = "Use advanced calculator"


            ' A supply.type of 1 gives single-voltage 230V wording, and any other value gives
            ' 400V/230V wording. Items(i) replaces the text of an item that already exists, so
            ' ComboBox4 must already hold at least six items; an index past the item count throws.
            If supply.type = 1 Then
                ComboBox4.Items(0) = "Low voltage (230V) from a sub-station with maximum transformer rating 1000kVA"
            Else
                ComboBox4.Items(0) = "Low voltage (400V/230V) from a sub-station with maximum transformer rating 1000kVA"
            End If

            If supply.type = 1 Then
                ComboBox4.Items(1) = "Low voltage (230V) parallel operation of two transformers with rating 1000kVA"
            Else
                ComboBox4.Items(1) = "Low voltage (400V/230V) parallel operation of two transformers with rating 1000kVA"
            End If

            If supply.type = 1 Then
                ComboBox4.Items(2) = "Low voltage (230V) supply of an exclusive customer using a transformer with rating 1600kVA"
            Else
                ComboBox4.Items(2) = "Low voltage (400V/230V) supply of an exclusive customer using a transformer with rating 1600kVA"
            End If

            ' Items 3 to 5 have the same wording whatever the supply type.
            ComboBox4.Items(3) = "User defined source/origin point"

            ComboBox4.Items(4) = "Transformer"
            ComboBox4.Items(5) = "Generator"


            LabelPhase.Text = "Phase"

            ' Only the caption is set here; what saving does with this option is handled elsewhere
            ' on the form.
            CheckBox3.Text = "Apply changes to all boards of the supply during saving"

            CheckBoxCopyPremisses.Text = "Apply premises type only"
            RadioButton3.Text = "Public supply (Lighting 3%, Other uses 5%)"
            RadioButton4.Text = "Private supply (Lighting 6%, Other uses 8%)"
            RadioButton5.Text = "Custom:  Lighting"
            GroupBox2.Text = "Maximum values of voltage drop"
            Label67.Text = "%   Other uses"


            GroupBoxVELROTECAirGround.Text = "Installation method of supply"
            RadioButtonVELROTECAir.Text = "Above ground"
            RadioButtonVELROTECGround.Text = "In ground"


            CheckBoxShowMeter.Text = "Meter"
            CheckBoxShowEACDevice.Text = "Protective device from supplier"
            CheckBoxShowTail.Text = "Meter tails conductor"
            GroupBoxShowSymbols.Text = "Show symbols"

            ' GroupBoxIp.Text was already set earlier in this method; this later assignment is the
            ' caption that ends up displayed.
            GroupBoxIp.Text = "Prospective Symmetrical Short Circuit Current"
            GroupBoxIpn.Text = "Prospective Short Circuit Current L-N"
            GroupBoxEF.Text = "Prospective Earth Fault Current"
            ' Under NEC, "Earth" becomes "Ground" here, following the same default-then-override
            ' order as the earlier captions.
            If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NEC Then
                GroupBoxEF.Text = "Prospective Ground Fault Current"
            End If
            GroupBoxShortCircuitSetting.Text = "Fault level settings"

        End If

    End Sub


End Class
