#Region "Imports"
Imports Algo
Imports System.Runtime.Serialization
Imports PelmeRa.Elements
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Professional
Imports MiviTro.Geometry
#End Region

Namespace Layouts

    ''' <summary>
    ''' Pair of source groups built on FeederPair. ContainerType must be a container pair with a
    ''' public parameterless constructor.
    ''' </summary>
    <Serializable()> Public Class ClosedSourceToGroupPair(Of ContainerType As {BasicContainer(Of CircuitOM), _ContainerPair, New})
        Inherits ExtendedSourceToGroupPair(Of FeederPair, ContainerType)


#Region "Serialization"

        Public Overrides Overloads Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
            MyBase.GetObjectData(info, context)


        End Sub
        Public Sub New(info As SerializationInfo, context As StreamingContext)
            MyBase.New(info, context)

        End Sub

#End Region

        Public Sub New(source_kind As String)
            MyBase.New(source_kind)
        End Sub
        Public Sub New(source_kind As String, T1 As Algo.Relative)
            MyBase.New(source_kind, T1)

        End Sub

        Public Sub New(cp As ClosedSourceToGroupPair(Of ContainerType), _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)

        End Sub

        Public Sub New(cp As ClosedSourceToGroupPair(Of ContainerType))
            MyBase.New(cp)
        End Sub


    End Class

    ''' <summary>
    ''' Power source whose feeders are BasicFeeder drawn with GraphicKind over a PolyLine. Label
    ''' edits on feeder side Two are handled as the high-voltage side.
    ''' </summary>
    <Serializable()> Public Class PowerSource(Of GraphicKind As {New, BaseShape, Manager}, ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits SourceToGroup(Of BasicFeeder(Of GraphicKind, VDFTypes.PolyLine), ContainerType)


#Region "Serialization"
        Public Overrides Overloads Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
            MyBase.GetObjectData(info, context)

        End Sub
        Public Sub New(info As SerializationInfo, context As StreamingContext)
            MyBase.New(info, context)


        End Sub

#End Region

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(kind As String)
            MyBase.New(kind)
        End Sub

        Public Sub New(kind As String, _T1 As Algo.Relative)
            MyBase.New(kind, _T1)
        End Sub

        Public Sub New(cp As PowerSource(Of GraphicKind, ContainerType))
            MyBase.New(cp)

        End Sub


        Public Sub New(cp As PowerSource(Of GraphicKind, ContainerType), _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)


        End Sub


        Public Overrides Sub Kind(_old As UInt32, _new As UInt32)

        End Sub


        Public Overrides Property Document As vdObjects.vdDocument
            Get
                Return MyBase.Document
            End Get
            Set(value As vdObjects.vdDocument)
                MyBase.Document = value

            End Set
        End Property


#Region " Ways Reposition "

        Protected Overrides Sub _ways_repositioned(_r As Relative, who As LinearArrangement, feeder As DeviceManager, idx As UInt32, Optional _index_offset As UInt32 = 0, Optional side As FeederSide = FeederSide.One)
            ' External device connections at idx are reset before the base repositioning runs, so
            ' the base works on the reset connections.
            feeder._reset_connections_external_devices(idx, side)
            MyBase._ways_repositioned(_r, who, feeder, idx, _index_offset, side)
        End Sub

#End Region

        ''' <summary>
        ''' A power source is its own supply.
        ''' </summary>
        Public Overrides ReadOnly Property Supply As CircuitOM
            Get
                Return Me
            End Get
        End Property


#Region " Change External Device label Orientation "

        ''' <summary>
        ''' Returns False (0) unless the selection has at least five entries and entry 3 is a
        ''' FeederSide. Only FeederSide.Two counts as high-voltage.
        ''' </summary>
        Public Function IsHVSide(_grip_selection() As Object)

            Const _HV_pole_indx As Integer = 3

            If _grip_selection.Length < 4 + 1 OrElse
                Not TypeOf (_grip_selection(_HV_pole_indx)) Is VDFTypes.FeederSide Then Return 0

            Return _grip_selection(_HV_pole_indx) = VDFTypes.FeederSide.Two
        End Function

#Region " Change External Device Label Orientation"

        Public Overrides Sub ChangeExternalDeviceLabelOrientationAt(_grip_selection() As Object)

            If Me.IsHVSide(_grip_selection) Then

                ' Only the high-voltage path calls _check_undo before recording the action.
                _check_undo()

                Dim _obj1 = _grip_selection(1)
                Dim _obj2 = _grip_selection(2)

                ' Entries 1 and 2 identify the device label. Side Two is passed explicitly.
                _do_undo(Source, "ChangeExternalDeviceLabelOrientationAt", _obj1, _obj2, VDFTypes.FeederSide.Two)

            Else
                ' Other sides go to the base overload, with no undo recording in this class.
                MyBase.ChangeExternalDeviceLabelOrientationAt(_grip_selection(1), _grip_selection(2))

            End If
        End Sub


        Public Overrides Function ExternalDeviceLabelLocation(_grip_selection() As Object)

            If Me.IsHVSide(_grip_selection) Then

                Return Internal._external_device_label_location(_grip_selection(1),
                                                              _grip_selection(2),
                                                              VDFTypes.FeederSide.Two)

            Else
                Return MyBase.ExternalDeviceLabelLocation(_grip_selection)

            End If

        End Function

        Public Overrides Sub MoveExternalDeviceLabelAt(_grip_selection() As Object, _cursor_pos As gPoint)

            If Me.IsHVSide(_grip_selection) Then

                _check_undo()
                _do_undo(Source, "MoveExternalDeviceLabelAt", _grip_selection(1), _grip_selection(2), _cursor_pos, VDFTypes.FeederSide.Two)


            Else
                ' The non-high-voltage move is still recorded for undo, but without _check_undo
                ' and without a side argument.
                _do_undo(Source, "MoveExternalDeviceLabelAt", _grip_selection(1), _grip_selection(2), _cursor_pos)
            End If

        End Sub

#End Region

#End Region

    End Class


End Namespace
