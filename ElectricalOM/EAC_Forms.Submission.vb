' Builds and previews the installation-check submission paperwork, and keeps the submission part
' of the form in step with the project data. ToolStripButton707_Click validates the application
' number and fills typed dataset rows from the checkboxes and text boxes. It exports two or three
' reports to temporary PDFs, merges them and shows the result in a modal viewer. The house / PV /
' PV net-metering radio buttons decide which checklist tab SetSubmitType shows and which report
' and checkbox set the export uses. The change handlers copy control values into _main.ProjectData
' and call _main.is_save, returning early while under_init is set so that loading values into the
' controls does not write them back.
#Region "Imports"

Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.XtraTreeList
Imports ElectricalOMCommon
Imports JalnoRix
Imports GARVAVIKConnectionCore
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Schema
Imports MiviTro.Geometry
Imports MiviTro.Professional.CADDatabase
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Serialize


#End Region

Partial Public Class EAC_Forms
    Inherits UserControl

#Region "Χορήγηση ΠΣΣ"

    Private Sub ToolStripButton707_Click(sender As Object, e As EventArgs) Handles ToolStripButton707.Click
        ' The prefix check runs only when the retest box is clear; in retest mode any text is
        ' accepted, matching the different hint that SetSubmitTypeText shows for that case.
        If Not CheckBoxReTest.Checked Then
            ' House and PV accept numbers starting 400, 498 or 450. Every other case accepts 499
            ' or 450, and that includes no type being selected at all. For example "4501234"
            ' passes either way, while "4991234" fails when house or PV is chosen.
            If RadioButton_707_house.Checked OrElse RadioButton_707_pv.Checked Then
                If Not TextBoxProjectId.Text.StartsWith("400") AndAlso Not TextBoxProjectId.Text.StartsWith("498") AndAlso Not TextBoxProjectId.Text.StartsWith("450") Then
                    MessageBox.Show("Ο αρ. αίτησης πρέπει να αρχίζει με 450 ή 400, 498", "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' On a bad number the tab holding the number box is brought forward and
                    ' focused, and the method leaves before the wait cursor is set, so there is
                    ' nothing to restore.
                    TabControl3.SelectedTab = TabPage10
                    TextBoxProjectId.Focus()
                    Exit Sub
                End If
            Else
                If Not TextBoxProjectId.Text.StartsWith("499") AndAlso Not TextBoxProjectId.Text.StartsWith("450") Then
                    MessageBox.Show("Ο αρ. αίτησης πρέπει να αρχίζει με 499 ή 450", "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    TabControl3.SelectedTab = TabPage10
                    TextBoxProjectId.Focus()
                    Exit Sub
                End If
            End If
        End If


        ' From here on every exit must put the cursor back: the no-type branch does it before its
        ' message, and the normal path does it just before the viewer opens.
        Me.Cursor = Cursors.WaitCursor

        ' Declared as Object so any of the three checklist report classes can be assigned. The
        ' later DataSource and ExportToPdf calls are therefore late-bound, which Visual Basic
        ' allows only with Option Strict Off.
        Dim submit_form707 As Object
        Dim ds As New EAC_707_DataSet

        ' One checklist row serves all three report types. House fills Check1 to Check7, PV fills
        ' Check1 to Check14 and net metering fills Check1 to Check13; columns beyond the chosen
        ' set are never assigned.
        Dim dr As EAC_707_DataSet.ChecksRow = ds.Checks.NewChecksRow

        If RadioButton_707_house.Checked Then
            submit_form707 = New EAC_Submit

            ' Each checkbox state passes through BoolToTickOrXSymbol before it is stored, so the
            ' row holds that helper's result rather than a Boolean.
            dr.Check1 = BoolToTickOrXSymbol(CheckBoxSubmit1.Checked)
            dr.Check2 = BoolToTickOrXSymbol(CheckBoxSubmit2.Checked)
            dr.Check3 = BoolToTickOrXSymbol(CheckBoxSubmit3.Checked)
            dr.Check4 = BoolToTickOrXSymbol(CheckBoxSubmit4.Checked)
            dr.Check5 = BoolToTickOrXSymbol(CheckBoxSubmit5.Checked)
            dr.Check6 = BoolToTickOrXSymbol(CheckBoxSubmit6.Checked)
            dr.Check7 = BoolToTickOrXSymbol(CheckBoxSubmit7.Checked)


        ElseIf RadioButton_707_pv.Checked Then
            submit_form707 = New EAC_Submit_PV

            dr.Check1 = BoolToTickOrXSymbol(CheckBoxPV1.Checked)
            dr.Check2 = BoolToTickOrXSymbol(CheckBoxPV2.Checked)
            dr.Check3 = BoolToTickOrXSymbol(CheckBoxPV3.Checked)
            dr.Check4 = BoolToTickOrXSymbol(CheckBoxPV4.Checked)
            dr.Check5 = BoolToTickOrXSymbol(CheckBoxPV5.Checked)
            dr.Check6 = BoolToTickOrXSymbol(CheckBoxPV6.Checked)
            dr.Check7 = BoolToTickOrXSymbol(CheckBoxPV7.Checked)
            dr.Check8 = BoolToTickOrXSymbol(CheckBoxPV8.Checked)
            dr.Check9 = BoolToTickOrXSymbol(CheckBoxPV9.Checked)
            dr.Check10 = BoolToTickOrXSymbol(CheckBoxPV10.Checked)
            dr.Check11 = BoolToTickOrXSymbol(CheckBoxPV11.Checked)
            dr.Check12 = BoolToTickOrXSymbol(CheckBoxPV12.Checked)
            dr.Check13 = BoolToTickOrXSymbol(CheckBoxPV13.Checked)
            dr.Check14 = BoolToTickOrXSymbol(CheckBoxPV14.Checked)
        ElseIf RadioButton_707_pv_netmetering.Checked Then
            submit_form707 = New EAC_Submit_PVNetMetering


            dr.Check1 = BoolToTickOrXSymbol(CheckBoxPV_N1.Checked)
            dr.Check2 = BoolToTickOrXSymbol(CheckBoxPV_N2.Checked)
            dr.Check3 = BoolToTickOrXSymbol(CheckBoxPV_N3.Checked)
            dr.Check4 = BoolToTickOrXSymbol(CheckBoxPV_N4.Checked)
            dr.Check5 = BoolToTickOrXSymbol(CheckBoxPV_N5.Checked)
            dr.Check6 = BoolToTickOrXSymbol(CheckBoxPV_N6.Checked)
            dr.Check7 = BoolToTickOrXSymbol(CheckBoxPV_N7.Checked)
            dr.Check8 = BoolToTickOrXSymbol(CheckBoxPV_N8.Checked)
            dr.Check9 = BoolToTickOrXSymbol(CheckBoxPV_N9.Checked)
            dr.Check10 = BoolToTickOrXSymbol(CheckBoxPV_N10.Checked)
            dr.Check11 = BoolToTickOrXSymbol(CheckBoxPV_N11.Checked)
            dr.Check12 = BoolToTickOrXSymbol(CheckBoxPV_N12.Checked)
            dr.Check13 = BoolToTickOrXSymbol(CheckBoxPV_N13.Checked)
        Else
            Me.Cursor = Cursors.Default
            MessageBox.Show("Επιλέξτε τύπο ελέγχου", "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' The electrician name and the application number are printed on the checklist as well as
        ' on the cover pages built below.
        dr.Hlektrologos = TextBoxContructorName.Text

        dr.ar_etisis = TextBoxProjectId.Text

        ' The row must be added to the table before the dataset is bound, otherwise the report has
        ' no row to print.
        ds.Checks.AddChecksRow(dr)

        submit_form707.DataSource = ds

        ' Each temporary path is the temp directory plus a fresh GUID with no extension, so the
        ' separate exports cannot overwrite one another before they are merged.
        Dim reportfile As String = TempDirectory() & Functions.getGUID()

        submit_form707.ExportToPdf(reportfile)

        'Καλύμματα 
        Dim ds707 As New EAC_707_DataSet
        ' The cover-page reports use their own dataset. All later fields go into this single Data
        ' row, which both EAC_707 and EAC_709 are bound to.
        Dim dr707 As EAC_707_DataSet.DataRow = ds707.Data.NewRow

        ' Exactly one type mark is set here. PV and net metering share the PV mark; the earlier
        ' branch has already left the method if no type was chosen.
        If RadioButton_707_house.Checked Then
            dr707.Check_house = TickSymbol() '--> V
        ElseIf RadioButton_707_pv.Checked OrElse RadioButton_707_pv_netmetering.Checked Then
            dr707.Check_pv = TickSymbol() '--> V
        End If

        ' If "no overtime" is chosen only Check_No_ is set. "Yes" sets Check_Yes plus exactly one
        ' of the weekend marks. If neither overtime radio is checked, no overtime field is set at
        ' all.
        If RadioButton_707_no_overtime.Checked Then
            dr707.Check_No_ = TickSymbol()  'ΕΙΝΑΙ ΕΚΤΟΣ ΩΡΑΡΙΟΥ
        ElseIf RadioButton_707_yes_overtime.Checked Then
            dr707.Check_Yes = TickSymbol()
            If RadioButton_707_overtime_weekend.Checked Then
                dr707.Check_weekend = TickSymbol()
            Else
                dr707.Check_no_weekend = TickSymbol()
            End If
        End If

        dr707.Idioktitis = TextBox707_Idioktitis.Text   'ΙΔΙΟΚΤΗΤΗΣ
        dr707.Tel = TextBox707_tel.Text                 'ΤΗΛΕΦΩΝΟ

        dr707.Meletitis = TextBoxEngName.Text  'ΜΕΛΕΤΗΤΗΣ
        ' Address and postal code are joined with a single space, so an empty postal code leaves a
        ' trailing space.
        dr707.Address = TextBoxProjectAddress.Text & " " & TextBoxProjectPC.Text
        dr707.Hlektrologos = TextBoxContructorName.Text  'ΗΛΕΚΤΡΟΛΟΓΟΣ

        dr707.Email = TextBox707_email.Text
        dr707.Notes = TextBox707_notes.Text
        dr707.id_num = TextBoxContrID.Text
        dr707.pv_id_num = TextBoxPVno.Text


        ' The signature line copies a name already stored in this row, so Meletitis and
        ' Hlektrologos must be assigned before this step or the signature would come out empty.
        If RadioButton_707_sign_meletitis.Checked Then
            dr707.meletitis_or_hlektrologos = dr707.Meletitis
        Else
            dr707.meletitis_or_hlektrologos = dr707.Hlektrologos
        End If


        ' The document number printed on the cover pages is the same application number that was
        ' validated at the top.
        dr707.doc_num = TextBoxProjectId.Text


        ds707.Data.AddDataRow(dr707)


        '------------------------------------------------------------------------
        Dim rp707 As New EAC_707
        ' EAC_707 is produced for every type and is bound to the same cover dataset.
        rp707.DataSource = ds707

        Dim reportfile3 As String = TempDirectory() & Functions.getGUID()
        rp707.ExportToPdf(reportfile3)
        '------------------------------------------------------------------------

        Dim pdf_list As New List(Of String)({reportfile, reportfile3})

        ' Only PV and net-metering submissions get the extra EAC_709 report, and it reads the same
        ' Data row as EAC_707.
        If Not RadioButton_707_house.Checked Then
            Dim rp709 As New EAC_709
            rp709.DataSource = ds707

            Dim reportfile4 As String = TempDirectory() & Functions.getGUID()
            rp709.ExportToPdf(reportfile4)
            '------------------------------------------------------------------------

            pdf_list.Add(reportfile4)
        End If



        Dim frmReportviewer2 As New ReportViewerPdf

        ' The viewer's print permission and the flag passed to the merge both come from the main
        ' form's Reportview1 setting, so the merged file and the viewer agree on whether printing
        ' is allowed.
        frmReportviewer2._allowprint = _main.Reportview1.allowprint
        ' CreateMergedPDF receives a fresh GUID path and the ordered list, and its return value is
        ' used as the file the viewer opens.
        frmReportviewer2.reportFile = pdfFunctions.CreateMergedPDF(ElectricalOMCommon.Functions.TempDirectory() & Functions.getGUID(), pdf_list, ElectricalOM.main.Reportview1.allowprint)


        Me.Cursor = Cursors.Default

        ' The viewer runs modally, so it is disposed only after the user closes it.
        frmReportviewer2.ShowDialog(Me)
        frmReportviewer2.Dispose()
    End Sub

    ''' <summary>
    ''' Ticks all seven house checklist boxes. Each box whose state actually changes fires its own
    ''' handler, which stores the value and saves; the final is_save covers the case where nothing
    ''' changed.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        CheckBoxSubmit1.Checked = True
        CheckBoxSubmit2.Checked = True
        CheckBoxSubmit3.Checked = True
        CheckBoxSubmit4.Checked = True
        CheckBoxSubmit5.Checked = True
        CheckBoxSubmit6.Checked = True
        CheckBoxSubmit7.Checked = True

        _main.is_save()
    End Sub

    ''' <summary>
    ''' In retest mode the hint is always the meter-or-application text. Otherwise it shows the
    ''' prefixes that ToolStripButton707_Click enforces, and with no type selected the label keeps
    ''' its previous text.
    ''' </summary>
    Public Sub SetSubmitTypeText()
        If CheckBoxReTest.Checked Then
            LabelIDPrefix.Text = "* Αρ. μετρητή ή αίτησης"
        Else
            If RadioButton_707_house.Checked OrElse RadioButton_707_pv.Checked Then
                LabelIDPrefix.Text = "* Πρέπει να αρχίζει με 450 ή 400, 498"
            ElseIf RadioButton_707_pv_netmetering.Checked Then
                LabelIDPrefix.Text = "* Πρέπει να αρχίζει με 499 ή 450"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps exactly one of the three checklist tabs in TabControlSubmition, the one matching the
    ''' selected type. The Contains checks make repeated calls harmless, and removed pages remain as
    ''' objects so they can be added again, always at the end of the tab list. If no type is checked
    ''' the tabs are left as they are.
    ''' </summary>
    Public Sub SetSubmitType()

        SetSubmitTypeText()

        If RadioButton_707_house.Checked Then
            If TabControlSubmition.TabPages.Contains(TabPageSubmitPV) Then
                TabControlSubmition.TabPages.Remove(TabPageSubmitPV)
            End If
            If TabControlSubmition.TabPages.Contains(TabPageSubmitPV_netmetring) Then
                TabControlSubmition.TabPages.Remove(TabPageSubmitPV_netmetring)
            End If

            If Not TabControlSubmition.TabPages.Contains(TabPageSubmitBuilding) Then
                TabControlSubmition.TabPages.Add(TabPageSubmitBuilding)
            End If
        End If

        If RadioButton_707_pv.Checked Then
            If TabControlSubmition.TabPages.Contains(TabPageSubmitBuilding) Then
                TabControlSubmition.TabPages.Remove(TabPageSubmitBuilding)
            End If
            If TabControlSubmition.TabPages.Contains(TabPageSubmitPV_netmetring) Then
                TabControlSubmition.TabPages.Remove(TabPageSubmitPV_netmetring)
            End If
            If Not TabControlSubmition.TabPages.Contains(TabPageSubmitPV) Then
                TabControlSubmition.TabPages.Add(TabPageSubmitPV)
            End If
        End If

        If RadioButton_707_pv_netmetering.Checked Then
            If TabControlSubmition.TabPages.Contains(TabPageSubmitBuilding) Then
                TabControlSubmition.TabPages.Remove(TabPageSubmitBuilding)
            End If
            If TabControlSubmition.TabPages.Contains(TabPageSubmitPV) Then
                TabControlSubmition.TabPages.Remove(TabPageSubmitPV)
            End If
            If Not TabControlSubmition.TabPages.Contains(TabPageSubmitPV_netmetring) Then
                TabControlSubmition.TabPages.Add(TabPageSubmitPV_netmetring)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shared by all three type radios. It can run once for each radio whose state changes, but it
    ''' reads the current control states every time, so the last call leaves the right tabs and
    ''' flags. House is stored as both flags being false.
    ''' </summary>
    Private Sub RadioButton_707_house_CheckedChanged(sender As Object, e As EventArgs) Handles _
    RadioButton_707_house.CheckedChanged, RadioButton_707_pv.CheckedChanged, RadioButton_707_pv_netmetering.CheckedChanged
        If under_init Then Exit Sub

        SetSubmitType()

        _main.ProjectData.EAC_Sumbit_IsPV = RadioButton_707_pv.Checked
        _main.ProjectData.EAC_Sumbit_IsPV_Net = RadioButton_707_pv_netmetering.Checked
        _main.is_save()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        CheckBoxPV1.Checked = True
        CheckBoxPV2.Checked = True
        CheckBoxPV3.Checked = True
        CheckBoxPV4.Checked = True
        CheckBoxPV5.Checked = True
        CheckBoxPV6.Checked = True
        CheckBoxPV7.Checked = True
        CheckBoxPV8.Checked = True
        CheckBoxPV9.Checked = True
        CheckBoxPV10.Checked = True
        CheckBoxPV11.Checked = True
        CheckBoxPV12.Checked = True
        CheckBoxPV13.Checked = True
        CheckBoxPV14.Checked = True
        _main.is_save()
    End Sub

    ''' <summary>
    ''' Enabling GroupBox5 comes before the under_init check, so the weekend options follow the
    ''' overtime choice even while values are being loaded.
    ''' </summary>
    Private Sub RadioButton_707_yes_overtime_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton_707_no_overtime.CheckedChanged, RadioButton_707_yes_overtime.CheckedChanged
        GroupBox5.Enabled = RadioButton_707_yes_overtime.Checked

        If under_init Then Exit Sub

        _main.ProjectData.EAC_Sumbit_IsOvertime = RadioButton_707_yes_overtime.Checked
        _main.is_save()
    End Sub

    Private Sub TextBox707_Idioktitis_TextChanged(sender As Object, e As EventArgs) Handles TextBox707_Idioktitis.TextChanged
        If under_init Then Exit Sub

        ' sender is typed Object, so .Text is resolved at run time. The same pattern is used by
        ' every text and checkbox handler below.
        _main.ProjectData.EAC_Sumbit_Client = sender.Text
        _main.is_save()
    End Sub

    Private Sub TextBox707_tel_TextChanged(sender As Object, e As EventArgs) Handles TextBox707_tel.TextChanged
        If under_init Then Exit Sub

        _main.ProjectData.EAC_Sumbit_Tel = sender.Text
        _main.is_save()
    End Sub

    Private Sub TextBox707_email_TextChanged(sender As Object, e As EventArgs) Handles TextBox707_email.TextChanged
        If under_init Then Exit Sub

        _main.ProjectData.EAC_Sumbit_Email = sender.Text
        _main.is_save()
    End Sub

    Private Sub TextBox707_notes_TextChanged(sender As Object, e As EventArgs) Handles TextBox707_notes.TextChanged
        If under_init Then Exit Sub

        _main.ProjectData.EAC_Sumbit_Note = sender.Text
        _main.is_save()
    End Sub

    ''' <summary>
    ''' Only whether the electrician signs is stored; the consultant signing is represented by
    ''' False.
    ''' </summary>
    Private Sub RadioButton_707_sign_meletitis_CheckedChanged(sender As Object, e As EventArgs) Handles _
    RadioButton_707_sign_meletitis.CheckedChanged, RadioButton_707_sign_hlektrologos.CheckedChanged
        If under_init Then Exit Sub

        _main.ProjectData.EAC_Sumbit_ISignElectrician = RadioButton_707_sign_hlektrologos.Checked
        _main.is_save()

    End Sub

    ''' <summary>
    ''' Stores only the weekend flag. The export reads the weekend radio solely when the "yes
    ''' overtime" radio is checked.
    ''' </summary>
    Private Sub RadioButton_707_overtime_no_weekend_CheckedChanged(sender As Object, e As EventArgs) Handles _
    RadioButton_707_overtime_no_weekend.CheckedChanged, RadioButton_707_overtime_weekend.CheckedChanged
        If under_init Then Exit Sub

        _main.ProjectData.EAC_Sumbit_IsOvertimeWeekend = RadioButton_707_overtime_weekend.Checked

        _main.is_save()
    End Sub

    ''' <summary>
    ''' The seven house checklist boxes map to EAC_Sumbit_C1 to C7, one handler each, all following
    ''' the same guarded store-and-save pattern.
    ''' </summary>
    Private Sub CheckBoxSubmit1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxSubmit1.CheckedChanged
        If under_init Then Exit Sub

        _main.ProjectData.EAC_Sumbit_C1 = sender.Checked
        _main.is_save()
    End Sub

    Private Sub CheckBoxSubmit2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxSubmit2.CheckedChanged
        If under_init Then Exit Sub

        _main.ProjectData.EAC_Sumbit_C2 = sender.Checked
        _main.is_save()
    End Sub

    Private Sub CheckBoxSubmit3_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxSubmit3.CheckedChanged
        If under_init Then Exit Sub

        _main.ProjectData.EAC_Sumbit_C3 = sender.Checked
        _main.is_save()
    End Sub

    Private Sub CheckBoxSubmit4_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxSubmit4.CheckedChanged
        If under_init Then Exit Sub

        _main.ProjectData.EAC_Sumbit_C4 = sender.Checked
        _main.is_save()
    End Sub

    Private Sub CheckBoxSubmit5_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxSubmit5.CheckedChanged
        If under_init Then Exit Sub

        _main.ProjectData.EAC_Sumbit_C5 = sender.Checked
        _main.is_save()
    End Sub

    Private Sub CheckBoxSubmit6_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxSubmit6.CheckedChanged
        If under_init Then Exit Sub

        _main.ProjectData.EAC_Sumbit_C6 = sender.Checked
        _main.is_save()
    End Sub

    Private Sub CheckBoxSubmit7_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxSubmit7.CheckedChanged
        If under_init Then Exit Sub

        _main.ProjectData.EAC_Sumbit_C7 = sender.Checked
        _main.is_save()
    End Sub

    ''' <summary>
    ''' The fourteen PV checklist boxes map to EAC_Sumbit_CP1 to CP14 in the same way.
    ''' </summary>
    Private Sub CheckBoxPV1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxPV1.CheckedChanged
        If under_init Then Exit Sub

        _main.ProjectData.EAC_Sumbit_CP1 = sender.Checked
        _main.is_save()
    End Sub

    Private Sub CheckBoxPV2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxPV2.CheckedChanged
        If under_init Then Exit Sub

        _main.ProjectData.EAC_Sumbit_CP2 = sender.Checked
        _main.is_save()
    End Sub

    Private Sub CheckBoxPV3_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxPV3.CheckedChanged
        If under_init Then Exit Sub

        _main.ProjectData.EAC_Sumbit_CP3 = sender.Checked
        _main.is_save()
    End Sub

    Private Sub CheckBoxPV4_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxPV4.CheckedChanged
        If under_init Then Exit Sub

        _main.ProjectData.EAC_Sumbit_CP4 = sender.Checked
        _main.is_save()
    End Sub

    Private Sub CheckBoxPV5_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxPV5.CheckedChanged
        If under_init Then Exit Sub

        _main.ProjectData.EAC_Sumbit_CP5 = sender.Checked
        _main.is_save()
    End Sub

    Private Sub CheckBoxPV6_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxPV6.CheckedChanged
        If under_init Then Exit Sub

        _main.ProjectData.EAC_Sumbit_CP6 = sender.Checked
        _main.is_save()
    End Sub

    Private Sub CheckBoxPV7_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxPV7.CheckedChanged
        If under_init Then Exit Sub

        _main.ProjectData.EAC_Sumbit_CP7 = sender.Checked
        _main.is_save()
    End Sub

    Private Sub CheckBoxPV8_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxPV8.CheckedChanged
        If under_init Then Exit Sub

        _main.ProjectData.EAC_Sumbit_CP8 = sender.Checked
        _main.is_save()
    End Sub

    Private Sub CheckBoxPV9_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxPV9.CheckedChanged
        If under_init Then Exit Sub

        _main.ProjectData.EAC_Sumbit_CP9 = sender.Checked
        _main.is_save()
    End Sub

    Private Sub CheckBoxPV10_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxPV10.CheckedChanged
        If under_init Then Exit Sub

        _main.ProjectData.EAC_Sumbit_CP10 = sender.Checked
        _main.is_save()
    End Sub

    Private Sub CheckBoxPV11_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxPV11.CheckedChanged
        If under_init Then Exit Sub

        _main.ProjectData.EAC_Sumbit_CP11 = sender.Checked
        _main.is_save()
    End Sub

    Private Sub CheckBoxPV12_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxPV12.CheckedChanged
        If under_init Then Exit Sub

        _main.ProjectData.EAC_Sumbit_CP12 = sender.Checked
        _main.is_save()
    End Sub

    Private Sub CheckBoxPV13_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxPV13.CheckedChanged
        If under_init Then Exit Sub

        _main.ProjectData.EAC_Sumbit_CP13 = sender.Checked
        _main.is_save()
    End Sub

    Private Sub CheckBoxPV14_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxPV14.CheckedChanged
        If under_init Then Exit Sub

        _main.ProjectData.EAC_Sumbit_CP14 = sender.Checked
        _main.is_save()
    End Sub

    ''' <summary>
    ''' The hint label is refreshed before the flag is saved. The tabs are not touched, because
    ''' retest mode changes only the number validation, not the checklist type.
    ''' </summary>
    Private Sub CheckBoxReTest_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxReTest.CheckedChanged
        If under_init Then Exit Sub
        SetSubmitTypeText()
        _main.ProjectData.EAC_Sumbit_Retest = sender.Checked
        _main.is_save()
    End Sub

    ''' <summary>
    ''' This handler and the four after it write into EACCertificatesData rather than the EAC_Sumbit
    ''' fields. TextBoxContrID and TextBoxPVno are also read directly at export time for id_num and
    ''' pv_id_num.
    ''' </summary>
    Private Sub TextBoxEx1_TextChanged(sender As Object, e As EventArgs) Handles TextBoxConsultantEmail.TextChanged
        If under_init Then Exit Sub

        _main.ProjectData.EACCertificatesData.ConsultandEmail = sender.text
        _main.is_save()
    End Sub

    Private Sub TextBoxEx2_TextChanged(sender As Object, e As EventArgs) Handles TextBoxCondructorEmail.TextChanged
        If under_init Then Exit Sub

        _main.ProjectData.EACCertificatesData.CondructorEmail = sender.text
        _main.is_save()
    End Sub

    Private Sub TextBoxEngID_TextChanged(sender As Object, e As EventArgs) Handles TextBoxEngID.TextChanged
        If under_init Then Exit Sub

        _main.ProjectData.EACCertificatesData.ConsultandID = sender.text
        _main.is_save()
    End Sub

    Private Sub TextBoxContrID_TextChanged(sender As Object, e As EventArgs) Handles TextBoxContrID.TextChanged
        If under_init Then Exit Sub

        _main.ProjectData.EACCertificatesData.CondructorID = sender.text
        _main.is_save()
    End Sub

    Private Sub TextBoxPVno_TextChanged(sender As Object, e As EventArgs) Handles TextBoxPVno.TextChanged
        If under_init Then Exit Sub

        _main.ProjectData.EACCertificatesData.CondructorPVID = sender.text
        _main.is_save()
    End Sub

    ''' <summary>
    ''' Ticks all thirteen net-metering boxes, then saves once.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        CheckBoxPV_N1.Checked = True
        CheckBoxPV_N2.Checked = True
        CheckBoxPV_N3.Checked = True
        CheckBoxPV_N4.Checked = True
        CheckBoxPV_N5.Checked = True
        CheckBoxPV_N6.Checked = True
        CheckBoxPV_N7.Checked = True
        CheckBoxPV_N8.Checked = True
        CheckBoxPV_N9.Checked = True
        CheckBoxPV_N10.Checked = True
        CheckBoxPV_N11.Checked = True
        CheckBoxPV_N12.Checked = True
        CheckBoxPV_N13.Checked = True

        _main.is_save()
    End Sub

#End Region


End Class
