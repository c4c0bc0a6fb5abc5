' Mirrors edits on the certificate form into the project data held by _main. Each change handler
' returns at once while under_init is set. Otherwise it copies the control's text or choice into a
' field of _main.ProjectData, mostly under EACCertificatesData, and calls _main.is_save() to mark
' the project modified. The EICR controls go through three shared handlers that all call SaveEICR,
' which rewrites every EICR field from the controls at once. Button9 runs a StoredDetails dialog
' to save or load client details, and the observations grid writes edits back into the
' EMSObservations object kept in each row.
Imports ElectricalOMCommon

Partial Public Class EAC_Forms
    Inherits System.Windows.Forms.UserControl

    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click

        ' StoredDetails is set up as a save/load dialog. NODE names the entry of DATA that holds a
        ' Hashtable of the current client values under the keys read back after the dialog closes.
        Dim new_name As New StoredDetails
        new_name.NODE = "CLIENT"
        If Electrical2OMeditionFunctions.lang = "_en" Then
            new_name.Text = "Save - Load client"
        Else
            new_name.Text = "Αποθήκευση - Φόρτωση Πελάτη"

        End If
        new_name.DATA.Add(new_name.NODE, New Hashtable)
        new_name.TextBox1.Text = TextBoxClientName.Text

        ' ClientTK is stored and read back but is not among the Filters below, so it cannot be
        ' picked as a search field.
        new_name.DATA(new_name.NODE).Add("ClientFullName", TextBoxClientName.Text)
        new_name.DATA(new_name.NODE).Add("ClientAddress", TextBoxClientAddress.Text)
        new_name.DATA(new_name.NODE).Add("ClientTK", TextBoxClientPC.Text)
        new_name.DATA(new_name.NODE).Add("ClientTEL", TextBoxClientTel.Text)
        new_name.DATA(new_name.NODE).Add("ClientTown", ComboBoxTown.Text)

        ' Filters and ComboBox1.Items are filled in the same order, so combo index i labels
        ' Filters(i). Both branches add the same four keys and differ only in the labels.
        If Electrical2OMeditionFunctions.lang = "_en" Then
            new_name.Filters.Add("ClientFullName")
            new_name.ComboBox1.Items.Add("Fullname")
            new_name.Filters.Add("ClientTEL")
            new_name.ComboBox1.Items.Add("Telephone")
            new_name.Filters.Add("ClientAddress")
            new_name.ComboBox1.Items.Add("Address")
            new_name.Filters.Add("ClientTown")
            new_name.ComboBox1.Items.Add("Town")

        Else
            new_name.Filters.Add("ClientFullName")
            new_name.ComboBox1.Items.Add("Ονοματεπώνυμο")
            new_name.Filters.Add("ClientTEL")
            new_name.ComboBox1.Items.Add("Τηλέφωνο")
            new_name.Filters.Add("ClientAddress")
            new_name.ComboBox1.Items.Add("Διεύθυνση")
            new_name.Filters.Add("ClientTown")
            new_name.ComboBox1.Items.Add("Πόλη")

        End If
        ' Index 0 preselects the first filter, ClientFullName, in either language.
        new_name.ComboBox1.SelectedIndex = 0

        ' A result of 1 is DialogResult.OK. Assigning the Text properties below fires the client
        ' TextChanged handlers, so loaded values also reach EACCertificatesData and mark the
        ' project modified.
        If new_name.ShowDialog() = 1 Then
            TextBoxClientName.Text = new_name.DATA(new_name.NODE).item("ClientFullName")
            TextBoxClientAddress.Text = new_name.DATA(new_name.NODE).item("ClientAddress")
            TextBoxClientPC.Text = new_name.DATA(new_name.NODE).item("ClientTK")
            TextBoxClientTel.Text = new_name.DATA(new_name.NODE).item("ClientTEL")
            ' Any exception from setting the town is swallowed, leaving the previous town text
            ' while the other four fields are already updated.
            Try
                ComboBoxTown.Text = new_name.DATA(new_name.NODE).item("ClientTown")
            Catch ex As Exception

            End Try
        End If

    End Sub

    ''' <summary>
    ''' All the TextChanged handlers follow this pattern. The under_init check stops the form's own
    ''' filling of controls from writing back into the data and flagging the project as changed.
    ''' sender.text is late bound to the sending control.
    ''' </summary>
    Private Sub TextBoxEngName_TextChanged(sender As Object, e As EventArgs) Handles TextBoxEngName.TextChanged
        If under_init Then
            Exit Sub
        End If

        _main.ProjectData.EACCertificatesData.ConsultandFullname = sender.text
        _main.is_save()
    End Sub

    Private Sub TextBoxEngOffice_TextChanged(sender As Object, e As EventArgs) Handles TextBoxEngOffice.TextChanged
        If under_init Then
            Exit Sub
        End If
        _main.ProjectData.EACCertificatesData.ConsultandOrganisation = sender.text
        _main.is_save()
    End Sub

    Private Sub TextBoxEngAddress_TextChanged(sender As Object, e As EventArgs) Handles TextBoxEngAddress.TextChanged
        If under_init Then
            Exit Sub
        End If
        _main.ProjectData.EACCertificatesData.ConsultandAddress = sender.text
        _main.is_save()
    End Sub

    Private Sub TextBoxEngPC_TextChanged(sender As Object, e As EventArgs) Handles TextBoxEngPC.TextChanged
        If under_init Then
            Exit Sub
        End If
        _main.ProjectData.EACCertificatesData.ConsultandTK = sender.text
        _main.is_save()
    End Sub

    Private Sub TextBoxEngTel_TextChanged(sender As Object, e As EventArgs) Handles TextBoxEngTel.TextChanged
        If under_init Then
            Exit Sub
        End If
        _main.ProjectData.EACCertificatesData.ConsultandTEL = sender.text
        _main.is_save()
    End Sub

    Private Sub TextBoxEngEtek_TextChanged(sender As Object, e As EventArgs) Handles TextBoxEngEtek.TextChanged
        If under_init Then
            Exit Sub
        End If

        _main.ProjectData.EACCertificatesData.ConsultandETEK = sender.text
        _main.is_save()
    End Sub

    Private Sub TextBoxEngHMY_TextChanged(sender As Object, e As EventArgs) Handles TextBoxEngHMY.TextChanged
        If under_init Then
            Exit Sub
        End If

        _main.ProjectData.EACCertificatesData.ConsultandHMY = sender.text
        _main.is_save()
    End Sub

    Private Sub TextBoxEngKVA_TextChanged(sender As Object, e As EventArgs) Handles TextBoxEngKVA.TextChanged
        If under_init Then
            Exit Sub
        End If
        _main.ProjectData.EACCertificatesData.ConsultandLimit = sender.text
        _main.is_save()
    End Sub

    ''' <summary>
    ''' Only RadioButton1 and RadioButton2 are listed. Choosing RadioButton3 reaches this handler
    ''' through the CheckedChanged of whichever of the other two is unchecked, and then the third
    ''' branch stores 2. A switch can run the handler twice, and each run reads the current states.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton2.CheckedChanged, RadioButton1.CheckedChanged
        If under_init Then
            Exit Sub
        End If
        If RadioButton1.Checked = True Then
            _main.ProjectData.EACCertificatesData.ProjectType = 0
        ElseIf RadioButton2.Checked = True Then
            _main.ProjectData.EACCertificatesData.ProjectType = 1

        ElseIf RadioButton3.Checked = True Then
            _main.ProjectData.EACCertificatesData.ProjectType = 2
        End If
        _main.is_save()
    End Sub
    Private Sub TextBoxContructorName_TextChanged(sender As Object, e As EventArgs) Handles TextBoxContructorName.TextChanged
        If under_init Then
            Exit Sub
        End If
        _main.ProjectData.EACCertificatesData.CondructorFullname = sender.text
        _main.is_save()
    End Sub

    Private Sub TextBoxContructorOffice_TextChanged(sender As Object, e As EventArgs) Handles TextBoxContructorOffice.TextChanged
        If under_init Then
            Exit Sub
        End If
        _main.ProjectData.EACCertificatesData.CondructorOrganisation = sender.text
        _main.is_save()
    End Sub

    Private Sub TextBoxContructorAddress_TextChanged(sender As Object, e As EventArgs) Handles TextBoxContructorAddress.TextChanged
        If under_init Then
            Exit Sub
        End If
        _main.ProjectData.EACCertificatesData.CondructorAddress = sender.text
        _main.is_save()
    End Sub

    Private Sub TextBoxContructorPC_TextChanged(sender As Object, e As EventArgs) Handles TextBoxContructorPC.TextChanged
        If under_init Then
            Exit Sub
        End If
        _main.ProjectData.EACCertificatesData.CondructorTK = sender.text
        _main.is_save()
    End Sub

    Private Sub TextBoxContructorTel_TextChanged(sender As Object, e As EventArgs) Handles TextBoxContructorTel.TextChanged
        If under_init Then
            Exit Sub
        End If
        _main.ProjectData.EACCertificatesData.CondructorTEL = sender.text
        _main.is_save()
    End Sub

    Private Sub TextBoxContructorHMY_TextChanged(sender As Object, e As EventArgs) Handles TextBoxContructorHMY.TextChanged
        If under_init Then
            Exit Sub
        End If
        _main.ProjectData.EACCertificatesData.CondructorHMY = sender.text
        _main.is_save()
    End Sub

    Private Sub TextBoxContructorKVA_TextChanged(sender As Object, e As EventArgs) Handles TextBoxContructorKVA.TextChanged
        If under_init Then
            Exit Sub
        End If
        _main.ProjectData.EACCertificatesData.CondructorLimit = sender.text
        _main.is_save()
    End Sub


    ''' <summary>
    ''' Stores the SelectedItem object itself rather than its display text.
    ''' </summary>
    Private Sub ComboBoxProjectDistrict_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxProjectDistrict.SelectedIndexChanged
        If under_init Then
            Exit Sub
        End If
        _main.ProjectData.EACCertificatesData.ProjectTeretory = sender.SelectedItem
        _main.is_save()
    End Sub

    Private Sub TextBoxProjectId_TextChanged(sender As Object, e As EventArgs) Handles TextBoxProjectId.TextChanged
        If under_init Then
            Exit Sub
        End If
        _main.ProjectData.EACCertificatesData.ProjectID = sender.text
        _main.is_save()
    End Sub

    Private Sub TextBoxProjectAddress_TextChanged(sender As Object, e As EventArgs) Handles TextBoxProjectAddress.TextChanged
        If under_init Then
            Exit Sub
        End If
        _main.ProjectData.EACCertificatesData.ProjectAddress = sender.text
        _main.is_save()
    End Sub

    Private Sub TextBoxProjectPC_TextChanged(sender As Object, e As EventArgs) Handles TextBoxProjectPC.TextChanged
        If under_init Then
            Exit Sub
        End If
        _main.ProjectData.EACCertificatesData.ProjectTK = sender.text
        _main.is_save()
    End Sub

    ''' <summary>
    ''' This and the next three client handlers also run when Button9 loads a client, because that
    ''' code sets these boxes' Text.
    ''' </summary>
    Private Sub TextBoxClientName_TextChanged(sender As Object, e As EventArgs) Handles TextBoxClientName.TextChanged
        If under_init Then
            Exit Sub
        End If
        _main.ProjectData.EACCertificatesData.CustomerFullaname = sender.text
        _main.is_save()
    End Sub

    Private Sub TextBoxClientAddress_TextChanged(sender As Object, e As EventArgs) Handles TextBoxClientAddress.TextChanged
        If under_init Then
            Exit Sub
        End If
        _main.ProjectData.EACCertificatesData.CustomerAddress = sender.text
        _main.is_save()
    End Sub

    Private Sub TextBoxClientPC_TextChanged(sender As Object, e As EventArgs) Handles TextBoxClientPC.TextChanged
        If under_init Then
            Exit Sub
        End If
        _main.ProjectData.EACCertificatesData.CustomerTK = sender.text
        _main.is_save()
    End Sub

    Private Sub TextBoxClientTel_TextChanged(sender As Object, e As EventArgs) Handles TextBoxClientTel.TextChanged
        If under_init Then
            Exit Sub
        End If
        _main.ProjectData.EACCertificatesData.CustomerTEL = sender.text
        _main.is_save()
    End Sub

    ''' <summary>
    ''' Setting these two boxes fires their TextChanged handlers, which store the designer and
    ''' office in ConsultandFullname and ConsultandOrganisation. Button2_Click itself has no
    ''' under_init check.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        TextBoxEngName.Text = _main.ProjectData.ProjectInfo.OfficeDesigner
        TextBoxEngOffice.Text = _main.ProjectData.ProjectInfo.FirmOffice
        _main.is_save()
    End Sub

    ''' <summary>
    ''' Marks the project modified by setting isSave directly, then reruns the project calculations
    ''' through updatecalcs(False). The wait cursor is shown while that call runs.
    ''' </summary>
    Private Sub CheckBox16Th_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox16Th.CheckedChanged
        If under_init Then
            Exit Sub
        End If
        _main.isSave = "*"
        _main.ProjectData.EAC_16edition_Check = CheckBox16Th.Checked
        _main.Cursor = Cursors.WaitCursor
        _main.updatecalcs(False)
        _main.Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' Handles both buttons. RadioButton4 checked gives EAC_Contractor_NoChanges = False, and any
    ''' other state gives True. Only the isSave flag is set here, without calling is_save.
    ''' </summary>
    Private Sub RadioButton4_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton5.CheckedChanged, RadioButton4.CheckedChanged
        If under_init Then
            Exit Sub
        End If
        _main.isSave = "*"
        If RadioButton4.Checked = True Then
            _main.ProjectData.EAC_Contractor_NoChanges = False
        Else
            _main.ProjectData.EAC_Contractor_NoChanges = True
        End If
    End Sub

    Private Sub ComboBoxTown_TextChanged(sender As Object, e As EventArgs) Handles ComboBoxTown.TextChanged
        If under_init Then
            Exit Sub
        End If
        _main.ProjectData.EACCertificatesData.ClientTown = sender.Text
        _main.is_save()
    End Sub

    ''' <summary>
    ''' The three OnEICR handlers have no Handles clause, so they run only for controls attached to
    ''' them at run time. Each saves the whole EICR section through SaveEICR instead of the single
    ''' changed field.
    ''' </summary>
    Public Sub OnEICR_CheckboxCheckedChanged(sender As Object, e As EventArgs)
        If under_init Then
            Exit Sub
        End If
        SaveEICR()
        _main.is_save()
    End Sub

    Public Sub OnEICR_RadiobuttonCheckedChanged(sender As Object, e As EventArgs)
        If under_init Then
            Exit Sub
        End If
        SaveEICR()
        _main.is_save()
    End Sub

    Public Sub OnEICR_TextChanged(sender As Object, e As EventArgs)
        If under_init Then
            Exit Sub
        End If
        SaveEICR()
        _main.is_save()
    End Sub

    ''' <summary>
    ''' Copies every EICR control into ProjectData on each call, so the order of edits does not
    ''' matter and the data always matches the form as a whole. It has no under_init check of its
    ''' own, so callers must guard it.
    ''' </summary>
    Public Sub SaveEICR()
        _main.ProjectData.EAC_EICR_Z_Check = CheckBoxEICR_Z.Checked
        _main.ProjectData.EAC_EICR_Z_txt = TextBoxEICR_Z.Text
        ' RadioButtonEICR_Sut checked gives 0. Any other state, including no button checked, gives
        ' 1.
        If RadioButtonEICR_Sut.Checked = True Then
            _main.ProjectData.EAC_EICR_Z_Sat = 0
        Else
            _main.ProjectData.EAC_EICR_Z_Sat = 1

        End If
        _main.ProjectData.EAC_EICR_UseObservations = CheckBoxEICR_Observations.Checked
        _main.ProjectData.EAC_EICR_B_Skopos = TextBoxEICR_Skopos.Text
        _main.ProjectData.EAC_EICR_D1 = TextBoxEICR_D1.Text
        _main.ProjectData.EAC_EICR_D2 = TextBoxEICR_D2.Text

        _main.ProjectData.EAC_EICR_G_Owner = TextBoxEICR_G_Owner.Text
        _main.ProjectData.EAC_EICR_G_Address = TextBoxEICR_G_Address.Text
        _main.ProjectData.EAC_EICR_G_date_before = TextBoxEICR_G_date_before.Text
        _main.ProjectData.EAC_EICR_G_any_hystory = TextBoxEICR_G_any_hystory.Text
        _main.ProjectData.EAC_EICR_G_Hystory_from = TextBoxEx_G_Hystory_from.Text
        ' Premises type is 0 domestic, 1 commercial or 2 industrial. It falls back to 3 whenever
        ' none of those three is checked, and TextBoxEx_G_OtherDescription then supplies the
        ' description.
        If RadioButton_G_Domestic.Checked = True Then
            _main.ProjectData.EAC_EICR_G_PremisesType = 0
        ElseIf RadioButton_G_Commercial.Checked = True Then
            _main.ProjectData.EAC_EICR_G_PremisesType = 1
        ElseIf RadioButton_G_Industrial.Checked = True Then
            _main.ProjectData.EAC_EICR_G_PremisesType = 2
        Else
            _main.ProjectData.EAC_EICR_G_PremisesType = 3
        End If

        _main.ProjectData.EAC_EICR_G_PremisesOther = TextBoxEx_G_OtherDescription.Text
        _main.ProjectData.EAC_EICR_G_Age = TextBoxEx_G_Age.Text
        _main.ProjectData.EAC_EICR_G_AlternationsYears = TextBoxEx_G_AlternationsYears.Text
        _main.ProjectData.EAC_EICR_G_Alternations = CheckBox_G_Alternations.Checked


    End Sub

    ''' <summary>
    ''' RowIndex -1 is the header row and is skipped. Column 0 holds the EMSObservations object
    ''' itself, so an edit in column 2, 3 or any later column copies both cells 2 and 3 into that
    ''' object in place. For example, editing column 3 of row 4 updates Comment and Code of the
    ''' object in row 4, cell 0.
    ''' </summary>
    Private Sub DataGridViewObservations_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridViewObservations.CellValueChanged
        If under_init Then Exit Sub
        If e.RowIndex >= 0 Then
            If e.ColumnIndex > 1 Then
                Dim line As EMSObservations = DataGridViewObservations.Rows(e.RowIndex).Cells(0).Value
                line.Comment = DataGridViewObservations.Rows(e.RowIndex).Cells(2).Value
                line.Code = DataGridViewObservations.Rows(e.RowIndex).Cells(3).Value
                _main.is_save()
            End If
        End If
    End Sub

    Private Sub ToolStripButtonEICR_Click(sender As Object, e As EventArgs) Handles ToolStripButtonEICR.Click
        ' EndEdit commits a cell still being edited, which raises CellValueChanged, so the row
        ' objects hold the typed text before VELROTEC17 runs.
        DataGridViewObservations.EndEdit()
        _main.VELROTEC17(True)
    End Sub

    ''' <summary>
    ''' Copies the client name and telephone into TextBox707_Idioktitis and TextBox707_tel, then
    ''' marks the project modified.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        TextBox707_Idioktitis.Text = TextBoxClientName.Text
        TextBox707_tel.Text = TextBoxClientTel.Text
        _main.is_save()
    End Sub
End Class
