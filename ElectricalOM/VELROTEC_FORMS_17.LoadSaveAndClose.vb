' Holds the load, save and close logic of a certificate form whose pages are panels inside
' SplitContainer1.Panel2, kept in dictionaries on new_main.ProjectData.EACCertificatesData. Load
' sizes and centres the pages, then writes stored text, check and radio values back into controls
' keyed by control name. SAVE walks the same controls and rebuilds those dictionaries, using one
' set for EICR mode and another for the standard pages. Load turns auto-save off and marks the
' form clean by setting isSave to an empty string. FormClosing turns auto-save back on, asks about
' saving when isSave is "*", and releases DynamicPanels and DynamicPanelsMain.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree

Partial Public Class VELROTEC_FORMS_17
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds the magnitudes of the three phase vectors (L1, L2, L3) from their X and Y parts,
    ''' divides by 1000 and passes the result to myRound with 1. For example, L1X=3000 and L1Y=4000
    ''' with the other four at 0 gives 5000, so the value passed is 5.0.
    ''' </summary>
    Private Function calcLOAD(ByVal data As Hashtable) As Double
        Return myRound((Math.Sqrt(Math.Pow(data("L1X"), 2) + Math.Pow(data("L1Y"), 2)) + Math.Sqrt(Math.Pow(data("L2X"), 2) + Math.Pow(data("L2Y"), 2)) + Math.Sqrt(Math.Pow(data("L3X"), 2) + Math.Pow(data("L3Y"), 2))) / 1000, 1)
    End Function

    ''' <summary>
    ''' Does nothing when new_main is Nothing. The dictionaries are cleared and refilled on every
    ''' call, so they hold only what the controls show now.
    ''' </summary>
    Public Sub SAVE()
        If new_main Is Nothing Then Return
        If EICR Then
            If new_main.ProjectData.EACCertificatesData.TextBoxes17_EICR Is Nothing Then new_main.ProjectData.EACCertificatesData.TextBoxes17_EICR = New Dictionary(Of String, String)
            If new_main.ProjectData.EACCertificatesData.Checkboxes17_EICR Is Nothing Then new_main.ProjectData.EACCertificatesData.Checkboxes17_EICR = New Dictionary(Of String, Boolean)
            If new_main.ProjectData.EACCertificatesData.RadioButtons17_EICR Is Nothing Then new_main.ProjectData.EACCertificatesData.RadioButtons17_EICR = New Dictionary(Of String, Boolean)
            ' Dictionary.Add throws on a repeated key, so each saved control name must be unique
            ' within its dictionary.
            new_main.ProjectData.EACCertificatesData.TextBoxes17_EICR.Clear()
            new_main.ProjectData.EACCertificatesData.Checkboxes17_EICR.Clear()
            new_main.ProjectData.EACCertificatesData.RadioButtons17_EICR.Clear()
            For Each control As Control In SplitContainer1.Panel2.Controls
                ' Only direct children of Panel2 whose name ends in "_eicr" are read in EICR mode,
                ' plus radio buttons in their child panels whose names end in "_radio".
                If control.ToString().Contains("Panel") AndAlso control.Name.EndsWith("_eicr") Then
                    Dim panel As Panel = control

                    For Each otherControl As Object In panel.Controls
                        If otherControl.ToString().Contains("TextBox") Then
                            ' Apostrophes in the text are stored as double-quote characters, and
                            ' Load writes the text back unchanged.
                            new_main.ProjectData.EACCertificatesData.TextBoxes17_EICR.Add(otherControl.NAME, otherControl.text.ToString.Replace("'", """"))
                        ElseIf otherControl.ToString().Contains("CheckBox") Then
                            new_main.ProjectData.EACCertificatesData.Checkboxes17_EICR.Add(otherControl.NAME, otherControl.checked)
                        ElseIf otherControl.ToString().Contains("Panel") AndAlso DirectCast(otherControl, Panel).Name.EndsWith("_radio") Then
                            ' Every child of a "_radio" panel is cast to RadioButton, so any other
                            ' control type there would throw.
                            For Each rd As RadioButton In DirectCast(otherControl, Panel).Controls
                                new_main.ProjectData.EACCertificatesData.RadioButtons17_EICR.Add(rd.Name, rd.Checked)
                            Next
                        End If
                    Next
                End If
            Next
        Else

            If new_main.ProjectData.EACCertificatesData.TextBoxes17 Is Nothing Then new_main.ProjectData.EACCertificatesData.TextBoxes17 = New Dictionary(Of String, String)
            If new_main.ProjectData.EACCertificatesData.Checkboxes17 Is Nothing Then new_main.ProjectData.EACCertificatesData.Checkboxes17 = New Dictionary(Of String, Boolean)
            new_main.ProjectData.EACCertificatesData.TextBoxes17.Clear()
            new_main.ProjectData.EACCertificatesData.Checkboxes17.Clear()
            ' The standard pages are Panel_3 to Panel_8, and Load restores the same range. Find
            ' with False searches only Panel2's direct children, and (0) throws if a panel is
            ' missing.
            For panelNo As Integer = 3 To 8
                Dim panel As Panel = SplitContainer1.Panel2.Controls.Find("Panel_" & panelNo, False)(0)

                ' Only text boxes and check boxes are saved in this mode. No radio dictionary
                ' exists for the standard pages.
                For Each otherControl As Object In panel.Controls
                    If otherControl.ToString().Contains("TextBox") Then
                        new_main.ProjectData.EACCertificatesData.TextBoxes17.Add(otherControl.NAME, otherControl.text.ToString.Replace("'", """"))
                    ElseIf otherControl.ToString().Contains("CheckBox") Then
                        new_main.ProjectData.EACCertificatesData.Checkboxes17.Add(otherControl.NAME, otherControl.checked)
                    End If
                Next
            Next

        End If
        ' The other-cable text is saved in both modes. Load reads it back before either mode's
        ' values.
        new_main.ProjectData.EACCertificatesData.OtherCableType = TextBoxOtherCable.Text

    End Sub

    Private Sub VELROTEC_FORMS_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Auto-save is switched back on before any early return, so every close path restores it.
        ' Cancel keeps the form open and switches auto-save off again.
        ElectricalOMCommon.Functions.DisableAutoSave = False

        ' Returns before any prompt or panel release when okcancelClicked is set, so that path
        ' only switches auto-save back on.
        If okcancelClicked Then Return

        ' isSave holds "*" once there are unsaved changes. Load resets it to an empty string, so
        ' closing right after loading skips the prompt.
        If isSave = "*" Then
            Dim ans_ As DialogResult
            If lang = "_en" Then
                ans_ = MessageBox.Show("Save any changes?", "Message",
                                       MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            Else
                ans_ = MessageBox.Show("Αποθήκευση αλλαγών στα έντυπα;", "Μήνυμα",
                                       MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

            End If
            ' Yes saves and then releases the dynamic panel lists, and the form's DialogResult
            ' becomes OK.
            If ans_ = DialogResult.Yes Then
                SAVE()
                If DynamicPanels IsNot Nothing Then DynamicPanels.Clear()
                DynamicPanels = Nothing
                If DynamicPanelsMain IsNot Nothing Then DynamicPanelsMain.Clear()
                DynamicPanelsMain = Nothing
                DialogResult = DialogResult.OK
            ElseIf ans_ = DialogResult.No Then
                If DynamicPanels IsNot Nothing Then DynamicPanels.Clear()
                DynamicPanels = Nothing
                If DynamicPanelsMain IsNot Nothing Then DynamicPanelsMain.Clear()
                DynamicPanelsMain = Nothing
                DialogResult = DialogResult.Cancel
            ElseIf ans_ = DialogResult.Cancel Then
                e.Cancel = True
                DisableAutoSave = True
            End If
        Else
            ' With nothing to save, closing does the same as answering No.
            If DynamicPanels IsNot Nothing Then DynamicPanels.Clear()
            DynamicPanels = Nothing
            If DynamicPanelsMain IsNot Nothing Then DynamicPanelsMain.Clear()
            DynamicPanelsMain = Nothing
            DialogResult = DialogResult.Cancel
        End If


    End Sub

    ''' <summary>
    ''' Runs on every activation. If stateVars reports IsReg as false, it closes mainform and then
    ''' this form.
    ''' </summary>
    Private Sub main_SH(ByVal sender As Object, e As EventArgs) Handles Me.Activated
        If Not stateVars.Item("IsReg") Then
            mainform.Close()
            Me.Close()
        End If
    End Sub

    Private Sub VELROTEC_FORMS_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Auto-save stays off while the form is open. FormClosing switches it back on.
        DisableAutoSave = True

        ' Read-only mode disables the pages panel, the OK button and the four group boxes, but
        ' values are still loaded into them below.
        If IsReadOnly Then
            SplitContainer1.Panel2.Enabled = False
            OK_Button.Enabled = False
            GroupBox1.Enabled = False
            GroupBox2.Enabled = False
            GroupBox3.Enabled = False
            GroupBox4.Enabled = False

        End If
        ' Runs before the values are restored, so loaded text is not replaced by language labels.
        SetLang()
        ' This hides the first button on the preview toolbar. It assumes the toolbar is the
        ' dialog's second child control.
        ' Under Mono the dialog carries a ToolBar instead, whose first button prints.
        Dim monoBar As ToolBar = PrintPreviewDialog1.Controls.OfType(Of ToolBar)().FirstOrDefault()
        ' On the standard framework there is no ToolBar, and the ToolStrip branch runs instead.
        If monoBar IsNot Nothing Then
            monoBar.Buttons(0).Visible = False
        Else
        DirectCast(DirectCast(DirectCast(PrintPreviewDialog1.Controls(1), ToolStrip).Items(0), ToolStripButton), ToolStripItem).Visible = False
        End If

        ' Seeds the six phase components at zero. Hashtable.Add throws if powers already holds any
        ' of these keys.
        powers.Add("L1X", 0)
        powers.Add("L1Y", 0)
        powers.Add("L2X", 0)
        powers.Add("L2Y", 0)
        powers.Add("L3X", 0)
        powers.Add("L3Y", 0)

        Dim x As Integer
        Dim y As Integer
        For Each control As Control In SplitContainer1.Panel2.Controls
            ' Every Panel-type child of Panel2 is sized and centred, including EICR pages.
            If control.ToString().Contains("Panel") Then

                If Not control.Name.Contains("eicr") Then
                    ' Pages whose names lack "eicr" get a fixed size, except Panel_999 and
                    ' Panel_9999, which copy Panel_99's size.
                    If control.Name <> "Panel_99" And control.Name <> "Panel_999" And control.Name <> "Panel_9999" Then
                        control.Size = New Drawing.Size(New Drawing.Point(793, 1122))
                    ElseIf control.Name = "Panel_99" Or control.Name = "Panel_999" Or control.Name = "Panel_9999" Then
                        control.Size = Panel_99.Size
                    End If
                End If

                x = 1
                y = 1
                ' The half-differences are Doubles rounded into an Integer. For a Panel2 1000 wide
                ' and a page 793 wide, 500 − 396.5 = 103.5 gives x = 104. If Panel2 is narrower
                ' than the page, x stays at 1 so the page's left edge is visible.
                If SplitContainer1.Panel2.Width / 2 - control.Width / 2 > 0 Then
                    x = SplitContainer1.Panel2.Width / 2 - control.Width / 2
                Else
                    x = 1
                End If
                If SplitContainer1.Panel2.Height / 2 - control.Height / 2 > 0 Then
                    y = SplitContainer1.Panel2.Height / 2 - control.Height / 2
                Else
                    y = 1
                End If

                control.Location = New Point(x, y)

            End If
        Next

        If Supply.Nodes.Count > 0 Then
            Dim d As db = Supply.Nodes(0)
        End If

        With new_main.ProjectData.EACCertificatesData
            ' Guarantees both standard dictionaries exist, so the Count and ContainsKey calls in
            ' the standard branch cannot meet Nothing.
            If .TextBoxes17 Is Nothing Then .TextBoxes17 = New Dictionary(Of String, String)
            If .Checkboxes17 Is Nothing Then .Checkboxes17 = New Dictionary(Of String, Boolean)


            Try
                If .OtherCableType IsNot Nothing Then
                    TextBoxOtherCable.Text = .OtherCableType
                End If

            Catch ex As Exception

            End Try


            If EICR Then
                ' EICR values are restored only when saved EICR text exists.
                If .TextBoxes17_EICR IsNot Nothing AndAlso .TextBoxes17_EICR.Count > 0 Then
                    For Each control As Control In SplitContainer1.Panel2.Controls
                        If control.ToString().Contains("Panel") AndAlso control.Name.EndsWith("_eicr") Then
                            Dim panel As Panel = control

                            For Each otherControl As Object In panel.Controls


                                ' The text dictionary is tested first, so a name found there never
                                ' reaches the check box or radio branches. A child panel is
                                ' searched for radio buttons only when its name is in neither
                                ' dictionary.
                                If .TextBoxes17_EICR.ContainsKey(otherControl.NAME) Then
                                    If otherControl.ToString().Contains("TextBox") AndAlso .TextBoxes17_EICR.ContainsKey(otherControl.Name) Then
                                        otherControl.text = .TextBoxes17_EICR(otherControl.Name)
                                    End If


                                ElseIf .Checkboxes17_EICR.ContainsKey(otherControl.NAME) Then
                                    If otherControl.ToString().Contains("CheckBox") AndAlso .Checkboxes17_EICR.ContainsKey(otherControl.Name) Then
                                        otherControl.checked = .Checkboxes17_EICR(otherControl.Name)
                                    End If
                                ElseIf otherControl.ToString().Contains("Panel") AndAlso DirectCast(otherControl, Panel).Name.EndsWith("_radio") Then
                                    For Each rd As RadioButton In DirectCast(otherControl, Panel).Controls
                                        If .RadioButtons17_EICR.ContainsKey(rd.Name) Then
                                            rd.Checked = .RadioButtons17_EICR(rd.Name)
                                        End If
                                    Next

                                End If

                            Next
                        End If
                    Next
                    ' The same selection runs whether or not data was restored. If RadioButton1 is
                    ' disabled, its handler is called directly with Nothing arguments before
                    ' RadioButton2 is checked.
                    If RadioButton1.Enabled Then
                        RadioButton1.Checked = True
                    Else
                        RadioButton1_CheckedChanged(Nothing, Nothing)
                        RadioButton2.Checked = True
                    End If
                Else
                    If RadioButton1.Enabled Then
                        RadioButton1.Checked = True
                    Else
                        RadioButton1_CheckedChanged(Nothing, Nothing)
                        RadioButton2.Checked = True
                    End If
                End If
            Else
                ' Standard values are restored only when saved text exists, reading the same
                ' Panel_3 to Panel_8 range that SAVE writes.
                If .TextBoxes17.Count > 0 Then
                    For panelNo As Integer = 3 To 8
                        Dim panel As Panel = SplitContainer1.Panel2.Controls.Find("Panel_" & panelNo, False)(0)

                        For Each otherControl As Object In panel.Controls
                            If .TextBoxes17.ContainsKey(otherControl.NAME) Then
                                If otherControl.ToString().Contains("TextBox") Then
                                    otherControl.text = .TextBoxes17(otherControl.NAME)
                                End If
                            ElseIf .Checkboxes17.ContainsKey(otherControl.NAME) Then
                                If otherControl.ToString().Contains("CheckBox") Then
                                    otherControl.checked = .Checkboxes17(otherControl.NAME)
                                End If

                            End If
                        Next
                    Next
                    If RadioButton1.Enabled Then
                        RadioButton1.Checked = True
                    Else
                        RadioButton1_CheckedChanged(Nothing, Nothing)
                        RadioButton2.Checked = True
                    End If
                Else
                    If RadioButton1.Enabled Then
                        RadioButton1.Checked = True
                    Else
                        RadioButton1_CheckedChanged(Nothing, Nothing)
                        RadioButton2.Checked = True
                    End If
                End If
            End If
        End With



        ' Index 1 shows the TN-C-S panels and index 0 the TT panels. Any other value hides both,
        ' and AirGround works the same way for the air and ground panels. The same rules apply to
        ' the standard and EICR panels.
        Panel_TNCS.Visible = Supply.systima_paroxis_index = 1
        Panel_TT.Visible = Supply.systima_paroxis_index = 0
        Panel_AIR.Visible = Supply.AirGround = 1
        Panel_GROUND.Visible = Supply.AirGround = 0

        Panel_tncs_EICR.Visible = Supply.systima_paroxis_index = 1
        Panel_TT_EICR.Visible = Supply.systima_paroxis_index = 0
        Panel_AIR_EICR.Visible = Supply.AirGround = 1
        Panel_Ground_EICR.Visible = Supply.AirGround = 0


        ' Only when the EICR Z check is set does one result panel show: unsatisfactory for 0,
        ' satisfactory for any other value.
        If new_main.ProjectData.EAC_EICR_Z_Check Then
            If new_main.ProjectData.EAC_EICR_Z_Sat = 0 Then
                Panel_eicr_unsatisf.Visible = True
            Else
                Panel_eicr_satisf.Visible = True
            End If
        End If
        If EICR Then
            ' In EICR mode the three extra pages get their backgrounds from files under
            ' WORKING_PATH, replacing whatever they had before.
            Panel_99.BackgroundImage = New Bitmap(WORKING_PATH & "Data\VELROTEC17\Panel_99_eicr_page")
            Panel_999.BackgroundImage = New Bitmap(WORKING_PATH & "Data\VELROTEC17\Panel_999_eicr_page")
            Panel_9999.BackgroundImage = New Bitmap(WORKING_PATH & "Data\VELROTEC17\Panel_9999_eicr_page")
        End If

        ' Keeps separate Bitmap copies of the three backgrounds as they stand after the EICR swap.
        panel99_backroundImage = New Bitmap(Panel_99.BackgroundImage)
        panel999_backroundImage = New Bitmap(Panel_999.BackgroundImage)
        panel9999_backroundImage = New Bitmap(Panel_9999.BackgroundImage)
        TextBox208.Text = ""
        TextBox208.Visible = False

        setHandleForTxtCheckbox()
        ' 0, 1 and 2 select RadioButton3, 4 and 5. Any other value leaves the choice as it was.
        If Default_CertificatesPrintSpaces = 0 Then
            RadioButton3.Checked = True
        ElseIf Default_CertificatesPrintSpaces = 1 Then
            RadioButton4.Checked = True
        ElseIf Default_CertificatesPrintSpaces = 2 Then
            RadioButton5.Checked = True
        End If

        ' Both contractor panels are hidden first so exactly one ends up visible. A true
        ' EAC_Contractor_NoChanges shows Panel_contractor_has_changes.
        Panel_contractor_has_changes.Visible = False
        Panel_contractor_hasNot_changes.Visible = False

        If new_main.ProjectData.EAC_Contractor_NoChanges Then
            Panel_contractor_has_changes.Visible = True
        Else
            Panel_contractor_hasNot_changes.Visible = True
        End If
        calculateExtraPages()
        ' These run last so the changes made while loading leave the form marked clean. A title of
        ' "Forms *" becomes "Forms".
        isLoad = True
        isSave = ""
        If Me.Text.EndsWith(" *") Then Me.Text = Me.Text.Remove(Me.Text.Length - 2, 2)
    End Sub


End Class
