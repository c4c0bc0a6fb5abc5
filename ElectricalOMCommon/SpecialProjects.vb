' Holds serializable data for an electrical project: a grading margin tied to a curve point, a
' motor starting profile, a power factor correction panel with its capacitor steps, a small 2D
' vector, and premises settings that choose AS/NZS demand handling. The panel and each capacitor
' step store only a device ID string. They resolve their protective device through
' ProjectData.getDeviceIn each time Device is read, and take a rated current from that device's
' settings or rating. Clone methods build new instances, and both power factor classes pass their
' settings through DeviceIn.CopySettings with the resolved device.
Imports System.ComponentModel
Imports CADFunctions.Symbols
Imports DevExpress.XtraPrinting
Imports DXFFiles
Imports ElectricalOMCommon.Electrical2OMeditionFunctions
Imports ElectricalOMCommon.Graph3D.Graph3DForm
Imports ElectricalOMCommon.Graph3D.Graph3DResults
Imports ElectricalOMCommon.Graph3D.SectionCurves3D
Imports System.Drawing.Drawing2D
Imports ElectricalOMCommon.ProjectDataClass
Imports ElectricalOMCommon.RelationLine
Imports ElectricalOMCommon.SharedGeometryClasses
Imports MiviTroLibrary2017
Imports MiviTroLibrary2017.Geometry
Imports DXFLibrary
Imports System.Math
Imports gml = MiviTro.Geometry
Imports DevExpress.XtraEditors
Imports DevExpress.LookAndFeel
Imports DevExpress.Utils.DirectXPaint.Svg
Imports ElectricalOMCommon.GraphForm2
Imports DevExpress.Diagram.Core
Imports CustomVDFObjects
Imports DevExpress.Internal.DXHelpers
Imports MathNet.Numerics

<Serializable>
Public Class GradingMargin
    Public GradingPoint As CurvePoint

    ''' <summary>
    ''' Builds a fresh gPoint from the stored curve point's coordinates, so callers do not share the
    ''' CurvePoint instance; returns Nothing when no point is set.
    ''' </summary>
    Public Function GM_gpoint() As Object
        If GradingPoint IsNot Nothing Then
            Return New gml.gPoint(GradingPoint.x, GradingPoint.y)
        End If

        Return Nothing
    End Function

    Private _EnableMin As Boolean
    Public Property EnableMin() As Boolean
        Get
            Return _EnableMin
        End Get
        Set(value As Boolean)
            _EnableMin = value
        End Set
    End Property

    Private _MinT As Double
    Public Property MinT() As Double
        Get
            Return _MinT
        End Get
        Set(value As Double)
            _MinT = value
        End Set
    End Property

    Private _T As Double
    Public Property T() As Double
        Get
            Return _T
        End Get
        Set(value As Double)
            _T = value
        End Set
    End Property

    Private _I As Double
    Public Property I() As Double
        Get
            Return _I
        End Get
        Set(value As Double)
            _I = value
        End Set
    End Property

    Private _Fixed As Boolean
    Public Property Fixed() As Boolean
        Get
            Return _Fixed
        End Get
        Set(value As Boolean)
            _Fixed = value
        End Set
    End Property

    Private _FkA As Double
    Public Property FkA() As Double
        Get
            Return _FkA
        End Get
        Set(value As Double)
            _FkA = value
        End Set
    End Property

    Private _OtherDeviceID As String
    Public Property OtherDeviceID() As String
        Get
            Return _OtherDeviceID
        End Get
        Set(value As String)
            _OtherDeviceID = value
        End Set
    End Property

    ''' <summary>
    ''' Not serialized, so after deserialization this is Nothing until SetGMPointSAVED is called,
    ''' while GradingPoint itself is still restored.
    ''' </summary>
    <NonSerialized>
    Public _GMPointSAVED As gml.gPoint
    Public Function GMPointSAVED() As gml.gPoint
        Return _GMPointSAVED
    End Function

    Public Function getMarginResult() As String
        Dim Isave As Double = I
        If Fixed Then
            Isave = FkA * 1000
        End If
        If Isave > 0 Then
            Return Math.Round(T, 2) & vbCrLf & "@" & Math.Round(Isave / 1000, 2) & "kA"
        Else
            Return Math.Round(T, 2)
        End If
    End Function

    ''' <summary>
    ''' Keeps GradingPoint in step with the saved gPoint. An existing CurvePoint is updated in
    ''' place, so any other holder of that instance sees the new coordinates, and passing Nothing
    ''' clears GradingPoint as well.
    ''' </summary>
    Public Sub SetGMPointSAVED(gp As gml.gPoint)
        _GMPointSAVED = gp
        If _GMPointSAVED Is Nothing Then
            GradingPoint = Nothing
        Else
            If GradingPoint IsNot Nothing Then
                GradingPoint.x = _GMPointSAVED.x
                GradingPoint.y = _GMPointSAVED.y
            Else
                GradingPoint = New CurvePoint(_GMPointSAVED.x, _GMPointSAVED.y)
            End If

        End If
    End Sub
    ''' <summary>
    ''' Copies every readable and writable property by reflection. GradingPoint is a field, so the
    ''' loop skips it, and the point is rebuilt afterwards through SetGMPointSAVED from a new
    ''' gPoint. The clone therefore gets its own CurvePoint, and its saved point comes from
    ''' GradingPoint rather than from this instance's _GMPointSAVED.
    ''' </summary>
    Public Overridable Function Clone() As GradingMargin
        Dim ret As New GradingMargin()
        Dim myType = Me.GetType()
        For Each prop In myType.GetProperties()
            If prop.CanRead AndAlso prop.CanWrite Then
                Dim value = prop.GetValue(Me, Nothing)
                ret.GetType().GetProperty(prop.Name).SetValue(ret, value, Nothing)
            End If
        Next
        ret.SetGMPointSAVED(GM_gpoint)
        Return ret
    End Function

End Class

<Serializable>
Public Class MotorStartingProfile
    Public Enum MotorLoadType
        General_Fan
        Lift
        Piston_Pump
        Flywheel
    End Enum
    Private _Description As String
    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set(value As String)
            _Description = value
        End Set
    End Property

    Private _Cl As Double
    Public Property Cl() As Double
        Get
            Return _Cl
        End Get
        Set(value As Double)
            _Cl = value
        End Set
    End Property

    Private _Cs As Double
    Public Property Cs() As Double
        Get
            Return _Cs
        End Get
        Set(value As Double)
            _Cs = value
        End Set
    End Property

    Private _Kl_index As MotorLoadType
    Public Property Kl_index() As MotorLoadType
        Get
            Return _Kl_index
        End Get
        Set(value As MotorLoadType)
            _Kl_index = value
        End Set
    End Property

    Private _Cmax As Double
    Public Property Cmax() As Double
        Get
            Return _Cmax
        End Get
        Set(value As Double)
            _Cmax = value
        End Set
    End Property

    Private _Nr As Double
    Public Property Nr() As Double
        Get
            Return _Nr
        End Get
        Set(value As Double)
            _Nr = value
        End Set
    End Property

    Private _Jl As Double
    Public Property Jl() As Double
        Get
            Return _Jl
        End Get
        Set(value As Double)
            _Jl = value
        End Set
    End Property

    Private _Jm As Double
    Public Property Jm() As Double
        Get
            Return _Jm
        End Get
        Set(value As Double)
            _Jm = value
        End Set
    End Property
    ''' <summary>
    ''' Falls back to the literal "Untitle" when the description is Nothing or empty, so list
    ''' displays always show some text.
    ''' </summary>
    Public Overrides Function ToString() As String
        If Description IsNot Nothing AndAlso Description.Length > 0 Then
            Return Description
        Else
            Return "Untitle"
        End If
    End Function
End Class
<Serializable>
Public Class PowerFactorPanel
    Private _capacitors As New List(Of PowerFactorCapacitorItem)
    Public Property Capacitors() As List(Of PowerFactorCapacitorItem)
        Get
            Return _capacitors
        End Get
        Set(value As List(Of PowerFactorCapacitorItem))
            _capacitors = value
        End Set
    End Property

    ''' <summary>
    ''' Sums kVAr over every item in the list, spare steps included, and rounds to two decimals. An
    ''' empty list gives 0.
    ''' </summary>
    Public Function getTotalCapacitance() As Double
        Dim ret As Double = 0
        For Each pfc As PowerFactorCapacitorItem In _capacitors
            ret += pfc.kVAr
        Next
        Return Math.Round(ret, 2)
    End Function


    Private _useController As Boolean = True
    Public Property UseController() As Boolean
        Get
            Return _useController
        End Get
        Set(value As Boolean)
            _useController = value
        End Set
    End Property
    Private _controller As String = "Controller"
    Public Property Controller() As String
        Get
            Return _controller
        End Get
        Set(value As String)
            _controller = value
        End Set
    End Property

    Private _description As String = "Power factor correction panel"
    Public Property Description() As String
        Get
            Return _description
        End Get
        Set(value As String)
            _description = value
        End Set
    End Property

    Private _sheetNo As String
    Public Property SheetNo() As String
        Get
            Return _sheetNo
        End Get
        Set(value As String)
            _sheetNo = value
        End Set
    End Property

    Private _drawingNo As String
    Public Property DrawingNo() As String
        Get
            Return _drawingNo
        End Get
        Set(value As String)
            _drawingNo = value
        End Set
    End Property

    ''' <summary>
    ''' Default device ID, used to look up the panel's device unless it is reassigned.
    ''' </summary>
    Private _deviceInId As String = "D974045FD52292B4A1FDA04"
    Public Property DeviceInId() As String
        Get
            Return _deviceInId
        End Get
        Set(value As String)
            _deviceInId = value
        End Set
    End Property


    Public _DeviceSettings As New List(Of DeviceIn.DeviceSettingContainer)
    Public Property DeviceSettings() As List(Of DeviceIn.DeviceSettingContainer)
        Get
            Return _DeviceSettings
        End Get
        Set(value As List(Of DeviceIn.DeviceSettingContainer))
            _DeviceSettings = value
        End Set
    End Property

    ''' <summary>
    ''' Looks the device up again on every access, so a change to DeviceInId or to the project's
    ''' device list takes effect at once. Returns Nothing when the ID is Nothing.
    ''' </summary>
    Public ReadOnly Property Device() As DeviceIn
        Get
            If _deviceInId IsNot Nothing Then
                Return ProjectData.getDeviceIn(_deviceInId, False)
            End If
            Return Nothing
        End Get
    End Property


    ''' <summary>
    ''' Uses the device's settings-based current when the device has settings and this panel holds
    ''' at least one setting. Otherwise it uses the device's plain rating, and with no device it
    ''' gives 0. Device is read up to four times here, and each read repeats the lookup.
    ''' </summary>
    Public ReadOnly Property Inn() As Double
        Get
            If Device IsNot Nothing Then
                If Device.HasSettings AndAlso _DeviceSettings IsNot Nothing AndAlso _DeviceSettings.Count > 0 Then
                    Return Device.getIr(_DeviceSettings, False, False)
                End If
                Return Device.Rating
            End If
            Return 0
        End Get
    End Property

    ''' <summary>
    ''' Scales the total kVAr by 1.41, converts it to VA, and divides by the line voltage times √3
    ''' for three-phase elements, or by the phase voltage otherwise. For example, 10 kVAr at 400 V
    ''' three-phase gives 14100 / 692.82 = 20.35. At 230 V single-phase it gives 14100 / 230 =
    ''' 61.30. A zero voltage gives an infinite or NaN result rather than an exception, because this
    ''' is Double arithmetic.
    ''' </summary>
    Public Function getIb(pfc As element) As Double
        If pfc.type = conn_types.PowerFactorCorrectionThreePhase Then
            Return Math.Round(1.41 * getTotalCapacitance() * 1000 / (pfc.VoltsThreePhase * Math.Sqrt(3)), 2)
        Else
            Return Math.Round(1.41 * getTotalCapacitance() * 1000 / pfc.VoltsPhase, 2)
        End If

    End Function

    ''' <summary>
    ''' Counts only non-spare steps, so spare positions do not add to the bank count.
    ''' </summary>
    Public Function CountBanks() As Integer
        Dim ret As Integer = 0
        For Each pfc As PowerFactorCapacitorItem In _capacitors
            If Not pfc.IsSpare Then ret += 1
        Next
        Return ret
    End Function

    ''' <summary>
    ''' Returns the last non-spare step in list order, or Nothing when the list is empty or every
    ''' step is spare.
    ''' </summary>
    Public Function getLastBank() As PowerFactorCapacitorItem
        Dim lastbank As PowerFactorCapacitorItem = Nothing
        For Each pfc As PowerFactorCapacitorItem In _capacitors
            If Not pfc.IsSpare Then lastbank = pfc
        Next
        Return lastbank
    End Function

    ''' <summary>
    ''' Clones each capacitor item individually rather than sharing the list. The device settings
    ''' are copied through CopySettings with the currently resolved Device.
    ''' </summary>
    Public Function Clone() As PowerFactorPanel
        Dim ret As New PowerFactorPanel()
        For Each pfc As PowerFactorCapacitorItem In Me.Capacitors
            ret.Capacitors.Add(pfc.Clone())
        Next
        ret.Controller = Controller
        ret.UseController = UseController
        ret.Description = Description
        ret.SheetNo = SheetNo
        ret.DrawingNo = DrawingNo
        ret.DeviceInId = DeviceInId
        ret.DeviceSettings = DeviceIn.CopySettings(Device, _DeviceSettings, False)
        Return ret
    End Function
End Class

<Serializable>
Public Class PowerFactorCapacitorItem
    Private _stepNo As String
    Public Property StepNo() As String
        Get
            Return _stepNo
        End Get
        Set(value As String)
            _stepNo = value
        End Set
    End Property
    Private _deviceInId As String
    Public Property DeviceInId() As String
        Get
            Return _deviceInId
        End Get
        Set(value As String)
            _deviceInId = value
        End Set
    End Property


    Public _DeviceSettings As New List(Of DeviceIn.DeviceSettingContainer)
    Public Property DeviceSettings() As List(Of DeviceIn.DeviceSettingContainer)
        Get
            Return _DeviceSettings
        End Get
        Set(value As List(Of DeviceIn.DeviceSettingContainer))
            _DeviceSettings = value
        End Set
    End Property

    Public ReadOnly Property Device() As DeviceIn
        Get
            If _deviceInId IsNot Nothing Then
                Return ProjectData.getDeviceIn(_deviceInId, False)
            End If
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Follows the same rule as the panel's Inn: settings-based current if the device has settings
    ''' and this step holds some, otherwise the device rating, and 0 without a device.
    ''' </summary>
    Public ReadOnly Property Inn() As Double
        Get
            If Device IsNot Nothing Then
                If Device.HasSettings AndAlso _DeviceSettings IsNot Nothing AndAlso _DeviceSettings.Count > 0 Then
                    Return Device.getIr(_DeviceSettings, False, False)
                End If
                Return Device.Rating
            End If
            Return 0
        End Get
    End Property

    Private _kVAr As Double
    Public Property kVAr() As Double
        Get
            Return _kVAr
        End Get
        Set(value As Double)
            _kVAr = value
        End Set
    End Property

    ''' <summary>
    ''' Same formula as the panel's getIb, applied to this step's own kVAr only. For example, 5 kVAr
    ''' at 400 V three-phase gives 7050 / 692.82 = 10.18.
    ''' </summary>
    Public Function getIb(pfc As element) As Double
        If pfc.type = conn_types.PowerFactorCorrectionThreePhase Then
            Return Math.Round(1.41 * kVAr * 1000 / (pfc.VoltsThreePhase * Math.Sqrt(3)), 2)
        Else
            Return Math.Round(1.41 * kVAr * 1000 / pfc.VoltsPhase, 2)
        End If

    End Function

    Private _useReactor As Boolean = True
    Public Property UseReactor() As Boolean
        Get
            Return _useReactor
        End Get
        Set(value As Boolean)
            _useReactor = value
        End Set
    End Property
    Private _reactor As String = "Reactor"
    Public Property Reactor() As String
        Get
            Return _reactor
        End Get
        Set(value As String)
            _reactor = value
        End Set
    End Property

    Private _switching As String = "Contactor"
    Public Property Switching() As String
        Get
            Return _switching
        End Get
        Set(value As String)
            _switching = value
        End Set
    End Property

    Private _isSpare As Boolean
    Public Property IsSpare() As Boolean
        Get
            Return _isSpare
        End Get
        Set(value As Boolean)
            _isSpare = value
        End Set
    End Property
    ''' <summary>
    ''' Fills one grid row with seven values in column order: step, device short description,
    ''' switching, reactor flag, reactor, kVAr and a current check. Returns the index of the added
    ''' row. Device is dereferenced directly, so a step must have a resolvable device ID before it
    ''' is listed.
    ''' </summary>
    Public Function AddToDataGrid(dg As DataGridView, element As element) As Integer
        Dim ss(6) As Object
        ss(0) = StepNo
        ss(1) = Device.getShortDescription(DeviceSettings, element.type, element.ParallelProtection, False, False, Nothing, False, False, True, Nothing, False, Nothing, False)
        ss(2) = Switching
        ss(3) = UseReactor
        ss(4) = Reactor
        ' Spare steps leave the kVAr and current cells blank, because they carry no rating to
        ' check.
        If IsSpare Then
            ss(5) = ""
            ss(6) = ""
        Else
            ss(5) = kVAr
            Dim v As Double = element.VoltsPhase
            If element.type = conn_types.PowerFactorCorrectionThreePhase Then
                v = element.VoltsThreePhase
            End If
            ' Shows the computed current against the device current as text, for example "10.18 ≤
            ' 16".
            ss(6) = getIb(element) & " ≤ " & Inn

        End If
        Return dg.Rows.Add(ss)
    End Function
    ''' <summary>
    ''' Spare steps show only their step number. Others add the rating on a second line, for example
    ''' "C1", a line break, then "10 kVAR".
    ''' </summary>
    Public ReadOnly Property Description() As String
        Get
            If IsSpare Then
                Return StepNo
            Else
                Return StepNo & vbCrLf & kVAr & " kVAR"
            End If

        End Get
    End Property
    ''' <summary>
    ''' Settings are passed through CopySettings with the resolved device, and the remaining values
    ''' are copied one by one.
    ''' </summary>
    Public Function Clone() As PowerFactorCapacitorItem
        Return New PowerFactorCapacitorItem() With
        {.DeviceInId = DeviceInId,
            .DeviceSettings = DeviceIn.CopySettings(Device, _DeviceSettings, False),
            .StepNo = StepNo,
            .UseReactor = UseReactor,
            .Switching = Switching,
            .Reactor = Reactor,
            .IsSpare = IsSpare,
            .kVAr = kVAr
        }
    End Function
End Class
<Serializable>
Public Class myPoint
    Public X As Single
    Public Y As Single

    ''' <summary>
    ''' Euclidean length of the vector, narrowed from Double to Single. For example, (3, 4) gives 5.
    ''' </summary>
    Public Function getValue() As Single
        Return Math.Sqrt(X * X + Y * Y)
    End Function
    Public Sub Zero()
        X = 0
        Y = 0
    End Sub
    Public Sub Plus(p As myPoint)
        X += p.X
        Y += p.Y
    End Sub

    Public Sub New()
        X = 0
        Y = 0
    End Sub
    ''' <summary>
    ''' Creates a scaled copy of p. For example, p = (2, -1) with m = 1.5 gives (3, -1.5), and p
    ''' itself is left unchanged.
    ''' </summary>
    Public Sub New(p As myPoint, m As Single)
        X = 0
        Y = 0
        X = p.X * m
        Y = p.Y * m
    End Sub
End Class
<Serializable>
Public Class PremisesSettings

    ''' <summary>
    ''' Keys stored in DiversitySettingsKey to select the AS/NZS demand method; ASNZSDemandMethod
    ''' reads them.
    ''' </summary>
    Public Const ASNZS_Calculation As String = "AS_C1C2"
    Public Const ASNZS_EnergyDemand As String = "AS_C3"
    Public Const ASNZS_SwitchboardDiversity As String = "AS_C4"
    Public Const ASNZS_Assessment As String = "AS_ASSESS"

    Public Enum EnumPremisesType
        Domestic
        Offices
        Hotels
        Other
        OffPeakInstallation
        PhotoVoltaics
        IndustrialInstallation
        MultipleDomestic
        DwellingHouse
        SingleDomestic
        ASNZS3000
    End Enum
    Public Enum EnumTouchVoltage
        TV_50
        TV_25
    End Enum

    Public PremisesType As EnumPremisesType = EnumPremisesType.Domestic
    Public PremisesTypeDescription As String = ""
    Public Area As String = ""
    Public TouchVoltageSetting As EnumTouchVoltage

    ''' <summary>
    ''' The default "0" matches none of the AS/NZS keys, so ASNZSDemandMethod treats it as
    ''' ASNZS_Calculation.
    ''' </summary>
    Public DiversitySettingsKey As String = "0"
    Public Level As Double = 0

    ''' <summary>
    ''' OptionalField lets data serialized without this field still deserialize, leaving it Nothing.
    ''' The three arrays below are handled the same way.
    ''' </summary>
    <System.Runtime.Serialization.OptionalField>
    Public DiversityTemplate As DiversityTemplate

    <System.Runtime.Serialization.OptionalField>
    Public ASNZSEnergyUses() As Integer

    <System.Runtime.Serialization.OptionalField>
    Public ASNZSEnergyAreas() As Double
    <System.Runtime.Serialization.OptionalField>
    Public ASNZSEnergyVAPerArea() As Double

    ''' <summary>
    ''' Any key other than the energy demand, switchboard diversity or assessment keys, including
    ''' "0" or Nothing, falls back to the calculation method.
    ''' </summary>
    Public Function ASNZSDemandMethod() As String
        Select Case DiversitySettingsKey
            Case ASNZS_EnergyDemand, ASNZS_SwitchboardDiversity, ASNZS_Assessment
                Return DiversitySettingsKey
            Case Else
                Return ASNZS_Calculation
        End Select
    End Function
    ''' <summary>
    ''' Maps premises types onto demand tables. Both domestic kinds use the domestic table and
    ''' hotels use the residential one. All remaining types, offices and industrial included, use
    ''' the commercial table.
    ''' </summary>
    Public Function ASNZSDemandTable() As ASNZS_MaxDemand.EnumASNZSDemandTable
        Select Case PremisesType
            Case EnumPremisesType.Domestic, EnumPremisesType.MultipleDomestic
                Return ASNZS_MaxDemand.EnumASNZSDemandTable.Domestic
            Case EnumPremisesType.Hotels
                Return ASNZS_MaxDemand.EnumASNZSDemandTable.Residential
            Case Else
                Return ASNZS_MaxDemand.EnumASNZSDemandTable.Commercial
        End Select
    End Function
    ''' <summary>
    ''' Sums area times VA per area pairwise, stopping at the shorter array. For example, areas
    ''' {100, 50} with VA per area {10, 20, 5} give 1000 + 1000 = 2000, and the third rate is
    ''' ignored. Returns 0 if either array is missing.
    ''' </summary>
    Public Function ASNZSEnergyDemandVA() As Double

        If ASNZSEnergyAreas Is Nothing OrElse ASNZSEnergyVAPerArea Is Nothing Then Return 0
        Dim ret As Double = 0
        For c As Integer = 0 To Min(ASNZSEnergyAreas.Length, ASNZSEnergyVAPerArea.Length) - 1
            ret += ASNZSEnergyAreas(c) * ASNZSEnergyVAPerArea(c)
        Next
        Return ret
    End Function
    ''' <summary>
    ''' Under AS/NZS 3000, only the premises type decides, and a diversity template is ignored.
    ''' Otherwise, having a template is enough on its own, and without one only domestic, hotel and
    ''' office premises qualify.
    ''' </summary>
    Public Function DFApplicable() As Boolean
        If GlobalData.IsASNZS3000 Then
            Return (PremisesType = EnumPremisesType.Domestic _
                    OrElse PremisesType = EnumPremisesType.MultipleDomestic _
                        OrElse PremisesType = EnumPremisesType.Hotels _
                            OrElse PremisesType = EnumPremisesType.Offices _
                                OrElse PremisesType = EnumPremisesType.IndustrialInstallation)
        Else
            Return (DiversityTemplate IsNot Nothing _
                OrElse PremisesType = EnumPremisesType.Domestic _
                    OrElse PremisesType = EnumPremisesType.Hotels _
                        OrElse PremisesType = EnumPremisesType.Offices)
        End If
    End Function
    ''' <summary>
    ''' AS/NZS demand applies only in AS/NZS 3000 mode, for premises where diversity applies, and
    ''' when the assessment method is not selected.
    ''' </summary>
    Public Function UsesASNZSDemand() As Boolean
        Return GlobalData.IsASNZS3000 AndAlso DFApplicable() AndAlso ASNZSDemandMethod() <> ASNZS_Assessment
    End Function

    ''' <summary>
    ''' Returns English text when lang is "_en" and Greek text otherwise; the AS/NZS 3000 entry has
    ''' only an English text. Types without their own case, such as DwellingHouse, SingleDomestic
    ''' and Other, share the generic "other installation" text.
    ''' </summary>
    Public Shared Function getPremiseTypeDescription(premisestype As EnumPremisesType) As String
        Select Case premisestype
            Case EnumPremisesType.Domestic
                If lang = "_en" Then Return "Individual house hold"
                Return "Αυτόνομη κατοικία"
            Case EnumPremisesType.Offices
                If lang = "_en" Then Return "Small shops, stores, offices etc"
                Return "Μικρά γραφεία, καταστήματα, τμήματα κατοικιών κλπ."
            Case EnumPremisesType.Hotels
                If lang = "_en" Then Return "Small hotels, boarding houses, guest houses etc"
                Return "Μικρά ξενοδοχεία, οικοτροφεία, ξενώνες κλπ."
            Case EnumPremisesType.OffPeakInstallation
                If lang = "_en" Then Return "Off peak installation"
                Return "Εγκατάσταση off peak"
            Case EnumPremisesType.PhotoVoltaics
                If lang = "_en" Then Return "Photovoltaic system installation"
                Return "Εγκατάσταση φωτοβολταϊκού συστήματος"
            Case EnumPremisesType.IndustrialInstallation
                If lang = "_en" Then Return "Industrial installation"
                Return "Βιομηχανική Εγκατάσταση"
            Case EnumPremisesType.MultipleDomestic
                If lang = "_en" Then Return "Multiple domestic (block of living units)"
                Return "Πολλαπλή οικιακή (συγκρότημα κατοικιών)"
            Case EnumPremisesType.ASNZS3000
                Return "AS/NZS 3000 installation"
            Case Else
                If lang = "_en" Then Return "Other Electrical installation"
                Return "Άλλη Εγκατάσταση"
        End Select
    End Function
    ''' <summary>
    ''' The template is cloned, and each array is duplicated with Array.Clone. Because the arrays
    ''' hold value types, editing the clone's arrays leaves this instance's arrays unchanged.
    ''' </summary>
    Public Function Clone() As PremisesSettings
        Return New PremisesSettings() With {
                .DiversitySettingsKey = DiversitySettingsKey,
                .DiversityTemplate = If(DiversityTemplate Is Nothing, Nothing, DiversityTemplate.Clone()),
                .PremisesType = PremisesType,
                .PremisesTypeDescription = PremisesTypeDescription,
                .Area = Area,
                .TouchVoltageSetting = TouchVoltageSetting,
                .Level = Level,
                .ASNZSEnergyUses = If(ASNZSEnergyUses Is Nothing, Nothing, CType(ASNZSEnergyUses.Clone(), Integer())),
                .ASNZSEnergyAreas = If(ASNZSEnergyAreas Is Nothing, Nothing, CType(ASNZSEnergyAreas.Clone(), Double())),
                .ASNZSEnergyVAPerArea = If(ASNZSEnergyVAPerArea Is Nothing, Nothing, CType(ASNZSEnergyVAPerArea.Clone(), Double()))}
    End Function
End Class
