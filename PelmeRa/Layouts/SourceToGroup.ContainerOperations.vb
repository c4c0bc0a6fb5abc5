' Container edits for a source-to-group distribution circuit, each forwarded to the
' DistributionCircuit base with feeder side One and offset 0. Paste, Remove, Cut, Collapse,
' Expand, Page and Restore first find the circuit's index and phase, deal with the devices at that
' index, and then call the base's underscored internal routine. The Origin setter moves a
' SingleSourceOM parent by the same delta as this layout. _transfer_devices copies devices between
' two groups' Internal structures. Serialization passes straight through to the base.
Imports VDF = PelmeRa.VDFTypes
Imports Elements = PelmeRa.Elements
Imports Primitives = PelmeRa.Primitives
imports PelmeRa.Layouts
Imports Algo = PelmeRa.Layouts.Algo
Imports vdMath = MiviTro.Geometry
Imports MiviTro.Geometry
imports PelmeRa.VDFTypes
Imports MiviTro.Professional.vdPrimaries
Imports ElectricalOMCommon.Elements
Imports PelmeRa.Groups
Namespace Layouts
Partial Public Class SourceToGroup(Of SourceType As {Class, Primitives.FeederOM, New}, ContainerType As {Groups.BasicContainer(Of Primitives.CircuitOM), New})
    Inherits DistributionCircuit(Of SourceType, ContainerType)
    Implements System.Runtime.Serialization.ISerializable
#Region "Funky Stuff"
    ''' <summary>
    ''' Adds nothing of its own to the serialized data, so the deserialization constructor below
    ''' only needs to call the base.
    ''' </summary>
    Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        MyBase.GetObjectData(info, context)
    End Sub
    Public Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, _
                             ByVal context As System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context)
    End Sub
#End Region

#Region "Constructors"
    ''' <summary>
    ''' Copy constructor; clone_no_children calls it with InitializationMethod.Normal.
    ''' </summary>
    Sub New(ByVal cp As SourceToGroup(Of SourceType, ContainerType), ByVal _initialization_method As Elements.InitializationMethod)
        MyBase.New(cp, _initialization_method)
        If _initialization_method = PelmeRa.Elements.InitializationMethod.ForUndo Then
        End If
    End Sub
    Sub New(ByVal source_kind As String, ByVal _T1 As Algo.Relative)
        MyBase.New(source_kind, _T1)

    End Sub
#End Region

#Region "Getters/Setters"



    ''' <summary>
    ''' Reads and writes the base Origin directly with the flag False. Because MyBase calls are not
    ''' virtual, the override below is bypassed and the parent is not moved.
    ''' </summary>
    Public Property BaseOrigin() As gPoint
        Get
            Return MyBase.Origin(False)
        End Get
        Set(value As gPoint)
            MyBase.Origin(False) = value
        End Set
    End Property
    Public Overrides Property Origin(Optional ByVal _cond As Boolean = False) As MiviTro.Geometry.gPoint
        Get
            Return MyBase.Origin(_cond)
        End Get
        Set(ByVal value As MiviTro.Geometry.gPoint)
            Dim _delta As gPoint
            ' Stops before any work, including moving the parent, when RootContainer.PointsEqual
            ' reports the new point equal to the current Origin(False). The comparison ignores
            ' _cond.
            If RootContainer.PointsEqual(value, Origin(False), 6) Then Exit Property


            ' The delta must be taken before the assignment; afterwards the base origin already
            ' equals value and the delta would be zero. Example: origin (10,5) and value (12,5)
            ' give a delta of (2,0).
            _delta = value - MyBase.Origin(False)
            MyBase.Origin(_cond) = value

            ' Only a SingleSourceOM parent follows the move. c_Origin keeps the last delta rather
            ' than a position.
            If TypeOf _parent Is Primitives.SingleSourceOM Then
                Dim _db As PelmeRa.Primitives.LayoutOM = _parent
                Dim x As PelmeRa.Primitives.LayoutOM = _db
                ' x and _db are the same parent, so its origin becomes its old origin plus the
                ' delta; with the example above, a parent at (0,0) moves to (2,0).
                _db.Origin(False) = x.Origin(False) + _delta
                c_Origin = _delta
            End If
        End Set
    End Property

#End Region

#Region "Layout Handlers"

    ''' <summary>
    ''' No reset happens while copying, or while a switchboard obj is changing supply; otherwise
    ''' connections are reset starting from index u.
    ''' </summary>
    Public Overrides Sub ResetConnectionsHandler(ByVal u As UInt32, ByVal obj As Primitives.CircuitOM)
        If Copying Then Exit Sub
        Dim SWB As Primitives.SwitchBoardOM
        SWB = TryCast(obj, Primitives.SwitchBoardOM)
        If SWB IsNot Nothing Then
            If SWB.ChangingSupply Then Exit Sub
        End If

        _reset_connections_from_index(u, obj)
    End Sub


#End Region
#Region "Container Handlers"
    ''' <summary>
    ''' The dependent circuit is reoriented with 0 before the base inserts it; the overload below
    ''' does the same but pastes at a given index.
    ''' </summary>
    Overloads Overridable Sub Paste(ByVal who As Primitives.CircuitOM)

        _ReorientateDependent(who, 0)
        MyBase._Paste(who)

    End Sub
    Overloads Overridable Sub Paste(ByVal who As Primitives.CircuitOM, ByVal index As UInt32)

        _ReorientateDependent(who, 0)
        MyBase._Paste(who, index)

    End Sub
    ''' <summary>
    ''' A circuit not found in Atoms is ignored. The phase is read before _Remove, which may dispose
    ''' the circuit, and selects which device slots RemoveAllDevices clears on side One.
    ''' </summary>
    Overloads Overrides Sub Remove(ByVal where As Primitives.CircuitOM, Optional remove_devices As Boolean = True, Optional ByVal dispose As Boolean = True)
        Dim _phase As ElectricalOMCommon.Elements.Phase
        Dim index As Integer = Atoms.IndexOf(where)
        If index < 0 Then
            Exit Sub
        Else


            _phase = where.Phase


            If remove_devices Then
                RemoveAllDevices(index, _phase, FeederSide.One)
            End If


            MyBase._Remove(where, dispose)
        End If

    End Sub
    ''' <summary>
    ''' Index form of Remove; the circuit is looked up in Atoms first so its phase is known before
    ''' the base removes it by both circuit and index.
    ''' </summary>
    Overloads Overrides Sub Remove(ByVal index As UInt32, Optional remove_devices As Boolean = True, Optional ByVal dispose As Boolean = True)

        Dim _db = Atoms(index)
        Dim _phase As ElectricalOMCommon.Elements.Phase = _db.Phase

        'removing devices
        If remove_devices Then
            RemoveAllDevices(index, _phase, FeederSide.One)
        End If
        MyBase._Remove(_db, index, dispose)

    End Sub

    ''' <summary>
    ''' Cut clears the devices at the circuit's Atoms index on side One, unless remove_devices is
    ''' False, then hands the circuit to the base _Cut.
    ''' </summary>
    Overloads Overridable Sub Cut(ByVal where As Primitives.CircuitOM, Optional ByVal remove_devices As Boolean = True)
        Dim index As Integer = Atoms.IndexOf(where)
        Dim _phase As ElectricalOMCommon.Elements.Phase = where.Phase
        If remove_devices Then
            MyBase.RemoveAllDevices(index, _phase, FeederSide.One)
        End If
        MyBase._Cut(where)
    End Sub
    ''' <summary>
    ''' The phase is captured from _circuit(index) first, so _CollapseInternal can collapse the
    ''' device slots for that phase on side One after the base collapse.
    ''' </summary>
    Overloads Overrides Sub Collapse(ByVal index As UInt32)
        Dim _db As Primitives.CircuitOM = _circuit(index)
        Dim _phase As ElectricalOMCommon.Elements.Phase = _db.Phase

        MyBase.Collapse(index)
        MyBase._CollapseInternal(index, _phase, FeederSide.One)
    End Sub
    ''' <summary>
    ''' Mirrors Collapse: base Expand first, then _ExpandInternal with offset 0 on side One.
    ''' </summary>
    Overloads Overrides Sub Expand(ByVal index As UInt32)
        Dim _db As Primitives.CircuitOM = _circuit(index)
        Dim _phase As ElectricalOMCommon.Elements.Phase = _db.Phase
        MyBase.Expand(index)
        MyBase._ExpandInternal(index, _phase, 0, FeederSide.One)
    End Sub
    ''' <summary>
    ''' _index_of_incl turns the circuit into the index the base paging routine expects.
    ''' </summary>
    Public Overrides Sub PageExistingLayer(ByVal circuit As Primitives.CircuitOM, ByVal layer As vdLayer)
        Dim index As Integer = _index_of_incl(circuit)
        MyBase._PageExistingLayerInternal(circuit, index, layer)
    End Sub
    ''' <summary>
    ''' The base Page runs before _PageInternal, which pages the same index with offset 0 on side
    ''' One.
    ''' </summary>
    Public Overrides Sub Page(ByVal circuit As Primitives.CircuitOM, Optional ByVal force_layer As vdLayer = Nothing)
        Dim index As Integer = _index_of_incl(circuit)
        MyBase.Page(circuit, index, force_layer)


        _PageInternal(index, circuit, 0, FeederSide.One)
    End Sub
    ''' <summary>
    ''' Restores by circuit: the index comes from _index_of_incl, then the base restore and _Restore
    ''' on side One.
    ''' </summary>
    Public Overrides Sub Restore(ByVal circuit As PelmeRa.Primitives.CircuitOM)
        Dim index As Integer = _index_of_incl(circuit)
        MyBase.Restore(circuit, index)


        _Restore(index, 0, FeederSide.One)
    End Sub

    ''' <summary>
    ''' Same as the Restore above but starts from an index and looks the circuit up with _circuit.
    ''' </summary>
    Public Overridable Overloads Sub Restore(ByVal index As UInt32)
        Dim circuit As Primitives.CircuitOM = _circuit(index)
        MyBase.Restore(circuit, index)


        _Restore(index, 0, FeederSide.One)
    End Sub


#End Region

#Region "Layout Methods"
    ''' <summary>
    ''' Only element 1 of the grip selection is used, as the target passed to the base with offset 0
    ''' and side One.
    ''' </summary>
    Public Overridable Overloads Sub InstallDevice(ByVal device As VDF.ProtectiveDevice, ByVal _grip_selection() As Object)
        MyBase.InstallDevice(device, _grip_selection(1), 0, FeederSide.One)
    End Sub
    ''' <summary>
    ''' Same as InstallDevice, but the base InstallExternalDevice takes the side before the offset.
    ''' </summary>
    Public Overridable Overloads Sub InstallExternalDevice(ByVal device As VDF.ProtectiveDevice, ByVal _grip_selection() As Object)
        MyBase.InstallExternalDevice(device, _grip_selection(1), FeederSide.One, 0)
    End Sub
    ''' <summary>
    ''' Side is chosen by whether an index maps to itself: if _internal_index(5) returns 5, side One
    ''' is used; any other result gives side Two. The old side uses the source group _db's mapping,
    ''' the new side this group's. Target slots are cleared, filled from _db.Internal, restored
    ''' unless _placeholder, and finally their connections are reset.
    ''' </summary>
    Public Overridable Sub _transfer_devices(ByVal _db As Primitives.GroupOM, ByVal _old_index As UInt32, ByVal _new_index As UInt32, ByVal _circuit As Primitives.CircuitOM, ByVal _placeholder As Boolean, ByVal _copy As Boolean)
        Dim _i_new As UInt32
        Dim _i_old As UInt32
        _i_new = _internal_index(_new_index)
        _i_old = _db._internal_index(_old_index)
        Dim _side_old As VDF.FeederSide
        Dim _side_new As VDF.FeederSide
        If _old_index = _i_old Then
            _side_old = VDFTypes.FeederSide.One
        Else
            _side_old = VDFTypes.FeederSide.Two
        End If
        If _new_index = _i_new Then
            _side_new = VDFTypes.FeederSide.One
        Else
            _side_new = VDFTypes.FeederSide.Two
        End If

        ' Clearing first leaves the target slot holding only the copied devices.
        Internal._remove_all_devices(_i_new, _side_new)
        'internal
        Internal._copy_devices_at(_db.Internal, _i_old, _i_new, _side_old, _side_new, _copy, False)
        If Not _placeholder Then

            Internal._restore(_i_new, _side_new)
        End If
        ' R, S and T use one internal slot. Any other phase also moves the two following slots (+1
        ' and +2) on both sides.
        Select Case _circuit.Phase
            Case ElectricalOMCommon.Elements.Phase.R
            Case ElectricalOMCommon.Elements.Phase.S
            Case ElectricalOMCommon.Elements.Phase.T
            Case Else
                Internal._remove_all_devices(_i_new + 1, _side_new)
                Internal._remove_all_devices(_i_new + 2, _side_new)

                Internal._copy_devices_at(_db.Internal, _i_old + 1, _i_new + 1, _side_old, _side_new, _copy, False)
                Internal._copy_devices_at(_db.Internal, _i_old + 2, _i_new + 2, _side_old, _side_new, _copy, False)
        End Select
        ' Connections are rebuilt from the first new slot for the circuit's phase on the new side.
        _reset_all_connections_from_phase(_i_new, _circuit.Phase, _side_new)
    End Sub

#End Region
    Public Overrides Function clone() As Primitives.ExposedOM
        Return New SourceToGroup(Of SourceType, ContainerType)(Me)
    End Function
    Public Overrides Function clone_no_children() As Primitives.ExposedLayoutOM
        Return New SourceToGroup(Of SourceType, ContainerType)(Me, Elements.InitializationMethod.Normal)
    End Function
    ''' <summary>
    ''' Box joining the Internal box with whatever _final_circuits_to_layout_box adds.
    ''' </summary>
    Protected Overridable Function _box_with_final_circuits() As Box
        Dim _box As Box
        _box = New Box()
        _box.AddBox(Internal._Box())
        _final_circuits_to_layout_box(_box)
        Return _box
    End Function
    Public Overrides Sub DrawConductorForMovement(ByVal who As Primitives.CircuitOM)
    End Sub
    ''' <summary>
    ''' The side argument is ignored; repositioning always uses Algo._bottom, offset 0 and side One.
    ''' </summary>
    Public Overrides Sub _ways_repositioned_handler(ByVal who As PelmeRa.VDFTypes.LinearArrangement, ByVal feeder As PelmeRa.Primitives.DeviceManager, ByVal idx As Integer, ByVal side As PelmeRa.VDFTypes.FeederSide)

        _ways_repositioned(Algo._bottom, who, feeder, idx, 0, FeederSide.One)
    End Sub
    ''' <summary>
    ''' Starts from BoundingBox and adds the final circuits only when not in manual mode; _side is
    ''' unused.
    ''' </summary>
    Public Overrides Function _layout_box(ByVal _side As FeederSide, ByVal ManualMode As Boolean) As vdMath.Box
        Dim _box As Box
        _box = New Box(BoundingBox)
        If Not ManualMode Then
            _final_circuits_to_layout_box(_box)
        End If
        Return _box
    End Function


End Class

End Namespace
