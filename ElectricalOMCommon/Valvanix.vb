''' <summary>
''' One row of a VALVANIX load schedule: the circuit's load type and extra points, room and
''' remarks as the user enters them, and the cells the schedule shows once Fix has placed the row.
''' </summary>
<Serializable()> Public Class valvanix_row

    Public Enum RWB
        R
        Y
        B
        ''' <summary>The last of the three rows of a three-phase circuit.</summary>
        Three
    End Enum

    Public ID_Load As String
    Public Property ROOM As String = ""
    Public Property REMARKS As String = ""
    ''' <summary>Extra load types of the circuit: load type id to {points, watts per point}.</summary>
    Public ExtraPoints As New Dictionary(Of String, Double())

    <NonSerialized()> Public _element As element
    Public _Phase As RWB

    Public Property SLNO As String
    Public Property CIRNO As String
    Public Property MCB As String
    Public Property CCT As String
    Public Property EEC As String
    Public Property ELCB As String
    Public Property WATTSR As String
    Public Property WATTSY As String
    Public Property WATTSB As String
    Public Property WattUnit As String
    Public Property P1 As String
    Public Property P2 As String
    Public Property P3 As String
    Public Property P4 As String
    Public Property P5 As String
    Public Property P6 As String
    Public Property P7 As String
    Public Property P8 As String
    Public Property P9 As String
    Public Property P10 As String
    Public Property P11 As String
    Public Property P12 As String
    Public Property P13 As String
    Public Property P14 As String

    ' Up to three load types of the circuit for ADDC schedules: points, kW and abbreviation.
    Public ADDC_N_1 As Integer, ADDC_N_2 As Integer, ADDC_N_3 As Integer
    Public ADDC_KW_1 As Double, ADDC_KW_2 As Double, ADDC_KW_3 As Double
    Public ADDC_ABR_1 As String = "", ADDC_ABR_2 As String = "", ADDC_ABR_3 As String = ""

    Public ReadOnly Property Description As String
        Get
            Return If(_element Is Nothing, "", _element.Description)
        End Get
    End Property

    Public ReadOnly Property RemarksDescription As String
        Get
            Return REMARKS
        End Get
    End Property

    ''' <summary>The points of a load type on this circuit: the circuit's own points for its load type plus extra points; "" when none.</summary>
    Public Function PointPerID(id As String) As String
        Dim n As Double = 0
        If id IsNot Nothing AndAlso id = ID_Load AndAlso _element IsNot Nothing Then n += _element.num
        Dim ep As Double() = Nothing
        If id IsNot Nothing AndAlso ExtraPoints.TryGetValue(id, ep) AndAlso ep IsNot Nothing AndAlso ep.Length > 0 Then n += ep(0)
        Return If(n > 0, CStr(n), "")
    End Function

    ''' <summary>The sum of extra points times their watts per point.</summary>
    Public Function getExtraWatts() As Double
        Dim w As Double = 0
        For Each v In ExtraPoints.Values
            If v IsNot Nothing AndAlso v.Length > 1 Then w += v(0) * v(1)
        Next
        Return w
    End Function

    Public Function Clone(e As element) As valvanix_row
        Dim c = CType(MemberwiseClone(), valvanix_row)
        c.ExtraPoints = New Dictionary(Of String, Double())
        For Each kv In ExtraPoints
            c.ExtraPoints.Add(kv.Key, If(kv.Value Is Nothing, Nothing, CType(kv.Value.Clone(), Double())))
        Next
        c._element = e
        Return c
    End Function

    ''' <summary>
    ''' Places the row in the schedule: serial and circuit number, phase, and the cells read from
    ''' the circuit. On a single-phase board the circuit number carries no phase letter.
    ''' </summary>
    Public Sub Fix(slno As Integer, cirno As Integer, phase As RWB, singlePhaseBoard As Boolean)
        Me.SLNO = CStr(slno)
        Me.CIRNO = If(singlePhaseBoard, CStr(cirno), cirno & phase.ToString())
        _Phase = If(_element IsNot Nothing AndAlso _element.type = 3 AndAlso phase = RWB.B, RWB.Three, phase)
        WATTSR = "" : WATTSY = "" : WATTSB = ""
        If _element Is Nothing Then Return
        Dim w As Double
        If _element.type = 3 Then
            w = 1000 * If(phase = RWB.R, _element.getkWattsL1VALVANIX(), If(phase = RWB.Y, _element.getkWattsL2VALVANIX(), _element.getkWattsL3VALVANIX()))
        Else
            w = _element.getWatts()
        End If
        Dim ws = CStr(Math.Round(w))
        If phase = RWB.R Then WATTSR = ws Else If phase = RWB.Y Then WATTSY = ws Else WATTSB = ws
        Dim n = Math.Max(1, _element.num)
        WattUnit = CStr(Math.Round(w / n))
        MCB = If(_element.Inn > 0, _element.Inn & "A", "")
        CCT = If(_element.s1 > 0, _element.s1 & "mm²", "")
        EEC = If(_element.cpc > 0, _element.cpc & "mm²", "")
        ELCB = If(TypeOf _element.Parent Is db, CType(_element.Parent, db).Description, "")
    End Sub

    ''' <summary>The first three load types of the circuit (its own, then its extra points by watts) for ADDC schedules.</summary>
    Public Sub SetADDCScheduleDetails(el As element)
        _element = el
        Dim items As New List(Of Tuple(Of String, Integer, Double))
        If ID_Load IsNot Nothing Then items.Add(Tuple.Create(ID_Load, el.num, el.getWatts() / 1000))
        For Each kv In ExtraPoints.OrderByDescending(Function(x) If(x.Value Is Nothing OrElse x.Value.Length < 2, 0, x.Value(0) * x.Value(1)))
            If kv.Value Is Nothing OrElse kv.Value.Length < 2 OrElse kv.Value(0) <= 0 Then Continue For
            items.Add(Tuple.Create(kv.Key, CInt(kv.Value(0)), kv.Value(0) * kv.Value(1) / 1000))
        Next
        Dim types = GlobalData.getVALVANIXTypes
        Dim abr = Function(id As String) As String
                      Dim t = If(types Is Nothing, Nothing, types.GetVALVANIXLoadType(id, el.type))
                      Return If(t Is Nothing, "", t.Abbreviation)
                  End Function
        ADDC_N_1 = 0 : ADDC_N_2 = 0 : ADDC_N_3 = 0
        ADDC_KW_1 = 0 : ADDC_KW_2 = 0 : ADDC_KW_3 = 0
        ADDC_ABR_1 = "" : ADDC_ABR_2 = "" : ADDC_ABR_3 = ""
        If items.Count > 0 Then ADDC_N_1 = items(0).Item2 : ADDC_KW_1 = items(0).Item3 : ADDC_ABR_1 = abr(items(0).Item1)
        If items.Count > 1 Then ADDC_N_2 = items(1).Item2 : ADDC_KW_2 = items(1).Item3 : ADDC_ABR_2 = abr(items(1).Item1)
        If items.Count > 2 Then ADDC_N_3 = items(2).Item2 : ADDC_KW_3 = items(2).Item3 : ADDC_ABR_3 = abr(items(2).Item1)
    End Sub
End Class

''' <summary>
''' The heading of a board's VALVANIX load schedule: project and board details, the load-type
''' abbreviations A1..A14 with their point totals TA1..TA14, the phase loads and the rows.
''' </summary>
<Serializable()> Public Class Valvanix_DB_Schedule
    Public Location As String = ""
    Public Project As String = ""
    Public title As String = ""
    Public Office As String = ""
    Public DBNO As String = ""
    Public FedFrom As String = ""
    Public CableSize As String = ""
    Public Abbreviations As String = ""
    Public A1 As String = "", A2 As String = "", A3 As String = "", A4 As String = "", A5 As String = "", A6 As String = "", A7 As String = ""
    Public A8 As String = "", A9 As String = "", A10 As String = "", A11 As String = "", A12 As String = "", A13 As String = "", A14 As String = ""
    Public TA1 As Integer, TA2 As Integer, TA3 As Integer, TA4 As Integer, TA5 As Integer, TA6 As Integer, TA7 As Integer
    Public TA8 As Integer, TA9 As Integer, TA10 As Integer, TA11 As Integer, TA12 As Integer, TA13 As Integer, TA14 As Integer
    ''' <summary>Watts on each phase and in total.</summary>
    Public TR As Double, TY As Double, TB As Double, TRYB As Double
    Public MaxDemand As Double
    Public DemandFactor As Double = 1
    Public Rows As List(Of valvanix_row)

    ''' <summary>Fills the heading from the board and the project.</summary>
    Public Sub Fill(board As db, pd As ProjectData, location As String)
        Me.Location = location
        If pd IsNot Nothing AndAlso pd.ProjectInfo IsNot Nothing Then
            Project = pd.ProjectInfo.Title
            title = pd.ProjectInfo.DocTitle
            Office = pd.ProjectInfo.OfficeCompany
        End If
        DBNO = board.Description
        FedFrom = If(board.Parent Is Nothing, "", board.Parent.Text)
        CableSize = board.CableShortDiscription
        TR = 1000 * board.getkWattsL1VALVANIX()
        TY = 1000 * board.getkWattsL2VALVANIX()
        TB = 1000 * board.getkWattsL3VALVANIX()
        TRYB = TR + TY + TB
        Dim connected = board.getWattsConnected()
        MaxDemand = board.getWattsDiversified()
        DemandFactor = If(connected > 0, Math.Round(MaxDemand / connected, 2), 1)
    End Sub
End Class
