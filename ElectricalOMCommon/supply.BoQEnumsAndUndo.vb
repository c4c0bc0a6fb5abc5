' Adds BoQ description, undo and current-calculation helpers to the supply tree node. Setters push
' a ProperyUndoAction holding the old value before they overwrite their field, and
' SupplyReplacementAction swaps whole-object snapshots for undo and redo. InitTables resets the
' shared warning tables and key collections, seeding each warning table with the same five
' parallel lists. Static PrimaryAmps and SecondaryAmps turn a kVA rating into line current,
' dividing by √3 only when phase is 3.
Imports ElectricalOMCommon.Tree

Partial Public Class supply

    Inherits ElectricalOMCommon.Tree.TreeNode
    Implements System.Runtime.Serialization.ISerializable


    ''' <summary>
    ''' The name arrives as Object and is converted with CStr, so callers must pass something
    ''' convertible to a property name string.
    ''' </summary>
    Protected Sub _add_property_undo_action(_property_name As Object, _property_value As Object)
        _add_undo_item(New ElectricalOMCommon.Tree.ProperyUndoAction(Me, CStr(_property_name), _property_value))
    End Sub

    Property ArcCalcMV() As ArcCalc
        Get
            Return _ArcCalcMV
        End Get
        Set(ByVal value As ArcCalc)
            ' The old value is captured before the field changes. Unlike PartNo and BoqDesc, an
            ' undo entry is added on every assignment, even when the value is the same.
            _add_property_undo_action("ArcCalcMV", _ArcCalcMV)
            _ArcCalcMV = value
        End Set
    End Property

    Property PartNo() As String
        Get
            Return _PartNo
        End Get
        Set(ByVal value As String)
            ' An undo entry is recorded only on a real change, and always before the field is
            ' overwritten, so the entry keeps the previous text.
            If _PartNo <> value Then
                _add_undo_item(New ElectricalOMCommon.Tree.ProperyUndoAction(Me, "PartNo", _PartNo))
                _PartNo = value
            End If
        End Set
    End Property

    Property BoqDesc() As String
        Get
            Return _BoqDesc
        End Get
        Set(ByVal value As String)
            If _BoqDesc <> value Then
                _add_undo_item(New ElectricalOMCommon.Tree.ProperyUndoAction(Me, "BoqDesc", _BoqDesc))
                _BoqDesc = value
            End If
        End Set
    End Property


    Public Function IsHidden() As Boolean
        ' Returns False when ExtendedTag or its Internal is Nothing, so nodes without that extra
        ' data count as visible.
        Return If(Me.ExtendedTag IsNot Nothing AndAlso Me.ExtendedTag.Internal IsNot Nothing, Me.ExtendedTag.Internal._hide_supply, False)
    End Function


    Public Shared Function PrimaryAmps(kva As Double, PrimarykV As Double,
                                       SecondaryV As Double,
                                       phase As Integer) As Double
        Dim _return As Double

        Dim amsPlace As Double = 1
        ' SecondaryV cancels out, leaving kva / PrimarykV. For example, 500 kVA at 11 kV gives
        ' 45.45, and with phase 3 dividing by √3 gives about 26.24 A.
        Dim amps = 1000 * kva / SecondaryV / (PrimarykV * 1000 / SecondaryV)


        If phase = 3 Then
            amsPlace = Math.Sqrt(3)

        End If
        _return = amps / amsPlace
        Return _return

    End Function

    Public Shared Function SecondaryAmps(kva As Double, SecondaryV As Double,
                                         phase As Integer) As Double
        Dim amsPlace As Double = 1


        If phase = 3 Then
            amsPlace = Math.Sqrt(3)

        End If
        ' For example, 100 kVA at 400 V gives 250 for single phase, or about 144.3 A for phase 3.
        ' A SecondaryV of zero yields infinity rather than an exception, because this is Double
        ' division.
        Return 1000 * kva / SecondaryV / amsPlace

    End Function


    Function getVoltsForPDSelection() As Double

        ' For type 3 the voltage is derived by get3phVFrom1phV. Every other type uses VoltsPhase
        ' as stored.
        If type = 3 Then
            Return get3phVFrom1phV()
        Else
            Return VoltsPhase
        End If

    End Function

    Public Function SwitchboardDBWayStyle() As Boolean
        Return False
    End Function


    Public Function getDescriptionForBoQ() As String

        ' A manually entered BoQ description wins over everything else. A DC source comes next,
        ' then the supply method index.
        If Not String.IsNullOrWhiteSpace(_BoqDesc) Then
            Return _BoqDesc
        End If

        If _TransformerDC Then Return "DC Source @" & TransformerKVA & "kVA"
        ' Any type other than 1 is labelled "3Ph ". For example, type 3 with method index 4 and
        ' 500 kVA gives "3Ph Transformer @500kVA".
        Dim txt As String = If(type = 1, "1Ph ", "3Ph ")

        If VELROTEC_supply_method_index < 3 _
            Then Return VELROTEC_supply_method_description

        If VELROTEC_supply_method_index = 3 _
            Then Return txt & "Source @" & TransformerKVA & "kVA"

        If VELROTEC_supply_method_index = 4 _
            Then Return txt & "Transformer @" & TransformerKVA & "kVA"

        If VELROTEC_supply_method_index = 5 _
            Then Return txt & "Generator @" & TransformerKVA & "kVA"

        ' Indexes above 5 fall back to the node's own Text.
        Return Me.Text
    End Function

    Enum EnumSupplyConnection
        Star
        Delta
    End Enum

    Enum EnumTNCSType
        PME
        PMB
    End Enum

#Region "****    Earth Resistance Setup    ****"

    Public Property EASetup As EarthResistanceSetup
        Get
            ' Created lazily, so reading EASetup never returns Nothing, even right after it was
            ' set to Nothing or dropped by ClearEASetup.
            If _EASetup Is Nothing Then _EASetup = New EarthResistanceSetup
            Return _EASetup
        End Get
        Set(value As EarthResistanceSetup)
            If value Is Nothing Then
                _EASetup = Nothing
            Else
                _EASetup = value
            End If
        End Set
    End Property
    Public Sub ClearEASetup()
        ' Drops the setup only when nothing was entered: no resistances, notes, total or manual
        ' flag. Any filled value keeps it.
        If _EASetup IsNot Nothing AndAlso
            Not _EASetup.HasEarthResistances AndAlso
            _EASetup.Notes Is Nothing AndAlso Not _EASetup.TotalResistance.HasValue AndAlso
            Not _EASetup.EnteredManually.HasValue Then
            _EASetup = Nothing
        End If
    End Sub
#End Region


#Region "****    OBJECTS ARE SAVED IN XML    ****"

    Enum EnumVoltageRegulationSetting
        None
        RunningLoad
        FullLoad
    End Enum

    <Serializable()>
    Public Class BateryIsc

        Public Property Batteries As Integer = 1

        Public Property Cells As Integer = 110

        Public Property InResistance As Double = 0.5

        Public DischargeVolts As Double = 240

        ''' <summary>
        ''' Properties with both a getter and a setter are copied, along with the public
        ''' DischargeVolts field.
        ''' </summary>
        Public Function Clone() As BateryIsc

            ' Clones by reflection, copying each read/write property by name. GetProperties does
            ' not return fields, so DischargeVolts is copied on its own afterwards.
            Dim _clone As New supply.BateryIsc
            Dim _props() = Me.GetType.GetProperties()
            For Each prop In _props
                If prop.CanRead AndAlso prop.CanWrite Then
                    _clone.GetType.GetProperty(prop.Name).SetValue(_clone, prop.GetValue(Me, Nothing), Nothing)
                End If
            Next
            _clone.DischargeVolts = Me.DischargeVolts

            Return _clone

        End Function

    End Class


#End Region


    Public Sub InitTables()

        'for single thread
        count_warnings_critical = 0
        count_total_warnings = 0

        'for mul thread
        MultiThreadDbs = New List(Of db)
        MultiThreadSWBs = New List(Of db)

        ' These Clear calls must come before the Add calls below, since the same keys are added
        ' again on every call.
        DiscriminationWarnings.Clear()
        CalculationWarnings.Clear()
        VoltageDropWarnings.Clear()
        LoadWarnings.Clear()
        InActiveWarnings.Clear()
        TestResultsWarnings.Clear()
        CriticalWarnings.Clear()

        NodeKeys.Clear()
        RVT_Keys.Clear()
        Rvt_FamelyInstIds.Clear()
        DBFCLimits.Clear()
        PowerFactors.Clear()

        ' Replaced with a new dictionary rather than cleared, so a reference held elsewhere keeps
        ' the old entries.
        AllWarnings = New Dictionary(Of ElectricalOMCommon.Tree.TreeNode, Hashtable)

        'for each hash
        DiscriminationWarnings.Add("element", New List(Of ElectricalOMCommon.Tree.TreeNode))
        DiscriminationWarnings.Add("elementDescription", New List(Of String))
        DiscriminationWarnings.Add("comment", New List(Of String))
        DiscriminationWarnings.Add("commendation", New List(Of String))
        DiscriminationWarnings.Add("type", New List(Of String))


        'for each hash
        CalculationWarnings.Add("element", New List(Of ElectricalOMCommon.Tree.TreeNode))
        CalculationWarnings.Add("elementDescription", New List(Of String))
        CalculationWarnings.Add("comment", New List(Of String))
        CalculationWarnings.Add("commendation", New List(Of String))
        CalculationWarnings.Add("type", New List(Of String))

        'for each hash
        VoltageDropWarnings.Add("element", New List(Of ElectricalOMCommon.Tree.TreeNode))
        VoltageDropWarnings.Add("elementDescription", New List(Of String))
        VoltageDropWarnings.Add("comment", New List(Of String))
        VoltageDropWarnings.Add("commendation", New List(Of String))
        VoltageDropWarnings.Add("type", New List(Of String))

        'for each hash
        LoadWarnings.Add("element", New List(Of ElectricalOMCommon.Tree.TreeNode))
        LoadWarnings.Add("elementDescription", New List(Of String))
        LoadWarnings.Add("comment", New List(Of String))
        LoadWarnings.Add("commendation", New List(Of String))
        LoadWarnings.Add("type", New List(Of String))

        'for each hash
        InActiveWarnings.Add("element", New List(Of ElectricalOMCommon.Tree.TreeNode))
        InActiveWarnings.Add("elementDescription", New List(Of String))
        InActiveWarnings.Add("comment", New List(Of String))
        InActiveWarnings.Add("commendation", New List(Of String))
        InActiveWarnings.Add("type", New List(Of String))

        'for each hash
        TestResultsWarnings.Add("element", New List(Of ElectricalOMCommon.Tree.TreeNode))
        TestResultsWarnings.Add("elementDescription", New List(Of String))
        TestResultsWarnings.Add("comment", New List(Of String))
        TestResultsWarnings.Add("commendation", New List(Of String))
        TestResultsWarnings.Add("type", New List(Of String))

        'for each hash
        CriticalWarnings.Add("element", New List(Of ElectricalOMCommon.Tree.TreeNode))
        CriticalWarnings.Add("elementDescription", New List(Of String))
        CriticalWarnings.Add("comment", New List(Of String))
        CriticalWarnings.Add("commendation", New List(Of String))
        CriticalWarnings.Add("type", New List(Of String))

    End Sub

    Function Icu_from_device() As Double
        ' Returns 0 when EAC protection is not used. Ratings are scaled by 1000 in every branch.
        If UseEACProtection Then
            If _TransformerDC Then
                ' A DC source prefers Ics240DC when it is positive, and otherwise takes the larger
                ' of the two Icu ratings. Single-phase does the same without the DC rating, while
                ' three-phase uses Icu415 alone.
                If EACProtectionDeviceIn.Ics240DC > 0 Then
                    Return EACProtectionDeviceIn.Ics240DC * 1000
                End If
                Return System.Math.Max(EACProtectionDeviceIn.Icu240, EACProtectionDeviceIn.Icu415) * 1000
            End If

            If type = 1 Then
                Return System.Math.Max(EACProtectionDeviceIn.Icu240, EACProtectionDeviceIn.Icu415) * 1000
            End If

            Return EACProtectionDeviceIn.Icu415 * 1000
        End If
        Return 0
    End Function

    Function getReg411_3_1_2_Effective() As Boolean
        ' The regulation applies only when the flag is set and systima_paroxis_index is 1.
        Return Me.Reg411_3_1_2 AndAlso Me.systima_paroxis_index = 1
    End Function

    Function getMaxAmps() As Double

        ' Single-phase divides LoadKVA in VA by the type-1 voltage. Otherwise it divides by the
        ' type-3 voltage times √3, and the result is passed to myRound with 1.
        If Me.type = 1 Then
            Return Electrical2OMeditionFunctions.myRound(Me.LoadKVA * 1000 / _
                           Electrical2OMeditionFunctions.getVolts(Me, 1, False), 1)
        Else
            Return Electrical2OMeditionFunctions.myRound(Me.LoadKVA * 1000 / _
                           (Electrical2OMeditionFunctions.getVolts(Me, 3, False) * System.Math.Sqrt(3)), 1)
        End If
    End Function

    Public Class SupplyReplacementAction : Inherits element.BaseReplacementAction
        Protected _original As supply
        Protected _copy As supply
        Public Sub New(original As supply)
            _original = original
            ' The snapshot is made at construction, so the action must be created before the node
            ' is changed.
            _copy = New supply(_original, 1)
        End Sub
        Protected Sub _apply_fields()


            ' Swaps states: the stored snapshot is kept aside, a fresh snapshot of the node's
            ' present state replaces it, and then the kept one is passed to _mirror. The fresh
            ' copy must be taken before _mirror alters the original, or the state being replaced
            ' would be lost.
            Dim _current As supply = _copy
            _copy = New supply(_original, 1)


            _original._mirror(_current)

        End Sub
        Public Overrides Function Undo() As Boolean
            ' Undo and Redo run the same swap, so each call restores the other stored state and
            ' alternating calls toggle between the two.
            _apply_fields()
        End Function
        Public Overrides Function Redo() As Boolean
            _apply_fields()
        End Function
    End Class

End Class
