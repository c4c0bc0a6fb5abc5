' Specializes SourceToGroup with a BasicFeeder drawn by GraphicKind and a PolyLine, and makes the
' source answer as its own supply. Constructors, serialization and the Document property pass
' straight to the base. External device labels are located and moved through a grip selection
' array. When IsHVSide accepts the grip, feeder side Two is used; otherwise the base location or
' the Source overload without a side applies.
Imports PelmeRa.Primitives
Imports MiviTro.Geometry

Namespace Layouts
<Serializable>
Partial Public Class PowerSource(Of GraphicKind As {VDFTypes.BaseShape, Primitives.Manager, New}, ContainerType As {Groups.BasicContainer(Of Primitives.CircuitOM), New})
    Inherits SourceToGroup(Of Elements.BasicFeeder(Of GraphicKind, VDFTypes.PolyLine), ContainerType)

    '************************************* Costructors *************************************************
    Public Overrides Sub GetObjectData(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext)
        MyBase.GetObjectData(info, context)
    End Sub
    Public Sub New(ByVal info As Runtime.Serialization.SerializationInfo, ByVal context As Runtime.Serialization.StreamingContext)
        MyBase.New(info, context)
    End Sub
    Public Sub New()
        MyBase.New()

    End Sub

    Public Sub New(kind As String)
        MyBase.New(kind)
    End Sub
    Public Sub New(ByVal kind As String, ByVal _T1 As Algo.Relative)
        MyBase.New(kind, _T1)
    End Sub

    Public Sub New(cp As PowerSource(Of GraphicKind, ContainerType))
        MyBase.New(cp)
    End Sub

    Public Sub New(ByVal cp As PowerSource(Of GraphicKind, ContainerType), _initialization_method As Elements.InitializationMethod)
        MyBase.New(cp, _initialization_method)
    End Sub

    Public Overrides Sub Kind(_old As UInt32, _new As UInt32)

    End Sub

    '************************************* Properties **************************************************
    Public Overrides Property Document() As MiviTro.Professional.vdObjects.vdDocument
        Get
            Return MyBase.Document
        End Get
        Set(value As MiviTro.Professional.vdObjects.vdDocument)
            MyBase.Document = value
        End Set
    End Property
    '-----------------------------------------------------------------------------------------------------

    Public Overrides ReadOnly Property Supply As Primitives.CircuitOM
        Get
            ' The source returns itself as the supply instead of pointing to another circuit
            ' object.
            Return Me
        End Get
    End Property
    '-----------------------------------------------------------------------------------------------------
    Public Overrides Function ExternalDeviceLabelLocation(_grip_selection() As Object) As Object

        ' Only the HV-side case is handled here: it reads entries 1 and 2 of the grip selection
        ' and fixes the side to Two. Any other grip goes to the base implementation.
        If Me.IsHVSide(_grip_selection) Then
            Return Me.Internal._external_device_label_location(_grip_selection(1), _grip_selection(2), VDFTypes.FeederSide.Two)
        Else
            Return MyBase.ExternalDeviceLabelLocation(_grip_selection)
        End If

    End Function
    '-----------------------------------------------------------------------------------------------------
    Public Overrides Sub MoveExternalDeviceLabelAt(_grip_selection() As Object, _cursor_pos As gPoint)
        ' This is called first, so it runs before the label moves, whichever branch is taken.
        _check_undo()
        If Me.IsHVSide(_grip_selection) Then
            ' Both branches forward grip entries 1 and 2, so the array needs at least three items.
            ' The HV branch adds FeederSide.Two, while the other branch uses the Source overload
            ' without a side.
            Me.Source.MoveExternalDeviceLabelAt(_grip_selection(1), _grip_selection(2), _cursor_pos, VDFTypes.FeederSide.Two)
        Else
            Me.Source.MoveExternalDeviceLabelAt(_grip_selection(1), _grip_selection(2), _cursor_pos)
        End If

    End Sub
End Class
End Namespace
