' Adds optional current transformer (CT) checks to the supply editing form, together with the
' controls that show them. _loadCTData copies the stored CT values into private fields and clamps
' them. The first time it runs, it also places the CT controls and subscribes the refresh to the
' form fields the checks read. _refreshCTChecks runs CTChecks on a snapshot of those fields from
' _ctDataNow and shows a warning icon when any result fails. The settings dialog previews CTChecks
' on its own copy and writes it back only on OK. _saveCTData copies the fields back to the supply.
Imports System.Drawing.Printing
Imports ElectricalOMCommon
Imports Newtonsoft.Json.Linq
Imports DevExpress.ClipboardSource.SpreadsheetML
Imports System.ComponentModel

Partial Public Class editsupply

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These three CT controls are built in code rather than by the designer; _loadCTData positions
    ''' them and adds them to GroupBoxCT only once.
    ''' </summary>
    Friend WithEvents CheckBoxCTData As New System.Windows.Forms.CheckBox With {.Name = "CheckBoxCTData", .AutoSize = True, .FlatStyle = FlatStyle.Popup}
    Friend WithEvents LabelCTClass As New System.Windows.Forms.Label With {.Name = "LabelCTClass", .AutoSize = True}
    Friend WithEvents ButtonCTData As New System.Windows.Forms.Button With {.Name = "ButtonCTData", .FlatStyle = FlatStyle.Popup, .UseVisualStyleBackColor = True}

	'CT Data
	''' <summary>
	''' This default is replaced by the stored value in _loadCTData.
	''' </summary>
	Private _ctALF As Integer = 20	'class 5P20
	''' <summary>
	''' Holds the results of the last refresh, so a click on the icon lists failures without running
	''' the checks again.
	''' </summary>
	Private _ctResults As New List(Of CTCheckResult)

    'Required by the Windows Form Designer

    Private _spIpWidth As Integer = -1
    Private _spApplied As Integer = -1

    Friend WithEvents CheckBoxTxDamage As New System.Windows.Forms.CheckBox With {.Name = "CheckBoxTxDamage", .AutoSize = True, .FlatStyle = FlatStyle.Popup}
    Friend WithEvents ButtonTxDamage As New System.Windows.Forms.Button With {.Name = "ButtonTxDamage", .FlatStyle = FlatStyle.Popup, .UseVisualStyleBackColor = True}
    Friend WithEvents PictureBoxTxDamage As New System.Windows.Forms.PictureBox With {.Name = "PictureBoxTxDamage", .Cursor = System.Windows.Forms.Cursors.Hand, .SizeMode = PictureBoxSizeMode.StretchImage, .TabStop = False, .Visible = False, .Tag = 0}

    Private _txDamageFailures As New List(Of String)

    Friend Ztol As Double = 0
    Friend PhaseChange As Boolean = False
    Friend premisesEdit As Boolean = False
    Friend OFF_PEAK_TXT1 As String = ""
    Friend OFF_PEAK_TXT2 As String = ""
    Friend OFF_PEAK_TXT3 As String = ""
    Friend PV_TXT1 As String = ""
    Friend DiversityName As String = ""
    Private isSave As String = ""
    Private PDDescriptorSC1 As String = ""
    Private PDDescriptorSC2 As String = ""
    Private PDDescriptorSC3 As String = ""
    Private PDDescriptorSC4 As String = ""
    Private ra As Double = 0
    Private load_flag As Object = 0
    Public maxAllowVoltage As Integer = 0
    Public SystemDetail As Integer = 0
    Public SystemDetailTTelectrode As Integer = 1
    Public SystemDetailTTelectrodeDescription As String = "Ράβδος / Σωλήνα"
    Public SystemDetailTTground As Integer = 1
    Public SystemDetailTTgroundDescription As String = "Αργιλώδες / Πηλώδες / Αγρού"
    Public SystemetailTTLength As Double = 1
    Public SystemDetailTTDiameter As Double = 0.025
    Public SystemDetailTTDepth As Double = 0.5
    Private Ip As Double = 0
    Private Ipn As Double = 0
    Private Ief As Double = 0
    Private Rp As Double = 0
    Private Xp As Double = 0
    Private Rpn As Double = 0
    Private Xpn As Double = 0
    Private Ref As Double = 0
    Private Xef As Double = 0
    Private interClose As Boolean = False
    Private okcancelClicked As Boolean = False
    Private phasePairGuard As Integer = 0
    Private earthPairGuard As Integer = 0
    Private UnderChangeVolds As Boolean = False
    Private prev_system As Integer = -1
    Private underTransformerCalc As Boolean = False
    Private _from_singlePhN_volts As Boolean = False
    Private _from_connection As Boolean = False
    Private UnderRX As Boolean = False
    Private UnderRX_Load As Boolean = False
    Private underZper As Boolean = False
    Private eac_device_update As Boolean = False
    Private HV_device_update As Boolean = False
    Private _under_KVA_update As Boolean = False
    Private under_RA_update As Boolean = False
    Private ignoreRadioButtonEvents As Boolean = False
    ''' <summary>
    ''' Keyed by supply element; nothing in this part reads or writes it.
    ''' </summary>
    Private _supplyInrushPending As New Dictionary(Of ElectricalOMCommon.element, Integer)

    Public WithEvents TextBoxIef As System.Windows.Forms.TextBox
    Public WithEvents TextBoxIsc1ph As System.Windows.Forms.TextBox

    Public Sub New()
        InitializeComponent()
    End Sub

	''' <summary>
	''' The stored ALF is clamped to 1..100 and the other CT values to zero or more. For example, a
	''' stored ALF of 0 loads as 1 and 150 loads as 100, so the checks never divide by or multiply
	''' with an out-of-range ALF.
	''' </summary>
	Private Sub _loadCTData()
		_ctCheck = supply.CT_Check
		_ctClass = supply.CT_Class
		_ctALF = Math.Max(1, Math.Min(100, supply.CT_ALF))
		_ctVA = Math.Max(0, supply.CT_VA)
		_ctRct = Math.Max(0, supply.CT_Rct)
		_ctRb = Math.Max(0, supply.CT_Rb)
		_ctEk = Math.Max(0, supply.CT_Ek)

		' _ctPlaced guards the one-time layout and the handler subscriptions, so reloading does
		' not add the controls or the handlers a second time.
		If Not _ctPlaced Then
			_ctPlaced = True
			Dim en As Boolean = (lang = "_en")
			CheckBoxCTData.Text = If(en, "CT data", "Στοιχεία CT")
			ButtonCTData.Text = If(en, "Settings...", "Ρυθμίσεις...")

            'place the CT data controls in the CT group box
            CheckBoxCTData.Location = New Point(Label41.Left, Label44.Top - 2)
            ' The class label starts 4 px after the check box's preferred width, so longer
            ' translated text does not overlap it.
            LabelCTClass.Location = New Point(CheckBoxCTData.Left + CheckBoxCTData.PreferredSize.Width + 4, Label44.Top)
            ' The button is at least 80 px wide and 2 px taller than the CT numeric box, then it
            ' is centred vertically on the picture box and placed 6 px to its left.
            ButtonCTData.Size = New Size(Math.Max(80, ButtonCTData.PreferredSize.Width), NumericUpDownCT_In.Height + 2)
            ButtonCTData.Location = New Point(PictureBoxCT.Left - 6 - ButtonCTData.Width, PictureBoxCT.Top + (PictureBoxCT.Height - ButtonCTData.Height) \ 2)
            GroupBoxCT.Controls.Add(CheckBoxCTData)
            GroupBoxCT.Controls.Add(LabelCTClass)
            GroupBoxCT.Controls.Add(ButtonCTData)
            PictureBoxCT.Cursor = System.Windows.Forms.Cursors.Hand

            'the checks depend on the form fields, so refresh them whenever any of those fields changes
            AddHandler TextBoxIsc1ph.TextChanged,
                AddressOf _refreshCTChecks
            AddHandler TextBoxIef.TextChanged,
                AddressOf _refreshCTChecks
            AddHandler NumericUpDownInrushMultiplier.ValueChanged,
                AddressOf _refreshCTChecks
            AddHandler NumericUpDownInrushDuration.ValueChanged,
                AddressOf _refreshCTChecks
            AddHandler NumericUpDownkVA.ValueChanged,
                AddressOf _refreshCTChecks
            ' A lambda is used because the refresh method takes no parameters; it only forwards
            ' the event.
            AddHandler ProtectiveDeviceSelectorControlHV.OnSelectionChanged,
                Sub(s As Object, e As EventArgs) _refreshCTChecks()
            ' Refreshing on Shown makes the icon reflect the loaded values once the form is
            ' visible.
            AddHandler Shown,
                AddressOf _refreshCTChecks
        End If

        ' _ctFilling makes CheckBoxCTData_CheckedChanged return early, so setting the loaded value
        ' does not mark the form as changed.
        _ctFilling = True
        CheckBoxCTData.Checked = _ctCheck
        _ctFilling = False
        _refreshCTClassText()
    End Sub

    ''' <summary>
    ''' Writes the working fields back to the supply; it is the only way edits made through the
    ''' dialog or the check box reach the stored data.
    ''' </summary>
    Private Sub _saveCTData()
        supply.CT_Check = _ctCheck
        supply.CT_Class = _ctClass
        supply.CT_ALF = _ctALF
        supply.CT_VA = _ctVA
        supply.CT_Rct = _ctRct
        supply.CT_Rb = _ctRb
        supply.CT_Ek = _ctEk
    End Sub

    ''' <summary>
    ''' Takes a fresh CTData snapshot of the working fields, so the dialog can change its copy
    ''' without touching the form until OK.
    ''' </summary>
    Private Function _ctDataNow() As CTData
        Return New CTData With {.CTClass = _ctClass,
                                .ALF = _ctALF,
                                .VA = _ctVA,
                                .Rct = _ctRct,
                                .Rb = _ctRb,
                                .Ek = _ctEk}
    End Function

    ''' <summary>
    ''' Class 1 is treated as PX and shows the knee point voltage only when it is above zero; any
    ''' other class shows the ALF. For example, ALF 20 with 15 VA reads "ALF 20, 15 VA", and 0 VA
    ''' reads just "ALF 20".
    ''' </summary>
    Private Sub _refreshCTClassText()
        'refresh the clickable class text
        If _ctClass = 1 Then
            LabelCTClass.Text = "PX" + If(_ctEk > 0, ", Ek " + _ctFmt(_ctEk, 0) + " V", "")
        Else
            LabelCTClass.Text = "ALF " + CStr(_ctALF) +
                If(_ctVA > 0, ", " + _ctFmt(_ctVA, 1) + " VA", "")
        End If
    End Sub

    ''' <summary>
    ''' Math.Round rounds midpoints to even by default, and ToString uses the current culture's
    ''' decimal separator.
    ''' </summary>
    Private Shared Function _ctFmt(x As Double, decimals As Integer) As String
        Return Math.Round(x, decimals).ToString()
    End Function

    ''' <summary>
    ''' Returns 0 for a missing box or unparsable text (parsed with the current culture); callers
    ''' treat 0 or less as "not known".
    ''' </summary>
    Private Shared Function _ctReadKA(t As TextBox) As Double
        Dim v As Double
        If t Is Nothing OrElse Not Double.TryParse(t.Text, v) Then Return 0
        Return v
    End Function

    ''Evaluates the supply's HV protection and CT: CT saturation at the HV fault (IEC 61869-2)
    ''and, for a time-limit fuse, the checks of ENA TS 12-6 (transformer size, LV fault clearing time, inrush).
    Friend Function CTChecks(d As CTData) As List(Of CTCheckResult)
        Dim results As New List(Of CTCheckResult)

        ' With HV protection or the CT turned off, the result is an empty list, so nothing can
        ' fail.
        If Not CheckBoxUseHVProtection.Checked OrElse Not CheckBoxUseCT.Checked Then Return results

        Dim en As Boolean = (lang = "_en")
        ' ctIn comes from the CT_out control and serves as Isn in the formulas below; ratio is
        ' ctOut / ctIn. For example, 200 / 5 gives 40, and every HV current is divided by it to
        ' get the CT secondary current.
        Dim ctIn As Double = NumericUpDownCT_out.Value
        Dim ctOut As Double = NumericUpDownCT_In.Value
        ' Rejecting zero here prevents division by zero in the ratio and in every later "/ ratio".
        If ctIn <= 0 OrElse ctOut <= 0 Then Return results
        Dim ratio As Double = ctOut / ctIn
        'time-limit fuse protection on the HV side
        Dim hvDevice As DeviceIn = ProtectiveDeviceSelectorControlHV._DeviceIn
        ' Only a fuse-family HV device enables the fuse checks after the saturation check.
        Dim timeFuse As Boolean = (hvDevice IsNot Nothing AndAlso hvDevice.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse)
        Const nl As String = vbCrLf

        ''Saturation of the CT at the HV fault
        Dim satCheck As New CTCheckResult With {
            .Title = If(en, "CT saturation at the HV fault (IEC 61869-2)",
                            "Κορεσμός CT στο σφάλμα ΥΤ (IEC 61869-2)")}
        ' The fault level is given in kA and converted to A; the text later divides by 1000 again
        ' to show kA.
        Dim faultHV As Double = MvCableSelection1._Isc * 1000
        Dim saturationLimit As Double = 0
        Dim limitText As String = ""
        If d.CTClass = 1 Then
            If d.Ek > 0 AndAlso d.Rb > 0 Then
                ' Example: Ek 100 V with Rct 0.5 Ω and Rb 0.5 Ω gives a limit of 100 A at the
                ' secondary. Without Ek and Rb the limit stays 0 and only the explanation is
                ' shown.
                saturationLimit = d.Ek / (d.Rct + d.Rb)
                limitText = If(en, "Class PX: Ek / (Rct + Rb) = ",
                                   "Κλάση PX: Ek / (Rct + Rb) = ") +
                    _ctFmt(d.Ek, 1) + " / (" + _ctFmt(d.Rct, 3) + " + " + _ctFmt(d.Rb, 3) + ") = " +
                    _ctFmt(saturationLimit, 1) + " A"
            Else
                limitText = If(en, "Class PX: the knee point e.m.f. Ek, Rct and the connected burden Rb are needed.",
                                   "Κλάση PX: απαιτούνται η τάση γονάτου Ek, η Rct και το συνδεδεμένο φορτίο Rb.")
            End If
        Else
            ' The rated ALF is used unless both the rated VA and the connected burden are known.
            Dim actualALF As Double = d.ALF
            If d.VA > 0 AndAlso d.Rb > 0 Then
                'IEC 61869-2: Sin/Sa use Isn², the rated secondary current, not the actual
                Dim sin As Double = ctIn * ctIn * d.Rct
                Dim sa As Double = ctIn * ctIn * d.Rb
                ' Example: ALF 20, Isn 5 A, Rct 0.2 Ω, Rb 0.1 Ω and 10 VA give Sin 5 and Sa 2.5,
                ' so the actual ALF is 20 × 15 / 7.5 = 40. A lighter burden raises the ALF.
                actualALF = d.ALF * (sin + d.VA) / (sin + sa)
                limitText = If(en, "Actual ALF = ALF × (Sin + Sn) / (Sin + Sa) = ",
                                   "Πραγματικό ALF = ALF × (Sin + Sn) / (Sin + Sa) = ") +
                    CStr(d.ALF) + " × (" + _ctFmt(sin, 2) + " + " + _ctFmt(d.VA, 2) +
                    ") / (" + _ctFmt(sin, 2) + " + " + _ctFmt(sa, 2) +
                    ") = " + _ctFmt(actualALF, 1) + nl +
                    If(en, "(Sin = Isn² × Rct, Sa = Isn² × Rb; ABB 1MRS 755481)",
                           "(Sin = Isn² × Rct, Sa = Isn² × Rb; ABB 1MRS 755481)")
            Else
                limitText = If(en, "Rated ALF (with the rated burden, Rct and the connected burden the actual ALF is used).",
                                   "Ονομαστικό ALF (με το ονομαστικό φορτίο, την Rct και το συνδεδεμένο φορτίο χρησιμοποιείται το πραγματικό ALF).")
            End If
            saturationLimit = actualALF * ctIn		'saturation limit at the CT secondary
            limitText = limitText + nl +
                If(en, "Limit = ALF × Isn = ", "Όριο = ALF × Isn = ") +
                _ctFmt(actualALF, 1) + " × " + _ctFmt(ctIn, 0) + " = " +
                _ctFmt(saturationLimit, 1) + " A"
        End If
        ' An unknown fault or limit leaves Checked False, so the result carries text but can never
        ' count as a failure.
        If faultHV <= 0 Then
            satCheck.Details = If(en, "The HV fault current is not known.",
                                      "Το ρεύμα σφάλματος ΥΤ δεν είναι γνωστό.")
        ElseIf saturationLimit <= 0 Then
            satCheck.Details = limitText
        Else
            ' Example: 12.5 kA / 40 = 312.5 A against a 100 A limit fails. The HV threshold shown
            ' is 100 × 40 / 1000 = 4 kA.
            Dim faultSecondary As Double = faultHV / ratio
            satCheck.Checked = True
            satCheck.Fails = (faultSecondary > saturationLimit)
            satCheck.Details = If(en, "HV fault current ", "Ρεύμα σφάλματος ΥΤ ") + _ctFmt(faultHV / 1000, 2) + " kA / " + _ctFmt(ratio, 2) + " = " + _ctFmt(faultSecondary, 0) +
                If(en, " A at the CT secondary", " A στο δευτερεύον του CT") + nl +
                limitText + nl +
                If(en, "The CT saturates above ", "Το CT κορένεται πάνω από ") + _ctFmt(saturationLimit * ratio / 1000, 2) +
                If(en, " kA on the HV side.", " kA στην πλευρά ΥΤ.")
            ' The extra fuse note is added only when the saturation check fails and the HV device
            ' is a fuse.
            If satCheck.Fails AndAlso timeFuse Then satCheck.Details &= nl +
                If(en, "With a time-limit fuse the saturated CT must still blow the fuse and operate the trip coil: check with the switchgear maker.",
                       "Με ασφάλεια χρονικού ορίου το κορεσμένο CT πρέπει να τήκει την ασφάλεια και να ενεργοποιεί το πηνίο απόζευξης: ελέγξτε με τον κατασκευαστή.")
        End If
        results.Add(satCheck)

        ' The transformer-size, LV-clearing and inrush checks apply only to a time-limit fuse.
        If Not timeFuse Then Return results

        ''Time-limit fuse on the HV protection : ENA TS 12-6

        'the characteristic of the fuse of the supply's HV protection, derated in parallel
        Dim ds As List(Of DeviceIn.DeviceSettingContainer) = ProtectiveDeviceSelectorControlHV._DeviceSettings
        Dim fuseCurve As TimeAmparesCurve = Nothing
        ' If the curve cannot be built, fuseCurve stays Nothing. The LV and inrush checks then
        ' report "not known" instead of throwing, and the size check still runs.
        Try
            ' The fuse curve uses the parallel protection count multiplied by its derating.
            fuseCurve = New TimeAmparesCurve(hvDevice,
                                             ds, supply.DC_Ikm,
                                             ProtectiveDeviceSelectorControlHV._parallelProtection * ProtectiveDeviceSelectorControlHV._parallelProtectionDerating,
                                             False, 1, supply, False, False, False)
        Catch ex As Exception
            fuseCurve = Nothing
        End Try

        'the transformer size has to fit the fuse (ENA TS 12-6)
        Dim kvA As Double = NumericUpDownkVA.Value
        Dim sizeCheck As New CTCheckResult With {
            .Title = If(en, "Transformer size for a time-limit fuse (ENA TS 12-6)",
                            "Ισχύς μετασχηματιστή για ασφάλεια χρονικού ορίου (ENA TS 12-6)"),
            .Checked = True}
        ' Only sizes above 1500 kVA fail; sizes below 200 kVA only get an extra note.
        sizeCheck.Fails = (kvA > 1500)
        sizeCheck.Details = _ctFmt(kvA, 0) +
            If(en, " kVA. ENA TS 12-6 covers 200 to 1 500 kVA; larger transformers are to be protected by relays (Schneider Ringmaster: up to 1 600 kVA).",
                   " kVA. Το ENA TS 12-6 καλύπτει 200 έως 1 500 kVA· μεγαλύτεροι μετασχηματιστές προστατεύονται με ηλεκτρονόμους (Schneider Ringmaster: έως 1 600 kVA).")

        If kvA < 200 Then sizeCheck.Details &= nl + If(en, "Below the ENA TS 12-6 range.", "Κάτω από το εύρος του ENA TS 12-6.")

        results.Add(sizeCheck)

        ''LV terminal fault cleared by the fuse within 5 s (ENA TS 12-6)
        Dim secondaryV As Double = _txDamageSecondaryV()
        Dim primaryV As Double = CDbl(NumericUpDownPrimaryV.Value) * 1000
        Dim lvCheck As New CTCheckResult With {
            .Title = If(en, "LV terminal fault cleared within 5 s (ENA TS 12-6)",
                            "Σφάλμα στους ακροδέκτες ΧΤ εκκαθαρίζεται εντός 5 s (ENA TS 12-6)")}
        Dim faultLV As Double = _ctReadKA(TextBoxIsc1ph)
        ' The smaller of the single-phase fault and the earth fault is used. The earth fault is
        ' ignored in a TT system and whenever it is 0, so a missing value cannot become the
        ' minimum.
        Dim faultEarth As Double = If(IsTT(), 0, _ctReadKA(TextBoxIef))
        If faultEarth > 0 Then
            If faultLV <= 0 OrElse faultEarth < faultLV Then faultLV = faultEarth
        End If
        faultLV *= 1000
        If fuseCurve Is Nothing OrElse faultLV <= 0 OrElse secondaryV <= 0 OrElse primaryV <= 0 Then
            lvCheck.Details = If(en, "The LV fault current or the fuse's curve is not known.",
                                     "Το ρεύμα σφάλματος ΧΤ ή η καμπύλη της ασφάλειας δεν είναι γνωστά.")
        Else
            ' The delta factor applies when _txDamagePrimStar is False.
            Dim deltaFactor As Double = If(_txDamagePrimStar, 1, 1 / Math.Sqrt(3))
            ' Example: 20 kA at 400 V over 11000 V gives 727.3 A on the primary. With a delta
            ' primary that becomes 419.9 A, and with a ratio of 40 it is 10.5 A at the CT.
            Dim faultPrimary As Double = faultLV * secondaryV / primaryV * deltaFactor
            Dim faultCT As Double = faultPrimary / ratio
            ' The fuse time is looked up at the CT secondary current, because the fuse
            ' characteristic is evaluated at that current.
            Dim fuseTime As Double = getTimeAtFaultByCurve(hvDevice, faultCT, 1, fuseCurve, ds, False, False, 0,
                                                           Electrical2OMeditionPDFunctions.TimeAtFaultByCurveStudyType.Calc,
                                                           GlobalData.EnumCurvePurpose.None)
            ' A lookup of 0 or less leaves the check unevaluated. A time of 10000 s or more is
            ' shown as "does not operate", and it still fails because it is above 5 s.
            lvCheck.Checked = (fuseTime > 0)
            lvCheck.Fails = (fuseTime > 5)
            lvCheck.Details = If(en, "Minimum LV terminal fault (phase-neutral / phase-earth) ",
                                     "Ελάχιστο σφάλμα στους ακροδέκτες ΧΤ (φάσης-ουδετέρου / φάσης-γης) ") +
                _ctFmt(faultLV / 1000, 2) + " kA" + nl +
                If(en, "In the HV line: × ", "Στη γραμμή ΥΤ: × ") + _ctFmt(secondaryV, 0) + " / " + _ctFmt(primaryV, 0) +
                If(deltaFactor < 1, " × 1/√3 (" + If(en, "delta primary", "πρωτεύον τρίγωνο") + ")", "") +
                " = " + _ctFmt(faultPrimary, 1) + " A, " +
                If(en, "CT secondary ", "δευτερεύον CT ") + _ctFmt(faultCT, 2) + " A" + nl +
                If(en, "Fuse operating time ", "Χρόνος λειτουργίας ασφάλειας ") +
                If(fuseTime >= 10000, If(en, "(does not operate)", "(δεν λειτουργεί)"), _ctFmt(fuseTime, 2) + " s") +
                If(en, ", required ≤ 5 s.", ", απαιτούμενος ≤ 5 s.")
        End If
        results.Add(lvCheck)

        ''Transformer inrush withstood by the fuse
        Dim inrushCheck As New CTCheckResult With {
            .Title = If(en, "Transformer inrush withstood by the fuse",
                            "Αντοχή της ασφάλειας στο ρεύμα ενεργοποίησης")}
        Dim inrushMultiplier As Double = NumericUpDownInrushMultiplier.Value
        Dim inrushDuration As Double = NumericUpDownInrushDuration.Value
        ' Rated primary current is worked out from kVA, primary and transformer voltage and supply
        ' type by supply.PrimaryAmps.
        Dim ratedPrimary As Double = ElectricalOMCommon.supply.PrimaryAmps(CDbl(NumericUpDownkVA.Value), CDbl(NumericUpDownPrimaryV.Value), CDbl(NumericUpDownTransformerV.Value), supply.type)
        If fuseCurve Is Nothing OrElse ratedPrimary <= 0 OrElse inrushMultiplier <= 0 OrElse inrushDuration <= 0 Then
            inrushCheck.Details = If(en, "The inrush or the fuse's curve is not known.",
                                         "Το ρεύμα ενεργοποίησης ή η καμπύλη της ασφάλειας δεν είναι γνωστά.")
        Else
            ' Example: 52.5 A × 12 = 630 A, and / 40 = 15.75 A at the CT.
            Dim inrushCT As Double = ratedPrimary * inrushMultiplier / ratio
            Dim preArcTime As Double = getTimeAtFaultByCurve(hvDevice, inrushCT, 1, fuseCurve, ds, False, False, 0,
                                                             Electrical2OMeditionPDFunctions.TimeAtFaultByCurveStudyType.Inrush,
                                                             GlobalData.EnumCurvePurpose.None)
            inrushCheck.Checked = (preArcTime > 0)
            ' The check fails when the fuse would melt within the inrush time. For example, a
            ' pre-arcing time of 0.08 s against a 0.1 s inrush fails; no operation (0) passes.
            inrushCheck.Fails = (preArcTime > 0 AndAlso preArcTime <= inrushDuration)
            inrushCheck.Details = If(en, "Inrush ", "Ρεύμα ενεργοποίησης ") + _ctFmt(inrushMultiplier, 1) + " × " + _ctFmt(ratedPrimary, 1) + " A = " +
                _ctFmt(ratedPrimary * inrushMultiplier, 1) + If(en, " A for ", " A για ") + _ctFmt(inrushDuration, 2) + " s, " +
                If(en, "CT secondary ", "δευτερεύον CT ") + _ctFmt(inrushCT, 2) + " A" + nl +
                If(en, "Fuse pre-arcing time ", "Χρόνος προ-τόξου ασφάλειας ") +
                If(preArcTime >= 10000, If(en, "(does not operate)", "(δεν λειτουργεί)"), _ctFmt(preArcTime, 3) + " s") +
                If(en, ", required > ", ", απαιτούμενος > ") + _ctFmt(inrushDuration, 2) + " s" + nl +
                If(en, "(National Grid TP4B/2 takes the inrush as 10 × rated current for 0.1 s.)",
                       "(Το National Grid TP4B/2 λαμβάνει το ρεύμα ενεργοποίησης 10 × ονομαστικό για 0,1 s.)")
        End If
        results.Add(inrushCheck)

        Return results
    End Function

    ''' <summary>
    ''' Nothing happens before _loadCTData has placed the controls, so field events raised during
    ''' form setup are ignored.
    ''' </summary>
    Private Sub _refreshCTChecks()
        If _ctPlaced Then
            ButtonCTData.Enabled = _ctCheck
            LabelCTClass.Enabled = _ctCheck
            ' When CT checking is off, the results are cleared, which hides the icon and empties
            ' the tooltip.
            _ctResults = If(_ctCheck, CTChecks(_ctDataNow()), New List(Of CTCheckResult))
            Dim failing As List(Of CTCheckResult) = _ctResults.FindAll(Function(r) r.Fails)
            Dim hasFailures As Boolean = (failing.Count > 0)
            If hasFailures Then
                PictureBoxCT.Image = new_main.ImageListError.Images("X")
                ToolTip1.SetToolTip(PictureBoxCT, _ctFailText(failing))
            Else
                PictureBoxCT.Image = Nothing
                ToolTip1.SetToolTip(PictureBoxCT, "")
            End If
            ' Tag is set to 1 when there are failures and 0 otherwise, matching the icon's
            ' visibility.
            PictureBoxCT.Tag = If(hasFailures, 1, 0)
            PictureBoxCT.Visible = hasFailures
        End If
    End Sub

    ''' <summary>
    ''' Each failure becomes its title and details, separated by a blank line; an empty list gives
    ''' an empty string.
    ''' </summary>
    Private Shared Function _ctFailText(failing As List(Of CTCheckResult)) As String
        Dim lines As New List(Of String)
        For Each r As CTCheckResult In failing
            lines.Add(r.Title + vbCrLf + r.Details)
        Next
        Return String.Join(vbCrLf + vbCrLf, lines)
    End Function

    Private Sub ButtonCTData_Click(sender As Object, e As EventArgs) Handles ButtonCTData.Click
        ' The dialog's Preview runs CTChecks on the dialog's own data, so results update while
        ' editing without changing the form's fields.
        Using dlg As New CTDataForm With {.Data = _ctDataNow()}
            dlg.Preview = Function(d As CTData) CTChecks(d)
            If dlg.ShowDialog(Me) = DialogResult.OK Then
                Dim data As CTData = dlg.Data
                _ctClass = data.CTClass
                _ctALF = data.ALF
                _ctVA = data.VA
                _ctRct = data.Rct
                _ctRb = data.Rb
                _ctEk = data.Ek
                ' The form is marked changed (isSave and a trailing " *" added only once) only
                ' when load_flag is 1.
                If load_flag = 1 Then
                    isSave = "*"
                    If Not Text.EndsWith(" *") Then Text = Text + " *"
                End If
                _refreshCTClassText()
                _refreshCTChecks()
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Besides refreshing the CT icon, turning the check on or off also calls RefreshErrors.
    ''' </summary>
    Private Sub CheckBoxCTData_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxCTData.CheckedChanged
        If _ctFilling Then Return
        _ctCheck = CheckBoxCTData.Checked
        If load_flag = 1 Then
            isSave = "*"
            If Not Text.EndsWith(" *") Then Text = Text + " *"
        End If
        _refreshCTChecks()
        RefreshErrors()
    End Sub

    ''' <summary>
    ''' Shows the failures cached from the last refresh, and does nothing when there are none.
    ''' </summary>
    Private Sub PictureBoxCT_Click(sender As Object, e As EventArgs) Handles PictureBoxCT.Click
        Dim failing As List(Of CTCheckResult) = _ctResults.FindAll(Function(r) r.Fails)
        If failing.Count <> 0 Then
            MessageBox.Show(Me, _ctFailText(failing), "CT", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    ''' <summary>
    ''' components is disposed only when disposing is true. The Finally block ensures the base form
    ''' is disposed even if that throws, which also disposes the controls added to GroupBoxCT.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
