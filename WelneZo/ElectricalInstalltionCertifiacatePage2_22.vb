' Declares a user control's DevExpress labels and main switch location text editor, plus private
' fields for a certificate, a certificate form, two flags and an editor reference.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraSpellChecker
Imports ElectricalOMCommon

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class ElectricalInstalltionCertifiacatePage2_22
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TextEditMainSwitchLocation As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControlMainSwLoc As DevExpress.XtraEditors.LabelControl

    Private _isInit As Boolean
    Private _cert As ElectricalInstallationCertificate

    Private _underBsEnSet As Boolean

    Private cert_form As CertificateForm

    ''' <summary>
    ''' BaseEdit is the common XtraEditors base type, so this field can refer to the TextEdit above
    ''' or any other DevExpress editor.
    ''' </summary>
    Private checkedEditor As BaseEdit

End Class
