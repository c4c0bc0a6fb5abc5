' Specializes MixedFeeder as a feeder whose label rectangle is hidden, whose height scale stays
' fixed, and whose click and hover events report positions in the owning LeveledOM group's global
' numbering. Most overrides only defer to the base class. The device and way handlers build a
' small object array with GripSelection flags in slot 0 and an index in slot 1, then raise the
' base events. Global indices come from _fetch_index_global, which needs ref and ref.Group to be
' set and gives -1 otherwise.
Imports System.Runtime.Serialization
Imports PelmeRa.Primitives
Imports MiviTro.Geometry
Imports MiviTro.Professional
Imports MiviTro.Professional.vdFigures

Namespace VDFTypes
    ''' <summary>
    ''' Distribution and consumer feeder which have both consumers and feeding feeders on it
    ''' </summary>
    <Serializable()>
    Public Class LowerLeveledFeeder
        Inherits MixedFeeder
        Public Sub New()
            MyBase.New()
            _Defaults()
        End Sub


        Public Sub New(ByVal cp As LowerLeveledFeeder)
            MyBase.New(cp)
            _Defaults()
        End Sub
        Public Overrides Property Deleted As Boolean
            Get
                Return MyBase.Deleted
            End Get
            Set(value As Boolean)
                MyBase.Deleted = value
            End Set
        End Property
        Public Overrides Sub Transformby(mat As Matrix)
            MyBase.Transformby(mat)
        End Sub
        Public Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
        End Sub

        Protected Sub _Defaults()

        End Sub

        ''' <summary>
        ''' The base call must come first because it creates _label_rectangle, which is then hidden
        ''' so this feeder shows no label box.
        ''' </summary>
        Protected Overrides Sub _instantiate_label()
            MyBase._instantiate_label()
            _label_rectangle.visibility = vdPrimaries.vdFigure.VisibilityEnum.Invisible
        End Sub

        ''' <summary>
        ''' The second argument is ignored, so this builds the same copy as the single-argument copy
        ''' constructor.
        ''' </summary>
        Public Sub New(ByVal cp As LowerLeveledFeeder, ByVal _placeholder As Object)
            MyBase.New(cp)
            _Defaults()
        End Sub


        Public Overrides Function Clone() As BaseShape
            Return New LowerLeveledFeeder(Me)
        End Function

        Public Overrides Sub _check_undo()
            MyBase._check_undo()
        End Sub
        Public Overrides Sub _check_undo_ecs_matrix()
            MyBase._check_undo_ecs_matrix()
        End Sub

        Public Overrides Sub FillShapeEntities(ByRef entities As vdCollections.vdEntities)
            MyBase.FillShapeEntities(entities)


        End Sub
        Protected Overrides Sub _handle_receiver_effects_for_resize()

        End Sub

        Protected Overrides Function _height_scale_factor(_height_of_box As Double) As Double
            ' Always 1 whatever the box height, so resizing never scales this feeder's height.
            Return 1.0F
        End Function

        Public Overrides Function _bounding_box() As Box
            ' _insert is updated before the base call so the box is measured from its current
            ' state.
            Me._insert.Update()
            Return MyBase._bounding_box()
        End Function
        Protected Function _fetch_index_global(_index As Integer) As Integer
            ' The group is cast to LeveledOM, so any other group type makes the cast throw.
            If Me.ref IsNot Nothing AndAlso Me.ref.Group IsNot Nothing Then
                Return CType(ref.Group, LeveledOM)._fetch_index_global(Me, _index)
            End If
            Return -1
        End Function
        Protected Overrides Sub _Device_Clicked(_click As Click, grip_selection As Object(), _device As Device)
            Dim type = _device.GetType
            ' Slot 0 takes the grip flags, slot 1 the module (later made global) and slot 2 the
            ' device's index within its internal or external collection.
            Dim _par As Object() = CType(Array.CreateInstance(GetType(Object), 3), Object())
            _par(1) = _device._module
            Dim _ty = CType(grip_selection(0), GripSelection)
            ' For a Bridge no flags are added and slot 2 stays Nothing.
            If Not type = GetType(Bridge) Then
                If Not _device._external Then
                    _par(2) = Me._devices._find_index(CType(_device._module, UInt16), _device)
                Else
                    ' Flags combine with Or, so an external empty device carries the incoming grip
                    ' value plus both ExternalDevice and EmptyDevice.
                    _ty = _ty Or GripSelection.ExternalDevice
                    _par(2) = Me._external_devices._find_index(CType(_device._module, UInt16), _device)
                End If
                If TypeOf _device Is EmptyDevice Then
                    _ty = _ty Or GripSelection.EmptyDevice
                End If
            End If
            ' The raw module number is replaced by its global index, or by -1 when there is no
            ' group.
            _par(1) = _fetch_index_global(CInt(_par(1)))
            _par(0) = _ty
            Me._RaiseClicked(_click, _par, _device)
        End Sub

        Protected Overrides Sub _Device_Hovered(grip_selection() As Object, _device As Device)
            ' Any exception is swallowed, so a failed hover raises no event.
            Try
                Dim _parr As Object() = CType(Array.CreateInstance(GetType(Object), 2), Object())
                If _device.GetType = GetType(Bridge) Then
                    _parr(0) = GripSelection.Bridge
                Else
                    _parr(0) = GripSelection.Device
                End If
                Me._RaiseHovered(_parr)
            Catch ex As Exception

            End Try

        End Sub

        Protected Overrides Sub _Clicked(_click As Click, shape As BaseShape)
            Dim _parr As Object() = CType(Array.CreateInstance(GetType(Object), 2), Object())
            _parr(0) = GripSelection.Way
            ' The way's position within this feeder's own _ways list is turned into a global index
            ' before the event is raised.
            Dim _index As UInt32 = CUInt(Me._ways.shapes.IndexOf(shape))
            _parr(1) = _fetch_index_global(CInt(_index))
            Me._RaiseClicked(_click, _parr, shape)
        End Sub

        Protected Overrides Sub _Hovered(shape As BaseShape)
            Try
                Dim _parr As Object() = CType(Array.CreateInstance(GetType(Object), 2), Object())
                _parr(0) = GripSelection.Way
                Dim _index As UInt32 = CUInt(Me._ways.shapes.IndexOf(shape))
                _parr(1) = _fetch_index_global(CInt(_index))
                Me._RaiseHovered(_parr)
            Catch ex As Exception

            End Try

        End Sub
    End Class
End Namespace
