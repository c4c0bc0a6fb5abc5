' Defines serializable switchboard and supplies-junction layouts that differ in their circuit
' container, ContainerST1 or WaysContainerST3, and in whether they start in extension mode. The
' concrete classes only pass serialization and construction on to two generic bases.
' BaseExtensionSwitchboard holds the logic. Each time a supply is added to or removed from its
' container, it recomputes the shared __acting_extension flag. That recomputation runs _check_undo
' first and _post_reset_acting_extension last. BaseSuppliesJunction always starts with the flag
' cleared.
Imports PelmeRa.Layouts.Algo
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports PelmeRa.Elements
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Generics
Imports MiviTro.Geometry

Namespace Layouts
    <Serializable()>
    Partial Public Class _1PhExtensionSwitchboard
        Inherits ExtensionSwitchboard(Of ContainerST1(Of CircuitOM))

        ''' <summary>
        ''' Adds no fields of its own, so forwarding keeps the base classes' serialized state as the
        ''' whole payload.
        ''' </summary>
        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

#Region "INITIALIZATIONS.CONSTRUCTORS"
        ''' <summary>
        ''' Deserialization constructor for the ISerializable pattern; all state is restored by the
        ''' base chain.
        ''' </summary>
        Public Sub New(ByVal info As Runtime.Serialization.SerializationInfo,
                       ByVal context As Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)

        End Sub


        ''' <summary>
        ''' Extension mode for this type is decided in BaseExtensionSwitchboard's constructor, which
        ''' this chain reaches.
        ''' </summary>
        Public Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)

        End Sub

#End Region

    End Class

    <Serializable()>
    Partial Public Class _3PhExtensionSwitchboard
        Inherits ExtensionSwitchboard(Of WaysContainerST3(Of CircuitOM))

        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

#Region "INITIALIZATIONS.CONSTRUCTORS"
        Public Sub New(ByVal info As Runtime.Serialization.SerializationInfo,
                       ByVal context As Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)

        End Sub


        Public Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)

        End Sub

#End Region

    End Class

    <Serializable()>
    Partial Public Class _1PhSwitchBoard
        Inherits SwitchBoard(Of ContainerST1(Of CircuitOM))

        ''' <summary>
        ''' Same forwarding as the extension variants; SwitchBoard's own behaviour lives in its
        ''' base.
        ''' </summary>
        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

#Region "INITIALIZATIONS.CONSTRUCTORS"
        Public Sub New(ByVal info As Runtime.Serialization.SerializationInfo,
                       ByVal context As Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)

        End Sub


        Public Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)

        End Sub

#End Region

    End Class

    <Serializable()>
    Partial Public Class _3PhSwitchBoard
        Inherits SwitchBoard(Of WaysContainerST3(Of CircuitOM))

        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

#Region "INITIALIZATIONS.CONSTRUCTORS"
        Public Sub New(ByVal info As Runtime.Serialization.SerializationInfo,
                       ByVal context As Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)

        End Sub


        Public Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)

        End Sub

#End Region

    End Class

    <Serializable()>
    Partial Public Class BaseExtensionSwitchboard(Of SourceType As {Class, New, FeederOM}, ContainerType As {New, BasicContainer(Of CircuitOM)})
        Inherits SourceToSupply(Of SourceType, ContainerType)
        Implements BaseExtensionSwitchboardOM


        ''' <summary>
        ''' Serializes nothing beyond the base, so __acting_extension persists only if a base class
        ''' writes it.
        ''' </summary>
        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub


#Region "INITIALIZATIONS.CONSTRUCTORS"

        Public Sub New(ByVal info As Runtime.Serialization.SerializationInfo,
                       ByVal context As Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub

        Public Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)
            ' "True And Not X" reduces to Not X, so extension mode starts on unless
            ' SkipExtensionForImportSpeed is set; for example, with that flag True,
            ' __acting_extension starts False.
            __acting_extension = True And Not ElectricalOMCommon.Functions.SkipExtensionForImportSpeed
        End Sub

        Public Sub New(ByVal source_kind As String,
                       ByVal T1 As Relative)
            MyBase.New(source_kind, T1)
            ' Same start rule as the single-argument constructor; T1 is only passed to the base.
            __acting_extension = True And Not ElectricalOMCommon.Functions.SkipExtensionForImportSpeed
        End Sub

        ''' <summary>
        ''' Does not touch __acting_extension, so the copy keeps whatever the base copy constructor
        ''' sets.
        ''' </summary>
        Public Sub New(ByVal cp As BaseExtensionSwitchboard(Of SourceType, ContainerType))
            MyBase.New(cp)
        End Sub

#End Region


        ''' <summary>
        ''' Forces the connection into its normal field layout before installation and returns True
        ''' in every case, so no connection is refused at this step.
        ''' </summary>
        Protected Overrides Function _treat_connection_before_installation(ByVal _connection As ExtensionBoardOM) As Boolean

            _connection._apply_fields_normal_layout()
            Return True
        End Function

        ''' <summary>
        ''' Counts stored supplies that are not SingleSourceOM and is True only for two or more. For
        ''' example, three supplies with one SingleSourceOM give 2, so True; one plain supply plus
        ''' two SingleSourceOM give 1, so False. Casting to Object first lets TryCast test an
        ''' interface the circuit type is not statically tied to.
        ''' </summary>
        Private Function _multiple_non_immediate_supplies() As Boolean Implements BaseExtensionSwitchboardOM._multiple_non_immediate_supplies

            Return _supplies.Store.Where(Function(_circuit As CircuitOM) As Boolean
                                             Return (TryCast(CType(_circuit, Object), SingleSourceOM) Is Nothing)
                                         End Function).Count > 1
        End Function
        ''' <summary>
        ''' Can only clear the flag, never set it. With several non-single supplies it clears the
        ''' flag and records __formerly_extension only if it was on. Otherwise a SingleSourceOM
        ''' active supply clears it, and any other active supply clears it only under
        ''' __force_normal_layout. _check_undo runs before any change, and
        ''' _post_reset_acting_extension runs on every path.
        ''' </summary>
        Protected Sub _reset_acting_extension() Implements BaseExtensionSwitchboardOM._reset_acting_extension
            _check_undo()
            If _multiple_non_immediate_supplies() Then
                If __acting_extension Then __formerly_extension = True
                __acting_extension = False
            Else
                ' If _active_supply._val is Nothing, TryCast also yields Nothing, so an empty
                ' active supply follows the force-normal-layout branch.
                If TryCast(CType(_active_supply._val, Object), SingleSourceOM) Is Nothing Then
                    If __force_normal_layout Then
                        __acting_extension = False
                    End If
                Else
                    __acting_extension = False
                End If
            End If
            _post_reset_acting_extension()
        End Sub
        ''' <summary>
        ''' Recomputes before the base post-removal step, so that step already sees the updated
        ''' flag.
        ''' </summary>
        Protected Overrides Sub _remove_supply_post_op()
            _reset_acting_extension()
            MyBase._remove_supply_post_op()
        End Sub
        Protected Overrides Sub _add_supply_to_container(supply As CircuitOM, _index As UInt32)
            ' The base insert must come first so that the new supply is counted by
            ' _multiple_non_immediate_supplies.
            MyBase._add_supply_to_container(supply, _index)
            _reset_acting_extension()

        End Sub


    End Class

    <Serializable()>
    Partial Public Class ExtensionSwitchboard(Of ContainerType As {New, BasicContainer(Of CircuitOM)})
        Inherits BaseExtensionSwitchboard(Of BasicFeeder(Of MultiPowerSource, PolyLine), ContainerType)

        ''' <summary>
        ''' Fixes the source type to BasicFeeder(Of MultiPowerSource, PolyLine); the remaining
        ''' behaviour is inherited unchanged.
        ''' </summary>
        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub


#Region "INITIALIZATIONS.CONSTRUCTORS"

        Public Sub New(ByVal info As Runtime.Serialization.SerializationInfo,
                       ByVal context As Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub

        Public Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)
        End Sub

        ''' <summary>
        ''' Copy constructor; flag state comes entirely from BaseExtensionSwitchboard's copy path.
        ''' </summary>
        Public Sub New(ByVal cp As ExtensionSwitchboard(Of ContainerType))
            MyBase.New(cp)
        End Sub
#End Region

    End Class
    <Serializable()>
    Partial Public Class _3PhSuppliesJunction
        Inherits BaseSuppliesJunction(Of WaysContainerST3(Of CircuitOM))
        ''' <summary>
        ''' Shares the feeder source type with ExtensionSwitchboard, but through
        ''' BaseSuppliesJunction, so it has no supply-driven flag recomputation.
        ''' </summary>
        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub


        Public Sub New(ByVal info As Runtime.Serialization.SerializationInfo,
                      ByVal context As Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub


        ''' <summary>
        ''' Starts outside extension mode through BaseSuppliesJunction's constructor.
        ''' </summary>
        Public Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)
        End Sub
    End Class
    <Serializable()>
    Partial Public Class _1PhSuppliesJunction
        Inherits BaseSuppliesJunction(Of ContainerST1(Of CircuitOM))
        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub
        Public Sub New(ByVal info As Runtime.Serialization.SerializationInfo,
                      ByVal context As Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub


        Public Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)
        End Sub

    End Class


    <Serializable()>
    Partial Public Class BaseSuppliesJunction(Of ContainerType As {New, BasicContainer(Of CircuitOM)})
        Inherits SourceToSupply(Of BasicFeeder(Of MultiPowerSource, PolyLine), ContainerType)


        ''' <summary>
        ''' Forwards only; no junction-specific fields are written.
        ''' </summary>
        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub


#Region "INITIALIZATIONS.CONSTRUCTORS"

        Public Sub New(ByVal info As Runtime.Serialization.SerializationInfo,
                       ByVal context As Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub

        Public Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)
            ' Cleared unconditionally, unlike the switchboard constructors, so
            ' SkipExtensionForImportSpeed plays no part here.
            __acting_extension = False
        End Sub

        ''' <summary>
        ''' Copy constructor leaves __acting_extension to the base copy.
        ''' </summary>
        Public Sub New(ByVal cp As BaseSuppliesJunction(Of ContainerType))
            MyBase.New(cp)
        End Sub

#End Region



    End Class
End Namespace
