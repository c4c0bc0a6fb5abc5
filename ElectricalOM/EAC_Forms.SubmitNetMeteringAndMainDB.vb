' Event handlers for this part of the control copy check-box and text-box values into
' _main.ProjectData and then call _main.is_save(). Most of them skip that work while under_init is
' set, so values pushed into the controls during loading are not written back. Two check boxes
' write a user preference to GlobalData and, when ValitadeRegistry returns a key, to the registry,
' instead of to the project. The main-DB picker keeps DBIDs in step with ComboBoxMainDB, which has
' a "---Auto---" entry at index 0, and _underRefreshDbs keeps the selection handler quiet while
' the list is rebuilt.
Imports System.ComponentModel
Imports Microsoft.Win32
Imports ElectricalOMCommon

Partial Public Class EAC_Forms
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Each of the thirteen CheckBoxPV_Nn handlers writes to the matching EAC_Sumbit_CNn flag.
    ''' sender.Checked is resolved late-bound, so it relies on the sender being the check box
    ''' itself.
    ''' </summary>
    Private Sub CheckBoxPV_N1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxPV_N1.CheckedChanged
        If Not under_init Then
            _main.ProjectData.EAC_Sumbit_CN1 = sender.Checked
            _main.is_save()
        End If
    End Sub

    Private Sub CheckBoxPV_N2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxPV_N2.CheckedChanged
        If Not under_init Then
            _main.ProjectData.EAC_Sumbit_CN2 = sender.Checked
            _main.is_save()
        End If
    End Sub

    Private Sub CheckBoxPV_N3_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxPV_N3.CheckedChanged
        If Not under_init Then
            _main.ProjectData.EAC_Sumbit_CN3 = sender.Checked
            _main.is_save()
        End If
    End Sub

    Private Sub CheckBoxPV_N4_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxPV_N4.CheckedChanged
        If Not under_init Then
            _main.ProjectData.EAC_Sumbit_CN4 = sender.Checked
            _main.is_save()
        End If
    End Sub

    Private Sub CheckBoxPV_N5_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxPV_N5.CheckedChanged
        If Not under_init Then
            _main.ProjectData.EAC_Sumbit_CN5 = sender.Checked
            _main.is_save()
        End If
    End Sub

    Private Sub CheckBoxPV_N6_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxPV_N6.CheckedChanged
        If Not under_init Then
            _main.ProjectData.EAC_Sumbit_CN6 = sender.Checked
            _main.is_save()
        End If
    End Sub

    Private Sub CheckBoxPV_N7_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxPV_N7.CheckedChanged
        If Not under_init Then
            _main.ProjectData.EAC_Sumbit_CN7 = sender.Checked
            _main.is_save()
        End If
    End Sub

    Private Sub CheckBoxPV_N8_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxPV_N8.CheckedChanged
        If Not under_init Then
            _main.ProjectData.EAC_Sumbit_CN8 = sender.Checked
            _main.is_save()
        End If
    End Sub

    Private Sub CheckBoxPV_N9_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxPV_N9.CheckedChanged
        If Not under_init Then
            _main.ProjectData.EAC_Sumbit_CN9 = sender.Checked
            _main.is_save()
        End If
    End Sub

    Private Sub CheckBoxPV_N10_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxPV_N10.CheckedChanged
        If Not under_init Then
            _main.ProjectData.EAC_Sumbit_CN10 = sender.Checked
            _main.is_save()
        End If
    End Sub

    Private Sub CheckBoxPV_N11_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxPV_N11.CheckedChanged
        If Not under_init Then
            _main.ProjectData.EAC_Sumbit_CN11 = sender.Checked
            _main.is_save()
        End If
    End Sub

    Private Sub CheckBoxPV_N12_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxPV_N12.CheckedChanged
        If Not under_init Then
            _main.ProjectData.EAC_Sumbit_CN12 = sender.Checked
            _main.is_save()
        End If
    End Sub

    Private Sub CheckBoxPV_N13_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxPV_N13.CheckedChanged
        If Not under_init Then
            _main.ProjectData.EAC_Sumbit_CN13 = sender.Checked
            _main.is_save()
        End If
    End Sub

    ''' <summary>
    ''' Runs on every keystroke, so each edit writes the whole text again and calls is_save.
    ''' </summary>
    Private Sub TextBoxTemaxio_TextChanged(sender As Object, e As EventArgs) Handles TextBoxTemaxio.TextChanged
        If Not under_init Then
            _main.ProjectData.EACCertificatesData.Temaxio = sender.Text
            _main.is_save()
        End If
    End Sub

    Private Sub TextBoxFSxedio_TextChanged(sender As Object, e As EventArgs) Handles TextBoxFSxedio.TextChanged
        If Not under_init Then
            _main.ProjectData.EACCertificatesData.FSxedio = sender.Text
            _main.is_save()
        End If
    End Sub


    ''' <summary>
    ''' Has no under_init guard, so it also runs when the box is set during loading. If
    ''' ValitadeRegistry returns Nothing, only GlobalData is updated. Any exception is swallowed,
    ''' and if SetValue throws, GlobalData is left unchanged.
    ''' </summary>
    Private Sub CheckBoxNoPrintExcNotTested_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxNoPrintExcNotTested.CheckedChanged
        Try
            Dim registry As Microsoft.Win32.RegistryKey
            registry = ValitadeRegistry()
            ' RegistryKey.SetValue stores a Boolean as its string form, "True" or "False".
            If registry IsNot Nothing Then registry.SetValue("UKFormsExcNotTestedFromPrint", CheckBoxNoPrintExcNotTested.Checked)
            GlobalData.EACFormsExcNotTestedFromPrint = CheckBoxNoPrintExcNotTested.Checked

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Has no under_init guard, so it writes EAC_UsePVasMain and calls is_save even during loading.
    ''' Showing the picker also rebuilds its list, so the list always reflects the current supply.
    ''' </summary>
    Private Sub CheckBoxSetMainCircuit_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxSetMainCircuit.CheckedChanged
        ComboBoxMainDB.Visible = CheckBoxSetMainCircuit.Checked
        ButtonRefreshDBs.Visible = CheckBoxSetMainCircuit.Checked
        _main.ProjectData.EAC_UsePVasMain = CheckBoxSetMainCircuit.Checked
        If CheckBoxSetMainCircuit.Checked Then
            ' When this runs during init, the rebuild takes the stored EAC_MainPVDBID rather than
            ' the combo's selection.
            ButtonRefreshDBs_Click(Nothing, Nothing)
        End If
        _main.is_save()

    End Sub

    ''' <summary>
    ''' Rebuilds the combo from the active supply's MultiThreadDbs and keeps the previous choice by
    ''' key. If that key is gone, the picker falls back to Auto and the stored ID is cleared.
    ''' </summary>
    Private Sub ButtonRefreshDBs_Click(sender As Object, e As EventArgs) Handles ButtonRefreshDBs.Click
        ' Clearing the items and setting SelectedIndex both raise SelectedIndexChanged. This flag
        ' makes that handler return, because this method writes EAC_MainPVDBID itself.
        _underRefreshDbs = True
        Dim selid As String = Nothing
        ' Index 0 is Auto, so combo item i maps to DBIDs(i - 1). For example, SelectedIndex 3
        ' gives DBIDs(2).
        If ComboBoxMainDB.SelectedIndex > 0 Then selid = DBIDs(ComboBoxMainDB.SelectedIndex - 1)
        If under_init Then selid = _main.ProjectData.EAC_MainPVDBID
        DBIDs.Clear()
        ComboBoxMainDB.BeginUpdate()
        ComboBoxMainDB.Items.Clear()
        ComboBoxMainDB.Items.Add("---Auto---")
        ' With no active supply, only Auto is listed, so any stored ID is cleared at the else
        ' branch.
        If _main.ActiveSupply IsNot Nothing Then
            For Each db As ElectricalOMCommon.db In _main.ActiveSupply.MultiThreadDbs
                DBIDs.Add(db.Key)
                ComboBoxMainDB.Items.Add(db.Description)
            Next
        End If
        ComboBoxMainDB.EndUpdate()
        ' For example, if selid sits at DBIDs index 1, the combo is set to index 2.
        If selid IsNot Nothing AndAlso DBIDs.IndexOf(selid) >= 0 Then
            ComboBoxMainDB.SelectedIndex = DBIDs.IndexOf(selid) + 1
            _main.ProjectData.EAC_MainPVDBID = selid
        Else
            ComboBoxMainDB.SelectedIndex = 0
            _main.ProjectData.EAC_MainPVDBID = Nothing
        End If
        _main.is_save()
        _underRefreshDbs = False
    End Sub

    ''' <summary>
    ''' SelectedIndex is -1 just after Items.Clear, and that value must not be written.
    ''' </summary>
    Private Sub ComboBoxMainDB_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxMainDB.SelectedIndexChanged
        If _underRefreshDbs OrElse ComboBoxMainDB.SelectedIndex < 0 Then Return
        If ComboBoxMainDB.SelectedIndex = 0 Then
            _main.ProjectData.EAC_MainPVDBID = Nothing
        Else
            _main.ProjectData.EAC_MainPVDBID = DBIDs(ComboBoxMainDB.SelectedIndex - 1)
        End If
        _main.is_save()
    End Sub

    Private Sub CheckBoxExcludeRCD_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxExcludeRCD.CheckedChanged
        Try
            Dim registry As Microsoft.Win32.RegistryKey
            registry = ValitadeRegistry()
            GlobalData.EACFormsExcNotUseRCD = CheckBoxExcludeRCD.Checked
            If registry IsNot Nothing Then registry.SetValue("EACForms_CheckBoxExcludeRCD", CheckBoxExcludeRCD.Checked)

        Catch ex As Exception

        End Try
    End Sub
End Class
