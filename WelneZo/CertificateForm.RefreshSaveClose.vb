' Forwards refresh, fill and close requests from this form to the certificate control it hosts,
' choosing the call by testing the control's runtime type against a fixed list of certificate page
' types. SetNeedsSave and FillAll work as a pair: the first appends an asterisk to the title and
' turns the save button red, and the second restores the plain title and a black button.
' CloseCertificate runs FillAll first, then closes the hosted page and validation window, and only
' then takes the form out of the _ukforms layout and disposes it. Because it clears its own
' references, the form cannot be used after closing.
Imports DevExpress.XtraBars.Navigation
Imports DevExpress.XtraEditors
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports WelneZo.EmergencyLighting_1_Small_TabPage
Imports WelneZo.EmergencyLighting_4_Large_TabPage
Imports WelneZo.FireAlarm_9_Extinguishers_TabPage
Imports DevExpress.XtraGrid.Columns
Imports System.Data.OleDb

Partial Public Class CertificateForm
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Being declared WithEvents, setting this field to Nothing during close also unhooks any
    ''' handlers attached to it through Handles clauses.
    ''' </summary>
    Public WithEvents TabPane1 As TabPane


    ''' <summary>
    ''' Passes the selected tree node to the DB_TestResults1 page of the EIC and EICR control types
    ''' only. For any other hosted type, or when no control is set, no branch matches and the call
    ''' does nothing.
    ''' </summary>
    Public Sub RefreshDBsFromMain(selected As ElectricalOMCommon.Tree.TreeNode)
        ' The first matching branch wins. If one listed type derives from another, the more
        ' specific type must be tested first or it would be handled by the base type's branch.
        If TypeOf _certificate_control Is EICR_TabPages_26 Then
            ' This implicit conversion cannot fail, because the TypeOf test just above has matched
            ' the same type.
            Dim ct As EICR_TabPages_26 = _certificate_control
            ct.DB_TestResults1.UpdateFromTreeView(selected)
        ElseIf TypeOf _certificate_control Is EICR_TabPages Then
            Dim ct As EICR_TabPages = _certificate_control
            ct.DB_TestResults1.UpdateFromTreeView(selected)
        ElseIf TypeOf _certificate_control Is EIC_TabPages Then
            Dim ct As EIC_TabPages = _certificate_control
            ct.DB_TestResults1.UpdateFromTreeView(selected)
        ElseIf TypeOf _certificate_control Is EIC_TabPages_22 Then
            Dim ct As EIC_TabPages_22 = _certificate_control
            ct.DB_TestResults1.UpdateFromTreeView(selected)
        ElseIf TypeOf _certificate_control Is EIC_TabPages_26 Then
            Dim ct As EIC_TabPages_26 = _certificate_control
            ct.DB_TestResults1.UpdateFromTreeView(selected)
        End If
    End Sub

    ''' <summary>
    ''' Its parameters match the EventHandler signature, so it can be attached directly to change
    ''' events of the hosted editors.
    ''' </summary>
    Friend Sub SetNeedsSave(sender As Object, e As EventArgs)
        ' The title is built from _text rather than the current Text, so repeated calls do not
        ' stack markers. With _text "Cert A", every call gives "Cert A *".
        Me.Text = _text & " *"
        ' When the form sits inside a CertificateFormContainer, the container's title is kept the
        ' same as this form's, so the marker shows there too.
        If TypeOf Me.Parent Is CertificateFormContainer Then
            With DirectCast(Me.Parent, CertificateFormContainer)
                .Text = Me.Text
            End With
        End If
        SaveButton.ForeColor = Color.Red
        ' Also raises the pending-save flag on _main, so the state is visible outside this form.
        _main.isSave = "*"
        Return
    End Sub

    ''' <summary>
    ''' The order matters. Data is filled and the hosted page closed while its controls still exist,
    ''' and the _ukforms layout is restored before the references it depends on are cleared. A
    ''' hosted type missing from the list skips its own Close but is still removed and disposed.
    ''' </summary>
    Public Sub CloseCertificate(Optional save_main As Boolean = False)

        ' Runs before any Close call, so each hosted control's FillAll sees its editors intact. As
        ' a side effect it also clears the unsaved marker on the title and button.
        FillAll(True)

        ' The validation window is closed and disposed only when one exists. A form that was never
        ' opened is skipped.
        If ValidationsForm IsNot Nothing Then
            ValidationsForm.Close()
            ValidationsForm.Dispose()
        End If

        If TypeOf _certificate_control Is EICR_TabPages_26 Then
            Dim ct As EICR_TabPages_26 = _certificate_control
            ct.Close()
        ElseIf TypeOf _certificate_control Is EICR_TabPages Then
            Dim ct As EICR_TabPages = _certificate_control
            ct.Close()
        ElseIf TypeOf _certificate_control Is EIC_TabPages Then
            Dim ct As EIC_TabPages = _certificate_control
            ct.Close()
        ElseIf TypeOf _certificate_control Is EIC_TabPages_22 Then
            Dim ct As EIC_TabPages_22 = _certificate_control
            ct.Close()
        ElseIf TypeOf _certificate_control Is EIC_TabPages_26 Then
            Dim ct As EIC_TabPages_26 = _certificate_control
            ct.Close()

        ElseIf TypeOf _certificate_control Is MW_TabPages Then
            Dim ct As MW_TabPages = _certificate_control
            ct.Close()
        ElseIf TypeOf _certificate_control Is MW_TabPages_22 Then
            Dim ct As MW_TabPages_22 = _certificate_control
            ct.Close()
        ElseIf TypeOf _certificate_control Is MW_TabPages_26 Then
            Dim ct As MW_TabPages_26 = _certificate_control
            ct.Close()

        ElseIf TypeOf _certificate_control Is FireAlarm_1_Acceptance_TabPage Then
            Dim ct As FireAlarm_1_Acceptance_TabPage = _certificate_control
            ct.Close()

        ElseIf TypeOf _certificate_control Is FireAlarm_2_Commissioning_TabPage Then
            Dim ct As FireAlarm_2_Commissioning_TabPage = _certificate_control
            ct.Close()

        ElseIf TypeOf _certificate_control Is FireAlarm_3_Design_TabPage Then
            Dim ct As FireAlarm_3_Design_TabPage = _certificate_control
            ct.Close()

        ElseIf TypeOf _certificate_control Is FireAlarm_4_DeviceList_TabPage Then
            Dim ct As FireAlarm_4_DeviceList_TabPage = _certificate_control
            ct.Close()

        ElseIf TypeOf _certificate_control Is FireAlarm_5_Inspection_TabPage Then
            Dim ct As FireAlarm_5_Inspection_TabPage = _certificate_control
            ct.Close()

        ElseIf TypeOf _certificate_control Is FireAlarm_6_Installation_TabPage Then
            Dim ct As FireAlarm_6_Installation_TabPage = _certificate_control
            ct.Close()

        ElseIf TypeOf _certificate_control Is FireAlarm_7_Modification_TabPage Then
            Dim ct As FireAlarm_7_Modification_TabPage = _certificate_control
            ct.Close()

        ElseIf TypeOf _certificate_control Is FireAlarm_8_Verification_TabPage Then
            Dim ct As FireAlarm_8_Verification_TabPage = _certificate_control
            ct.Close()

        ElseIf TypeOf _certificate_control Is FireAlarm_9_Extinguishers_TabPage Then
            Dim ct As FireAlarm_9_Extinguishers_TabPage = _certificate_control
            ct.Close()

        ElseIf TypeOf _certificate_control Is FireAlarm_10_Dwelling_TabPage Then
            Dim ct As FireAlarm_10_Dwelling_TabPage = _certificate_control
            ct.Close()

        ElseIf TypeOf _certificate_control Is EmergencyLighting_1_Small_TabPage Then
            Dim ct As EmergencyLighting_1_Small_TabPage = _certificate_control
            ct.Close()

        ElseIf TypeOf _certificate_control Is EmergencyLighting_3_Inspection_TabPage Then
            Dim ct As EmergencyLighting_3_Inspection_TabPage = _certificate_control
            ct.Close()

        ElseIf TypeOf _certificate_control Is EmergencyLighting_4_Large_TabPage Then
            Dim ct As EmergencyLighting_4_Large_TabPage = _certificate_control
            ct.Close()


        ElseIf TypeOf _certificate_control Is Solar_PV_TabPage Then
            Dim ct As Solar_PV_TabPage = _certificate_control
            ct.Close()


        ElseIf TypeOf _certificate_control Is BS_7909_Tab_Page Then
            Dim ct As BS_7909_Tab_Page = _certificate_control
            ct.Close()

        ElseIf TypeOf _certificate_control Is BS7909_G3_TabPage Then
            Dim ct As BS7909_G3_TabPage = _certificate_control
            ct.Close()

        ElseIf TypeOf _certificate_control Is BS7909_6kVA_Tabpage Then
            Dim ct As BS7909_6kVA_Tabpage = _certificate_control
            ct.Close()

        End If

        ' Hands the display back to the list view: the active-form link is cleared, and the
        ' toolbar and grid that the certificate replaced are shown again.
        _ukforms.ActiveCertificateForm = Nothing
        _ukforms.ToolStrip1.Visible = True
        _ukforms.GridControl1.Visible = True
        _ukforms.ToolStripContainer1.ContentPanel.Controls.Remove(Me)
        ' This reads the hosted control's current Parent, so it must run before the control is
        ' disposed and before the field is set to Nothing.
        _certificate_control.Parent.Controls.Remove(_certificate_control)
        _certificate_control.Dispose()
        c = Nothing
        ' From here on, _ukforms, _main and _certificate_control are Nothing, so no other member
        ' of this form that uses them can be called after closing.
        _ukforms = Nothing
        _main = Nothing
        _certificate_control = Nothing
        TabPane1 = Nothing
        ' Disposal of the form itself comes last, after it has already been removed from the
        ' content panel above.
        Me.Dispose()

    End Sub

    ''' <summary>
    ''' Calls FillAll on the hosted control using the same type-ordered dispatch as
    ''' CloseCertificate, then resets the title and save button. When the hosted type is not listed,
    ''' or no control is set, only that reset happens.
    ''' </summary>
    Public Sub FillAll(Optional save_main As Boolean = False)

        ' The branch list here repeats the one in CloseCertificate. A new certificate page type
        ' needs a branch in both places, or it will be closed without being filled, or filled
        ' without its own Close.
        If TypeOf _certificate_control Is EICR_TabPages_26 Then
            Dim ct As EICR_TabPages_26 = _certificate_control
            ct.FillAll()
        ElseIf TypeOf _certificate_control Is EICR_TabPages Then
            Dim ct As EICR_TabPages = _certificate_control
            ct.FillAll()
        ElseIf TypeOf _certificate_control Is EIC_TabPages Then
            Dim ct As EIC_TabPages = _certificate_control
            ct.FillAll()
        ElseIf TypeOf _certificate_control Is EIC_TabPages_22 Then
            Dim ct As EIC_TabPages_22 = _certificate_control
            ct.FillAll()
        ElseIf TypeOf _certificate_control Is EIC_TabPages_26 Then
            Dim ct As EIC_TabPages_26 = _certificate_control
            ct.FillAll()
        ElseIf TypeOf _certificate_control Is MW_TabPages Then
            Dim ct As MW_TabPages = _certificate_control
            ct.FillAll()
        ElseIf TypeOf _certificate_control Is MW_TabPages_22 Then
            Dim ct As MW_TabPages_22 = _certificate_control
            ct.FillAll()
        ElseIf TypeOf _certificate_control Is MW_TabPages_26 Then
            Dim ct As MW_TabPages_26 = _certificate_control
            ct.FillAll()
        ElseIf TypeOf _certificate_control Is FireAlarm_1_Acceptance_TabPage Then
            Dim ct As FireAlarm_1_Acceptance_TabPage = _certificate_control
            ct.FillAll()
        ElseIf TypeOf _certificate_control Is FireAlarm_2_Commissioning_TabPage Then
            Dim ct As FireAlarm_2_Commissioning_TabPage = _certificate_control
            ct.FillAll()
        ElseIf TypeOf _certificate_control Is FireAlarm_3_Design_TabPage Then
            Dim ct As FireAlarm_3_Design_TabPage = _certificate_control
            ct.FillAll()
        ElseIf TypeOf _certificate_control Is FireAlarm_4_DeviceList_TabPage Then
            Dim ct As FireAlarm_4_DeviceList_TabPage = _certificate_control
            ct.FillAll()
        ElseIf TypeOf _certificate_control Is FireAlarm_5_Inspection_TabPage Then
            Dim ct As FireAlarm_5_Inspection_TabPage = _certificate_control
            ct.FillAll()
        ElseIf TypeOf _certificate_control Is FireAlarm_6_Installation_TabPage Then
            Dim ct As FireAlarm_6_Installation_TabPage = _certificate_control
            ct.FillAll()
        ElseIf TypeOf _certificate_control Is FireAlarm_7_Modification_TabPage Then
            Dim ct As FireAlarm_7_Modification_TabPage = _certificate_control
            ct.FillAll()
        ElseIf TypeOf _certificate_control Is FireAlarm_8_Verification_TabPage Then
            Dim ct As FireAlarm_8_Verification_TabPage = _certificate_control
            ct.FillAll()
        ElseIf TypeOf _certificate_control Is FireAlarm_9_Extinguishers_TabPage Then
            Dim ct As FireAlarm_9_Extinguishers_TabPage = _certificate_control
            ct.FillAll()
        ElseIf TypeOf _certificate_control Is FireAlarm_10_Dwelling_TabPage Then
            Dim ct As FireAlarm_10_Dwelling_TabPage = _certificate_control
            ct.FillAll()
        ElseIf TypeOf _certificate_control Is EmergencyLighting_1_Small_TabPage Then
            Dim ct As EmergencyLighting_1_Small_TabPage = _certificate_control
            ct.FillAll()
        ElseIf TypeOf _certificate_control Is EmergencyLighting_3_Inspection_TabPage Then
            Dim ct As EmergencyLighting_3_Inspection_TabPage = _certificate_control
            ct.FillAll()
        ElseIf TypeOf _certificate_control Is EmergencyLighting_4_Large_TabPage Then
            Dim ct As EmergencyLighting_4_Large_TabPage = _certificate_control
            ct.FillAll()

        ElseIf TypeOf _certificate_control Is Solar_PV_TabPage Then
            Dim ct As Solar_PV_TabPage = _certificate_control
            ct.FillAll()

        ElseIf TypeOf _certificate_control Is BS_7909_Tab_Page Then
            Dim ct As BS_7909_Tab_Page = _certificate_control
            ct.FillAll()
        ElseIf TypeOf _certificate_control Is BS7909_G3_TabPage Then
            Dim ct As BS7909_G3_TabPage = _certificate_control
            ct.FillAll()
        ElseIf TypeOf _certificate_control Is BS7909_6kVA_Tabpage Then
            Dim ct As BS7909_6kVA_Tabpage = _certificate_control
            ct.FillAll()
        End If

        ' Restores the unmarked title that SetNeedsSave changed. Any CertificateFormContainer
        ' title copied earlier is not updated here.
        Me.Text = _text
        ' Returns the save button to black, undoing the red set by SetNeedsSave.
        SaveButton.ForeColor = Color.Black

    End Sub


End Class
