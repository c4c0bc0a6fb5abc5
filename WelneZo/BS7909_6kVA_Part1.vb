''' <summary>
''' Edits a BS7909_6kVA certificate through the form's controls. Init keeps the object in _cert and
''' copies its fields into text boxes, check boxes and radio buttons. Save writes the same fields
''' back, and Close drops the reference. Save needs Init to have run first, since _cert is Nothing
''' before Init and after Close.
''' </summary>
Public Class BS7909_6kVA_Part1

    Public _cert As ElectricalOMCommon.BS7909_6kVA
    Sub New()
        ' This call is required by the designer.
        InitializeComponent()
    End Sub

    Public Sub Close()
        _cert = Nothing
    End Sub

    Public Sub Init(_c As ElectricalOMCommon.BS7909_6kVA)
        _cert = _c
        txtEvent.Text = _cert.BS7909_6kVA_Event
        txtDate.Text = _cert.Date_Of_Inspection
        txtLocation.Text = _cert.Location
        txtOther.Text = _cert.Supply_Other
        txtMaximum.Text = _cert.Max_Load
        cbOther.Checked = _cert.ifSupply_Other
        cbRingMain.Checked = _cert.Supply_Ring
        rbAmp.Checked = _cert.AmpsChecked
        rbWatts.Checked = _cert.WattsChecked

    End Sub

    ''' <summary>
    ''' Each control goes back to the same property Init read it from, so the two lists must stay in
    ''' step. A field added to only one of them will not round-trip.
    ''' </summary>
    Public Sub Save()
        _cert.BS7909_6kVA_Event = txtEvent.Text
        _cert.Date_Of_Inspection = txtDate.Text
        _cert.Location = txtLocation.Text
        _cert.Supply_Other = txtOther.Text
        _cert.Max_Load = txtMaximum.Text
        _cert.ifSupply_Other = cbOther.Checked
        _cert.Supply_Ring = cbRingMain.Checked
        _cert.AmpsChecked = rbAmp.Checked
        _cert.WattsChecked = rbWatts.Checked
    End Sub

    Private Sub GroupControl1_Paint(sender As Object, e As PaintEventArgs) Handles GroupControl1.Paint

    End Sub
End Class
