' Provides the certificate-forms user control, which loads a project's EAC certificate, EICR and
' submission settings into its controls and starts the main form's 16th- or 17th-edition report
' runs. The constructor builds the designer controls. Init then copies every value from
' main.ProjectData into the text boxes, radio buttons, check boxes and observation grid, and reads
' two print options from the registry. Init holds under_init at True for the whole load and clears
' it only at the end. Along the way it wires change handlers across TabPageEICR through
' RegisterControl and finishes with SetSubmitType. The two toolbar handlers mirror each other:
' each allows its report only for one state of CheckBox16Th.
Imports ElectricalOMCommon

Partial Public Class EAC_Forms
    Inherits System.Windows.Forms.UserControl

    Public WithEvents Label51 As Label
    Public WithEvents LabelEAC_Source As Label

    ''' <summary>
    ''' Starts True, so the control counts as initialising until an Init call with a non-null main
    ''' and ProjectData reaches its last step. If Init returns early, the flag stays True.
    ''' </summary>
    Private under_init As Boolean = True
    ''' <summary>
    ''' Public list that starts empty. Nothing in this file adds to it.
    ''' </summary>
    Public DBIDs As New List(Of String)
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Runs after InitializeComponent so that the controls the designer creates already exist
        ' when header cells are made for this control.
        DataGridViewControlHelper.CreateTopLeftHeaderCells(Me)
        ' Add any initialization after the InitializeComponent() call.

    End Sub
    ''' <summary>
    ''' Starts the 17th-edition run by calling VELROTEC17(False), but only while CheckBox16Th is
    ''' clear. Otherwise it shows an error and brings TabPage10 forward.
    ''' </summary>
    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton17.Click
        If CheckBox16Th.Checked = True Then
            MessageBox.Show("Στα στοιχεία εγκατάστασης απενεργοποιήστε την επιλογή ""Έλεγχος με 16η Έκδοση""", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            TabControl3.SelectedTab = TabPage10
            Return
        End If
        _main.VELROTEC17(False)
    End Sub

    Private Sub SetLang()
    End Sub
    ''' <summary>
    ''' Starts the 16th-edition run through VELROTEC after two guards. The active supply's voltage
    ''' drop setting must equal 2, and CheckBox16Th must be checked.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton16.Click

        ' With no active supply this check is skipped entirely, and only the checkbox guard
        ' applies.
        If _main.ActiveSupply IsNot Nothing AndAlso _main.ActiveSupply.VoltDropSetting <> 2 Then
            ' The colon joins Exit Sub into the single-line If, so the English message returns
            ' here. Any other language falls through to the Greek message and its own Exit Sub.
            If lang = "_en" Then MessageBox.Show("The voltage drop setting is not in accordance with BS7671 16th edition. Edit the main supply and select ""Other (user defined limit)"".", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub
            MessageBox.Show("Τα όρια της πτώσης τάσης δε συνάδουν με τον κανονισμό BS7671 16ης έκδοσης. Διαμορφώστε την κεντρική παροχή και επιλέξτε ""Άλλο (καθορισμός από χρήστη)"" στο όριο της πτώσης τάσης.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' Reverse of the 17th-edition handler's test: this run needs the box checked, and that one
        ' needs it clear.
        If CheckBox16Th.Checked = False Then
            MessageBox.Show("Στα στοιχεία εγκατάστασης επιλέξτε ""Έλεγχος με 16η Έκδοση""", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            TabControl3.SelectedTab = TabPage10
            Exit Sub
        End If
        _main.VELROTEC()
    End Sub
    ''' <summary>
    ''' Does nothing when M or its ProjectData is Nothing; in that case _main is not assigned and
    ''' under_init is left unchanged. It can be called again for a new project, because it
    ''' overwrites every control it fills.
    ''' </summary>
    Public Sub Init(M As main)
        If M IsNot Nothing Then
            If M.ProjectData IsNot Nothing Then
                _main = M
                ' Set again here, not only in the field initializer, so a second Init call is also
                ' marked as loading while the controls are rewritten.
                under_init = True
                'Ανάγνωση τιμών
                TextBoxEngName.Text = _main.ProjectData.EACCertificatesData.ConsultandFullname
                TextBoxEngHMY.Text = _main.ProjectData.EACCertificatesData.ConsultandHMY
                TextBoxEngEtek.Text = _main.ProjectData.EACCertificatesData.ConsultandETEK
                TextBoxEngAddress.Text = _main.ProjectData.EACCertificatesData.ConsultandAddress
                TextBoxEngPC.Text = _main.ProjectData.EACCertificatesData.ConsultandTK
                TextBoxEngTel.Text = _main.ProjectData.EACCertificatesData.ConsultandTEL
                TextBoxEngOffice.Text = _main.ProjectData.EACCertificatesData.ConsultandOrganisation
                TextBoxEngKVA.Text = _main.ProjectData.EACCertificatesData.ConsultandLimit
                TextBoxConsultantEmail.Text = _main.ProjectData.EACCertificatesData.ConsultandEmail
                TextBoxEngID.Text = _main.ProjectData.EACCertificatesData.ConsultandID

                TextBoxContructorName.Text = _main.ProjectData.EACCertificatesData.CondructorFullname
                TextBoxContructorHMY.Text = _main.ProjectData.EACCertificatesData.CondructorHMY
                TextBoxContructorAddress.Text = _main.ProjectData.EACCertificatesData.CondructorAddress
                TextBoxContructorPC.Text = _main.ProjectData.EACCertificatesData.CondructorTK
                TextBoxContructorTel.Text = _main.ProjectData.EACCertificatesData.CondructorTEL
                TextBoxContructorOffice.Text = _main.ProjectData.EACCertificatesData.CondructorOrganisation
                TextBoxContructorKVA.Text = _main.ProjectData.EACCertificatesData.CondructorLimit
                TextBoxCondructorEmail.Text = _main.ProjectData.EACCertificatesData.CondructorEmail
                TextBoxContrID.Text = _main.ProjectData.EACCertificatesData.CondructorID
                TextBoxPVno.Text = _main.ProjectData.EACCertificatesData.CondructorPVID
                CheckBox16Th.Checked = _main.ProjectData.EAC_16edition_Check

                ' ProjectType 0 selects RadioButton1 and 1 selects RadioButton2. Any other value,
                ' negative ones included, falls to RadioButton3.
                If _main.ProjectData.EACCertificatesData.ProjectType = 0 Then
                    RadioButton1.Checked = True
                ElseIf _main.ProjectData.EACCertificatesData.ProjectType = 1 Then
                    RadioButton2.Checked = True
                Else
                    RadioButton3.Checked = True
                End If

                TextBoxProjectAddress.Text = _main.ProjectData.EACCertificatesData.ProjectAddress
                TextBoxProjectPC.Text = _main.ProjectData.EACCertificatesData.ProjectTK
                ' Chooses the district by matching an item in the list, while ComboBoxTown below
                ' has its Text assigned directly.
                ComboBoxProjectDistrict.SelectedItem = _main.ProjectData.EACCertificatesData.ProjectTeretory
                TextBoxProjectId.Text = _main.ProjectData.EACCertificatesData.ProjectID

                TextBoxClientName.Text = _main.ProjectData.EACCertificatesData.CustomerFullaname
                TextBoxClientAddress.Text = _main.ProjectData.EACCertificatesData.CustomerAddress
                TextBoxClientPC.Text = _main.ProjectData.EACCertificatesData.CustomerTK
                TextBoxClientTel.Text = _main.ProjectData.EACCertificatesData.CustomerTEL
                ComboBoxTown.Text = _main.ProjectData.EACCertificatesData.ClientTown
                TextBoxTemaxio.Text = _main.ProjectData.EACCertificatesData.Temaxio
                TextBoxFSxedio.Text = _main.ProjectData.EACCertificatesData.FSxedio

                ' A True flag checks RadioButton5, and any other value checks RadioButton4.
                If _main.ProjectData.EAC_Contractor_NoChanges = True Then
                    RadioButton5.Checked = True
                Else
                    RadioButton4.Checked = True
                End If

                'Ρύθμιση Ε3
                CheckBoxEICR_Z.Checked = _main.ProjectData.EAC_EICR_Z_Check
                TextBoxEICR_Z.Text = _main.ProjectData.EAC_EICR_Z_txt
                ' Only 0 maps to RadioButtonEICR_Sut, and every other value maps to
                ' RadioButtonEICR_NonSat.
                If _main.ProjectData.EAC_EICR_Z_Sat = 0 Then
                    RadioButtonEICR_Sut.Checked = True
                Else
                    RadioButtonEICR_NonSat.Checked = True
                End If
                CheckBoxEICR_Observations.Checked = _main.ProjectData.EAC_EICR_UseObservations
                ' A project with no observation list gets 22 blank entries, with empty code and
                ' comment. The list is stored back into ProjectData, so Init changes the project,
                ' and later calls reuse the same list.
                If _main.ProjectData.EAC_EICR_Observations Is Nothing Then
                    _main.ProjectData.EAC_EICR_Observations = New List(Of EMSObservations)
                    For i = 1 To 22
                        Dim observation As New EMSObservations
                        observation.Code = ""
                        observation.Comment = ""
                        _main.ProjectData.EAC_EICR_Observations.Add(observation)
                    Next
                End If
                ' Cleared first so that calling Init again does not append a second copy of the
                ' rows.
                DataGridViewObservations.Rows.Clear()

                ' Display counter starting at 1, so a 22-entry list shows rows numbered 1 to 22.
                Dim rowNumber As Integer = 1
                For Each item As EMSObservations In _main.ProjectData.EAC_EICR_Observations
                    ' Column order is the observation object itself, the row number, the comment,
                    ' then the code. The first cell keeps a reference to the object the row was
                    ' built from.
                    DataGridViewObservations.Rows.Add({item, rowNumber, item.Comment, item.Code})
                    rowNumber = rowNumber + 1
                Next
                TextBoxEICR_Skopos.Text = _main.ProjectData.EAC_EICR_B_Skopos
                TextBoxEICR_D1.Text = _main.ProjectData.EAC_EICR_D1
                TextBoxEICR_D2.Text = _main.ProjectData.EAC_EICR_D2

                TextBoxEICR_G_Owner.Text = _main.ProjectData.EAC_EICR_G_Owner
                TextBoxEICR_G_Address.Text = _main.ProjectData.EAC_EICR_G_Address
                TextBoxEICR_G_date_before.Text = _main.ProjectData.EAC_EICR_G_date_before
                TextBoxEICR_G_any_hystory.Text = _main.ProjectData.EAC_EICR_G_any_hystory
                TextBoxEICR_G_any_hystory.Text = _main.ProjectData.EAC_EICR_G_any_hystory
                TextBoxEx_G_Hystory_from.Text = _main.ProjectData.EAC_EICR_G_Hystory_from
                ' Values 0, 1 and 2 choose Domestic, Commercial and Industrial. Any other value
                ' chooses Other, whose description is loaded just below.
                If _main.ProjectData.EAC_EICR_G_PremisesType = 0 Then
                    RadioButton_G_Domestic.Checked = True
                ElseIf _main.ProjectData.EAC_EICR_G_PremisesType = 1 Then
                    RadioButton_G_Commercial.Checked = True
                ElseIf _main.ProjectData.EAC_EICR_G_PremisesType = 2 Then
                    RadioButton_G_Industrial.Checked = True
                Else
                    RadioButton_G_Other.Checked = True

                End If

                TextBoxEx_G_OtherDescription.Text = _main.ProjectData.EAC_EICR_G_PremisesOther
                TextBoxEx_G_Age.Text = _main.ProjectData.EAC_EICR_G_Age
                TextBoxEx_G_AlternationsYears.Text = _main.ProjectData.EAC_EICR_G_AlternationsYears
                CheckBox_G_Alternations.Checked = _main.ProjectData.EAC_EICR_G_Alternations
                ' Called after the EICR fields are filled and while under_init is still True.
                ' Because RegisterControl removes each handler before adding it, repeated Init
                ' calls do not stack handlers on TabPageEICR's controls.
                RegisterControl(TabPageEICR)
                '#707
                If _main.ProjectData.EAC_Sumbit_IsPV = True Then
                    RadioButton_707_pv.Checked = _main.ProjectData.EAC_Sumbit_IsPV
                ElseIf _main.ProjectData.EAC_Sumbit_IsPV_Net = True Then
                    RadioButton_707_pv_netmetering.Checked = _main.ProjectData.EAC_Sumbit_IsPV_Net
                Else
                    RadioButton_707_house.Checked = True
                End If
                ' These three radio buttons take the stored Boolean directly. Assigning False only
                ' clears that button and checks no other button in its group.
                RadioButton_707_yes_overtime.Checked = _main.ProjectData.EAC_Sumbit_IsOvertime
                RadioButton_707_overtime_weekend.Checked = _main.ProjectData.EAC_Sumbit_IsOvertimeWeekend
                RadioButton_707_sign_hlektrologos.Checked = _main.ProjectData.EAC_Sumbit_ISignElectrician

                TextBox707_Idioktitis.Text = _main.ProjectData.EAC_Sumbit_Client
                TextBox707_tel.Text = _main.ProjectData.EAC_Sumbit_Tel
                TextBox707_email.Text = _main.ProjectData.EAC_Sumbit_Email
                TextBox707_notes.Text = _main.ProjectData.EAC_Sumbit_Note
                ' Flags C1 to C7 map one-to-one onto CheckBoxSubmit1 to CheckBoxSubmit7.
                CheckBoxSubmit1.Checked = _main.ProjectData.EAC_Sumbit_C1
                CheckBoxSubmit2.Checked = _main.ProjectData.EAC_Sumbit_C2
                CheckBoxSubmit3.Checked = _main.ProjectData.EAC_Sumbit_C3
                CheckBoxSubmit4.Checked = _main.ProjectData.EAC_Sumbit_C4
                CheckBoxSubmit5.Checked = _main.ProjectData.EAC_Sumbit_C5
                CheckBoxSubmit6.Checked = _main.ProjectData.EAC_Sumbit_C6
                CheckBoxSubmit7.Checked = _main.ProjectData.EAC_Sumbit_C7

                ' PV flags CP1 to CP14 go to CheckBoxPV1 to CheckBoxPV14, and CN1 to CN13 go to
                ' CheckBoxPV_N1 to CheckBoxPV_N13.
                CheckBoxPV1.Checked = _main.ProjectData.EAC_Sumbit_CP1
                CheckBoxPV2.Checked = _main.ProjectData.EAC_Sumbit_CP2
                CheckBoxPV3.Checked = _main.ProjectData.EAC_Sumbit_CP3
                CheckBoxPV4.Checked = _main.ProjectData.EAC_Sumbit_CP4
                CheckBoxPV5.Checked = _main.ProjectData.EAC_Sumbit_CP5
                CheckBoxPV6.Checked = _main.ProjectData.EAC_Sumbit_CP6
                CheckBoxPV7.Checked = _main.ProjectData.EAC_Sumbit_CP7
                CheckBoxPV8.Checked = _main.ProjectData.EAC_Sumbit_CP8
                CheckBoxPV9.Checked = _main.ProjectData.EAC_Sumbit_CP9
                CheckBoxPV10.Checked = _main.ProjectData.EAC_Sumbit_CP10
                CheckBoxPV11.Checked = _main.ProjectData.EAC_Sumbit_CP11
                CheckBoxPV12.Checked = _main.ProjectData.EAC_Sumbit_CP12
                CheckBoxPV13.Checked = _main.ProjectData.EAC_Sumbit_CP13
                CheckBoxPV14.Checked = _main.ProjectData.EAC_Sumbit_CP14
                CheckBoxPV_N1.Checked = _main.ProjectData.EAC_Sumbit_CN1
                CheckBoxPV_N2.Checked = _main.ProjectData.EAC_Sumbit_CN2
                CheckBoxPV_N3.Checked = _main.ProjectData.EAC_Sumbit_CN3
                CheckBoxPV_N4.Checked = _main.ProjectData.EAC_Sumbit_CN4
                CheckBoxPV_N5.Checked = _main.ProjectData.EAC_Sumbit_CN5
                CheckBoxPV_N6.Checked = _main.ProjectData.EAC_Sumbit_CN6
                CheckBoxPV_N7.Checked = _main.ProjectData.EAC_Sumbit_CN7
                CheckBoxPV_N8.Checked = _main.ProjectData.EAC_Sumbit_CN8
                CheckBoxPV_N9.Checked = _main.ProjectData.EAC_Sumbit_CN9
                CheckBoxPV_N10.Checked = _main.ProjectData.EAC_Sumbit_CN10
                CheckBoxPV_N11.Checked = _main.ProjectData.EAC_Sumbit_CN11
                CheckBoxPV_N12.Checked = _main.ProjectData.EAC_Sumbit_CN12
                CheckBoxPV_N13.Checked = _main.ProjectData.EAC_Sumbit_CN13

                CheckBoxReTest.Checked = _main.ProjectData.EAC_Sumbit_Retest
                CheckBoxSetMainCircuit.Checked = _main.ProjectData.EAC_UsePVasMain

                ' These two options come from the registry rather than ProjectData, so they follow
                ' the machine rather than the project. When no key is returned, both check boxes
                ' keep their current state.
                Dim Myregistrykey As Microsoft.Win32.RegistryKey = ElectricalOMCommon.Functions.ValitadeRegistry()
                If Myregistrykey IsNot Nothing Then
                    ' Each value is read in its own Try. A stored value that CBool cannot convert
                    ' leaves that check box unchanged and does not block the second read.
                    Try
                        If Myregistrykey.GetValue("UKFormsExcNotTestedFromPrint") IsNot Nothing Then
                            CheckBoxNoPrintExcNotTested.Checked = CBool(Myregistrykey.GetValue("UKFormsExcNotTestedFromPrint"))
                        End If
                    Catch ex As Exception
                    End Try
                    Try
                        If Myregistrykey.GetValue("EACForms_CheckBoxExcludeRCD") IsNot Nothing Then
                            CheckBoxExcludeRCD.Checked = CBool(Myregistrykey.GetValue("EACForms_CheckBoxExcludeRCD"))
                        End If
                    Catch ex As Exception
                    End Try
                End If
                ' With no main PV DB id stored, the first entry is selected. ComboBoxMainDB must
                ' hold at least one item by then, or setting index 0 throws.
                If _main.ProjectData.EAC_MainPVDBID Is Nothing Then

                    ComboBoxMainDB.SelectedIndex = 0
                End If
                ' Runs while under_init is still True, before the flag is cleared on the next
                ' line.
                SetSubmitType()
                under_init = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Walks the whole control tree depth first, handling children before the control itself. Every
    ''' TextBoxEx, RadioButton and CheckBox below c ends up with one EICR handler, however often it is called.
    ''' </summary>
    Public Sub RegisterControl(c As Control)
        ' Recurses into the children first, so nested panels and group boxes inside the tab page
        ' are covered at any depth.
        For Each child As Control In c.Controls
            RegisterControl(child)
        Next
        ' The branches are exclusive, so a control matching an earlier type test gets only that
        ' branch's handler.
        If TypeOf c Is TextBoxEx Then
            ' RemoveHandler on a handler that is not attached does nothing, so this same pair
            ' works on the first registration as well as on later ones.
            RemoveHandler CType(c, TextBoxEx).TextChanged, AddressOf OnEICR_TextChanged
            AddHandler CType(c, TextBoxEx).TextChanged, AddressOf OnEICR_TextChanged
        ElseIf TypeOf c Is RadioButton Then
            RemoveHandler CType(c, RadioButton).CheckedChanged, AddressOf OnEICR_RadiobuttonCheckedChanged
            AddHandler CType(c, RadioButton).CheckedChanged, AddressOf OnEICR_RadiobuttonCheckedChanged
        ElseIf TypeOf c Is CheckBox Then
            RemoveHandler CType(c, CheckBox).CheckedChanged, AddressOf OnEICR_CheckboxCheckedChanged
            AddHandler CType(c, CheckBox).CheckedChanged, AddressOf OnEICR_CheckboxCheckedChanged
        End If
    End Sub
End Class
