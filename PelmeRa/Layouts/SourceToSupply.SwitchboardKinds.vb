' Defines the concrete source-to-supply layouts (transfer switches, switchboards, extension
' switchboards and supplies junctions) as subclasses of SourceToSupply. Each one fixes the feeder
' type, a BasicFeeder over TransferSwitch or MultiPowerSource with a PolyLine, and leaves the
' circuit container open. Single-phase variants bind the container to ContainerST1 and three-phase
' variants bind it to WaysContainerST3. The deserialization constructors only forward the
' SerializationInfo up the chain, so the base classes restore all state. Cloning comes in two
' forms per kind: clone_no_children passes InitializationMethod.Normal to a copy constructor of
' the same generic type, and clone_for_new_supply passes InitializationMethod.FromCloning.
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
Imports Algo = PelmeRa.Layouts.Algo
Imports PelmeRa.Layouts
Imports ElectricalOMCommon.Extensions




Namespace Layouts


#Region "sourcetosupply"


    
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
    
    Partial Public Class TransferSwitch(Of ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits SourceToSupply(Of BasicFeeder(Of VDFTypes.TransferSwitch, PolyLine), ContainerType)


#Region "Reading and Writing"

        ''' <summary>
        ''' This deserialization constructor adds no fields of its own, so SourceToSupply and its
        ''' bases read everything. It keeps the (SerializationInfo, StreamingContext) signature that
        ''' the ISerializable pattern calls.
        ''' </summary>
        Public Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
        End Sub
#End Region

#Region "beginning"

#End Region


        ''' <summary>
        ''' Copies this transfer switch through the copy constructor with Normal initialization, so
        ''' the result is a TransferSwitch over the same container type.
        ''' </summary>
        Public Overrides Function clone_no_children() As ExposedLayoutOM
            Return New TransferSwitch(Of ContainerType)(Me, PelmeRa.Elements.InitializationMethod.Normal)
        End Function

        ''' <summary>
        ''' Differs from clone_no_children only by passing FromCloning, which lets the copy
        ''' constructor tell the two copy paths apart.
        ''' </summary>
        Public Overrides Function clone_for_new_supply() As ExposedLayoutOM
            Return New TransferSwitch(Of ContainerType)(Me, PelmeRa.Elements.InitializationMethod.FromCloning)
        End Function


    End Class

    
    Partial Public Class _1PhTransferSwitch
        Inherits TransferSwitch(Of ContainerST1(Of CircuitOM))

#Region "Reading and Writing"

        ''' <summary>
        ''' Single-phase transfer switch over ContainerST1; deserialization goes straight to
        ''' TransferSwitch.
        ''' </summary>
        Public Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
        End Sub
#End Region

#Region "beginning"

#End Region

    End Class

    
    Partial Public Class _3PhTransferSwitch
        Inherits TransferSwitch(Of WaysContainerST3(Of CircuitOM))

#Region "Reading and Writing"

        ''' <summary>
        ''' Three-phase transfer switch over WaysContainerST3, with the same pass-through
        ''' deserialization as the single-phase one.
        ''' </summary>
        Public Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
        End Sub
#End Region

#Region "beginning"

#End Region

    End Class

#End Region

#Region "SwitchBoard"
    
    Partial Public Class SwitchBoard(Of ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits SourceToSupply(Of BasicFeeder(Of VDFTypes.MultiPowerSource, PolyLine), ContainerType)


#Region "Reading and Writing"

        ''' <summary>
        ''' SwitchBoard uses a MultiPowerSource feeder and, like the other kinds, reads nothing
        ''' itself during deserialization.
        ''' </summary>
        Public Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
        End Sub
#End Region


#Region "beginning"
#End Region


    End Class

    
    Partial Public Class ExtensionSwitchboard(Of ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits BaseExtensionSwitchboard(Of BasicFeeder(Of VDFTypes.MultiPowerSource, PolyLine), ContainerType)


#Region "Read Write"
#End Region

#Region "beginning"

        ''' <summary>
        ''' These overrides of the BaseExtensionSwitchboard clones make the copy keep the
        ''' ExtensionSwitchboard type rather than the base generic type.
        ''' </summary>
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
    
    Partial Public Class BaseExtensionSwitchboard(Of SourceType As {FeederOM, Class, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits SourceToSupply(Of SourceType, ContainerType)
        Implements BaseExtensionSwitchboardOM

#Region "Reading and Writing"
#End Region


#Region "beginning"

        ''' <summary>
        ''' Always runs _check_undo first, then deletes the conductors only when __acting_extension
        ''' is set. When the flag is clear, the undo check still happens and the conductors stay.
        ''' </summary>
        Protected Sub _post_reset_acting_extension() Implements BaseExtensionSwitchboardOM._post_reset_acting_extension
            _check_undo()
            If __acting_extension Then DeleteConductors()
        End Sub

        ''' <summary>
        ''' Copies keep both generic arguments, so a copy has the same feeder and container types as
        ''' the original.
        ''' </summary>
        Public Overrides Function clone_no_children() As ExposedLayoutOM
            Return New BaseExtensionSwitchboard(Of SourceType, ContainerType)(Me, PelmeRa.Elements.InitializationMethod.Normal)
        End Function

        Public Overrides Function clone_for_new_supply() As ExposedLayoutOM
            Return New BaseExtensionSwitchboard(Of SourceType, ContainerType)(Me, PelmeRa.Elements.InitializationMethod.FromCloning)
        End Function
#End Region


#Region "Hide/Show"
        ''' <summary>
        ''' Both show and hide call the base helpers with False. The node argument is not passed on,
        ''' so the result is the same for any node.
        ''' </summary>
        Public Overrides Sub ShowConductor(node As TreeNode)
            MyBase._ShowConductor(False)
        End Sub

        Public Overrides Sub HideConductor()
            MyBase._HideConductor(False)
        End Sub
#End Region


    End Class

    
    Partial Public Class _3PhSuppliesJunction
        Inherits BaseSuppliesJunction(Of WaysContainerST3(Of CircuitOM))


#Region "Reading and Writing"
#End Region

#Region "beginning"

#End Region


    End Class

    
    Partial Public Class _1PhSuppliesJunction
        Inherits BaseSuppliesJunction(Of ContainerST1(Of CircuitOM))

#Region "Reading and Writing"
#End Region

#Region "beginning"

#End Region


    End Class


    
    Partial Public Class BaseSuppliesJunction(Of ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits SourceToSupply(Of BasicFeeder(Of VDFTypes.MultiPowerSource, PolyLine), ContainerType)

#Region "Reading and Writing"
#End Region

#Region "beginning"

        ''' <summary>
        ''' This is the same Normal/FromCloning pair as the other kinds, and it yields a
        ''' BaseSuppliesJunction over the same container type.
        ''' </summary>
        Public Overrides Function clone_no_children() As ExposedLayoutOM
            Return New BaseSuppliesJunction(Of ContainerType)(Me, PelmeRa.Elements.InitializationMethod.Normal)
        End Function

        Public Overrides Function clone_for_new_supply() As ExposedLayoutOM
            Return New BaseSuppliesJunction(Of ContainerType)(Me, PelmeRa.Elements.InitializationMethod.FromCloning)
        End Function


#End Region

#Region "Hide/Show"
        ''' <summary>
        ''' Shows and hides with the same False-flag delegation as BaseExtensionSwitchboard.
        ''' </summary>
        Public Overrides Sub ShowConductor(node As TreeNode)
            MyBase._ShowConductor(False)
        End Sub

        Public Overrides Sub HideConductor()
            MyBase._HideConductor(False)
        End Sub
#End Region


    End Class

    
    Partial Public Class _1PhExtensionSwitchboard
        Inherits ExtensionSwitchboard(Of ContainerST1(Of CircuitOM))


#Region "Reading and Writing"
#End Region

#Region "beginning"


#End Region

    End Class

    
    Partial Public Class _3PhExtensionSwitchboard
        Inherits ExtensionSwitchboard(Of WaysContainerST3(Of CircuitOM))


#Region "Reading and Writing"
#End Region

#Region "beginning"


#End Region


    End Class

    
    Partial Public Class _1PhSwitchBoard
        Inherits SwitchBoard(Of ContainerST1(Of CircuitOM))


#Region "Reading and Writing"
#End Region


#Region "beginning"


#End Region


    End Class

    
    Partial Public Class _3PhSwitchBoard
        Inherits SwitchBoard(Of WaysContainerST3(Of CircuitOM))


#Region "Reading and Writing"
#End Region


#Region "beginning"

#End Region


    End Class

#End Region


#End Region


End Namespace
