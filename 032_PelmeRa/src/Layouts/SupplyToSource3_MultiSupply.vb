Imports MiviTro.Geometry
Imports MiviTro.Serialize
Imports System.Runtime.Serialization
Imports PelmeRa.VDFTypes
Imports ElectricalOMCommon
Imports System.Math
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.Elements

Namespace Layouts

    ''' <summary>
    ''' Main switchboard fed by MultiPowerSource polyline feeders. It sets no extension state in its
    ''' own constructors.
    ''' </summary>
    <Serializable()> Public Class SwitchBoard(Of ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits SourceToSupply(Of Elements.BasicFeeder(Of MultiPowerSource, VDFTypes.PolyLine), ContainerType)

        Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub
        Public Sub New(info As SerializationInfo, context As StreamingContext)
            MyBase.new(info, context)
        End Sub
        Public Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)
        End Sub
        Public Sub New(ByVal source_kind As String, ByVal T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
        End Sub
        Public Sub New(ByVal cp As SwitchBoard(Of ContainerType), ByVal _initialization_method As Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub
    End Class
    ''' <summary>
    ''' Extension board with the source type fixed to MultiPowerSource polyline feeders. All
    ''' extension logic is in BaseExtensionSwitchboard.
    ''' </summary>
    <Serializable()> Public Class ExtensionSwitchboard(Of ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits BaseExtensionSwitchboard(Of Elements.BasicFeeder(Of MultiPowerSource, VDFTypes.PolyLine), ContainerType)
        Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub
        Public Sub New(info As SerializationInfo, context As StreamingContext)
            MyBase.new(info, context)
        End Sub
        Public Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)
        End Sub
        Public Sub New(ByVal source_kind As String, ByVal T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
        End Sub
        Public Sub New(ByVal cp As ExtensionSwitchboard(Of ContainerType), ByVal _initialization_method As Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub
        Public Sub New(ByVal cp As ExtensionSwitchboard(Of ContainerType))
            MyBase.New(cp)
        End Sub
        Public Overrides Function clone() As Primitives.ExposedOM
            Return New ExtensionSwitchboard(Of ContainerType)(Me)
        End Function
        Public Overrides Function clone_no_children() As Primitives.ExposedLayoutOM
            Return New ExtensionSwitchboard(Of ContainerType)(Me, Elements.InitializationMethod.Normal)
        End Function
        Public Overrides Function clone_for_new_supply() As Primitives.ExposedLayoutOM
            Return New ExtensionSwitchboard(Of ContainerType)(Me, Elements.InitializationMethod.NewSupply)
        End Function
    End Class
    ''' <summary>
    ''' Decides from its supplies whether the board is drawn as an extension of the board feeding
    ''' it. Adding or removing a supply only ever clears __acting_extension; only the source-kind
    ''' constructors set it.
    ''' </summary>
    <Serializable()> Public Class BaseExtensionSwitchboard(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits SourceToSupply(Of SourceType, ContainerType)
        Implements BaseExtensionSwitchboardOM
        Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub
        Public Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.new(info, context)
        End Sub
        Public Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)
            ' Starts as an extension unless SkipExtensionForImportSpeed is set. With a Boolean
            ' flag, 1 And Not False is 1 And -1 = 1, and 1 And Not True is 1 And 0 = 0.
            __acting_extension = 1 And Not SkipExtensionForImportSpeed
        End Sub
        Public Sub New(ByVal source_kind As String, ByVal T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
            __acting_extension = 1 And Not SkipExtensionForImportSpeed
        End Sub

        Public Sub New(ByVal cp As BaseExtensionSwitchboard(Of SourceType, ContainerType), ByVal _initialization_method As Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub
        Public Sub New(ByVal cp As BaseExtensionSwitchboard(Of SourceType, ContainerType))
            MyBase.New(cp)
        End Sub
        ''' <summary>
        ''' Only db nodes can connect, and only when they are a junction box, transformer or UPS.
        ''' Any other node, including a non-db, returns False. Or, not OrElse, means all three
        ''' checks always run.
        ''' </summary>
        Protected Overrides Function _add_connection_node(_node As element)
            If Not (TypeOf (_node) Is db) Then Return False
            If _is_junction_box(CType(_node, db)) Or _is_transformer(CType(_node, db)) Or _
                _is_ups(CType(_node, db)) Then
                Return True

            End If
            Return False
        End Function
        ''' <summary>
        ''' Every connection is switched to normal-layout fields before it is installed, and
        ''' installation is never refused.
        ''' </summary>
        Protected Overrides Function _treat_connection_before_installation(_connection As ExtensionBoardOM) As Boolean
            _connection._apply_fields_normal_layout()
            Return True
        End Function
        ''' <summary>
        ''' Counts supplies that are not SingleSourceOM. For example, two multi-source feeders plus
        ''' one single source give 2, so True; one multi-source plus three single sources give 1, so
        ''' False. An empty store gives 0, so False.
        ''' </summary>
        Private Function _multiple_non_immediate_supplies() As Boolean Implements BaseExtensionSwitchboardOM._multiple_non_immediate_supplies
            Dim st = _supplies.Store.Where(Function(_circuit) TypeOf (_circuit) IsNot SingleSourceOM).Count()
            Return st > 1
        End Function
        ''' <summary>
        ''' Runs after the flag is settled. Conductors are deleted only while the board still acts
        ''' as an extension.
        ''' </summary>
        Protected Sub _post_reset_acting_extension()
            _check_undo()
            If Not __acting_extension Then Return
            DeleteConductors()
        End Sub
        ''' <summary>
        ''' More than one non-immediate supply always ends extension mode, and __formerly_extension
        ''' records that it was one. With at most one, extension mode ends when the active supply is
        ''' a single source or a normal layout is forced; otherwise the flag keeps its value.
        ''' </summary>
        Protected Sub _reset_acting_extension()
            _check_undo()
            If _multiple_non_immediate_supplies() Then
                If __acting_extension Then
                    __formerly_extension = True
                End If
                __acting_extension = False
            Else
                ' If _active_supply._val is Nothing, TypeOf gives False, so only
                ' __force_normal_layout can clear the flag here.
                If TypeOf (_active_supply._val) Is SingleSourceOM Then
                    __acting_extension = False
                ElseIf __force_normal_layout Then
                    __acting_extension = False
                End If
            End If
            _post_reset_acting_extension()
        End Sub
        ''' <summary>
        ''' The flag is reevaluated before the base post-op runs, so that step sees the updated
        ''' value.
        ''' </summary>
        Protected Overrides Sub _remove_supply_post_op()
            _reset_acting_extension()
            MyBase._remove_supply_post_op()
        End Sub
        Protected Overrides Sub _add_supply_to_container(supply As CircuitOM, _index As UInteger)
            ' The base adds the supply first so the reevaluation below counts it. Reversing these
            ' lines would judge the board by its old supplies.
            MyBase._add_supply_to_container(supply, _index)
            _reset_acting_extension()
        End Sub
        Public Overrides Function clone() As Primitives.ExposedOM
            Return New BaseExtensionSwitchboard(Of SourceType, ContainerType)(Me)
        End Function
        Public Overrides Function clone_no_children() As Primitives.ExposedLayoutOM
            Return New BaseExtensionSwitchboard(Of SourceType, ContainerType)(Me, Elements.InitializationMethod.Normal)
        End Function
        Public Overrides Function clone_for_new_supply() As Primitives.ExposedLayoutOM
            Return New BaseExtensionSwitchboard(Of SourceType, ContainerType)(Me, Elements.InitializationMethod.NewSupply)
        End Function
        ''' <summary>
        ''' Both conductor toggles pass False, the same flag BaseSuppliesJunction passes.
        ''' </summary>
        Public Overrides Sub ShowConductor()
            MyBase._ShowConductor(False)
        End Sub
        Public Overrides Sub HideConductor()
            MyBase._HideConductor(False)
        End Sub
    End Class
    ''' <summary>
    ''' Phase classes below only forward constructors. 1Ph forms use ContainerST1 and 3Ph forms use
    ''' WaysContainerST3.
    ''' </summary>
    <Serializable()> Public Class _3PhSuppliesJunction
        Inherits BaseSuppliesJunction(Of WaysContainerST3(Of CircuitOM))
        Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub
        Public Sub New(info As SerializationInfo, context As StreamingContext)
            MyBase.New(info, context)
        End Sub
        Public Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)
        End Sub
        Public Sub New(ByVal source_kind As String, ByVal T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
        End Sub
        Public Sub New(ByVal cp As _3PhSuppliesJunction, ByVal _initialization_method As Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub
    End Class
    <Serializable()> Public Class _1PhSuppliesJunction
        Inherits BaseSuppliesJunction(Of ContainerST1(Of CircuitOM))
        Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub
        Public Sub New(info As SerializationInfo, context As StreamingContext)
            MyBase.New(info, context)
        End Sub
        Public Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)
        End Sub
        Public Sub New(ByVal source_kind As String, ByVal T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
        End Sub
        Public Sub New(ByVal cp As _1PhSuppliesJunction, ByVal _initialization_method As Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub
    End Class
    <Serializable()> Public Class _1PhExtensionSwitchboard
        Inherits ExtensionSwitchboard(Of ContainerST1(Of CircuitOM))
        Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub
        Public Sub New(info As SerializationInfo, context As StreamingContext)
            MyBase.New(info, context)
        End Sub
        Public Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)
        End Sub
        Public Sub New(ByVal source_kind As String, ByVal T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
        End Sub
        Public Sub New(ByVal cp As _1PhExtensionSwitchboard, ByVal _initialization_method As Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub
    End Class
    <Serializable()> Public Class _3PhExtensionSwitchboard
        Inherits ExtensionSwitchboard(Of WaysContainerST3(Of CircuitOM))
        Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub
        Public Sub New(info As SerializationInfo, context As StreamingContext)
            MyBase.New(info, context)
        End Sub
        Public Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)
        End Sub
        Public Sub New(ByVal source_kind As String, ByVal T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
        End Sub
        Public Sub New(ByVal cp As _3PhExtensionSwitchboard, ByVal _initialization_method As Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub
    End Class
    <Serializable()> Public Class _1PhSwitchBoard
        Inherits SwitchBoard(Of ContainerST1(Of CircuitOM))
        Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub
        Public Sub New(info As SerializationInfo, context As StreamingContext)
            MyBase.New(info, context)
        End Sub
        Public Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)
        End Sub
        Public Sub New(ByVal source_kind As String, ByVal T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
        End Sub
        Public Sub New(ByVal cp As _1PhSwitchBoard, ByVal _initialization_method As Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub
    End Class
    <Serializable()> Public Class _3PhSwitchBoard
        Inherits SwitchBoard(Of WaysContainerST3(Of CircuitOM))
        Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub
        Public Sub New(info As SerializationInfo, context As StreamingContext)
            MyBase.New(info, context)
        End Sub
        Public Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)
        End Sub
        Public Sub New(ByVal source_kind As String, ByVal T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
        End Sub
        Public Sub New(ByVal cp As _3PhSwitchBoard, ByVal _initialization_method As Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub
    End Class
End Namespace
