Partial Public Class db

    ''' <summary>
    ''' Values of PhaseType: 0 is three phase with neutral, 1 three phase without neutral (only the
    ''' line voltage is shown).
    ''' </summary>
    Public Enum EnumPhaseType
        ThreePhaseNeutral = 0
        OnlyThreePhase = 1
        three = 1
        threephase = 1
    End Enum

    ''' <summary>Values of RectifierType: a rectifier (AC to DC), an inverter, a DC/DC converter.</summary>
    Public Enum elemenTyperectifierType
        ACtoDC = 0
        ACtoDCInverter = 1
        DCtoDC = 2
    End Enum

    ''' <summary>CumInV values; None (0) is the default and is not stored.</summary>
    Public Enum EnumInrushVoltages
        None = 0
    End Enum

    ''' <summary>_TxDamageStd: None (0) follows the project's regulation, else IEEE, IEC or both.</summary>
    Public Enum EnumTxDamageStds
        None = 0
        IEEE = 1
        IEC = 2
        Both = 3
    End Enum

    ''' <summary>_TxDamageDry: None (0) takes the type from the cooling class, else liquid or dry.</summary>
    Public Enum EnumTxDamageDry
        None = 0
        Liquid = 1
        Dry = 2
    End Enum

    ''' <summary>_TxDamageFreq: None (0) is infrequent faults, else frequent or both curves.</summary>
    Public Enum EnumTxDamageFreqs
        None = 0
        Frequent = 1
        Both = 2
    End Enum

    ''' <summary>The number of circuit ways of the board.</summary>
    Public Property ways_value As Integer
        Get
            Return _ways_value
        End Get
        Set(value As Integer)
            _ways_value = value
        End Set
    End Property

    ''' <summary>Arc flash calculation at the incomer's protective device.</summary>
    Public Property ArcCalcIncomer() As ArcCalc
        Get
            Return _ArcCalcIncomer
        End Get
        Set(ByVal value As ArcCalc)
            _add_property_undo_action("ArcCalcIncomer", _ArcCalcIncomer)
            _ArcCalcIncomer = value
        End Set
    End Property

    ''' <summary>Arc flash calculation at the incomer's isolator.</summary>
    Public Property ArcCalcIsolator() As ArcCalc
        Get
            Return _ArcCalcIsolator
        End Get
        Set(ByVal value As ArcCalc)
            _add_property_undo_action("ArcCalcIsolator", _ArcCalcIsolator)
            _ArcCalcIsolator = value
        End Set
    End Property

    ''' <summary>
    ''' The transformer's line-to-line secondary voltage, from its effective phase voltage and its
    ''' connection (for example 230 V star gives 400 V).
    ''' </summary>
    Public Function getTransformer3PhVoltage() As Double
        Return get3PhVoltsFrom1Ph(TxVoltsPhaseEffective(), _TransformerConnectionEffective())
    End Function

    ''' <summary>
    ''' The phase-to-phase position (0 none, 1 L1-L2, 2 L2-L3, 3 L1-L3) that the ways of this board
    ''' take: the board's own.
    ''' </summary>
    Public Function WaysPhPh() As Integer
        Return _PhPh
    End Function

    ''' <summary>
    ''' Gives the single-phase elements fed by this board the board's phase-to-phase position.
    ''' Without an undo record (silent) while voltages are worked out, through PhPh otherwise.
    ''' </summary>
    Public Sub MakeSamePhPh(silent As Boolean)
        For Each n As System.Windows.Forms.TreeNode In Nodes
            Dim el As element = TryCast(n, element)
            If el Is Nothing OrElse el.type <> 1 OrElse el._PhPh = _PhPh Then Continue For
            If silent Then el._PhPh = _PhPh Else el.PhPh = _PhPh
        Next
    End Sub

    ''' <summary>
    ''' The isolator's description, such as "Isolator 63A AC22". It is also the default property
    ''' (Me(one_line)); setting it takes the rating and type from such a description.
    ''' </summary>
    Default Public Property SwitchDescriptions(one_line As Boolean) As String
        Get
            Return "Isolator " & isolating_switch_ampare & "A " & isolating_switch_type
        End Get
        Set(value As String)
            Dim parts As String() = If(value, "").Split({" "c}, 3)
            Dim amps As Double
            If parts.Length >= 2 AndAlso Double.TryParse(parts(1).TrimEnd("A"c), amps) Then isolating_switch_ampare = amps
            If parts.Length = 3 Then isolating_switch_type = parts(2)
        End Set
    End Property

    ''' <summary>
    ''' A split board: its ways hold its sections (boards marked isSplitDB, as an extension board
    ''' is), two or three, and spare ways only; its sections are listed on one split-board schedule,
    ''' whose template holds a block for each of three sections and drops the third when unused.
    ''' A board with one section or more than three, or with circuits of its own beside a section,
    ''' stays on the board schedule.
    ''' </summary>
    Public Function IsSplitBoardForEXCEL_Reports() As Boolean
        If isSplitDB Then Return False
        Dim sections As Integer = 0
        For Each n As Object In Nodes
            If TypeOf n Is db AndAlso CType(n, db).isSplitDB Then
                sections += 1
            ElseIf Not TypeOf n Is spare Then
                Return False
            End If
        Next
        Return sections > 1 AndAlso sections < 4
    End Function

    ''' <summary>A section of a split board: a board scheduled directly under a split board.</summary>
    Public Function IsSplitBoardBoardSectionForEXCEL_Reports() As Boolean
        Dim p As db = TryCast(ParentForSchedules(), db)
        Return p IsNot Nothing AndAlso p.IsSplitBoardForEXCEL_Reports
    End Function
End Class
