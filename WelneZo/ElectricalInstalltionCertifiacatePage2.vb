' Designer-generated partial of a WinForms user control that declares one DevExpress label, with
' its events wired, and four private state fields; no methods live here.
Imports DevExpress.XtraEditors
Imports ElectricalOMCommon

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ElectricalInstalltionCertifiacatePage2
    Inherits System.Windows.Forms.UserControl

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods with Handles clauses bind to this label's events.
    ''' </summary>
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl

    Private _isInit As Boolean
    Private _cert As ElectricalInstallationCertificate
    Private _underBsEnSet As Boolean
    ''' <summary>
    ''' Typed as BaseEdit, so it can refer to any DevExpress editor control.
    ''' </summary>
    Private checkedEditor As BaseEdit

End Class
