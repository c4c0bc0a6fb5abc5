' A WinForms user control whose declared controls cover an engineer checkbox, a risk-assessment
' check, an exceptions memo, paired combo boxes for designer, constructor and inspector roles,
' labels and an installation-reference text box. Private fields hold an init flag, a certificate
' object, an engineers table, a tab-pages control and a current editor. The constructor calls
' InitializeComponent first, and Dispose releases the component container before the base cleanup.
Imports DevExpress.XtraEditors
Imports UKForms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ElectricalInstalltionCertifiacatePage1_22
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring these with WithEvents lets Handles clauses in the class attach to them, and
    ''' reassigning a field moves those handlers to the new control.
    ''' </summary>
    Friend WithEvents CheckBoxOneEngineer As CheckBox
    Friend WithEvents LabelControl8 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents CheckEditRiskAssessment_One As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LabelControl9 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents MemoEditExceptions_One As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents Designer_1 As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents Designer_2 As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents Constructor_1 As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents Inspector_1 As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents Inspector_2 As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents DesignerConstructorInspector_1 As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents DesignerConstructorInspector_2 As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents Label2 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents TextEditInstallationReference As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl10 As DevExpress.XtraEditors.LabelControl

    Dim _isInit As Boolean = False
    Dim _cert As ElectricalOMCommon.ElectricalInstallationCertificate
    Private EngineersData As DataSetUKForms.EngineersDataTable
    Private _ukctrl As WelneZo.EIC_TabPages_22
    Private checkedEditor As BaseEdit

    Public Sub New()
        InitializeComponent()
    End Sub

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally ensures the base UserControl cleanup still runs if disposing the container
        ' throws.
        Try
            ' The container is disposed only on an explicit Dispose call and only if it was
            ' created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
