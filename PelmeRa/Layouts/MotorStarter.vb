' Defines a generic motor-starter extension board whose feeder holds motor-starter shapes and
' polylines, plus single-phase and three-phase variants that differ in the container type they
' use. Serialization passes straight through to the base in both directions, so this class writes
' and reads nothing of its own. Adding a node always runs the base add first. Extra post-add work
' follows only outside copying and only when the board's group is a bus-bar trunking section.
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
    <Serializable()> Partial Public Class MotorStarter(Of ContainerType As {New, PelmeRa.Groups.BasicContainer(Of CircuitOM)})
        Inherits BaseExtensionBoard(Of Elements.BasicFeeder(Of VDFTypes.MotorStarter, VDFTypes.PolyLine), ContainerType)
#Region "Constructors"
        ''' <summary>
        ''' Deserialization constructor. All state is restored by the base, matching GetObjectData
        ''' below, which adds no values of its own.
        ''' </summary>
        Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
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
        ''' The base add runs first, so _post_add_calculations receives a node that is already
        ''' added.
        ''' </summary>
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


    End Class
    ''' <summary>
    ''' Inherits clone and clone_no_children, which build a MotorStarter(Of Container(Of CircuitOM))
    ''' rather than this class.
    ''' </summary>
    <Serializable()> Partial Public Class _1PhMotorStarter
        Inherits MotorStarter(Of Container(Of CircuitOM))
#Region "Constructors"
#End Region
        ''' <summary>
        ''' The single-phase variant also passes serialization unchanged to the MotorStarter base.
        ''' </summary>
        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub
        Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class
    Partial Public Class _3PhMotorStarter
        Inherits MotorStarter(Of WaysContainerST3(Of CircuitOM))
#Region "Constructors"
#End Region
    End Class
End Namespace
