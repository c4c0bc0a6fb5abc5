' Declares the designer fields of a certificate page user control: DevExpress labels and text
' editors for a main switch location and an RCD kA value, plus private state fields holding flags,
' the certificate, the owning form and an editor.
Imports DevExpress.XtraEditors
Imports UKFormsShares
Imports UKFormsShares.CertificateForm

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ElectricalInstalltionCertifiacatePage2_26
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TextEditMainSwitchLocation As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControlMainSwLoc As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TextEditRCDkA As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl

    ''' <summary>
    ''' These class-level Dim fields are private, so they start as False or Nothing until code
    ''' elsewhere in this class assigns them.
    ''' </summary>
    Dim _isInit As Boolean
    Dim _cert As ElectricalOMCommon.ElectricalInstallationCertificate
    Dim _underBsEnSet As Boolean
    Dim cert_form As CertificateForm
    Dim checkedEditor As BaseEdit
End Class
