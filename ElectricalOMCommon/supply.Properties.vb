' Holds the editable and derived properties of a supply tree node: schematic hide flags, a
' composed description, earthing-system labels, voltage-drop limits, impedance accessors and
' protection time-current curves. The hide-flag setters share one sequence: open an undo group on
' the owning tree view, store the value, refresh the tag, redraw, mark a save only on a real
' change, then close the group. Voltage and CT ratios feed HV rating conversion and the curve
' builders. Curves are either cached in backing fields, and dropped when their protection is off,
' or rebuilt on each read. Several results read the first child node, so child order matters.
#Region "Imports"

Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Runtime.Serialization
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports System.Windows.Forms.LinkLabel
Imports System.Xml.Serialization

Imports DevExpress.XtraEditors.DXErrorProvider

#End Region

Partial Public Class supply
    Inherits Tree.TreeNode
    Implements ISerializable

#Region "Properties"


    ''' <summary>
    ''' Hidden from the schematic when True; like the other hide flags, it drives the Description
    ''' and VoltageText output.
    ''' </summary>
    <Browsable(True),
    TypeConverter(GetType(YesNoConverter)),
    Category("[General]"),
    DefaultValue(""),
    Description("Set if the supply rating will be hidden in the schematic"),
    DisplayName("Hide rating")>
    Public Property HideSupplyRating As Boolean
        Get
            Return _HideSupplyRating
        End Get
        Set(value As Boolean)
            ' chg records whether the value really differs, so re-assigning the same value still
            ' redraws but does not mark the document as needing a save.
            Dim chg As Boolean = False
            Dim tv As Tree.TreeView = CType(TreeView, Tree.TreeView)
            Dim undo_index_begin As Integer
            ' The begin call fills undo_index_begin by reference, and the matching end call at the
            ' close of the setter uses it to group everything done in between as one undo step.
            If tv IsNot Nothing Then tv._RaiseNeedsBeginUndo("Hide Supply rating", False, undo_index_begin)
            If _HideSupplyRating <> value Then chg = True
            _HideSupplyRating = value

            ' The tag is refreshed only while the node sits in a tree view and events are not
            ' suppressed, so loading or batch edits skip this work.
            If Tag IsNot Nothing AndAlso (TreeView IsNot Nothing) And Not _no_events() Then
                Tag.GeneralDescription()
                Tag.SourceKind = SupplySymbolName
            End If
            _ActiveMain()
            _ActiveDoc.Redraw(True)
            ' Only a real change flags the main window for saving.
            If chg Then _ActiveMain.is_save()
            ' Must stay last so the undo group spans the value change and the redraw.
            If tv IsNot Nothing Then tv._RaiseNeedsEndUndo(undo_index_begin)
        End Set
    End Property
    ''' <summary>
    ''' Uses the same undo, refresh, redraw and save sequence as the rating flag, under its own undo
    ''' caption.
    ''' </summary>
    <Browsable(True),
    TypeConverter(GetType(YesNoConverter)),
    Category("[General]"),
    DefaultValue(""),
    Description("Set if the supply earth fault will be hidden in the schematic"),
    DisplayName("Hide earth fault")>
    Public Property HideSupplyEarthFault As Boolean
        Get
            Return _HideSupplyEarthFault
        End Get
        Set(value As Boolean)
            Dim chg As Boolean = False
            Dim tv As Tree.TreeView = CType(TreeView, Tree.TreeView)
            Dim undo_index_begin As Integer
            If tv IsNot Nothing Then tv._RaiseNeedsBeginUndo("Hide Supply earth fault", False, undo_index_begin)
            If _HideSupplyEarthFault <> value Then chg = True
            _HideSupplyEarthFault = value

            If Tag IsNot Nothing AndAlso (TreeView IsNot Nothing) And Not _no_events() Then
                Tag.GeneralDescription()
                Tag.SourceKind = SupplySymbolName
            End If
            _ActiveMain()
            _ActiveDoc.Redraw(True)
            If chg Then _ActiveMain.is_save()
            If tv IsNot Nothing Then tv._RaiseNeedsEndUndo(undo_index_begin)
        End Set
    End Property
    ''' <summary>
    ''' Uses the same undo, refresh, redraw and save sequence as the other hide flags; together with
    ''' the earth fault flag it decides whether the Ze line is shown.
    ''' </summary>
    <Browsable(True),
    TypeConverter(GetType(YesNoConverter)),
    Category("[General]"),
    DefaultValue(""),
    Description("Set if the supply Ze will be hidden in the schematic"),
    DisplayName("Hide Ze")>
    Public Property HideSupplyZe As Boolean
        Get
            Return _HideSupplyZe
        End Get
        Set(value As Boolean)
            Dim chg As Boolean = False
            Dim tv As Tree.TreeView = CType(TreeView, Tree.TreeView)
            Dim undo_index_begin As Integer
            If tv IsNot Nothing Then tv._RaiseNeedsBeginUndo("Hide Supply Ze", False, undo_index_begin)
            If _HideSupplyZe <> value Then chg = True
            _HideSupplyZe = value

            If Tag IsNot Nothing AndAlso (TreeView IsNot Nothing) And Not _no_events() Then
                Tag.GeneralDescription()
                Tag.SourceKind = SupplySymbolName
            End If
            _ActiveMain()
            _ActiveDoc.Redraw(True)
            If chg Then _ActiveMain.is_save()
            If tv IsNot Nothing Then tv._RaiseNeedsEndUndo(undo_index_begin)
        End Set
    End Property
    ''' <summary>
    ''' The getter rebuilds the text on every read from the node text and the visible supply
    ''' details, so the stored user value does not feed it.
    ''' </summary>
    Public Overloads Property Description As String
        Get
            Dim display = Text & vbCrLf
            Dim dtest = ""
            ' HideSupplyDetails suppresses every detail line, leaving only the node text.
            If Not HideSupplyDetails Then
                If Not HideSupplyEarthingSystem Then
                    display &= systima_paroxis_description
                End If
                ' The voltage line is kept while either voltage or rating is visible, because
                ' VoltageText blanks each of those parts on its own.
                If Not HideSupplyVoltage OrElse Not HideSupplyRating Then
                    display &= " " & VoltageText() & vbCrLf
                End If
                If Not HideSupplyPhaseFault Then
                    display &= " " & getFaultsDescription() & vbCrLf
                End If
                If Not HideSupplyEarthFault OrElse Not HideSupplyZe Then
                    display &= " " & getZeDescription()
                End If
                display &= dtest
            End If

            ' Hidden parts leave gaps, so runs of spaces become one space, for example the double
            ' space before " DC".
            display = Regex.Replace(display, " {2,}", " ")
            ' Runs of any mix of line-break styles collapse to a single CRLF, and the later
            ' patterns then remove CRLF pairs split by whitespace-only lines.
            display = Regex.Replace(display, "(\r\n|\n\r|\n|\r){2,}", vbCrLf)
            display = Regex.Replace(display, "(\r\n){2,}", vbCrLf)
            display = Regex.Replace(display, "(\r\n\s*\r\n)+", vbCrLf)
            ' Inside a Get accessor, assigning to the property name sets the value that is
            ' returned.
            Description = display.Trim

        End Get

        Set(UserValue As String)
            _DescriptionProperty = UserValue

        End Set
    End Property


#End Region

    Public Property type As Integer
        Get
            Return _type
        End Get
        Set(value As Integer)
            ' Returns early on an unchanged value, so no empty undo entry is recorded.
            If _type = value Then Exit Property
            ' The undo action is built while type still holds the old value, so undo restores the
            ' previous number.
            _add_undo_item(New Tree.ProperyUndoAction(Me, "type", type))
            _type = value

        End Set
    End Property

    ''' <summary>
    ''' Maps the earthing state to a compact index: TN_Type 0 gives 0 and any other TN_Type gives 1
    ''' when systima_paroxis_index is 0; index 1 gives 2; any other index falls back to 0.
    ''' </summary>
    Public Function GetMobileEOM_EarthingSystem() As Integer
        If systima_paroxis_index = 0 Then
            If TN_Type = 0 Then Return 0
            Return 1
        ElseIf systima_paroxis_index = 1 Then
            Return 2
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Reverse mapping: 0 sets TN-C-S, 1 sets TN-S and 2 sets TT, as labelled by
    ''' systima_paroxis_description (unless _ITSystem overrides). Any other input leaves both fields
    ''' unchanged.
    ''' </summary>
    Public Sub SetEarthingSystem_FromMobileEOM(mobileeom_index As Integer)
        If mobileeom_index = 0 Then
            TN_Type = 0
            systima_paroxis_index = 0
        ElseIf mobileeom_index = 1 Then
            TN_Type = 1
            systima_paroxis_index = 0
        ElseIf mobileeom_index = 2 Then
            TN_Type = 0
            systima_paroxis_index = 1
        End If
    End Sub

    ''' <summary>
    ''' _ITSystem is checked first, so it overrides both indexes.
    ''' </summary>
    Public ReadOnly Property systima_paroxis_description() As String
        Get
            If _ITSystem Then
                Return "IT"
            ElseIf systima_paroxis_index = 0 Then
                If TN_Type = 0 Then
                    If GlobalData.IsASNZS3000() Then
                        Return "MEN (TN-C-S)" 'Multiple Earthed Neutral (MEN)
                    Else
                        ' Only under the 18th 2026 regulation does TN-C-S carry a PNB or PME
                        ' suffix chosen by TNCStype.
                        If GlobalData.Regulation = GlobalData.EnumRegulation._18th2026 Then
                            Return "TN-C-S" & If(Me.TNCStype = EnumTNCSType.PMB, " (PNB)", " (PME)")
                        Else
                            Return "TN-C-S"
                        End If
                    End If
                Else
                    Return "TN-S"
                End If

            Else
                Return "TT"
            End If
        End Get
    End Property

    Public Property imax1 As Double
        Get
            Return _imax1
        End Get
        Set(value As Double)
            _imax1 = value
        End Set
    End Property

    Public Property imax1n As Double
        Get
            Return _imax1n
        End Get
        Set(value As Double)
            _imax1n = value
        End Set
    End Property

    Public Property imax2 As Double
        Get
            Return _imax2
        End Get
        Set(value As Double)
            _imax2 = value
        End Set
    End Property
    ''' <summary>
    ''' Sums the three phase BESS ratings of the board found by MainDbForParallelSource and shares
    ''' them across parallel sources; Math.Max keeps the divisor at least 1. Example: 10+10+10 kVA
    ''' over 3 sources gives 10.
    ''' </summary>
    Public Function BESSDischargeKVA() As Double
        Dim dbS = MainDbForParallelSource()
        If dbS Is Nothing Then Return 0
        Return (dbS.BESSRatingKVA_L1 + dbS.BESSRatingKVA_L2 + dbS.BESSRatingKVA_L3) / Math.Max(1, dbS.ParallelSourcesCount)
    End Function


    ''' <summary>
    ''' The maximum voltage drop limit for this supply at the Distribution Board level.
    ''' </summary>
    ''' <value>The maximum voltage drop value as a percentage.</value>
    ''' <returns>The maximum voltage drop value for this supply.</returns>
    Public ReadOnly Property max_valtage_drop As Double
        Get

            ' Settings 0 and 1 are presets and always use the non-lighting preset figure; any
            ' other setting returns the stored user value.
            If VoltDropSetting = 0 OrElse VoltDropSetting = 1 Then
                Return PresetVDLimit(False)
            Else
                Return _max_valtage_drop
            End If

        End Get
    End Property

    ''' <summary>
    ''' Returns the effective maximum voltage drop limit for this supply when using a preset setting
    ''' </summary>
    ''' <param name="lighting">Specifies whether the preset limit for lighting circuits will be returned or for other utilisation circuits.</param>
    ''' <returns>The effective preset maximum voltage drop limit for this supply.</returns>
    ''' <remarks>Retrieval of the appropriate preset regulation takes into account the appropriate regulation option set for the relative document.</remarks>
    Public Function PresetVDLimit(lighting As Boolean) As Double
        ' Under AS/NZS 3000 the lighting flag is ignored: setting 1 gives 7 and any other setting
        ' gives 5.
        If GlobalData.IsASNZS3000() Then
            Return If(VoltDropSetting = 1, 7, 5)
        Else
            ' Otherwise setting 1 gives 6 for lighting or 8 for other uses, and any other setting
            ' gives 3 or 5.
            If VoltDropSetting = 1 Then
                Return If(lighting, 6, 8)
            Else
                Return If(lighting, 3, 5)
            End If
        End If
    End Function

    ''' <summary>
    ''' Returns the preset maximum allowed voltage drop for the final circuit. 
    ''' </summary>
    ''' <remarks>If a voltage drop setting is used that involves the final circuit, then the specific final circuit voltage drop limit is used for assesment.</remarks>
    Public Function PresetVDLimitFinalCircuit(lighting As Boolean) As Double
        ' -1 means no separate final-circuit limit applies; a limit is returned only for setting 1
        ' outside AS/NZS 3000.
        If VoltDropSetting <> 1 OrElse GlobalData.IsASNZS3000() Then
            Return -1
        Else
            Return If(lighting, 3, 5)
        End If
    End Function

    Public Function UsesVDLengthAllowance() As Boolean
        ' True only for the two preset settings outside AS/NZS 3000.
        Return (VoltDropSetting = 0 OrElse VoltDropSetting = 1) AndAlso Not GlobalData.IsASNZS3000()
    End Function

    ''' <summary>
    ''' Returns the respective Greek or English naming for the preset maximum allowed voltage drop type.
    ''' </summary>
    ''' <param name="greek">Specifies whether the Greek name is to be output or not.</param>
    ''' <returns>String representing the type of voltage drop naming.</returns>
    Public Function PresetVDName(greek As Boolean) As String
        If GlobalData.IsASNZS3000() Then
            Return If(VoltDropSetting = 1, "Substation on premises", "Point of supply")
        Else
            If VoltDropSetting = 1 Then
                Return If(greek, "Ιδιοτική παροχή", "Private supply")
            Else
                Return If(greek, "Δημόσια παροχή", "Public supply")
            End If
        End If
    End Function

    ''' <summary>
    ''' 1 and 2 have named materials; any other value, including 0, reads as Copper.
    ''' </summary>
    Public Function getBondingElText() As String
        If BondingEl = 1 Then Return "Aluminium"
        If BondingEl = 2 Then Return "Steel"
        Return "Copper"
    End Function

    ''' <summary>
    ''' Get the kVa at Lowest LV level of the remaining system.
    ''' </summary>
    Public Property LoadKVA As Double
        Get
            ' A zero or negative stored load is replaced with TransformerKVA and written back, so
            ' the default persists after the first read.
            If _LoadKVA <= 0 Then _LoadKVA = TransformerKVA

            ' For method index 5 the load is capped at the transformer rating, for example 500
            ' with a 400 kVA transformer reads as 400.
            If VELROTEC_supply_method_index = 5 Then Return Math.Min(_LoadKVA, TransformerKVA)
            Return _LoadKVA
        End Get
        Set(value As Double)
            _LoadKVA = value
        End Set
    End Property

    Public ReadOnly Property SystemDetailDescription As String
        Get
            If PremisesSettings Is Nothing Then Return ""
            If PremisesSettings.PremisesTypeDescription Is Nothing Then Return ""
            Return PremisesSettings.PremisesTypeDescription
        End Get
    End Property

    Public ReadOnly Property SystemDetailDescriptionVELROTEC As String
        Get
            If PremisesSettings Is Nothing Then Return ""
            If PremisesSettings.PremisesTypeDescription Is Nothing Then
                Return ""
            End If
            ' Both parts present gives "type - area"; otherwise whichever part is non-empty is
            ' returned on its own, or an empty string.
            If Not PremisesSettings.PremisesTypeDescription Is Nothing AndAlso PremisesSettings.PremisesTypeDescription.Length > 0 AndAlso
                    Not PremisesSettings.Area Is Nothing AndAlso PremisesSettings.Area.Length > 0 Then
                Return PremisesSettings.PremisesTypeDescription & " - " & PremisesSettings.Area
            ElseIf Not PremisesSettings.PremisesTypeDescription Is Nothing AndAlso PremisesSettings.PremisesTypeDescription.Length > 0 Then
                Return PremisesSettings.PremisesTypeDescription
            ElseIf Not PremisesSettings.Area Is Nothing AndAlso PremisesSettings.Area.Length > 0 Then
                Return PremisesSettings.Area
            Else
                Return ""
            End If
        End Get
    End Property

    ''' <summary>
    ''' With a parallel impedance, the result is Cmax times the phase voltage over the impedance
    ''' magnitude, divided by 1000 and rounded to 4 places, for example 1.1 × 230 / 0.05 / 1000 =
    ''' 5.06. With a zero impedance it falls back to Cmax × imax1.
    ''' </summary>
    Public Function getFaultContribIpkA() As Double

        If Not z_parallel.IsZero() Then
            Return Math.Round(Cmax * VoltsPhase / z_parallel.Magnitude / 1000, 4)
        Else
            Return Cmax * imax1
        End If
    End Function

    Public Function getReCircuitTotal() As Double
        Return Re_circuit
    End Function
    Public Function getXeCircuitTotal() As Double
        Return Xe_circuit
    End Function

    ''' <summary>
    ''' Values below 1e-7 are raised to 1e-7, so callers never receive zero or a negative value; the
    ''' getX and getRe/getXe accessors apply the same floor.
    ''' </summary>
    Public Function getRMax() As Double
        If Re_circuit < 0.0000001 Then
            Return 0.0000001
        Else
            Return Re_circuit
        End If
    End Function
    Public Function getXMax() As Double

        If Xe_circuit < 0.0000001 Then
            Return 0.0000001
        Else
            Return Xe_circuit
        End If
    End Function

    ''' <summary>
    ''' Uses the phase-neutral resistance, or the earth resistance when imax1n is 0; the same 1e-7
    ''' floor applies.
    ''' </summary>
    Public Function getRMin() As Double

        Dim r_min As Double = Rpn_circuit
        If imax1n = 0.0 Then r_min = Re_earth

        ' For type 1 the maximum value is returned in place of the minimum.
        If type = 1 Then 'DC values are automatically minimum values
            Return getRMax()
        ElseIf r_min < 0.0000001 Then
            Return 0.0000001
        Else
            Return r_min
        End If

    End Function

    ''' <summary>
    ''' Mirrors getRMin for reactance: Xpn_circuit, or Xe_earth when imax1n is 0, with the type 1
    ''' shortcut and the 1e-7 floor.
    ''' </summary>
    Public Function getXMin() As Double

        Dim X_min As Double = Xpn_circuit
        If imax1n = 0.0 Then X_min = Xe_earth

        If type = 1 Then 'DC values are automatically minimum values
            Return getXMax()
        ElseIf X_min < 0.0000001 Then
            Return 0.0000001
        Else
            Return X_min
        End If

    End Function

    Public Function getRe() As Double
        If Re_earth < 0.0000001 Then
            Return 0.0000001
        Else
            Return Re_earth
        End If
    End Function
    Public Function getXe() As Double
        If Xe_earth < 0.0000001 Then
            Return 0.0000001
        Else
            Return Xe_earth
        End If
    End Function

    Public Property VELROTEC_supply_method_index As Integer
        Get
            Return _VELROTEC_supply_method_index
        End Get
        Set(value As Integer)
            If _VELROTEC_supply_method_index <> value Then
                _VELROTEC_supply_method_index = value
                If Tag IsNot Nothing AndAlso (TreeView IsNot Nothing) And Not _no_events() Then
                End If
            End If
        End Set
    End Property

    Public Function OverloadByMainIncomerEffective() As Boolean
        Return OverloadByMainIncomer

    End Function

    ''' <summary>
    ''' The stored value counts only when _TransformerDC is set; otherwise reads give 1.0, so the
    ''' curve builders below get a factor of 1.
    ''' </summary>
    Public Overridable Property DC_Ikm As Double
        Get
            If _TransformerDC Then
                Return _DC_Ikm
            Else
                Return 1.0
            End If
        End Get
        Set(value As Double)
            _DC_Ikm = value
        End Set
    End Property
    Public Overridable Property VoltageStep As Double
        Get
            Return _VoltageStep
        End Get
        Set(value As Double)
            _VoltageStep = value
        End Set
    End Property
    ''' <summary>
    ''' Scales HV currents to the LV side as 1000 × primary kV × CT ratio / line voltage, for
    ''' example 11 kV, ratio 1 and 400 V give 27.5.
    ''' </summary>
    Public ReadOnly Property GetHVtoLVVoltageMultipier() As Double
        Get
            Return 1000 * PrimaryVoltage * GetCTRation() / get3phVFrom1phV
        End Get
    End Property

    ''' <summary>
    ''' Same ratio as GetHVtoLVVoltageMultipier but divides by a given downstream voltage instead of
    ''' this supply's line voltage.
    ''' </summary>
    Public Function getHVtoLVVoltageMultipierForDowstreamTxSelectivityCheck(v_down As Double) As Double
        Return 1000 * PrimaryVoltage * GetCTRation() / v_down
    End Function

    Public Function GetCTRation() As Double
        ' A non-fuse HV device takes ratio 1 whatever UseCT says.
        If UseHVProtection AndAlso HVProtectionDeviceIn IsNot Nothing AndAlso HVProtectionDeviceIn.DeviceFamelyType <> DeviceType.EnumDeviceInType.Fuse Then Return 1

        If UseCT Then
            ' The CT ratio is rounded to a whole number, for example 200/5 gives 40.
            Return Math.Round(CTR_Primary / CTR_Secondary)
        Else
            Return 1
        End If
    End Function

    ''' <summary>
    ''' Converts an HV device current to LV amperes; both branches return 0 when HV protection is
    ''' off or no device is given.
    ''' </summary>
    Public Function HVDeviceRatingToLV(hvdevice As DeviceIn, settings As List(Of DeviceIn.DeviceSettingContainer)) As Double
        Dim ipn_valtage_adjusted As Object
        If UseHVProtection Then
            ' Parallel HV fuses use rating × count × derating, rounded to 2 places before scaling;
            ' other devices use the set current from getIr and are rounded after scaling.
            If HVProtectionDeviceIn.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse AndAlso HVParallelProtection > 1 Then
                ipn_valtage_adjusted = HVProtectionDeviceIn.Rating
                Return Math.Round(ipn_valtage_adjusted * HVParallelProtection * HVParallelProtectionDerating, 2) * GetHVtoLVVoltageMultipier
            ElseIf hvdevice IsNot Nothing Then
                Return Math.Round(hvdevice.getIr(settings, False, False) * GetHVtoLVVoltageMultipier, 2)
            Else
                Return 0
            End If
        Else
            Return 0
        End If
    End Function

    Public ReadOnly Property HVDeviceRatingNominalToLV() As Double
        Get
            If UseHVProtection AndAlso HVProtectionDeviceIn IsNot Nothing Then
                ' Uses the report rating of the HV device with its current settings, scaled by the
                ' same HV-to-LV multiplier.
                Return CDbl(HVProtectionDeviceIn.RatingForReport(HVdeviceSettings)) * GetHVtoLVVoltageMultipier
            Else
                Return 0
            End If

        End Get
    End Property

    ''' <summary>
    ''' The curve is cached in _HVTimeAmperesCurve and built only when the field is empty; turning
    ''' HV protection off or removing the device clears the cache, so the next valid read rebuilds
    ''' it.
    ''' </summary>
    Public ReadOnly Property HVTimeAmperesCurve() As TimeAmparesCurve
        Get
            If UseHVProtection AndAlso HVProtectionDeviceIn IsNot Nothing Then
                If _HVTimeAmperesCurve Is Nothing Then
                    Dim hlt As Double = GetHVtoLVVoltageMultipier()
                    _HVTimeAmperesCurve = New TimeAmparesCurve(HVProtectionDeviceIn, HVdeviceSettings, DC_Ikm, HVParallelProtection * HVParallelProtectionDerating, False, hlt, Me, False, False, False)
                End If
            Else
                _HVTimeAmperesCurve = Nothing
            End If
            Return _HVTimeAmperesCurve
        End Get
    End Property


    ''' <summary>
    ''' Built fresh on every read and never cached; it differs from the cached curve only in the
    ''' True eighth argument.
    ''' </summary>
    Public ReadOnly Property HVTimeAmperesCurveForArc() As TimeAmparesCurve
        Get
            Dim hlt As Double = GetHVtoLVVoltageMultipier()
            Return New TimeAmparesCurve(HVProtectionDeviceIn, HVdeviceSettings, DC_Ikm, HVParallelProtection * HVParallelProtectionDerating, False, hlt, Me, True, False, False)
        End Get
    End Property


    ''' <summary>
    ''' Passes only the CT ratio instead of the full HV-to-LV multiplier, so the curve stays on the
    ''' HV side.
    ''' </summary>
    Public ReadOnly Property HVTimeAmperesCurveAtMVLevel() As TimeAmparesCurve
        Get
            Return New TimeAmparesCurve(HVProtectionDeviceIn, HVdeviceSettings, DC_Ikm, HVParallelProtection * HVParallelProtectionDerating, False, GetCTRation(), Me, False, False, False)
        End Get
    End Property
    Public ReadOnly Property HVTimeAmperesCurveAtMVLevelForArc() As TimeAmparesCurve
        Get
            Return New TimeAmparesCurve(HVProtectionDeviceIn, HVdeviceSettings, DC_Ikm, HVParallelProtection * HVParallelProtectionDerating, False, GetCTRation(), Me, True, False, False)
        End Get
    End Property


    ''' <summary>
    ''' Backup curve with multiplier 1 and the True eighth argument, rebuilt on every read.
    ''' </summary>
    Public ReadOnly Property BackUpTimeAmperesCurveForArc() As TimeAmparesCurve
        Get

            Return New TimeAmparesCurve(EACProtectionDeviceIn, EACdeviceSettings, DC_Ikm, ParallelProtection * ParallelProtectionDerating, False, 1, Me, True, False, False)
        End Get
    End Property



    ''' <summary>
    ''' Cached like the HV curve: built once while backup protection has a device, and cleared as
    ''' soon as that no longer holds.
    ''' </summary>
    Public ReadOnly Property BackUpTimeAmperesCurve() As TimeAmparesCurve
        Get
            If UseEACProtection AndAlso EACProtectionDeviceIn IsNot Nothing Then
                If _BackUpTimeAmperesCurve Is Nothing Then
                    _BackUpTimeAmperesCurve = New TimeAmparesCurve(EACProtectionDeviceIn, EACdeviceSettings, DC_Ikm, ParallelProtection * ParallelProtectionDerating, False, 1, Me, False, False, False)
                End If
            Else
                _BackUpTimeAmperesCurve = Nothing
            End If
            Return _BackUpTimeAmperesCurve
        End Get
    End Property

    Public ReadOnly Property BackUpTimeAmperesCurveEarth() As TimeAmparesCurve
        Get
            ' An earth curve exists only for a relay or for a device whose residual setting from
            ' IDn_RCD is positive; otherwise the cache is cleared and Nothing is returned.
            If UseEACProtection AndAlso EACProtectionDeviceIn IsNot Nothing AndAlso (EACProtectionDeviceIn.DeviceFamelyType = DeviceType.EnumDeviceInType.Relay OrElse EACProtectionDeviceIn.IDn_RCD(EACdeviceSettings) > 0) Then
                If _BackUpTimeAmperesCurveEarth Is Nothing Then
                    ' Earth curves pass 1 for the parallel factor and True for the fifth argument.
                    _BackUpTimeAmperesCurveEarth = New TimeAmparesCurve(EACProtectionDeviceIn, EACdeviceSettings, DC_Ikm, 1, True, 1, Me, False, False, False)
                End If
            Else
                _BackUpTimeAmperesCurveEarth = Nothing
            End If
            Return _BackUpTimeAmperesCurveEarth
        End Get
    End Property

    Public ReadOnly Property HVTimeAmperesCurveEarth() As TimeAmparesCurve
        Get
            ' The HV earth curve is cached only for relay devices, with DC factor and parallel
            ' factor both fixed at 1.
            If UseHVProtection AndAlso HVProtectionDeviceIn IsNot Nothing AndAlso HVProtectionDeviceIn.DeviceFamelyType = DeviceType.EnumDeviceInType.Relay Then
                If _HVTimeAmperesCurveEarth Is Nothing Then
                    Dim hlt As Double = GetHVtoLVVoltageMultipier()
                    _HVTimeAmperesCurveEarth = New TimeAmparesCurve(HVProtectionDeviceIn, HVdeviceSettings, 1, 1, True, hlt, Me, False, False, False)
                End If
            Else
                _HVTimeAmperesCurveEarth = Nothing
            End If
            Return _HVTimeAmperesCurveEarth
        End Get
    End Property


    Public Function getVoltsPhaseForCalcs() As Double

        ' For type 3 the phase voltage is taken from the line voltage, for example 400 / √3 ≈
        ' 230.94 rather than VoltsPhase.
        If type = 3 Then
            Return get3phVFrom1phV() / Math.Sqrt(3)
        Else
            Return VoltsPhase
        End If

    End Function

    ''' <summary>
    ''' Returns 0 when backup protection is off. Otherwise it uses the device rating, times count ×
    ''' derating for parallel fuses (100 A × 2 × 0.9 = 180), and any device with settings replaces
    ''' that with its getIr set current.
    ''' </summary>
    Public ReadOnly Property maxDemandEAC() As Double
        Get
            If Not UseEACProtection Then Return 0
            Dim high As Double = EACProtectionDeviceIn.Rating
            If EACProtectionDeviceIn.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse AndAlso _ParallelProtection > 1 Then high *= _ParallelProtection * _ParallelProtectionDerating
            If EACProtectionDeviceIn.HasSettings Then
                high = EACProtectionDeviceIn.getIr(EACdeviceSettings, False, False)
            End If

            Return high
        End Get

    End Property


    ''' <summary>
    ''' Defaults to imax2 × 1000. When the first child is a board, it becomes the phase voltage over
    ''' that board's earth impedance, shared across parallel sources: 230 / √(0.3² + 0.4²) = 460,
    ''' and with 2 sources 230.
    ''' </summary>
    Public Function Ief() As Double
        Ief = imax2 * 1000
        If Nodes.Count > 0 AndAlso MainDb() IsNot Nothing Then
            Dim dB_ As db = Nodes(0)
            Ief = VoltsPhase / Math.Sqrt(dB_.Re_earth * dB_.Re_earth + dB_.Xe_earth * dB_.Xe_earth)
            Ief /= ParallelSourcesCount()
        End If
    End Function

    ''' <summary>
    ''' Null, empty or single-entry lists all give 1, so callers can divide by the result.
    ''' </summary>
    Public Function ParallelSourcesCount() As Integer

        If ParallelSources IsNot Nothing AndAlso ParallelSources.Count > 1 Then
            Return ParallelSources.Count
        Else
            Return 1
        End If
    End Function

    Public Function ParallelNonIndenticalSourcesCount() As Integer

        If ParallelNonIndenticalSources IsNot Nothing AndAlso ParallelNonIndenticalSources.Count > 1 Then
            Return ParallelNonIndenticalSources.Count
        Else
            Return 1
        End If
    End Function

    ''' <summary>
    ''' Only the first child counts; it is returned only when it is a DB-type node.
    ''' </summary>
    Public Function MainDb() As db
        If Nodes.Count > 0 AndAlso Nodes(0).TreeNodeType = EnumTreeNodeType.DB Then

            Return Nodes(0)
        Else
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' Like MainDb, but a Spare first child leads to its Switchboard's tree node.
    ''' </summary>
    Public Function MainDbForParallelSource() As db
        If Nodes.Count > 0 AndAlso Nodes(0).TreeNodeType = EnumTreeNodeType.DB Then

            Return Nodes(0)
        ElseIf Nodes.Count > 0 AndAlso Nodes(0).TreeNodeType = EnumTreeNodeType.Spare Then
            Return CType(Nodes(0), spare).Switchboard.TreeNode
        Else
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' Splits the phase voltage in half, for example 240 gives "240/120V".
    ''' </summary>
    Public Function SplitPhaseVoltsText() As String
        Return Math.Round(VoltsPhase, 2) & "/" & Math.Round(VoltsPhase / 2, 2) & "V"
    End Function

    ''' <summary>
    ''' Single value for type 1, for example "230V"; otherwise line over phase voltage, for example
    ''' "400/230V".
    ''' </summary>
    Public Function VoltageTextForSelectivity()
        If IsSplitPhase() Then Return SplitPhaseVoltsText()
        If type = 1 Then
            Return VoltsPhase & "V"
        Else
            Return get3phVFrom1phV() & "/" & VoltsPhase & "V"
        End If

    End Function

    Public Function VoltageText() As String
        Dim dline As String
        Dim f = Frequency & "Hz"
        ' A DC transformer replaces the frequency with " DC"; the leading space leaves a double
        ' space that Description later collapses.
        If _TransformerDC Then f = " DC"
        If IsSplitPhase() Then
            Return "Split-phase " & SplitPhaseVoltsText() & " " & f
        ElseIf type = 1 Then
            Return VoltsPhase & "V " & f
        Else
            Dim v3 = get3phVFrom1phV()
            ' Method 4 shows kVA, impedance percentage with optional tolerance and primary kV;
            ' method 5 shows kVA and line/phase volts; other methods show only volts. Each part is
            ' blanked by its hide flag.
            If _VELROTEC_supply_method_index = 4 Then

                dline = If(HideSupplyRating, "", TransformerKVA & "kVA / Z%:" & GeneratorImpedance & If(Ztol > 0, " ±" & Ztol & "%", "") & vbCrLf) &
                If(HideSupplyVoltage, "", PrimaryVoltage & "kV/" & v3 & "V " & f) 'generator only
            ElseIf _VELROTEC_supply_method_index = 5 Then
                'THIS IS AN OTHER SOURCE
                dline = If(HideSupplyRating, "", TransformerKVA & "kVA" & vbCrLf) &
                If(HideSupplyVoltage, "", v3 & "/" & VoltsPhase & "V " & f)
            Else
                dline = If(HideSupplyVoltage, "", v3 & "/" & VoltsPhase & "V " & f)
            End If

            Return dline
        End If

    End Function

    ''' <summary>
    ''' Delta doubles the phase voltage, for example 120 gives 240. Common phase voltages map to
    ''' fixed line values (230 gives 400), and any other value gives √3 × VoltsPhase rounded, for
    ''' example 100 gives 173.
    ''' </summary>
    Public Function get3phVFrom1phV() As Double
        If SupplyConnection = EnumSupplyConnection.Delta Then
            Return Math.Round(2 * VoltsPhase)
        ElseIf VoltsPhase = 240 Then
            Return 415
        ElseIf VoltsPhase = 230 Then
            Return 400
        ElseIf VoltsPhase = 250 Then
            Return 433
        ElseIf VoltsPhase = 220 Then
            Return 380
        ElseIf VoltsPhase = 400 Then
            Return 690
        ElseIf VoltsPhase = 120 Then
            Return 208 'usa
        ElseIf VoltsPhase = 277 Then
            Return 480 'usa
        Else
            Return Math.Round(Math.Sqrt(3) * VoltsPhase)
        End If
    End Function

    ''' <summary>
    ''' Returns the text for the voltage drop limit governing this supply.
    ''' </summary>
    ''' <remarks>Does not take into account the usage of specific final circuit voltage drop limit.</remarks>
    Public Function VoltageDropLimitSetting() As String
        ' Preset settings under AS/NZS 3000 return a single figure with the clause reference and
        ' skip the language branches.
        If GlobalData.IsASNZS3000() Then
            If VoltDropSetting = 0 OrElse VoltDropSetting = 1 Then
                Return PresetVDName(False) & ": " & PresetVDLimit(False) & "% (AS/NZS 3000 Clause 3.6.2)"
            End If
        End If

        ' lang selects English or Greek. User-defined limits show the lighting value from
        ' _max_valtage_drop_lights and the general value from max_valtage_drop.
        If lang = "_en" Then
            If VoltDropSetting = 0 Then
                Return "Public supply: Lighting 3%, other uses 5%"
            ElseIf VoltDropSetting = 1 Then
                Return "Private supply: Lighting 6%, other uses 8%"
            Else
                Return "User defined: Lighting " & _max_valtage_drop_lights & "%, other uses " & max_valtage_drop & "%"
            End If
        Else
            If VoltDropSetting = 0 Then
                Return "Δημόσια παροχή: Φωτισμός 3%, άλλη χρήση 5%"
            ElseIf VoltDropSetting = 1 Then
                Return "Ιδιοτική παροχή: Φωτισμός 6%, άλλη χρήση 8%"
            Else
                Return "Καθορισμένο: Φωτισμός " & _max_valtage_drop_lights & "%, άλλη χρήση " & max_valtage_drop & "%"
            End If
        End If
    End Function

    ''' <summary>
    ''' Returns the text for the lighting voltage drop limit governing this supply.
    ''' </summary>
    ''' <remarks>Does not take into account the usage of specific final circuit voltage drop limit.</remarks>
    Public Function VoltageDropLimitSettingLights() As String
        ' Lighting-only variant of VoltageDropLimitSetting; under AS/NZS 3000 the preset figure
        ' equals the general one.
        If GlobalData.IsASNZS3000() Then
            If VoltDropSetting = 0 OrElse VoltDropSetting = 1 Then
                Return PresetVDName(False) & ": " & PresetVDLimit(True) & "%"
            End If
        End If

        If lang = "_en" Then
            If VoltDropSetting = 0 Then
                Return "Public supply: 3%"
            ElseIf VoltDropSetting = 1 Then
                Return "Private supply: Lighting 6%"
            Else
                Return "User defined: " & _max_valtage_drop_lights & "%"
            End If

        Else
            If VoltDropSetting = 0 Then
                Return "Δημόσια παροχή: Φωτισμός 3%"
            ElseIf VoltDropSetting = 1 Then
                Return "Ιδιοτική παροχή: Φωτισμός 6%"
            Else
                Return "Καθορισμένο: " & _max_valtage_drop_lights & "%"
            End If
        End If
    End Function

    Public Sub setDefault()
    End Sub

    ''' <summary>
    ''' English-only compact form; the user-defined case omits the lighting value.
    ''' </summary>
    Public Function getMaxVDLimitString() As String

        If GlobalData.IsASNZS3000() Then
            If VoltDropSetting = 0 OrElse VoltDropSetting = 1 Then
                Return PresetVDName(False) & ":" & PresetVDLimit(False) & "%"
            End If
        End If

        If VoltDropSetting = 0 Then
            Return "Public supply:Lighting 3%, Other 5%"
        ElseIf VoltDropSetting = 1 Then
            Return "Private supply:Lighting 6%, Other 8%"
        Else
            Return "User defined:" & max_valtage_drop & "%"
        End If
    End Function



End Class
