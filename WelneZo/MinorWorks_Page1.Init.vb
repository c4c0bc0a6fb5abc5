' Sets up the first page of a minor works certificate editor. init runs once: it fills the
' drop-downs from shared Data lists, loads the certificate's values and sets date formats. Picking
' a BS EN entry copies related fields from Data lists at the same index.
Imports ElectricalOMCommon
Partial Public Class MinorWorks_Page1
    Inherits System.Windows.Forms.UserControl

    Public Sub Close()
        _parent = Nothing
        _cert = Nothing
    End Sub
    Public Sub init(cert As CertificateBase, parent As MW_TabPages)
        ' Without this guard, a second call would add every drop-down item again.
        If _isInit Then Exit Sub
        _parent = parent
        _cert = DirectCast(cert, MinorWorksCertificate)

        PD_BSEN.Properties.Items.AddRange(Data.bsens.ToArray)
        RCD_BSEN.Properties.Items.AddRange(Data.bsens_RCD.ToArray)
        Live.Properties.Items.AddRange(Data.lives.ToArray)
        CPC.Properties.Items.AddRange(Data.cpcs.ToArray)

        LoadData(DirectCast(cert, MinorWorksCertificate))

        EICR_Page1_26.setDateFormt(DateCompleted)
        EICR_Page1_26.setDateFormt(Inspector_Date)
        EICR_Page1_26.setDateFormt(Confirmed_date)
        ' The panel starts enabled only if Use_Reviewed is already checked in the loaded data.
        Panel1.Enabled = Use_Reviewed.Checked

        _isInit = True

    End Sub

    Private Sub TextEditSupplyBSEN_SelectedIndexChanged(sender As Object, e As EventArgs) Handles PD_BSEN.SelectedIndexChanged
        ' The flag blocks re-entry if the Text change below raises this event again, and a
        ' negative index means nothing is selected.
        If _underBsEnSet OrElse PD_BSEN.SelectedIndex < 0 Then Exit Sub
        _underBsEnSet = True
        PD_Type.Text = Data.bsen_type(PD_BSEN.SelectedIndex)
        PD_BSEN.Text = Data.bsens_value(PD_BSEN.SelectedIndex)
        _underBsEnSet = False
    End Sub

    Private Sub TextEditSupplyRCDBSEN_SelectedIndexChanged(sender As Object, e As EventArgs) Handles RCD_BSEN.SelectedIndexChanged
        ' Same guard as the BS EN handler, for the RCD lists.
        If _underBsEnSet OrElse RCD_BSEN.SelectedIndex < 0 Then Exit Sub
        _underBsEnSet = True
        RCD_Type.Text = Data.bsen_RCD_type(RCD_BSEN.SelectedIndex)
        RCD_IDn.Text = Data.bsen_RCD_IDn(RCD_BSEN.SelectedIndex)
        RCD_BSEN.Text = Data.bsens_RCD_value(RCD_BSEN.SelectedIndex)
        _underBsEnSet = False
    End Sub


End Class
