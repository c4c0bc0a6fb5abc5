' Declares types nested in the element tree node. Enums cover CPC material, insulation and
' arrangement, cable label schemes, switchboard phases, object kinds, street-lighting circuit
' kinds and display options. It also holds undo actions that swap an element with a snapshot, a
' set of override test values, and part of the PV class, whose read-only ratings are derived from
' stored module figures. Isc_MAX and Kcorr both read the same correction settings, and Isc_MAX can
' reset them while being read. Each Clone copies public read-write properties by reflection, so
' derived read-only values are recomputed from the copied inputs.
Imports System.Drawing.Drawing2D
Imports System.Xml.Serialization
Imports System.Runtime.Serialization
Imports ElectricalOMCommon.Data
Imports ElectricalOMCommon.Data.FinalCircuits
Imports ElectricalOMCommon.Interfaces
Imports ElectricalOMCommon.Tree
Imports ElectricalOMCommon.Undo
Imports System.ComponentModel
Imports ElectricalOMCommon.db
Imports ElectricalOMCommon.Data.Network

Partial Public Class element
    Inherits ElectricalOMCommon.Tree.TreeNode
    Implements ISerializable

    Public Enum CPC_Element
        SameAsCable
        Cu
        Al
        GI
    End Enum

    Public Enum CPC_Insulation
        SameAsCable
        PVC
        XLPE
    End Enum

    Public Enum CPCConfigEnum
        enclosed
        spaced
        touching
        s120_2
        s200_2
    End Enum

    ''' <summary>
    ''' Mankup is an alias with the same value as Makeup (0), so the two names are interchangeable.
    ''' MakeupOnly_ShortSize is pinned to 4, right after CableIDAndMankup (3).
    ''' </summary>
    Public Enum EnumCableDisplayShceme
        <Description("Make-up")>
        Makeup = 0
        <Description("Cable ID")>
        CableID
        <Description("Make-up and Cable ID")>
        MankupAndCableID
        <Description("Cable ID and Make-up")>
        CableIDAndMankup
        Mankup = Makeup
        MakeupOnly_ShortSize = 4
    End Enum
    Public Enum EnumPhaseForSwitchBoard
        <Description("L1")> L1
        <Description("L2")> L2
        <Description("L3")> L3
        <Description("L1-L2")> L1L2
        <Description("L2-L3")> L2L3
        ''' <summary>
        ''' The member is named L1L3, but its description text is "L3-L1".
        ''' </summary>
        <Description("L3-L1")> L1L3
    End Enum
    Public Enum EnumRevitType
        None
        Circuit
        Spare
        Space
        Empty
        Panel
    End Enum
    Public Enum EnumStreetLigtingCircuitType
        None
        NonHighWay
        HighWay
        NonHighWayPublicAccesible
    End Enum

    ''' <summary>
    ''' The values are explicit, so stored integers keep their meaning even if members are
    ''' reordered.
    ''' </summary>
    Public Enum ShowOptions As Integer
        show_cable = 0
        show_device = 1
        show_db_loadtypes = 2
        show_revit_id = 3
        show_equipment_tag = 4
        show_status = 5
    End Enum
    ''' <summary>
    ''' _original holds the live element and ann holds a snapshot of it; both are untyped.
    ''' </summary>
    Public Class BaseReplacementAction
        Inherits BaseUndoAction
        Public _original

        Protected ann
        Public Sub New()
            MyBase.new()
        End Sub

    End Class
    Public Class ReplacementAction
        Inherits BaseReplacementAction

        Public Sub New(original As element)
            _original = original
            ' The snapshot is taken at construction, so it captures the state before whatever
            ' change this action records.
            ann = New element(_original, 1)
        End Sub
        ''' <summary>
        ''' Swaps state: the current snapshot is kept aside, a fresh snapshot of _original is taken,
        ''' and then the older snapshot is passed to _original._mirror. The fresh snapshot must be
        ''' taken before _mirror runs, so the next call can restore the state this call replaces.
        ''' </summary>
        Protected Sub _apply_fields()
            Dim ann_actual = ann

            ann = New element(_original, 1)
            _original._mirror(ann_actual)
        End Sub
        ''' <summary>
        ''' Undo and Redo run the same swap, so successive calls alternate between the two states.
        ''' </summary>
        Public Overrides Function Undo() As Boolean
            _apply_fields()
        End Function

        Public Overrides Function Redo() As Boolean
            _apply_fields()
        End Function

    End Class

    <Serializable>
    Public Class TestOW
        Public Property TestR1_OW As Double

        Public Property TestX1_OW As Double
        Public Property TestR2_OW As Double
        Public Property TestX2_OW As Double

        Public Property UseOW As Boolean

        Public Property Use80Per As Boolean

        ''' <summary>
        ''' All properties are Double or Boolean, so the clone is fully independent.
        ''' </summary>
        Public Function Clone() As TestOW

            Dim newObj As New TestOW

            ' Get all public properties
            Dim props As Reflection.PropertyInfo() = Me.GetType().GetProperties()

            ' Copy property values
            For Each prop In props
                If prop.CanRead AndAlso prop.CanWrite Then
                    Dim value = prop.GetValue(Me, Nothing)
                    newObj.GetType().GetProperty(prop.Name).SetValue(newObj, value, Nothing)
                End If
            Next

            Return newObj
        End Function

    End Class
    Partial Public Class PV

        Public ReadOnly Property Isc_stc_effective
            Get
                ' OptIscOut overrides Isc_stc only when _Opt exists and its value is positive.
                If _Opt IsNot Nothing AndAlso _Opt.OptIscOut > 0 Then
                    Return _Opt.OptIscOut
                Else
                    Return Isc_stc
                End If
            End Get
        End Property
        Public Property Ump_stc As Double
            Get
                Return _Ump_stc
            End Get
            Set(value As Double)
                _Ump_stc = value
            End Set
        End Property

        Public Property IMOD_MAX_OCPR As Double
            Get
                Return _IMOD_MAX_OCPR
            End Get
            Set(value As Double)
                _IMOD_MAX_OCPR = value
            End Set
        End Property

        Public Property Imp As Double
            Get
                Return _Imp
            End Get
            Set(value As Double)
                _Imp = value
            End Set
        End Property

        Public ReadOnly Property Uoc_MAX As Double 'Us 768 V PV72
            Get
                ' Without the calculator, the default is 1.2 × Uoc_stc; for example, Uoc_stc = 45
                ' gives 54.
                If (UseUocMaxCalc AndAlso _UocMaxCalc IsNot Nothing) Then
                    Return _UocMaxCalc.getUocMax(Uoc_stc)
                Else
                    Return 1.2 * Uoc_stc
                End If
            End Get
        End Property

        Public Property UseUocMaxCalc As Boolean

            Get
                Return _UseUocMaxCalc
            End Get
            Set(value As Boolean)
                _UseUocMaxCalc = value
            End Set
        End Property
        Public ReadOnly Property Isc_MAX As Double
            Get
                ' This getter has a side effect: a zero Kcorr switches the correction back to type
                ' 0 and sets _Kcorr = 1 and Kcorr_Isc_BNPI = 15.4. Kcorr is zero only for type 1
                ' when the ratio rounds to 0, or for other types with _Kcorr = 0.
                If Kcorr = 0 Then
                    _Kcorr = 1
                    Kcorr_type = 0
                    Kcorr_Isc_BNPI = 15.4
                End If

                If _Opt IsNot Nothing AndAlso _Opt.OptIscOut > 0 Then
                    ' Example: type 1, Kcorr_Isc_BNPI = 15.4 and Isc_stc = 11 give Kcorr = 1.4, so
                    ' Isc_MAX = 1.25 × 1.4 × 11 = 19.25.
                    Return 1.25 * Kcorr * _Opt.OptIscOut
                Else
                    Return 1.25 * Kcorr * Isc_stc
                End If
            End Get
        End Property


        ''' <summary>
        ''' This value is used only when Kcorr_type is neither 0 nor 1.
        ''' </summary>
        Public Property _Kcorr As Double

            Get
                Return __Kcorr
            End Get
            Set(value As Double)
                __Kcorr = value
            End Set
        End Property


        ''' <summary>
        ''' Type 0 always gives 1, and type 1 gives Kcorr_Isc_BNPI / Isc_stc_effective rounded to
        ''' two decimals. Any other type returns the stored _Kcorr.
        ''' </summary>
        Public ReadOnly Property Kcorr
            Get
                If Kcorr_type = 0 Then
                    Return 1
                ElseIf Kcorr_type = 1 Then
                    Return Math.Round(Kcorr_Isc_BNPI / Isc_stc_effective, 2)
                Else
                    Return _Kcorr
                End If

            End Get

        End Property
        Public Property Kcorr_type As Integer
            Get
                Return _Kcorr_type
            End Get
            Set(value As Integer)
                _Kcorr_type = value
            End Set
        End Property
        Public Property Kcorr_Isc_BNPI As Double
            Get
                Return _Kcorr_Isc_BNPI
            End Get
            Set(value As Double)
                _Kcorr_Isc_BNPI = value
            End Set
        End Property

        ''' <summary>
        ''' Read-only members such as Kcorr, Isc_MAX and Uoc_MAX are skipped and recomputed from the
        ''' copied inputs.
        ''' </summary>
        Public Function Clone() As PV
            Dim newPv As New PV
            ' Get all public properties
            Dim props As Reflection.PropertyInfo() = Me.GetType().GetProperties()

            ' Copy property values
            For Each prop In props
                If prop.CanRead AndAlso prop.CanWrite Then
                    Dim value = prop.GetValue(Me, Nothing)
                    newPv.GetType().GetProperty(prop.Name).SetValue(newPv, value, Nothing)
                End If
            Next
            ' The copy gets the result of _UocMaxCalc.Clone rather than the source's _UocMaxCalc
            ' reference.
            If _UocMaxCalc IsNot Nothing Then
                newPv._UocMaxCalc = _UocMaxCalc.Clone
            End If
            Return newPv
        End Function
    End Class

    ''' <summary>
    ''' Groups a device, its settings and its curves with the voltage, Ikm and Parallel values they
    ''' belong to.
    ''' </summary>
    Private Class ProtectionCurveAtVolts
        Public Own As TimeAmparesCurve
        Public Device As DeviceIn
        Public Settings As List(Of DeviceIn.DeviceSettingContainer)
        Public Volts As Double
        Public Ikm As Double

        Public Parallel As Double
        Public Curve As TimeAmparesCurve
    End Class

End Class
