' Lets the user pick Excel workbooks for the report sections and keeps those paths, plus a
' keep-sheets flag, in the registry key returned by ValitadeRegistry. On load, stored values fill
' the text boxes. OK writes every field back and closes with DialogResult.OK, while Cancel closes
' without writing. One shared handler routes browsed file names to the matching text box by the
' identity of the clicked button. Another copies a bundled template from WORKING_PATH into a
' user-chosen folder and opens the copy, and the small clear handlers each empty one text box.
Imports ElectricalOMCommon

Public Class ReportFromExcelOptions

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click

        ' All ten paths are written unconditionally, so a text box emptied with a clear button
        ' replaces the stored path with an empty string rather than removing the value.
        Dim key As Microsoft.Win32.RegistryKey = ElectricalOMCommon.Functions.ValitadeRegistry()
        key.SetValue("excel_swb", TextBoxSWB.Text)
        key.SetValue("excel_db", TextBoxDB.Text)
        key.SetValue("excel_split", TextBoxSPLIT.Text)
        key.SetValue("excel_cover", TextBoxCover.Text)
        key.SetValue("excel_eqt", TextBoxEqt.Text)
        key.SetValue("excel_fld", TextBoxLoadDensities.Text)
        key.SetValue("excel_admd", TextBoxADMD.Text)
        key.SetValue("excel_ldd", TextBoxLDD.Text)
        key.SetValue("excel_cbl", TextBoxCableSchedules.Text)
        key.SetValue("excel_dbcbl", TextBoxDistCircuitsSchedules.Text)

        ' RegistryKey.SetValue stores a Boolean through its string form, so the value is saved as
        ' "True" or "False" and is converted back when the form loads.
        key.SetValue("excel_keep_sheets", CheckBoxKeepSheets.Checked)

        ' Setting DialogResult before Close lets the code that showed this form modally tell a
        ' confirmed save apart from a cancel.
        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Nothing is written here, so any edits made in the text boxes since loading are discarded.
    ''' </summary>
    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub ReportFromExcelOptions_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim key As Microsoft.Win32.RegistryKey = ElectricalOMCommon.Functions.ValitadeRegistry()
        ' A missing registry value leaves the text box at its designer default. The stored Object
        ' is converted implicitly to String when assigned.
        If key.GetValue("excel_swb") IsNot Nothing Then TextBoxSWB.Text = key.GetValue("excel_swb")
        If key.GetValue("excel_db") IsNot Nothing Then TextBoxDB.Text = key.GetValue("excel_db")
        If key.GetValue("excel_split") IsNot Nothing Then TextBoxSPLIT.Text = key.GetValue("excel_split")
        If key.GetValue("excel_cover") IsNot Nothing Then TextBoxCover.Text = key.GetValue("excel_cover")
        If key.GetValue("excel_eqt") IsNot Nothing Then TextBoxEqt.Text = key.GetValue("excel_eqt")
        If key.GetValue("excel_fld") IsNot Nothing Then TextBoxLoadDensities.Text = key.GetValue("excel_fld")
        If key.GetValue("excel_admd") IsNot Nothing Then TextBoxADMD.Text = key.GetValue("excel_admd")
        If key.GetValue("excel_ldd") IsNot Nothing Then TextBoxLDD.Text = key.GetValue("excel_ldd")
        If key.GetValue("excel_cbl") IsNot Nothing Then TextBoxCableSchedules.Text = key.GetValue("excel_cbl")
        If key.GetValue("excel_dbcbl") IsNot Nothing Then TextBoxDistCircuitsSchedules.Text = key.GetValue("excel_dbcbl")

        ' The stored "True"/"False" string is converted implicitly to Boolean. A missing value
        ' keeps the checkbox's designer state.
        If key.GetValue("excel_keep_sheets") IsNot Nothing Then CheckBoxKeepSheets.Checked = key.GetValue("excel_keep_sheets")

    End Sub

    ''' <summary>
    ''' One handler serves all ten browse buttons. It compares sender by reference to choose the
    ''' target text box, so each button added to the Handles list also needs a branch here. If the
    ''' dialog is cancelled, the text is left unchanged.
    ''' </summary>
    Private Sub ButtonSWB_Click(sender As Object, e As EventArgs) Handles ButtonSWB.Click, ButtonDB.Click, ButtonSPLIT.Click, ButtonCover.Click, ButtonEQT.Click, ButtonLoadDensities.Click, ButtonLoadADMD.Click, ButtonLDD.Click, ButtonDistCircuitsSchedules.Click, ButtonCableSchedules.Click

        Dim dialog As New OpenFileDialog
        dialog.Filter = "Excel Files|*.xls;*.xlsx;*.xlsm"

        If dialog.ShowDialog = DialogResult.OK Then
            If sender Is ButtonSWB Then
                TextBoxSWB.Text = dialog.FileName
            ElseIf sender Is ButtonDB Then
                TextBoxDB.Text = dialog.FileName
            ElseIf sender Is ButtonSPLIT Then
                TextBoxSPLIT.Text = dialog.FileName
            ElseIf sender Is ButtonCover Then
                TextBoxCover.Text = dialog.FileName
            ElseIf sender Is ButtonEQT Then
                TextBoxEqt.Text = dialog.FileName
            ElseIf sender Is ButtonLoadDensities Then
                TextBoxLoadDensities.Text = dialog.FileName
            ElseIf sender Is ButtonLoadADMD Then
                TextBoxADMD.Text = dialog.FileName
            ElseIf sender Is ButtonLDD Then
                TextBoxLDD.Text = dialog.FileName
            ElseIf sender Is ButtonDistCircuitsSchedules Then
                TextBoxDistCircuitsSchedules.Text = dialog.FileName
            ElseIf sender Is ButtonCableSchedules Then
                TextBoxCableSchedules.Text = dialog.FileName
            End If
        End If

    End Sub

    ''' <summary>
    ''' One handler serves the ten template buttons. The notice is shown before the folder browser,
    ''' whichever button was clicked.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click, Button5.Click, Button6.Click, Button7.Click, ButtonEQTNew.Click, ButtonLoadDensitiesNew.Click, ButtonADMDNew.Click, ButtonLDDNew.Click, ButtonCableSchedulesNew.Click, ButtonDistrSchedulesNew.Click
        Dim dialog As New SaveFileDialog
        MessageBox.Show("Please select a folder to save the template file", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        Dim browser As New FolderBrowserDialog

        Try
            If browser.ShowDialog(Me) = DialogResult.OK Then

                Dim ifname As String = ""
                Dim newFilename As String = ""

                ' Each button maps to a fixed template name. For Button5 with a chosen folder of
                ' C:\Jobs, the source is WORKING_PATH & "DB_EOM.xlsx" and the target is
                ' C:\Jobs\DB_EOM.xlsx. Because the name is appended to WORKING_PATH directly, that
                ' path must already end with a separator.
                If sender Is Button4 Then
                    ifname = Electrical2OMeditionFunctions.WORKING_PATH & "SWB_EOM.xlsx"
                    newFilename = browser.SelectedPath & "\SWB_EOM.xlsx"
                ElseIf sender Is Button5 Then
                    ifname = Electrical2OMeditionFunctions.WORKING_PATH & "DB_EOM.xlsx"
                    newFilename = browser.SelectedPath & "\DB_EOM.xlsx"
                ElseIf sender Is Button6 Then
                    ifname = Electrical2OMeditionFunctions.WORKING_PATH & "SPLITDB_EOM.xlsx"
                    newFilename = browser.SelectedPath & "\SPLITDB_EOM.xlsx"
                ElseIf sender Is Button7 Then
                    ifname = Electrical2OMeditionFunctions.WORKING_PATH & "FRONTCOVER_EOM.xlsx"
                    newFilename = browser.SelectedPath & "\FRONTCOVER_EOM.xlsx"
                ElseIf sender Is ButtonEQTNew Then
                    ifname = Electrical2OMeditionFunctions.WORKING_PATH & "EQT_EOM.xlsx"
                    newFilename = browser.SelectedPath & "\EQT_EOM.xlsx"
                ElseIf sender Is ButtonLoadDensitiesNew Then
                    ifname = Electrical2OMeditionFunctions.WORKING_PATH & "FLD_EOM.xlsx"
                    newFilename = browser.SelectedPath & "\FLD_EOM.xlsx"
                ElseIf sender Is ButtonADMDNew Then
                    ifname = Electrical2OMeditionFunctions.WORKING_PATH & "ADMD_EOM.xlsx"
                    newFilename = browser.SelectedPath & "\ADMD_EOM.xlsx"
                ElseIf sender Is ButtonLDDNew Then
                    ifname = Electrical2OMeditionFunctions.WORKING_PATH & "LDD_EOM.xlsx"
                    newFilename = browser.SelectedPath & "\LDD_EOM.xlsx"

                ElseIf sender Is ButtonLDDNew Then
                    ifname = Electrical2OMeditionFunctions.WORKING_PATH & "LDD_EOM.xlsx"
                    newFilename = browser.SelectedPath & "\LDD_EOM.xlsx"
                ElseIf sender Is ButtonCableSchedulesNew Then
                    ifname = Electrical2OMeditionFunctions.WORKING_PATH & "CBL_EOM.xlsx"
                    newFilename = browser.SelectedPath & "\CBL_EOM.xlsx"
                ElseIf sender Is ButtonDistrSchedulesNew Then
                    ifname = Electrical2OMeditionFunctions.WORKING_PATH & "DBCBL_EOM.xlsx"
                    newFilename = browser.SelectedPath & "\DBCBL_EOM.xlsx"
                End If


                ' When the target already exists, the user must confirm. Choosing Cancel leaves
                ' the handler before anything is copied, and the existing file is untouched.
                If System.IO.File.Exists(newFilename) Then
                    If MessageBox.Show("Another template file exists in the selected folder. Replace it?", "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If
                End If

                ' Overwrite is passed as True because the target either did not exist or the user
                ' has just agreed to replace it.
                System.IO.File.Copy(ifname, newFilename, True)

                ' The new copy, not the bundled original, is handed on, so the user's edits never
                ' touch the template under WORKING_PATH.
                ElectricalOMCommon.Functions.OpenFileWebSiteProccess(newFilename)

            End If

        Catch ex As Exception
            ' Any exception in this path is reported in a message box and nothing further happens.
            ' Examples are a missing source template, a locked target file or a denied folder.
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' The clear handlers change only the form. The registry keeps the old path until OK is
    ''' pressed, and Cancel restores nothing because nothing was saved.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        TextBoxSWB.Text = ""
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        TextBoxDB.Text = ""
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        TextBoxSPLIT.Text = ""
    End Sub

    Private Sub ButtonCoverRemove_Click(sender As Object, e As EventArgs) Handles ButtonCoverRemove.Click
        TextBoxCover.Text = ""
    End Sub

    Private Sub ButtonDelEQT_Click(sender As Object, e As EventArgs) Handles ButtonDelEQT.Click
        TextBoxEqt.Text = ""
    End Sub

    Private Sub ButtonDelLDD_Click(sender As Object, e As EventArgs) Handles ButtonDelLDD.Click
        TextBoxLDD.Text = ""
    End Sub


    Private Sub ButtonDelLoadDensities_Click(sender As Object, e As EventArgs) Handles ButtonDelLoadDensities.Click
        TextBoxLoadDensities.Text = ""
    End Sub

    Private Sub ButtonDelADMD_Click(sender As Object, e As EventArgs) Handles ButtonDelADMD.Click
        TextBoxADMD.Text = ""
    End Sub

    ''' <summary>
    ''' This handler clears the cable schedules path, which OK stores under "excel_cbl".
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        TextBoxCableSchedules.Text = ""
    End Sub

    ''' <summary>
    ''' This handler clears the distribution circuits schedules path, which OK stores under
    ''' "excel_dbcbl".
    ''' </summary>
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        TextBoxDistCircuitsSchedules.Text = ""
    End Sub
End Class
