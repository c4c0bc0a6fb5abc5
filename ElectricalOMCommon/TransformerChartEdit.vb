''' <summary>
''' Staged transformer-damage and inrush settings of a distribution board or a
''' supply. <see cref="Apply"/> writes the changed groups back to the source.
''' </summary>
Public Class TransformerChartEdit
    ''' <summary>
    ''' The constructor reads from a db when Source is one and otherwise converts it to supply, so a
    ''' source must be one of the two.
    ''' </summary>
    Public ReadOnly Source As Object
    Public Std, Dry As Integer
    Public PrimStar As Boolean
    Public Freq As Integer
    Public InrushMult, InrushDuration As Double

    ''' <summary>
    ''' Callers set these flags for the group they edit. Apply writes back only the flagged groups
    ''' and leaves the others on the source unchanged.
    ''' </summary>
    Public DamageChanged, InrushChanged As Boolean

    Public Sub New(source As Object)
        Me.Source = source
        Dim b = TryCast(source, db)
        If b IsNot Nothing Then
            Std = b._TxDamageStd : Dry = b._TxDamageDry
            PrimStar = b._TxDamagePrimStar : Freq = b._TxDamageFreq
            InrushMult = b._TransformerInrush : InrushDuration = b._TransformerInrushDuration
        Else
            Dim s As supply = source
            Std = s.TxDamageStd : Dry = s.TxDamageDry
            PrimStar = s.TxDamagePrimStar : Freq = s.TxDamageFreq
            InrushMult = s.InrushMult : InrushDuration = s.InrushDuration
        End If
    End Sub

    ''' <summary>
    ''' Each optional argument overrides one staged value for this call only. For example,
    ''' BoardCurve(std:=2) previews standard 2 with the staged Dry, PrimStar and Freq and changes no
    ''' field. Returns Nothing unless Source is a db.
    ''' </summary>
    Public Function BoardCurve(Optional std As Integer? = Nothing, Optional dry As Integer? = Nothing, Optional primStar As Boolean? = Nothing, Optional freq As Integer? = Nothing) As TransformerDamageCurve
        Dim b As db = TryCast(Source, db)
        If b Is Nothing Then Return Nothing
        Return TransformerDamageCurve.ForBoard(b, True,
                                               If(std, Me.Std), If(dry, Me.Dry), If(primStar, Me.PrimStar), If(freq, Me.Freq),
                                               b._TransformerKVA, b._TransformerZ_per, b._TransformerDetails, b._TransformerConnectionEffective(), b.maxIsc)
    End Function

    Public Function SupplyCurve(lvBase As Boolean, voltageStep As Double, Optional std As Integer? = Nothing, Optional dry As Integer? = Nothing, Optional primStar As Boolean? = Nothing, Optional freq As Integer? = Nothing) As TransformerDamageCurve
        Dim s As supply = TryCast(Source, supply)
        ' There is no curve when Source is not a supply or the supply does not allow HV
        ' protection. lvBase and voltageStep go straight to ForSupply.
        If s Is Nothing OrElse Not s.AllowHVProtection() Then Return Nothing
        Return TransformerDamageCurve.ForSupply(s, True,
                                                If(std, Me.Std), If(dry, Me.Dry), If(primStar, Me.PrimStar), If(freq, Me.Freq),
                                                s.TransformerKVA, s.GeneratorImpedance, s.PrimaryVoltage, s.PrimaryMVA, s.TxClass, 0R, lvBase, voltageStep)
    End Function

    Public Sub Apply()
        Dim b As db = TryCast(Source, db)
        If b IsNot Nothing Then
            ' In a single-line If, every colon-separated statement depends on the condition, so
            ' all four setters run only when DamageChanged is True.
            If DamageChanged Then b.TxDamageStdProp = Std : b.TxDamageDryProp = Dry : b.TxDamagePrimStarProp = PrimStar : b.TxDamageFreqProp = Freq
            If InrushChanged Then b.TransformerInrushProp = InrushMult : b.TransformerInrushDurationProp = InrushDuration
        Else
            Dim s As supply = TryCast(Source, supply)
            If s IsNot Nothing Then
                If DamageChanged Then s.TxDamageStdProp = Std : s.TxDamageDryProp = Dry : s.TxDamagePrimStarProp = PrimStar : s.TxDamageFreqProp = Freq
                If InrushChanged Then s.InrushMultProp = InrushMult : s.InrushDurationProp = InrushDuration
            End If
        End If
    End Sub
End Class

''' <summary>
''' Staged starting-characteristic settings for a motor or another load.
''' </summary>
Public Class StartingChartEdit
    Public ReadOnly Source As element
    Public Multiplier As Double
    Public Duration As Double
    Public AsymFactor As Double
    ''' <summary>
    ''' Apply does nothing until a caller sets Changed.
    ''' </summary>
    Public Changed As Boolean

    Public Sub New(el As element)
        Source = el
        Multiplier = el.MotorStartingCurrentM
        Duration = el.MotorStartingCurentDuration
        AsymFactor = el.MotorAF
    End Sub

    Public ReadOnly Property IsMotor As Boolean
        Get
            ' Only an FC node whose element type is a motor counts, so other loads get no
            ' asymmetry factor.
            Return Source.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.FC AndAlso Source.TypeElement.IsMotor
        End Get
    End Property

    Public Function Curve() As TimeAmparesCurve
        ' A multiplier of 1 or less gives no curve. Otherwise the starting current is
        ' IbNoContinuous times Multiplier, for example 10 A x 6 = 60 A held for Duration, with
        ' AsymFactor for motors and 1 for other loads.
        If Multiplier <= 1 Then Return Nothing
        Return New TimeAmparesCurve(Source.Ib, Source.IbNoContinuous * Multiplier, Duration, Data.FinalCircuits.FinalCircuitType.EnumMotorTypes.Other, IsMotor, If(IsMotor, AsymFactor, 1))
    End Function

    Public Sub Apply()
        If Not Changed Then Exit Sub
        Source.MotorStartingCurrentMProp = Multiplier
        Source.MotorStartingCurentDurationProp = Duration
        ' The asymmetry factor is stored only for motors and only when it is at least 1, while
        ' multiplier and duration are always written.
        If IsMotor AndAlso AsymFactor >= 1 Then Source.MotorAFProp = AsymFactor
        ' The stored curve is cleared so that it does not keep the previous multiplier and
        ' duration.
        Source.MotorTimeAmperesCurve = Nothing
    End Sub
End Class
