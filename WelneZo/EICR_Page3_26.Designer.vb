Imports DevExpress.XtraEditors
Imports ElectricalOMCommon

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EICR_Page3_26
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupControl4 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents Inspection_tel As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl43 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Inspection_reg As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl44 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Inspection_postcode As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl45 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents J_Tel As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl37 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents J_Reg As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl38 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents J_PostCode As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl39 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl40 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl41 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents J_TradingTitle As DevExpress.XtraEditors.TextEdit
    Friend WithEvents J_Address As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextEditOtherBonding As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl93 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl92 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl91 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl90 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl89 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl88 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl87 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl86 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl85 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TextEditBondingCSA As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl84 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TextEditBondingEarthingCSA As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl81 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ComboBoxEditBondingConductorMaterial As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LabelControl79 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl80 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ComboBoxEditBondingEarthingConductorMaterial As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LabelControl78 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl77 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl76 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents MainSwitchRCDmSat1xIDn As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl75 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents MainSwitchRCDmS As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl73 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ComboBoxEditMainSwitchRCDIdn As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LabelControl69 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl68 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ComboBoxEditSupplyConductorMaterial As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LabelControl66 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ComboBoxEditSupplyConductorCSA As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl65 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl63 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TextEditMainSwitchVoltage As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl64 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl61 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TextEditMainSwitchSetting As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl62 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl59 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TextEditMainSwitchRating As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl60 As DevExpress.XtraEditors.LabelControl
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
    Friend WithEvents ExtraSupplySettings1 As ExtraSupplySettings_26
    Friend WithEvents ComboBoxEditMainSwitchRCDType As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents PanelMaxDemand As System.Windows.Forms.Panel
    Friend WithEvents TextEditMainSwitchLocation As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelMainSwLoc As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TextEditRCDkA As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents GroupControl2 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LabelControl11 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents I_NextInspectionReason As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents LabelControl10 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TextEditNextInspectionWhen As DevExpress.XtraEditors.ComboBoxEdit

    Private _isInit As Boolean = False
    Private _cert As ElectricalOMCommon.ElectricalInstallationConditionReport
    Private _underBsEnSet As Boolean
    Friend cert_form As CertificateForm

    Public Sub New()
        InitializeComponent()
    End Sub

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
