' Defines four serializable figure types built on CustomFigure, each with the same constructor
' set: a serialization constructor and GetObjectData that hand everything to CustomFigure, a
' kind-name constructor, and a copy constructor. Clone uses the copy constructor, so a copy keeps
' its concrete type. FirstArrow and SecondArrow differ only in the block kind their parameterless
' constructors select. CustomSymbol checks undo state before laying out its dependents.
' FrameFigure wraps a vdBlock through _insert, reacts to right-clicks, and draws or explodes the
' insert's contents in its own coordinate system.
Imports System.Runtime.Serialization
Imports ElectricalOMCommon.Functions
Imports PelmeRa.Primitives
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdPrimaries

Namespace VDFTypes
<Serializable()> Public Class CustomSymbol
    Inherits CustomFigure
    Implements ISerializable

    Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
        MyBase.GetObjectData(info, context)
    End Sub

    Public Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        MyBase.New(info, context)

    End Sub

    Sub New(ByVal kind As String)
        MyBase.New(kind)

    End Sub

    Sub New(ByVal cp As CustomSymbol)
        MyBase.New(cp)
    End Sub

    Public Sub New()
    End Sub

    Public Overrides Function Clone() As BaseShape
        Return New CustomSymbol(Me)
    End Function

    Public Overrides Sub _layout_dependents_figure(_r As Layouts.Algo.Relative)
        ' The undo check runs before the base layout, so it sees the state as it was before
        ' dependents are moved.
        _check_undo()
        MyBase._layout_dependents_figure(_r)
    End Sub
End Class

<Serializable()>
Public Class FirstArrow
    Inherits CustomFigure
    Implements ISerializable
#Region "Constructor"

    Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        MyBase.New(info, context)

    End Sub

    Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
        MyBase.GetObjectData(info, context)
    End Sub

    Sub New(ByVal kind As String)
        MyBase.New(kind)

    End Sub

    Sub New(ByVal cp As FirstArrow)
        MyBase.New(cp)
    End Sub

    Public Sub New()
        ' Parameterless construction selects the first-page symbol block kind; SecondArrow does
        ' the same with the later-pages kind.
        MyBase.New("_symbol_first_page")
    End Sub

#End Region


    Public Overrides Function Clone() As BaseShape
        Return New FirstArrow(Me)
    End Function
End Class


<Serializable()>
Public Class SecondArrow
    Inherits CustomFigure
    Implements ISerializable
#Region "Constructor"

    Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        MyBase.New(info, context)

    End Sub

    Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
        MyBase.GetObjectData(info, context)
    End Sub

    Sub New(ByVal kind As String)
        MyBase.New(kind)

    End Sub

    Sub New(ByVal cp As SecondArrow)
        MyBase.New(cp)
    End Sub

    Public Sub New()
        MyBase.New("_symbol_later_pages")
    End Sub

#End Region


    Public Overrides Function Clone() As BaseShape
        Return New SecondArrow(Me)

    End Function

End Class

<Serializable>
Public Class FrameFigure
    Inherits CustomFigure
    Implements ISerializable

#Region "Constructor"

    Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        MyBase.New(info, context)
    End Sub

    Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
        MyBase.GetObjectData(info, context)
    End Sub

    Sub New(ByVal kind As String)
        MyBase.New(kind)
    End Sub

    Sub New(ByVal cp As FrameFigure)
        MyBase.New(cp)
    End Sub

    Sub New()

    End Sub

    Public Sub New(block As vdBlock)
        MyBase.New(block)

    End Sub

    Public Overrides Function Clone() As BaseShape
        Return New FrameFigure(Me)
    End Function


    Public Overrides Sub _RaiseHovered(_grip_selection() As Object)
        MyBase._RaiseHovered(_grip_selection)
    End Sub

    Public Overrides Sub RaiseHovered(ByVal gp As gPoint)
    End Sub

    Public Overrides Sub RaiseClicked(gp As gPoint, _click As Click)
        'handle click for inner objects
        If _click = Click.Right Then
            ' Only a right click reacts: it triggers the project information menu item on
            ' _ActiveMain and returns, and any other click does nothing.
            _ActiveMain.ProjectInfoToolStripMenuItem.PerformClick()
            Return
        End If

    End Sub

    Public Overrides Function getUserDevices(Optional WithOutProperties As Boolean = False, Optional include_conductor As Boolean = False) As List(Of Device)

        Return Nothing


    End Function


    Public Overrides Sub FillShapeEntities(ByRef entities As vdEntities)
        ' The insert is contributed only while this figure's layer is the active layer of the
        ' insert's document; otherwise entities is left unchanged.
        If Layer Is _insert.Document.ActiveLayer Then
            _insert.SetUnRegisterDocument(Document)
            _insert.setDocumentDefaults()

            _insert.Layer = Layer
            entities.Add(_insert)
        End If
    End Sub

    Protected Overrides Sub _add_to_entities_internal(_shape As vdFigure, _entities As vdEntities)
    End Sub


    Public Overrides Function ExplodeInternal() As vdEntities
        ' The outer ECS is made ready first because ECSMatrix is used below to place each exploded
        ' piece.
        _needs_outer_ecs()

        Dim res As New vdEntities
        res.SetUnRegisterDocument(Document)

        ' Nested vdInsert pieces are dropped rather than exploded further; every other piece gets
        ' its own clone of the insert's pen colour and is moved by this figure's ECSMatrix.
        For Each el As vdFigure In _insert.Explode
            If TypeOf (el) IsNot vdInsert Then
                el.PenColor = _insert.PenColor.Clone()
                el.Transformby(ECSMatrix)
                res.Add(el)
            End If

        Next

        Return res
    End Function


    ''' <summary>
    ''' Gives the same result as ExplodeInternal, exploding the insert afresh on each call.
    ''' </summary>
    Public Overrides Function Explode() As vdEntities
        _needs_outer_ecs()

        Dim res As New vdEntities
        res.SetUnRegisterDocument(Document)

        For Each el As vdFigure In _insert.Explode
            If TypeOf (el) IsNot vdInsert Then
                el.PenColor = _insert.PenColor.Clone()
                el.Transformby(ECSMatrix)
                res.Add(el)
            End If

        Next

        Return res
    End Function

#End Region


End Class
End Namespace
