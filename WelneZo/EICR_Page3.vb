' Declares one page of an electrical installation condition report editor as a designer-generated
' partial UserControl, along with a few fields for page state. The WithEvents fields hold
' DevExpress labels, combo boxes, text and date editors, standard radio buttons and panels, and an
' ExtraSupplySettings_26 control. Construction runs InitializeComponent, and disposal releases the
' components container before handing off to the base UserControl.
Imports ElectricalOMCommon.MainClass
Imports Microsoft.VisualBasic.ApplicationServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class EICR_Page3
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend makes each control reachable from anywhere in the assembly, and WithEvents lets
    ''' methods bind to its events through Handles clauses.
    ''' </summary>
    Friend WithEvents LabelControl58 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ComboBoxEditMainSwitchPoles As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LabelControl57 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ComboBoxEditMainSwitchBSEN As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LabelControl56 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ComboBoxEditProterctiveMeasurementsForShock As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LabelControl55 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents RadioButtonMaxDemandInKVA As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonMaxDemandInAmperes As System.Windows.Forms.RadioButton
    Friend WithEvents TextEditMaxDemand As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl48 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ComboBoxEditElectrodeMethidMeasurement As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents RadioButtonMeansOfEarthingDistributor As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonMeansOfEarthingElectrode As System.Windows.Forms.RadioButton
    Friend WithEvents LabelControl49 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl50 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TextEditElectrodeLocation As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl51 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TextEditElectrodeResistance As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl52 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl53 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl54 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl70 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ComboBoxEditElectrodeType As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents SimpleButtonEnginner1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents ComboBoxBondingContinuity As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents ComboBoxBondinigEarthContinuity As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents ComboBoxLightning As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents ComboBoxGas As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents ComboBoxStractural As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents ComboBoxOil As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents ComboBoxWater As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents DateNextInspection As DevExpress.XtraEditors.DateEdit
    Friend WithEvents CheckEditSetNextInspectionDate As DevExpress.XtraEditors.CheckEdit
    ''' <summary>
    ''' A custom control type, declared WithEvents like the stock editors so its events can also be
    ''' handled with Handles clauses.
    ''' </summary>
    Friend WithEvents ExtraSupplySettings1 As ExtraSupplySettings_26
    Friend WithEvents ComboBoxEditMainSwitchRCDType As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents PanelMaxDemand As Panel
    Friend WithEvents TextEditMainSwitchLocation As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelMainSwLoc As DevExpress.XtraEditors.LabelControl

    ''' <summary>
    ''' The explicit initialiser gives the same value a Boolean field would get by default.
    ''' </summary>
    Private _isInit As Boolean = False
    ''' <summary>
    ''' A reference-type field with no initialiser, so it is Nothing until something assigns it.
    ''' </summary>
    Private _cert As ElectricalOMCommon.ElectricalInstallationConditionReport
    ''' <summary>
    ''' No initialiser, so it starts as False.
    ''' </summary>
    Private _underBsEnSet As Boolean
    ''' <summary>
    ''' Declared without WithEvents, so its events cannot be bound with Handles clauses on this
    ''' field.
    ''' </summary>
    Friend cert_form As CertificateForm

    ''' <summary>
    ''' InitializeComponent must run before any code reads the control fields, which stay Nothing
    ''' until it creates them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally ensures the base class is disposed even if disposing the components
        ' container throws.
        Try
            ' Components are disposed only on an explicit Dispose call, when disposing is True;
            ' the Nothing check covers a page with no container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base UserControl then disposes its own resources, including its child controls.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
