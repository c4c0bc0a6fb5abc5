Imports PelmeRa.Groups
Imports ElectricalOMCommon
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry
Imports System.Linq

Namespace Layouts
    ''' <summary>
    ''' Base Class for MotorStarters Extensions Boards   
    ''' </summary>
    <Serializable()> Public Class MotorStarter(Of ContainerType As {New, PelmeRa.Groups.BasicContainer(Of CircuitOM)})
        Inherits BaseExtensionBoard(Of Elements.BasicFeeder(Of VDFTypes.MotorStarter, VDFTypes.PolyLine), ContainerType)
#Region "Constructors"
        Public Sub New(source_kind As String)
            MyBase.New(source_kind)
            ' Always acting, whatever SkipExtensionForImportSpeed says, unlike ExtensionBoard.
            __acting_extension = True
        End Sub
        Public Sub New(source_kind As String, _T1 As Algo.Relative)
            MyBase.New(source_kind, _T1)
            __acting_extension = True
        End Sub
        Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
        Public Sub New(cp As MotorStarter(Of ContainerType))
            ' The copy constructors leave __acting_extension to the base.
            MyBase.New(cp)

        End Sub
        Public Sub New(cp As MotorStarter(Of ContainerType), _initialization_method As Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)

        End Sub
#End Region
#Region "Overrides"
        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub
        ''' <summary>
        ''' Does nothing
        ''' </summary>
        Public Overrides Sub _way_visibility_handler()
        End Sub
        ''' <summary>
        ''' Rebuilds the way geometry of the single way _index on who and reconnects the feeder
        ''' there through a new bridge.
        ''' </summary>
        Protected Overrides Sub _ways_repositioned(_r As Algo.Relative, who As VDFTypes.LinearArrangement, ByVal feeder As DeviceManager, ByVal _index As UInt32, Optional _index_offset As UInt32 = 0, Optional ByVal side As FeederSide = FeederSide.One)
            Dim _r_x As Double = _r._pX(1)
            Dim _r_y As Double = _r._pY(1)
            Dim _ways As UInt32 = feeder._number_of_ways(FeederSide.One)
            Dim _init_index As UInt32
            Dim _switchboard As CircuitOM
            _init_index = _index
            ' ReDim without Preserve drops every row, so after this only row _index gets filled.
            ' The size comes from side One whatever side is passed: 12 ways gives rows 0 to 11,
            ' and 0 ways gives an empty array.
            ReDim who._ways(CInt(_ways) - 1)
            _switchboard = Groups.Functions._find_element_from_way(_index, _index_offset, Atoms)
            If _switchboard Is Nothing Then
                ' Resets _index to the caller's value so the AllSwitchboards search starts from
                ' the same way as the Atoms search.
                _index = _init_index
                _switchboard = Groups.Functions._find_element_from_way(_index, _index_offset, AllSwitchboards)
            End If
            ' When no switchboard is found, who._ways stays cleared and the feeder is untouched.
            If _switchboard Is Nothing Then Return
            Dim phases As Object = _phase_indexes(_switchboard.Phase)
            Dim _expanded As Boolean
            Dim _ways_count As UInt32
            ' Records whether this call expanded the feeder, so only that expansion is undone at
            ' the end.
            _expanded = feeder._expand_if_necessary(_index, side)
            ' Slots run up to the last phase entry. Phases {0,1,2} give 3 slots, and a single
            ' phase 2 also gives 3, with only slot 2 set.
            _ways_count = phases(phases.Length - 1) + 1
            ReDim who._ways(_index)(CInt(_ways_count) - 1)
            For Each ph As Object In phases
                ' Phase ph of way _index takes connection _index + ph. With _index 4 and phases
                ' {0,1,2}, that is connections 4, 5 and 6.
                who._ways(_index)(ph) = who._connections(_index + ph)
            Next
            Dim line_length As Double = 0
            Dim _end_way_points As New List(Of gPoint)
            For Each ph As Object In phases
                _end_way_points.Add(who._ways(_index)(ph))
            Next
            Dim ps As gPoint
            Dim pe As gPoint
            _midpoint(ps, pe, _end_way_points.ToArray)
            ' The old bridge is removed before the new connection is made and the new bridge is
            ' installed at position 0.
            feeder._remove_bridge(_index, side)
            If _r_x = 0 Then

                feeder._external_device_connection(_index, New gPoint(pe.x, pe.y), side)
                line_length = Math.Abs(ps.x)
            Else
                feeder._external_device_connection(_index, New gPoint(pe.x, pe.y, 0), side)
                line_length = Math.Abs(ps.y)
            End If
            Dim _des_bridge As New Bridge(0.000001)
            _des_bridge._layout_dependents_figure(_r)
            feeder._install_external_device_at(_des_bridge, _index, 0, side)
            If _expanded Then feeder._collapse_if_necessary(_index, side)
        End Sub
        Public Overrides Sub _AddNode(ByVal node As Tree.TreeNode)
            MyBase._AddNode(node)
            ' Post-add calculations run only for a real add inside a BusBarTrunkingSectionOM, not
            ' while copying.
            If Copying = False Then
                If (TypeOf Me.Group Is BusBarTrunkingSectionOM) Then
                    _post_add_calculations(node)
                End If
            End If
        End Sub

#End Region

        Public Overrides Function clone() As ExposedOM
            Return New MotorStarter(Of ContainerType)(Me)
        End Function
        Public Overrides Function clone_no_children() As ExposedLayoutOM
            Return New MotorStarter(Of ContainerType)(Me, InitializationMethod.Normal)
        End Function

    End Class
    ''' <summary>
    ''' Inherits clone and clone_no_children, which build a MotorStarter(Of Container(Of CircuitOM))
    ''' rather than this class.
    ''' </summary>
    <Serializable()> Public Class _1PhMotorStarter
        Inherits MotorStarter(Of Container(Of CircuitOM))
#Region "Constructors"
        Public Sub New(source_kind As String)
            MyBase.New(source_kind)
        End Sub
        Public Sub New(source_kind As String, T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
        End Sub
        Public Sub New(cp As _1PhMotorStarter, _initialization_method As Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub
#End Region
        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub
        Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class
    <Serializable()> Public Class _3PhMotorStarter
        Inherits MotorStarter(Of WaysContainerST3(Of CircuitOM))
#Region "Constructors"
        Public Sub New(source_kind As String)
            MyBase.New(source_kind)
        End Sub
        Public Sub New(source_kind As String, T1 As Algo.Relative)
            MyBase.New(source_kind, T1)

        End Sub
        Public Sub New(cp As _3PhMotorStarter, _initialization_method As Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub
#End Region
        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub
        Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class
End Namespace
