Option Explicit On
Option Infer Off
Imports MiviTro.Professional.vdCollections
Imports PelmeRa.VDFTypes
Imports VDrawInterfaces
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.Elements
Imports Algo = PelmeRa.Layouts.Algo

Namespace Layouts
<Serializable> Public Class SourceToStack(Of SourceType As {New, FeederOM, Class}, ContainerType As {New, BasicContainer(Of CircuitOM)})

    Inherits SourceToGroup(Of SourceType, ContainerType)


Sub New(cp As SourceToStack(Of SourceType, ContainerType))
        MyBase.New(cp)
        ' Every constructor sets two circuits per page.
        _circuits_per_page = 2

    End Sub

Sub New(cp As SourceToStack(Of SourceType, ContainerType), _initialization_method As InitializationMethod)
        MyBase.New(cp, _initialization_method)
        _circuits_per_page = 2

    End Sub


    ''' <summary>
    ''' Left and Right use the vertical stacking variant, Bottom and Top the horizontal one; for any
    ''' other T1 type no case matches and the function returns Nothing.
    ''' </summary>
    Protected Function _pstacks_outline(sourcebox As MiviTro.Geometry.Box, groupbox As MiviTro.Geometry.Box) As VDFTypes.PolyLine
        Select Case T1.GetType()
            Case GetType(Algo.Left)
                Return Algo._mgl(Of Algo.Left, Algo.Vertical)._StacksOutline(sourcebox, groupbox)
            Case GetType(Algo.Right)
                Return Algo._mgl(Of Algo.Right, Algo.Vertical)._StacksOutline(sourcebox, groupbox)
            Case GetType(Algo.Bottom)
                Return Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._StacksOutline(sourcebox, groupbox)
            Case GetType(Algo.Top)
                Return Algo._mgl(Of Algo.Top, Algo.Horizontal)._StacksOutline(sourcebox, groupbox)
        End Select
    End Function

Sub New(Doc As Object)
        MyBase.New(Doc)
        _circuits_per_page = 2
        Atoms = New WaysContainer(Of CircuitOM)

    End Sub

Sub New()
        _circuits_per_page = 2
        Atoms = New WaysContainer(Of CircuitOM)
    End Sub


    Sub New(source_kind As String)
        MyBase.New(source_kind)
        _circuits_per_page = 2
        Atoms = New WaysContainer(Of CircuitOM)
    End Sub

    Public Overrides WriteOnly Property Displacement(Optional ByVal _cond As Boolean = False) As Object
        Set(value As Object)
            ' The base setter gets _cond False, then the outline is rebuilt from the moved
            ' bounding boxes.
            MyBase.Displacement(False) = value : _StacksOutline()
        End Set
    End Property

    Public Overrides ReadOnly Property LayoutOrientation As System.Type
        Get
            Return T1.GetType()
        End Get
    End Property

    Public Overrides Sub Add(who As CircuitOM)
        ' A new circuit joins the last page; with no pages it is only added to the group.
        If _pages IsNot Nothing AndAlso _pages.Count > 0 Then
            _pages(_pages.Length - 1).Add(who)
        End If
        MyBase._Add(who)
    End Sub

    Public Overrides Sub Add(who As CircuitOM, index As UInteger)
        ' The indexed Add and both Paste overloads reorient the circuit first; the plain Add does
        ' not.
        _ReorientateDependent(who, 0)
        MyBase._Add(who, index)
    End Sub

    Public Overrides Sub Paste(who As CircuitOM)
        _ReorientateDependent(who, 0)
        MyBase._Paste(who)
    End Sub

    Public Overrides Sub Paste(who As CircuitOM, index As UInteger)
        _ReorientateDependent(who, 0)
        MyBase._Paste(who, index)
    End Sub

    Public Overridable Overloads Sub Collapse(index As UInteger)
        MyBase.Collapse(index)
    End Sub

    Public Overrides Sub Expand(index As UInteger)
        MyBase.Expand(index)

    End Sub

    Public Overrides Sub LayoutDependentReceiver(_r As Algo.Relative)
        If (T1.GetType() = Algo._mirror(_r).GetType()) Then
            _DependentReceiverAlternative(_r)
        Else
            MyBase.LayoutDependentReceiver(_r)
        End If
    End Sub

    Public Overridable Overloads Sub Resize(u As UInteger, _container As Container(Of CircuitOM))
        Resize(u)
    End Sub

    Public Overridable Overloads Sub InstallDevice(device As ProtectiveDevice, index As UInteger)
        MyBase.InstallDevice(device, index, 0, FeederSide.One)
    End Sub

    Public Overrides Function clone() As ExposedOM
        Return New SourceToGroup(Of SourceType, ContainerType)(Me)

    End Function
    Public Overrides Function clone_no_children() As ExposedLayoutOM
        Return New SourceToGroup(Of SourceType, ContainerType)(Me, InitializationMethod.Normal)

    End Function

    Public Overrides Function _off_d(groupbox As MiviTro.Geometry.Box, sourcebox As MiviTro.Geometry.Box) As MiviTro.Geometry.gPoint
        ' Always a zero offset.
        Return New MiviTro.Geometry.gPoint
    End Function

    Public Overrides Sub Layout(Optional ByVal _final_circuits As Boolean = True)
        Dim b As New MiviTro.Geometry.Box
        If _pages IsNot Nothing Then
            Clear()
            For Each page As LayoutOM In _pages
                ' Circuits are copied out before page.Clear, so the loop does not walk a list that
                ' is being emptied.
                Dim circuits() As CircuitOM = page.List.Store.Clone
                page.Clear()
                For Each circuit As CircuitOM In circuits
                    _AddNoLayout(circuit)
                Next
            Next
        End If
        ' After this second Clear the group holds the pages themselves, not the loose circuits.
        Clear()
        For Each page As LayoutOM In _pages
            _AddNoLayout(page)
        Next
        b.AddBox(Source.BoundingBox)
        ' b grows by each placed page, so every page is placed beyond the source and all earlier
        ' pages; spacing uses the larger of pX/fpX and pY/fpY.
        For i As Integer = 0 To _pages.Length - 1
            Dim G As New Container(Of CircuitOM)
            G.Add(_pages(i))
            _playout_distribution_circuits_auto_mode(G, Source, b, Math.Max(pX, fpX), Math.Max(pY, fpY))
            b.AddBox(_pages(i).BoundingBox)
        Next
        _StacksOutline()
    End Sub

    ''' <summary>
    ''' Removes the previous outline from the active layout and from the group before adding the new
    ''' one, so repeated calls keep one outline in each.
    ''' </summary>
    Private Sub _StacksOutline()
        CType(Me, BasicLayout(Of SourceType)).Document.ActiveLayOut.Entities.RemoveItem(_pl)
        _group.RemoveItem(_pl)
        _pl = _pstacks_outline(Source.BoundingBox, BoundingBox)
        _pl.SetUnRegisterDocument(CType(Me, BasicLayout(Of SourceType)).Document)
        _pl.setDocumentDefaults()
        CType(Me, BasicLayout(Of SourceType)).Document.ActiveLayOut.Entities.Add(_pl)
        _group.Add(_pl)
    End Sub

    Public Overrides Sub DrawConductor(who As CircuitOM)
        ' redundant
    End Sub

End Class
End Namespace
