' Sets English captions on the options form when the language code in lang is "_en"; any other
' value leaves every control as it already is. Inside that branch, the ElectricalCalc flag picks
' between two window titles and between generic "Reg. number" captions and ones naming ETEK or
' EMS, and it also replaces the PictureBox1 image. Beyond captions, the method sets two tooltips,
' rewrites four ComboBox4 entries in place, checks RadioButton7 and moves Button5 to sit after
' Label71. Both lang and ElectricalCalc are only read here, never set.
Imports ElectricalOMCommon.Electrical2OMeditionFunctions

Partial Public Class options_obs
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every statement dereferences a form control, so this must run after the controls exist;
    ''' called earlier, the first access would throw a NullReferenceException.
    ''' </summary>
    Private Sub SetLang()
        ' There is no Else, so for any language code but "_en" the method does nothing at all.
        If lang = "_en" Then
            If Not ElectricalCalc Then
                Text = "ELECTRICAL2 OM edition - Options"
            Else
                Text = "ElectricalOM - Options"
                ' The image is swapped only in this branch, so without ElectricalCalc PictureBox1
                ' keeps whatever image it already had.
                Me.PictureBox1.Image = My.Resources.garvavik_electricalom
            End If

            GroupBox11.Text = "Testing results tables"

            RadioButton10.Text = "Print spaces"
            RadioButton9.Text = "Do not print spaces at all"
            RadioButton8.Text = "Do not print spaces at the end"

            Label58.Text = "Touching Voltage - TVolts (V)"
            Label89.Text = "Touching Voltage - TVolts (V)"

            ' Chr(13) & Chr(10) is a carriage return plus line feed, which splits this long
            ' caption across two lines of the check box.
            CheckBox25.Text = "Voltage drop for the final circuits will be calculated" & Chr(13) & Chr(10) & "based on the nominal rating of the protective device of the circuit (worst case scenario)"
            CheckBox24.Text = "Take into account the current limiting capabilities of the protective devices (where available)"

            ' Shown on hover over PictureBox1, so it has to match whatever the image's click
            ' handler does.
            ToolTip1.SetToolTip(Me.PictureBox1, "Click the image to change it")

            Button10.Text = "Reset"
            Button4.Text = "Close"

            TabPage1.Text = "Project options"
            TabPage2.Text = "Predefine options"
            TabPage3.Text = "Application settings"
            TabPage5.Text = "User data"
            TabPage6.Text = "Checks"
            TabPage13.Text = "Calculations"
            TabPage7.Text = "Schematics"
            TabPage4.Text = "Certificates"
            TabPage12.Text = "Logo"

            Label11.Text = "Title"
            Label4.Text = "Date"

            Label10.Text = "Fullname"
            Label13.Text = "Address"
            Label37.Text = "Zip"
            Label36.Text = "Tel"

            Button9.Text = "Save - Load"
            Button8.Text = "Save - Load"
            Button7.Text = "Save - Load"
            Button2.Text = "Predefined"
            Button3.Text = "Predefined"

            TabPage8.Text = "Consultant"
            TabPage9.Text = "Contractor"
            TabPage10.Text = "Installation information"
            TabPage11.Text = "Client"

            Label7.Text = "Fullname"
            Label20.Text = "Organization"
            Label19.Text = "Address"
            Label31.Text = "Zip"
            Label30.Text = "Tel"

            ' This flag test is repeated for every registration label (Label66/Label12, Label21,
            ' Label67/Label26, Label15); a new label of this kind needs the same two-way choice to
            ' stay consistent.
            If Not ElectricalCalc Then
                Label66.Text = "ETEK Reg. number"
                Label12.Text = "EMS Reg. number"
            Else
                Label66.Text = "Reg. number"
                Label12.Text = "Reg. number"
            End If

            Label49.Text = "Expiration date"
            Label50.Text = "Load limit (kVA)"

            Label22.Text = "Fullname"
            Label18.Text = "Organization"
            Label17.Text = "Address"
            Label33.Text = "Zip"
            Label32.Text = "Tel"

            If Not ElectricalCalc Then
                Label21.Text = "EMS Reg. number"
            Else
                Label21.Text = "Reg. number"
            End If

            Label51.Text = "Expiration date"
            Label52.Text = "Load limit (kVA)"

            Label48.Text = "Area"
            Label68.Text = "Application no."
            Label14.Text = "Address"
            Label35.Text = "Zip"

            RadioButton1.Text = "New"
            RadioButton2.Text = "Addition"
            RadioButton3.Text = "Alternation"

            ' OK_Button is captioned "Apply" rather than "OK", while Button4 above reads "Close".
            OK_Button.Text = "Apply"

            Label27.Text = "Fullname"
            Label25.Text = "Organization"
            Label24.Text = "Address"
            Label29.Text = "Zip"
            Label28.Text = "Tel"

            If Not ElectricalCalc Then
                Label67.Text = "ETEK Reg. number"
                Label26.Text = "EMS Reg. number"
            Else
                Label67.Text = "Reg. number"
                Label26.Text = "Reg. number"
            End If

            Label54.Text = "Expiration date"
            Label55.Text = "Load limit (kVA)"

            Label23.Text = "Fullname"
            Label9.Text = "Organization"
            Label8.Text = "Address"
            Label1.Text = "Zip"
            Label2.Text = "Tel"

            If Not ElectricalCalc Then
                Label15.Text = "EMS Reg. number"
            Else
                Label15.Text = "Reg. number"
            End If

            Label56.Text = "Expiration date"
            Label57.Text = "Load limit (kVA)"

            GroupBox7.Text = "Predefined Consultant data"
            GroupBox6.Text = "Predefined Contractor data"

            GroupBox10.Text = "Discrimination study"
            Label38.Text = "Current sensitivity"
            Label34.Text = "Time sensitivity"
            CheckBox4.Text = "Discrimination check between the backup protection from supplier and the main protective device"

            GroupBox1.Text = "Socket circuits"
            CheckBox5.Text = "Use of RCD or like device in TT earthing system"
            CheckBox6.Text = "Use 2.5mm² (1.5mm² for MICC) as the minimum C.S.A of the phase/N conductor for ring circuits"
            CheckBox18.Text = "Use a protective device rating of 30A or 32A for ring circuits"

            CheckBox14.Text = "Three phase distribution circuits will be considered as balanced when calculating the voltage drop"

            Label5.Text = "Font"
            Label6.Text = "Example 123"
            Label16.Text = "Line weight (mm)"

            GroupBox2.Text = "Final circuit calculations"
            GroupBox4.Text = "Distribution circuits calculations"

            GroupBox9.Text = "Details for the circuit conductors"
            Label86.Text = "Length"
            Label70.Text = "Conduit/Trunking dimension"
            Label46.Text = "Phase fault - Isc (kA)"
            Label82.Text = "Voltage drop - VD (%)"
            Label73.Text = "Design current - Ib (A)"

            Label85.Text = "Phase fault - Isc (kA)"
            Label83.Text = "Voltage drop - VD (%)"
            Label84.Text = "Design current - Ib (A)"

            CheckBox15.Text = "Show"
            CheckBox22.Text = "Show"
            CheckBox7.Text = "Show"
            CheckBox19.Text = "Show"
            CheckBox3.Text = "Show"
            CheckBox23.Text = "Show"

            CheckBox20.Text = "Show"
            CheckBox21.Text = "Show"

            CheckBox26.Text = "Show"
            CheckBox27.Text = "Show"

            Button1.Text = "Create..."
            Label53.Text = "Dimensions: 510x195 pixels"
            CheckBox1.Text = "Show logo in reports - schematics"
            CheckBox12.Text = "Check for updates at start up"

            CheckBox16.Text = "Auto save of projects every"
            Label71.Text = "min to the auto save folder"
            ' The vbCrLf pairs produce a blank line between the first sentence and the "Tip:"
            ' block, then a line break inside the tip.
            ToolTip1.SetToolTip(Button5, "Open auto save folder" & vbCrLf & vbCrLf & "Tip:" & vbCrLf & "The file name contains the original file name" & vbCrLf & "and the date at the time of saving")
            ' Label71's Width is read after its caption is set just above, so if the label sizes
            ' itself to its text the button lands right after the English wording; placing this
            ' before the caption change would use the old width.
            Button5.Left = Label71.Left + Label71.Width

            CheckBox2.Text = "Auto calculate project at every change"

            'English
            ComboBox4.Items(0) = "Nicosia - Kyrenia - Morphou"
            ' Items(0) is set on the line before; setting by index replaces entries in place, so
            ' the list must already hold at least four items or an ArgumentOutOfRangeException is
            ' thrown, and positions 0–3 keep their meaning for code that reads SelectedIndex.
            ComboBox4.Items(1) = "Limassol"
            ComboBox4.Items(2) = "Famagusta - Larnaca"
            ComboBox4.Items(3) = "Paphos"
            ' Set on every English run, so any earlier choice among its sibling radio buttons is
            ' overwritten; with automatic checking, the other buttons in the same container become
            ' unchecked.
            RadioButton7.Checked = True

            ' Runs last in the branch, so an exception in any earlier assignment would leave this
            ' tab and its group with their previous captions.
            TabPage14.Text = "Others"
            GroupBox12.Text = "Circuit description at the input panel"
            CheckBox28.Text = "Show protective devices"
            CheckBox29.Text = "Show cable design"
            CheckBox30.Text = "Show cable type"

        End If

    End Sub

End Class
