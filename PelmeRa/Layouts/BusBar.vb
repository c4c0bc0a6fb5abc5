' Declares serializable layout classes for motor starters, bus bars and stacked source-to-group
' layouts. The starter and bus bar classes add no state of their own: each constructor and
' GetObjectData passes straight to its base, and the single- and three-phase bus bars differ only
' in the container type they bind. SourceToStack keeps its circuits in pages. Add puts a new
' circuit on the last page, and Layout rebuilds the children from those pages before placing them
' one after another around the source.
Namespace Layouts
<Serializable()> Partial Public Class _3PhMotorStarter
    Inherits MotorStarter(Of Groups.WaysContainerST3(Of Primitives.CircuitOM))

#Region "Serialization"

    ''' <summary>
    ''' Only delegates to the base, so serialized content is whatever the base writes. The
    ''' info/context constructor below reads it back the same way.
    ''' </summary>
    Public Overloads Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        MyBase.GetObjectData(info, context)
    End Sub

    Public Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context)
    End Sub

#End Region

    Public Sub New(ByVal source_kind As String)
        MyBase.New(source_kind)
    End Sub

    Public Sub New(ByVal source_kind As String, ByVal T1 As Algo.Relative)
        MyBase.New(source_kind, T1)
    End Sub

    Public Sub New(ByVal cp As _3PhMotorStarter, ByVal _initialization_method As Elements.InitializationMethod)
        MyBase.New(cp, _initialization_method)
    End Sub

End Class

''' <summary>
''' Bus bar layout over one group container type, whose feeder is a BasicFeeder of FeederPair and
''' PolyLine. The constraint asks for a container that is both a circuit container and a pair and
''' can be built with New.
''' </summary>
<Serializable()> Public Class BusBar(Of ContainerType As {Groups.BasicContainer(Of Primitives.CircuitOM), Groups._ContainerPair, New})
    Inherits ExtendedSourceToGroupPair(Of Elements.BasicFeeder(Of VDFTypes.FeederPair, VDFTypes.PolyLine), ContainerType)

#Region "Serialization"

    Public Overloads Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        MyBase.GetObjectData(info, context)
    End Sub

    Public Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context)
    End Sub

#End Region

    Public Sub New(ByVal kind As String)
        MyBase.New(kind)
    End Sub

    Public Sub New(ByVal source_kind As String, ByVal T1 As Algo.Relative)
        MyBase.New(source_kind, T1)
    End Sub

    ''' <summary>
    ''' Copy constructor; how much of cp is copied depends on the initialization method passed to
    ''' the base.
    ''' </summary>
    Public Sub New(ByVal cp As BusBar(Of ContainerType), ByVal _initialization_method As Elements.InitializationMethod)
        MyBase.New(cp, _initialization_method)
    End Sub

End Class

''' <summary>
''' Single-phase variant: binds the plain ContainerPair.
''' </summary>
<Serializable()> Public Class _1PhBusBar
    Inherits BusBar(Of Groups.ContainerPair(Of Primitives.CircuitOM))

#Region "Serialization"

    Public Overloads Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        MyBase.GetObjectData(info, context)
    End Sub

    Public Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context)
    End Sub

#End Region

    Public Sub New(ByVal kind As String)
        MyBase.New(kind)
    End Sub

    Public Sub New(ByVal source_kind As String, ByVal T1 As Algo.Relative)
        MyBase.New(source_kind, T1)
    End Sub

    Public Sub New(ByVal cp As _1PhBusBar, ByVal _initialization_method As Elements.InitializationMethod)
        MyBase.New(cp, _initialization_method)
    End Sub


End Class

''' <summary>
''' Three-phase variant: binds WaysContainerPair, the only change from the single-phase bus bar.
''' </summary>
<Serializable()> Public Class _3PhBusBar
    Inherits BusBar(Of Groups.WaysContainerPair(Of Primitives.CircuitOM))

#Region "Serialization"

    Public Overloads Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        MyBase.GetObjectData(info, context)
    End Sub

    Public Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context)
    End Sub

#End Region

    Public Sub New(ByVal kind As String)
        MyBase.New(kind)
    End Sub

    Public Sub New(ByVal source_kind As String, ByVal T1 As Algo.Relative)
        MyBase.New(source_kind, T1)
    End Sub

    Public Sub New(ByVal cp As _3PhBusBar, ByVal _initialization_method As Elements.InitializationMethod)
        MyBase.New(cp, _initialization_method)
    End Sub


End Class

<Serializable()> Partial Public Class SourceToStack(Of SourceType As {Class, Primitives.FeederOM, New}, ContainerType As {Groups.BasicContainer(Of Primitives.CircuitOM), New})
    Inherits SourceToGroup(Of SourceType, ContainerType)

#Region "Stacks Outline"

    ''' <summary>
    ''' Chooses the outline geometry from the runtime type of T1. Left and Right use the vertical
    ''' specialization, Bottom and Top the horizontal one. Any other T1 type hits the empty Case
    ''' Else, so the function returns Nothing.
    ''' </summary>
    Protected Function _pstacks_outline(ByVal sourcebox As MiviTro.Geometry.Box,
                 ByVal groupbox As MiviTro.Geometry.Box) As VDFTypes.PolyLine
        Select Case T1.GetType
            Case GetType(Algo.Left)
                _pstacks_outline = Algo._mgl(Of Algo.Left, Algo.Vertical)._StacksOutline(sourcebox, groupbox)
            Case GetType(Algo.Right)
                _pstacks_outline = Algo._mgl(Of Algo.Right, Algo.Vertical)._StacksOutline(sourcebox, groupbox)
            Case GetType(Algo.Bottom)
                _pstacks_outline = Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._StacksOutline(sourcebox, groupbox)
            Case GetType(Algo.Top)
                _pstacks_outline = Algo._mgl(Of Algo.Top, Algo.Horizontal)._StacksOutline(sourcebox, groupbox)
            Case Else
        End Select
    End Function
#End Region

    Public Sub New(ByVal cp As SourceToStack(Of SourceType, ContainerType))
        MyBase.New(cp)
        ' Every constructor of this class sets two circuits per page.
        _circuits_per_page = 2
    End Sub

    Public Sub New(ByVal cp As SourceToStack(Of SourceType, ContainerType), ByVal _initialization_method As Elements.InitializationMethod)
        MyBase.New(cp, _initialization_method)
        _circuits_per_page = 2
    End Sub

#Region "Constructors"

    Public Sub New(ByVal Doc As Object)
        MyBase.New(Doc)
        _circuits_per_page = 2
        ' Fresh instances get an empty WaysContainer as Atoms, which copy constructors leave to
        ' the base.
        Me.Atoms = New Groups.WaysContainer(Of Primitives.CircuitOM)
    End Sub

    Public Sub New(ByVal source_kind As String)
        MyBase.New(source_kind)
        _circuits_per_page = 2
        Me.Atoms = New Groups.WaysContainer(Of Primitives.CircuitOM)
    End Sub

#End Region

#Region "Properties"


#End Region


#Region "Atom Management"

    ''' <summary>
    ''' When pages exist, the circuit also goes onto the last page. With _pages Nothing or empty it
    ''' only reaches the base _Add.
    ''' </summary>
    Public Overloads Overrides Sub Add(ByVal who As Primitives.CircuitOM)
        If Not (_pages Is Nothing) Then
            If _pages.Count > 0 Then
                _pages(_pages.Count - 1).Add(who)
            End If
        End If
        MyBase._Add(who)
    End Sub

    ''' <summary>
    ''' Unlike the plain Add, indexed Add and both Paste overloads first call _ReorientateDependent
    ''' with 0 on the circuit. They do not touch the pages.
    ''' </summary>
    Public Overloads Overrides Sub Add(ByVal who As Primitives.CircuitOM, ByVal index As UInt32)
        _ReorientateDependent(who, 0)
        MyBase._Add(who, index)
    End Sub

    Public Overloads Overrides Sub Paste(ByVal who As Primitives.CircuitOM)
        _ReorientateDependent(who, 0)
        MyBase._Paste(who)
    End Sub

    Public Overloads Overrides Sub Paste(ByVal who As Primitives.CircuitOM, ByVal index As UInt32)
        _ReorientateDependent(who, 0)
        MyBase._Paste(who, index)
    End Sub

#End Region

    Public Overridable Overloads Sub Collapse(ByVal index As UInt32)
        MyBase.Collapse(index)
    End Sub

    Public Overrides Sub Expand(ByVal index As UInt32)
        MyBase.Expand(index)
    End Sub

    ''' <summary>
    ''' The container argument is ignored; only the size reaches the one-argument Resize.
    ''' </summary>
    Public Overridable Overloads Sub Resize(ByVal u As UInt32, ByVal _container As Groups.Container(Of Primitives.CircuitOM))
        Me.Resize(u)
    End Sub

    ''' <summary>
    ''' Always installs at position 0 on FeederSide.One, so callers give only the device and the
    ''' index.
    ''' </summary>
    Public Overridable Overloads Sub InstallDevice(ByVal device As VDFTypes.ProtectiveDevice, ByVal index As UInt32)
        MyBase.InstallDevice(device, index, 0, VDFTypes.FeederSide.One)
    End Sub

#Region "Duplicate"

    ''' <summary>
    ''' The copy is built as a SourceToGroup through that type's copy constructor.
    ''' </summary>
    Public Overrides Function clone() As Primitives.ExposedOM
        Return New SourceToGroup(Of SourceType, ContainerType)(Me)
    End Function

    ''' <summary>
    ''' Same as clone but passes InitializationMethod.Normal to the two-argument copy constructor.
    ''' </summary>
    Public Overrides Function clone_no_children() As Primitives.ExposedLayoutOM
        Return New SourceToGroup(Of SourceType, ContainerType)(Me, Elements.InitializationMethod.Normal)
    End Function

#End Region

#Region "Layout"

    ''' <summary>
    ''' Ignores both boxes and returns a newly constructed gPoint.
    ''' </summary>
    Public Overrides Function _off_d(ByVal groupbox As MiviTro.Geometry.Box, ByVal sourcebox As MiviTro.Geometry.Box) As MiviTro.Geometry.gPoint
        Return New MiviTro.Geometry.gPoint
    End Function

    Public Overrides Sub Layout(Optional ByVal _final_circuits As Boolean = True)

        ' Grows as pages are placed, so each page is laid out against the source and every page
        ' placed before it.
        Dim _outer_box As New MiviTro.Geometry.Box

        If Not _pages Is Nothing Then
            Me.Clear()
            For Each pg As Primitives.LayoutOM In _pages
                ' The page's store is cloned before pg.Clear, so the loop below still sees the
                ' circuits the page held.
                Dim _circuits() As Primitives.CircuitOM = pg.List.Store.Clone
                pg.Clear()
                For Each c As Primitives.CircuitOM In _circuits
                    Me._AddNoLayout(c)
                Next
            Next
        End If

        ' Second pass: the children become the pages themselves rather than their circuits, so
        ' Layout works page by page.
        Me.Clear()
        For Each pg As Primitives.LayoutOM In _pages
            Me._AddNoLayout(pg)
        Next

        ' Placement starts from the source's bounding box alone.
        _outer_box.AddBox(Me.Source.BoundingBox)

        For k As Int32 = 0 To _pages.Count - 1
            ' Each page is wrapped in a one-item container so the auto distribution places a whole
            ' page as one unit. Spacing is the larger of pX/fpX and of pY/fpY. For example, with
            ' pX 5 and fpX 8 it uses 8.
            Dim tmp_list As New Groups.Container(Of Primitives.CircuitOM)
            tmp_list.Add(_pages(k))
            Me._playout_distribution_circuits_auto_mode(tmp_list, DirectCast(Me.Source, Primitives.LayoutOM),
                                          _outer_box, Math.Max(pX, fpX), Math.Max(pY, fpY))
            ' Adding the placed page's box makes the next page go beyond it. With three pages,
            ' page 2 is placed against the source plus pages 0 and 1.
            _outer_box.AddBox(_pages(k).BoundingBox)
        Next

        ' Runs after every page is placed, because the outline depends on the final page
        ' positions.
        Me._StacksOutline()

    End Sub

#End Region

#Region "Conductor Layout"

#Region "Support"


#End Region

    ''' <summary>
    ''' The override is empty, so no conductor is drawn for circuits in this layout.
    ''' </summary>
    Public Overrides Sub DrawConductor(ByVal who As Primitives.CircuitOM)

    End Sub

#End Region

End Class

End Namespace
