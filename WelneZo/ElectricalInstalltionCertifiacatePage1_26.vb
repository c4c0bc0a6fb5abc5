' Declares the controls of a certificate page user control: combo boxes for designer, constructor
' and inspector entries, a memo for exceptions, check controls and an installation reference text
' box. It also keeps private state for a certificate, an engineers table and an EIC_TabPages_26
' reference. The constructor builds the controls, and Dispose releases the component container
' before the base control.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports UKForms
Imports ElectricalOMCommon

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ElectricalInstalltionCertifiacatePage1_26
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even if disposing the component container
        ' throws.
        Try
            ' The container is disposed only on explicit disposal, and the check skips it when no
            ' container was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents CheckBoxOneEngineer As System.Windows.Forms.CheckBox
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
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextEditInstallationReference As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl10 As DevExpress.XtraEditors.LabelControl

    ''' <summary>
    ''' Starts False, and nothing in this class sets it.
    ''' </summary>
    Private _isInit As Boolean = False

    Private _cert As ElectricalInstallationCertificate
    Dim EngineersData As DataSetUKForms.EngineersDataTable
    Dim _ukctrl As EIC_TabPages_26

    ''' <summary>
    ''' Typed as BaseEdit so it can hold any of the DevExpress editors declared above.
    ''' </summary>
    Dim checkedEditor As DevExpress.XtraEditors.BaseEdit

    ''' <summary>
    ''' InitializeComponent creates the WithEvents controls, so none of them can be used before it
    ''' runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
