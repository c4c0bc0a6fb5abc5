' Designer-declared partial of a Windows Forms user control that holds DevExpress and standard
' editors: check boxes, paired role combo boxes, an exceptions memo and labels. It also holds
' private state for a certificate, an engineers table, a tab-pages host and the currently checked
' editor, and cleans up its component container on disposal.
Imports System.ComponentModel
Imports DevExpress.Utils.Behaviors
Imports DevExpress.XtraEditors
Imports ElectricalOMCommon
Imports ElectricalOMCommon.TypeDef
Imports DevExpress.XtraLayout

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ElectricalInstalltionCertifiacatePage1
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods attach to these controls' events through Handles clauses.
    ''' </summary>
    Friend WithEvents CheckEditSetNextInspectionDate As CheckEdit
    Friend WithEvents CheckBoxOneEngineer As CheckBox
    Friend WithEvents LabelControl8 As LabelControl
    Friend WithEvents CheckEditRiskAssessment_One As CheckEdit
    Friend WithEvents LabelControl9 As LabelControl
    Friend WithEvents MemoEditExceptions_One As MemoEdit
    Friend WithEvents Designer_1 As ComboBoxEdit
    Friend WithEvents Designer_2 As ComboBoxEdit
    Friend WithEvents Constructor_1 As ComboBoxEdit
    Friend WithEvents Inspector_1 As ComboBoxEdit
    Friend WithEvents Inspector_2 As ComboBoxEdit
    Friend WithEvents DesignerConstructorInspector_1 As ComboBoxEdit
    Friend WithEvents DesignerConstructorInspector_2 As ComboBoxEdit
    Friend WithEvents Label2 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label

    Private _isInit As Boolean = False
    Private _cert As ElectricalInstallationCertificate
    Private EngineersData As DataSetUKForms.EngineersDataTable
    Private _ukctrl As EIC_TabPages
    Private checkedEditor As BaseEdit

    ''' <summary>
    ''' InitializeComponent comes first so the declared controls exist before the constructor
    ''' continues.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even if disposing the components throws.
        Try
            ' Components are released only on explicit disposal and only if the container was
            ' created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
