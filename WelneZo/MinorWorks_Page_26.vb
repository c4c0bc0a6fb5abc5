' Declares the designer-side members of a Windows Forms user control that combines DevExpress
' labels, combo boxes, text edits and a button with standard Windows Forms buttons and radio
' buttons. Every control field uses WithEvents, so Handles clauses in the other partial part of
' the class can bind its events. Four plain fields hold per-instance state beside the controls.
Imports DevExpress.Data.Utils
Imports DevExpress.Printing.ExportHelpers.TextDocOptions
Imports DevExpress.XtraPrinting.Native
Imports ElectricalOMCommon
Imports ElectricalOMCommon.My.Resources
Imports UKFormsShares

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MinorWorks_Page_26
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents LabelControl99 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl94 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ComboBoxAFDDBSEN As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LabelControl95 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl96 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl97 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ComboBoxspdBSEN As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LabelControl102 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ComboBoxTestVoltage As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LabelControl101 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ComboBoxDeviceMaxZsPer As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LabelControl103 As DevExpress.XtraEditors.LabelControl
    ''' <summary>
    ''' Unlike the neighbouring DevExpress editors, this field is typed as TextBoxEx, which comes
    ''' from one of the imported namespaces.
    ''' </summary>
    Friend WithEvents TextBoxDeviceMaxZs As TextBoxEx
    Friend WithEvents LabelControl104 As DevExpress.XtraEditors.LabelControl
    ''' <summary>
    ''' This is a standard Windows Forms Button, not a DevExpress SimpleButton, so its events and
    ''' styling follow the System.Windows.Forms model.
    ''' </summary>
    Friend WithEvents ButtonCalc As Windows.Forms.Button
    Friend WithEvents SimpleButtonAssingedEngineer As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents ComboBoxEdit1 As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LabelControl105 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl106 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TextEdit1 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl107 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TextEdit3 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl108 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ComboBoxEditRefMethod As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents TextEditRCDDelay As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEditDeviceKA As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Panel2 As Windows.Forms.Panel
    ''' <summary>
    ''' Six radio buttons are declared together here.
    ''' </summary>
    Friend WithEvents RadioButtonTT As Windows.Forms.RadioButton
    Friend WithEvents RadioButtonTNC As Windows.Forms.RadioButton
    Friend WithEvents RadioButtonTNCS_PMB As Windows.Forms.RadioButton
    Friend WithEvents RadioButtonTNCS_PME As Windows.Forms.RadioButton
    Friend WithEvents RadioButtonTNS As Windows.Forms.RadioButton
    Friend WithEvents RadioButtonIT As Windows.Forms.RadioButton

    ''' <summary>
    ''' A Boolean field starts as False when the control is created, until code sets it.
    ''' </summary>
    Private _isInit As Boolean
    ''' <summary>
    ''' Holds the MinorWorksCertificate_22 for this control; it stays Nothing until it is assigned.
    ''' </summary>
    Private _cert As MinorWorksCertificate_22
    Private _parent As MW_TabPages_26
    ''' <summary>
    ''' This flag is Friend rather than Private, so other code in the same assembly can read or
    ''' change it directly.
    ''' </summary>
    Friend _underBsEnSet As Boolean

End Class
