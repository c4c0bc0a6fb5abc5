Imports System.Runtime.Serialization
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports PelmeRa.Elements
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports VDF = ElectricalOMCommon.dl_vdf
Imports MiviTro.Actions
Imports MiviTro.Generics
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdPrimaries ' OM
Imports MiviTro.Serialize ' serializeHelper
Imports MiviTro.TrueType
Imports Algo = ElectricalParameters_OM
Imports PelmeRa.Layouts
Imports ElectricalOMCommon.Extensions




Namespace Layouts


#Region "sourcetosupply"


    <Serializable>
    Partial Public Class SourceToSupply(Of SourceType As {FeederOM, Class, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits Layouts.BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM


#Region "sub routines"
        Partial Public Class SwitchboardFromIndexComparer
            Implements IComparer(Of UInteger)

        End Class
#End Region


    End Class



#Region "Transfer"
    ''' <summary>
    ''' Board whose feeder holds a VDFTypes.TransferSwitch drawn on a PolyLine. Any change of the
    ''' closed switchboard redraws the switch.
    ''' </summary>
    <Serializable>
    Public Class TransferSwitch(Of ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits SourceToSupply(Of BasicFeeder(Of VDFTypes.TransferSwitch, PolyLine), ContainerType)


#Region "Reading and Writing"
        ''' <summary>
        ''' Adds no fields of its own, so all state is written by the base. The same holds for every
        ''' GetObjectData override in this file.
        ''' </summary>
        Public Overrides Sub GetObjectData(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        ''' <summary>
        ''' Rebuilds the object from its SerializationInfo during deserialization. Each concrete
        ''' class needs its own constructor of this form.
        ''' </summary>
        Public Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
        End Sub
#End Region

#Region "beginning"
        Public Sub New(source_kind As String)
            MyBase.New(source_kind)
        End Sub

        Sub New(source_kind As String, T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
        End Sub

        Public Sub New(cp As TransferSwitch(Of ContainerType))
            MyBase.New(cp)
        End Sub

        Public Sub New(cp As TransferSwitch(Of ContainerType), _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub

#End Region

        ''' <summary>
        ''' The base changes the closed side first. The transfer switch symbol is redrawn afterwards
        ''' so it matches the new state. The same order holds in the two overrides below.
        ''' </summary>
        Public Overrides Sub MakeClosedForNextSwitchboard()
            MyBase.MakeClosedForNextSwitchboard()
            Internal._draw_transfer_switch()
        End Sub

        Public Overrides Sub MakeClosedForPreviousSwitchboard()
            MyBase.MakeClosedForPreviousSwitchboard()
            Internal._draw_transfer_switch()
        End Sub

        Public Overrides Sub MakeClosedOtherSwitchboard(u As UInteger)
            MyBase.MakeClosedOtherSwitchboard(u)
            Internal._draw_transfer_switch()
        End Sub

        ''' <summary>
        ''' clone copies through the one-argument constructor. clone_no_children passes
        ''' InitializationMethod.Normal, and clone_for_new_supply passes FromCloning.
        ''' </summary>
        Public Overrides Function clone() As ExposedOM
            Return New TransferSwitch(Of ContainerType)(Me)
        End Function

        Public Overrides Function clone_no_children() As ExposedLayoutOM
            Return New TransferSwitch(Of ContainerType)(Me, PelmeRa.Elements.InitializationMethod.Normal)
        End Function

        Public Overrides Function clone_for_new_supply() As ExposedLayoutOM
            Return New TransferSwitch(Of ContainerType)(Me, PelmeRa.Elements.InitializationMethod.FromCloning)
        End Function


    End Class

    ''' <summary>
    ''' SerializableAttribute is not inherited, so each concrete class carries it again. This class
    ''' differs from _3PhTransferSwitch only in its container, ContainerST1 instead of
    ''' WaysContainerST3.
    ''' </summary>
    <Serializable>
    Public Class _1PhTransferSwitch
        Inherits TransferSwitch(Of ContainerST1(Of CircuitOM))

#Region "Reading and Writing"
        Public Overrides Sub GetObjectData(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        Public Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
        End Sub
#End Region

#Region "beginning"
        Public Sub New(source_kind As String)
            MyBase.New(source_kind)
        End Sub

        Sub New(source_kind As String, T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
        End Sub

        Public Sub New(cp As _1PhTransferSwitch, _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub

#End Region

    End Class

    ''' <summary>
    ''' Three-phase variant. Its only difference from the single-phase one is the WaysContainerST3
    ''' container.
    ''' </summary>
    <Serializable>
    Public Class _3PhTransferSwitch
        Inherits TransferSwitch(Of WaysContainerST3(Of CircuitOM))

#Region "Reading and Writing"
        Public Overrides Sub GetObjectData(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        Public Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
        End Sub
#End Region

#Region "beginning"
        Public Sub New(source_kind As String)
            MyBase.New(source_kind)
        End Sub

        Sub New(source_kind As String, T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
        End Sub

        Public Sub New(cp As _3PhTransferSwitch, _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub

#End Region

    End Class

#End Region

#Region "SwitchBoard"
    ''' <summary>
    ''' Plain switchboard fed through a MultiPowerSource feeder. All of its behaviour comes from
    ''' SourceToSupply.
    ''' </summary>
    <Serializable>
    Public Class SwitchBoard(Of ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits SourceToSupply(Of BasicFeeder(Of VDFTypes.MultiPowerSource, PolyLine), ContainerType)


#Region "Reading and Writing"
        Public Overrides Sub GetObjectData(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        Public Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
        End Sub
#End Region


#Region "beginning"
        Public Sub New(source_kind As String)
            MyBase.New(source_kind)
        End Sub

        Sub New(source_kind As String, T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
        End Sub

        Public Sub New(cp As SwitchBoard(Of ContainerType), _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub
#End Region


    End Class

    ''' <summary>
    ''' Extension switchboard with a MultiPowerSource feeder. Its extension rules come from
    ''' BaseExtensionSwitchboard.
    ''' </summary>
    <Serializable>
    Public Class ExtensionSwitchboard(Of ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits BaseExtensionSwitchboard(Of BasicFeeder(Of VDFTypes.MultiPowerSource, PolyLine), ContainerType)


#Region "Read Write"
        Public Overrides Sub GetObjectData(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        Public Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
        End Sub
#End Region

#Region "beginning"
        Public Sub New(source_kind As String)
            MyBase.New(source_kind)
        End Sub

        Sub New(source_kind As String, T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
        End Sub

        Public Sub New(cp As ExtensionSwitchboard(Of ContainerType), _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub

        Public Sub New(cp As ExtensionSwitchboard(Of ContainerType))
            MyBase.New(cp)
        End Sub

        Public Overrides Function clone() As ExposedOM
            Return New ExtensionSwitchboard(Of ContainerType)(Me)
        End Function

        Public Overrides Function clone_no_children() As ExposedLayoutOM
            Return New ExtensionSwitchboard(Of ContainerType)(Me, PelmeRa.Elements.InitializationMethod.Normal)
        End Function

        Public Overrides Function clone_for_new_supply() As ExposedLayoutOM
            Return New ExtensionSwitchboard(Of ContainerType)(Me, PelmeRa.Elements.InitializationMethod.FromCloning)
        End Function

#End Region


    End Class


    ''' <summary>
    ''' Base Extension Switchboard
    ''' </summary>
    <Serializable>
    Public Class BaseExtensionSwitchboard(Of SourceType As {FeederOM, Class, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits SourceToSupply(Of SourceType, ContainerType)
        Implements BaseExtensionSwitchboardOM

#Region "Reading and Writing"
        Public Overrides Sub GetObjectData(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        Public Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
        End Sub
#End Region


#Region "beginning"
        Public Sub New(source_kind As String)
            MyBase.New(source_kind)
            ' A new board starts as an extension unless SkipExtensionForImportSpeed is set. Adding
            ' or removing a supply may clear this later through _reset_acting_extension.
            __acting_extension = Not ElectricalOMCommon.Functions.SkipExtensionForImportSpeed
        End Sub

        Sub New(source_kind As String, T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
            __acting_extension = Not ElectricalOMCommon.Functions.SkipExtensionForImportSpeed
        End Sub

        ''' <summary>
        ''' The copy constructors do not set __acting_extension, so its value comes from the base
        ''' constructor.
        ''' </summary>
        Public Sub New(cp As BaseExtensionSwitchboard(Of SourceType, ContainerType), _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub

        Public Sub New(cp As BaseExtensionSwitchboard(Of SourceType, ContainerType))
            MyBase.New(cp)
        End Sub


        ''' <summary>
        ''' Returns a Boolean as Object. It is True only for a DistributionBoard that
        ''' ExtendedSourceToGroup sees as a junction box, transformer or UPS. AndAlso skips those
        ''' three checks for any other node.
        ''' </summary>
        Protected Overrides Function _add_connection_node(_node As element) As Object
            Return TypeOf _node Is DistributionBoard AndAlso (ExtendedSourceToGroup(Of SourceType, ContainerType)._is_junction_box(_node) OrElse ExtendedSourceToGroup(Of SourceType, ContainerType)._is_transformer(_node) OrElse ExtendedSourceToGroup(Of SourceType, ContainerType)._is_ups(_node))
        End Function

        ''' <summary>
        ''' Every connection gets the normal-layout fields before installation. The result is always
        ''' True, so no connection is refused here.
        ''' </summary>
        Protected Overrides Function _treat_connection_before_installation(_connection As ExtensionBoardOM) As Boolean
            _connection._apply_fields_normal_layout()
            Return True
        End Function

        ''' <summary>
        ''' True only for two or more supplies that are not SingleSourceOM; zero or one gives False.
        ''' Example: one SingleSourceOM and two other supplies give a count of 2, so True.
        ''' </summary>
        Private Function _multiple_non_immediate_supplies() As Boolean Implements BaseExtensionSwitchboardOM._multiple_non_immediate_supplies
            Return _supplies.Store.Where(Function(_circuit As CircuitOM) As Boolean
                                             Return TryCast(_circuit, SingleSourceOM) Is Nothing
                                         End Function).Count > 1
        End Function

        ''' <summary>
        ''' Runs after every flag change in _reset_acting_extension, so conductors are deleted only
        ''' for a board that is still an extension after the reset.
        ''' </summary>
        Protected Sub _post_reset_acting_extension() Implements BaseExtensionSwitchboardOM._post_reset_acting_extension
            _check_undo()
            If __acting_extension Then DeleteConductors()
        End Sub

        ''' <summary>
        ''' Recomputes whether the board is drawn as an extension of its supply. It can only clear
        ''' __acting_extension and never sets it. With more than one supply that is not a
        ''' SingleSourceOM, the flag is cleared and __formerly_extension records that it had been
        ''' set. If the active supply is not a SingleSourceOM, the flag is cleared only when
        ''' __force_normal_layout is set and is otherwise kept. If the active supply is a
        ''' SingleSourceOM, the flag is always cleared.
        ''' </summary>
        Protected Sub _reset_acting_extension() Implements BaseExtensionSwitchboardOM._reset_acting_extension
            _check_undo()
            If _multiple_non_immediate_supplies() Then
                If __acting_extension Then
                    __formerly_extension = True
                End If
                __acting_extension = False
            ElseIf Not TypeOf _active_supply._val Is SingleSourceOM Then
                If __force_normal_layout Then __acting_extension = False
            Else
                __acting_extension = False
            End If
            _post_reset_acting_extension()
        End Sub

        Protected Overrides Sub _remove_supply_post_op()
            ' The reset runs before the base post-op, so the extension flag is already updated
            ' when the base continues.
            _reset_acting_extension()
            MyBase._remove_supply_post_op()
        End Sub

        Protected Overrides Sub _add_supply_to_container(supply As CircuitOM, _index As UInteger)
            ' The base adds the supply first, so the reset below already counts it in _supplies
            ' and sees the new active supply.
            MyBase._add_supply_to_container(supply, _index)
            _reset_acting_extension()
        End Sub


        ''' <summary>
        ''' Same three cloning paths as in ExtensionSwitchboard: the plain copy, then Normal, then
        ''' FromCloning.
        ''' </summary>
        Public Overrides Function clone() As ExposedOM
            Return New BaseExtensionSwitchboard(Of SourceType, ContainerType)(Me)
        End Function

        Public Overrides Function clone_no_children() As ExposedLayoutOM
            Return New BaseExtensionSwitchboard(Of SourceType, ContainerType)(Me, PelmeRa.Elements.InitializationMethod.Normal)
        End Function

        Public Overrides Function clone_for_new_supply() As ExposedLayoutOM
            Return New BaseExtensionSwitchboard(Of SourceType, ContainerType)(Me, PelmeRa.Elements.InitializationMethod.FromCloning)
        End Function
#End Region


#Region "Hide/Show"
        ''' <summary>
        ''' The node argument is ignored, and the base is always called with False.
        ''' </summary>
        Public Overrides Sub ShowConductor(node As TreeNode)
            MyBase._ShowConductor(False)
        End Sub

        Public Overrides Sub HideConductor()
            MyBase._HideConductor(False)
        End Sub
#End Region


    End Class

    <Serializable>
    Public Class _3PhSuppliesJunction
        Inherits BaseSuppliesJunction(Of WaysContainerST3(Of CircuitOM))


#Region "Reading and Writing"
        Public Overrides Sub GetObjectData(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        Public Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
        End Sub
#End Region

#Region "beginning"
        Public Sub New(source_kind As String)
            MyBase.New(source_kind)
        End Sub

        Sub New(source_kind As String, T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
        End Sub

        Public Sub New(cp As _3PhSuppliesJunction, _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub

#End Region


    End Class

    ''' <summary>
    ''' Single-phase supplies junction. Its only difference from _3PhSuppliesJunction is the
    ''' ContainerST1 container.
    ''' </summary>
    <Serializable>
    Public Class _1PhSuppliesJunction
        Inherits BaseSuppliesJunction(Of ContainerST1(Of CircuitOM))

#Region "Reading and Writing"
        Public Overrides Sub GetObjectData(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        Public Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
        End Sub
#End Region

#Region "beginning"
        Public Sub New(source_kind As String)
            MyBase.New(source_kind)
        End Sub

        Sub New(source_kind As String, T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
        End Sub

        Public Sub New(cp As _1PhSuppliesJunction, _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub

#End Region


    End Class


    ''' <summary>
    ''' Junction of several supplies with a MultiPowerSource feeder. Unlike
    ''' BaseExtensionSwitchboard, it has no supply-driven reset of the extension flag.
    ''' </summary>
    <Serializable>
    Public Class BaseSuppliesJunction(Of ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits SourceToSupply(Of BasicFeeder(Of VDFTypes.MultiPowerSource, PolyLine), ContainerType)

#Region "Reading and Writing"
        Public Overrides Sub GetObjectData(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        Public Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
        End Sub
#End Region

#Region "beginning"
        Public Sub New(source_kind As String)
            MyBase.New(source_kind)
            ' A supplies junction always starts with __acting_extension cleared, whatever
            ' SkipExtensionForImportSpeed says.
            __acting_extension = False
        End Sub

        Sub New(source_kind As String, T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
            __acting_extension = False
        End Sub

        Public Sub New(cp As BaseSuppliesJunction(Of ContainerType), _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub

        Public Sub New(cp As BaseSuppliesJunction(Of ContainerType))
            MyBase.New(cp)
        End Sub

        Public Overrides Function clone() As ExposedOM
            Return New BaseSuppliesJunction(Of ContainerType)(Me)
        End Function

        Public Overrides Function clone_no_children() As ExposedLayoutOM
            Return New BaseSuppliesJunction(Of ContainerType)(Me, PelmeRa.Elements.InitializationMethod.Normal)
        End Function

        Public Overrides Function clone_for_new_supply() As ExposedLayoutOM
            Return New BaseSuppliesJunction(Of ContainerType)(Me, PelmeRa.Elements.InitializationMethod.FromCloning)
        End Function


#End Region

#Region "Hide/Show"
        ''' <summary>
        ''' The node argument is ignored, and the base is always called with False, as in
        ''' BaseExtensionSwitchboard.
        ''' </summary>
        Public Overrides Sub ShowConductor(node As TreeNode)
            MyBase._ShowConductor(False)
        End Sub

        Public Overrides Sub HideConductor()
            MyBase._HideConductor(False)
        End Sub
#End Region


    End Class

    ''' <summary>
    ''' Single-phase extension switchboard. Its only difference from _3PhExtensionSwitchboard is the
    ''' ContainerST1 container.
    ''' </summary>
    <Serializable>
    Public Class _1PhExtensionSwitchboard
        Inherits ExtensionSwitchboard(Of ContainerST1(Of CircuitOM))


#Region "Reading and Writing"
        Public Overrides Sub GetObjectData(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        Public Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
        End Sub
#End Region

#Region "beginning"
        Public Sub New(source_kind As String)
            MyBase.New(source_kind)
        End Sub

        Sub New(source_kind As String, T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
        End Sub

        Public Sub New(cp As _1PhExtensionSwitchboard, _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub


#End Region

    End Class

    <Serializable>
    Public Class _3PhExtensionSwitchboard
        Inherits ExtensionSwitchboard(Of WaysContainerST3(Of CircuitOM))


#Region "Reading and Writing"
        Public Overrides Sub GetObjectData(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        Public Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
        End Sub
#End Region

#Region "beginning"
        Public Sub New(source_kind As String)
            MyBase.New(source_kind)
        End Sub

        Sub New(source_kind As String, T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
        End Sub

        Public Sub New(cp As _3PhExtensionSwitchboard, _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub


#End Region


    End Class

    ''' <summary>
    ''' Single-phase switchboard. Its only difference from _3PhSwitchBoard is the ContainerST1
    ''' container.
    ''' </summary>
    <Serializable>
    Public Class _1PhSwitchBoard
        Inherits SwitchBoard(Of ContainerST1(Of CircuitOM))


#Region "Reading and Writing"
        Public Overrides Sub GetObjectData(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        Public Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
        End Sub
#End Region


#Region "beginning"
        Public Sub New(source_kind As String)
            MyBase.New(source_kind)
        End Sub

        Sub New(source_kind As String, T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
        End Sub


        Public Sub New(cp As _1PhSwitchBoard, _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub


#End Region


    End Class

    <Serializable>
    Public Class _3PhSwitchBoard
        Inherits SwitchBoard(Of WaysContainerST3(Of CircuitOM))


#Region "Reading and Writing"
        Public Overrides Sub GetObjectData(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        Public Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
        End Sub
#End Region


#Region "beginning"
        Public Sub New(source_kind As String)
            MyBase.New(source_kind)
        End Sub

        Sub New(source_kind As String, T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
        End Sub

        Public Sub New(cp As _3PhSwitchBoard, _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub

#End Region


    End Class

#End Region


#End Region


End Namespace
