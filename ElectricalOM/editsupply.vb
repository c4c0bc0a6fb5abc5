' Declares the state of a Windows Forms dialog for editing an ElectricalOM supply, as one part of
' a partial class. It holds designer-created control references, results from a CT check and a
' transformer damage check, split-phase display text, impedance inputs, saved original values, and
' inrush settings. No initializers are given, so every field starts at its type's default value:
' Nothing, 0 or False.
Imports System.Collections.Generic
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.XtraGauges.Core.Base
Imports ElectricalOM.PD
Imports ElectricalOM.PROCESSES
Imports ElectricalOMCommon
Imports Microsoft.VisualBasic.ApplicationServices
Imports Microsoft.VisualBasic.CompilerServices
Imports ElectricalOM.SLDCanvasNS
Imports GARVAVIKConnectionCore

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class editsupply
    Inherits System.Windows.Forms.Form


#Region "handle CTs and check"
    ' --- fields for CT result ---
    Private _ctCheck As Boolean           ' True = pass
    Private _ctClass As Integer         ' metering class
    Private _ctVA As Double             ' VA burden
    Private _ctRct As Double            ' CT resistance
    Private _ctRb As Double             ' burden resistance
    Private _ctEk As Double             ' knee point
    Private _ctPlaced As Boolean        ' avoid double placement
    Private _ctFilling As Boolean
#End Region

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring these controls WithEvents lets event handlers in the class attach to them through
    ''' Handles clauses.
    ''' </summary>
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDownInrushDuration As ElectricalOM.NumericUpDownNoScroll
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TextBoxTxInrushCurrent As ElectricalOMCommon.TextBoxEx
    Friend WithEvents NumericUpDownInrushMultiplier As ElectricalOM.NumericUpDownNoScroll
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents TextBoxTxInrushCurrentSec As ElectricalOMCommon.TextBoxEx
    Friend WithEvents PictureBoxConnection As System.Windows.Forms.PictureBox
    Friend WithEvents ComboBoxBondingMaterial As System.Windows.Forms.ComboBox
    Friend WithEvents txbBocDesc As ElectricalOMCommon.TextBoxEx
    Friend WithEvents lblBoqDesc As System.Windows.Forms.Label
    Friend WithEvents LabelEqTag As System.Windows.Forms.Label
    Friend WithEvents TextBoxEqTag As ElectricalOMCommon.TextBoxEx
    Friend WithEvents LabelElStatus As System.Windows.Forms.Label
    Friend WithEvents ComboBoxElStatus As System.Windows.Forms.ComboBox
    Friend WithEvents LabelElStatusComment As Label
    Friend WithEvents TextBoxElStatusComment As TextBox
    Friend WithEvents LabelEqTagColor As Label
    Friend WithEvents ButtonSelectTag As Button
    Friend WithEvents NumericUpDown1 As NumericUpDown
    Friend WithEvents Label87 As Label
    Friend WithEvents Label86 As Label
    Friend WithEvents Label88 As Label
    Friend WithEvents NumericUpDownContLoadkVA As NumericUpDown
    Friend WithEvents PictureBox4 As PictureBox
    Friend WithEvents ComboBoxCoolingClass As ComboBox
    Friend WithEvents PictureBoxTxClass As PictureBox
    Friend WithEvents CheckBoxReg411_3_1_2 As CheckBox
    Friend WithEvents rdbCalculator As RadioButton
    Friend WithEvents rdbManually As RadioButton
    Friend WithEvents rdbSimple As RadioButton
    Friend WithEvents Button1 As Button
    Friend WithEvents ComboBoxNEC_List As ComboBox
    Friend WithEvents NumericUpDownGenXst As NumericUpDown
    Friend WithEvents Label16 As Label
    Friend WithEvents LabelGenXd As Label
    Friend WithEvents ComboBoxTNCStype As ComboBox
    ''' <summary>
    ''' A constant keeps the split-phase item text "L1-N-L2" in one place.
    ''' </summary>
    Private Const SplitPhaseItem As String = "L1-N-L2"
    ' Split-phase L-N/N-L display state
    Private _spIpText As String
    Private _spIpnText As String
    Private _spEfText As String
    Private _spLabel9Text As String
    Private _spVoltsText As String
    ''' <summary>
    ''' Unlike the string fields above, these three hold control references and stay Nothing until a
    ''' control is assigned.
    ''' </summary>
    Private _spIpnError As PictureBox
    Private _spLNLabel As Label
    Private _spLNBox As TextBox
#Region "handle Statuses"

#End Region

#Region "handle transformer damage check"

    ''' <summary>
    ''' The Integer settings start at 0 and the Booleans at False until they are assigned.
    ''' </summary>
    Private _txDamageStd As Integer
    Private _txDamageDry As Integer
    Private _txDamagePrimStar As Boolean
    Private _txDamageFreq As Integer
    ''' <summary>
    ''' Works like _ctPlaced: a flag that records whether the damage-check result has already been
    ''' placed.
    ''' </summary>
    Private _txDamagePlaced As Boolean
#End Region




#Region "variables to keep Premisses and source costs"
#End Region


    Private impetance As Double
    Private kva As Double


    Private MT As MeterTails

    ''' <summary>
    ''' Hashtable is non-generic, so its keys and values are typed Object and need a cast when read.
    ''' </summary>
    Private BackUpTimeAmperesCurve As Hashtable


    ''' <summary>
    ''' These fields are Public, so code outside the form can set or read them directly.
    ''' </summary>
    Public MVArcCalc As ElectricalOMCommon.ArcCalc
    Public new_main As main
    Public supply As ElectricalOMCommon.supply
    ''' <summary>
    ''' Until assigned, this holds the enum value whose underlying number is zero.
    ''' </summary>
    Friend VoltageRegSetting As ElectricalOMCommon.supply.EnumVoltageRegulationSetting

    ''' <summary>
    ''' Public so a caller can set it; it defaults to False.
    ''' </summary>
    Public fromArcFlashStudy As Boolean

    Public fromPDImport As Boolean
    ''' <summary>
    ''' Dim at class level declares a Private field.
    ''' </summary>
    Dim under_RA_calcs As Boolean
    ''' <summary>
    ''' The single As Double clause applies to all nine names, so each is a Double that starts at 0.
    ''' </summary>
    Dim IpOriginal, IpnOriginal, IefOriginal, RpOriginal, XpOriginal, RpnOriginal, XpnOriginal, RefOriginal, XefOriginal As Double
    Dim prev_Check_1 As Boolean

    ''' <summary>
    ''' The field's type is a type nested inside ElectricalOMCommon.supply.
    ''' </summary>
    Private _BateryIsc As ElectricalOMCommon.supply.BateryIsc

    Private underShortClick As Boolean

#Region "Simple Supply Earthing Configuration"
    Private _tncsText As String
#End Region

#Region "Simple Supply Auto Earthing Config"
    Private _tnTypeWidth As Integer
    ''' <summary>
    ''' This control is not declared WithEvents, so Handles clauses cannot bind to it; handlers
    ''' would have to be attached with AddHandler.
    ''' </summary>
    Private PictureBoxASNZSEarthingInfo As System.Windows.Forms.PictureBox
#End Region

    ''' <summary>
    ''' Has the same type as the public supply field and is Private because it is declared with Dim.
    ''' </summary>
    Dim ParallelSourceToActivate As ElectricalOMCommon.supply

    Private _inrushPage As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Friend access makes the panel reachable from anywhere in the same assembly.
    ''' </summary>
    Friend _inrushPanel As CumulativeInrushPanel
    Private _supplyInrush As Boolean
    ''' <summary>
    ''' The field's type is an enum nested inside ElectricalOMCommon.db.
    ''' </summary>
    Private _supplyInrushKinds As ElectricalOMCommon.db.EnumInrushKinds
    Private _supplyInrushDecay As Boolean
End Class
