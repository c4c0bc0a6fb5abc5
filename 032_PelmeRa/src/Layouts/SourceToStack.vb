Imports MiviTro.Geometry
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries

Namespace Layouts
    ''' <summary>
    ''' Places circuit pages as stacks next to the source feeder and draws an outline around source
    ''' and stacks.
    ''' </summary>
    <Serializable()> Public Class SourceToStack(Of SourceType As {Class, Primitives.FeederOM, New},
                                                   ContainerType As {Groups.BasicContainer(Of _
                                                   Primitives.CircuitOM), New}) : Inherits SourceToGroup(Of SourceType, ContainerType)

        ''' <summary>
        ''' The engine is chosen from the runtime type of Orientation2. Left and Right use a
        ''' vertical engine, and Bottom and Top use a horizontal one.
        ''' </summary>
        Protected Function _pstacks_outline(ByVal sourcebox As Box, ByVal groupbox As Box) As VDFTypes.PolyLine
            Dim result As VDFTypes.PolyLine
            Select Case Orientation2.GetType
                Case GetType(Algo.Left)
                    result = Algo.LayoutEngine(Of Algo.Left, Algo.Vertical)._StacksOutline(sourcebox, groupbox)
                Case GetType(Algo.Right)
                    result = Algo.LayoutEngine(Of Algo.Right, Algo.Vertical)._StacksOutline(sourcebox, groupbox)
                Case GetType(Algo.Bottom)
                    result = Algo.LayoutEngine(Of Algo.Bottom, Algo.Horizontal)._StacksOutline(sourcebox, groupbox)
                Case GetType(Algo.Top)
                    result = Algo.LayoutEngine(Of Algo.Top, Algo.Horizontal)._StacksOutline(sourcebox, groupbox)
            End Select
            Return result
        End Function

        Public Sub New(ByVal cp As SourceToStack(Of SourceType, ContainerType))
            MyBase.New(cp)
            ' Every constructor sets two circuits per page.
            _circuits_per_page = 2
        End Sub

        Public Sub New(cp As SourceToStack(Of SourceType, ContainerType),
                       _initialization_method As Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
            _circuits_per_page = 2
        End Sub

        Public Sub New(Doc As Object)
            MyBase.New(Doc)
            _circuits_per_page = 2
            ' Constructors that are not copies start with an empty ways container. Copies keep
            ' whatever the base copied.
            Atoms = New Groups.WaysContainer(Of Primitives.CircuitOM)
        End Sub

        Public Sub New()
            MyBase.New()
            _circuits_per_page = 2
            Atoms = New Groups.WaysContainer(Of Primitives.CircuitOM)
        End Sub

        Public Sub New(source_kind As String)
            MyBase.New(source_kind)
            _circuits_per_page = 2
            Atoms = New Groups.WaysContainer(Of Primitives.CircuitOM)
        End Sub

        ''' <summary>
        ''' Always forwards False, whatever _cond is. The outline is then redrawn so it follows the
        ''' moved geometry.
        ''' </summary>
        Public Overrides WriteOnly Property Displacement(Optional _cond As Boolean = False) As Object
            Set(value As Object)
                MyBase.Displacement(False) = value
                _StacksOutline()
            End Set
        End Property

        Public Overrides ReadOnly Property LayoutOrientation() As System.Type
            Get
                Return Orientation2.GetType()
            End Get
        End Property

        ''' <summary>
        ''' Besides the internal store, a new circuit also goes onto the last page when one exists.
        ''' Unlike the indexed overload, it is not reoriented.
        ''' </summary>
        Public Overrides Sub Add(ByVal who As Primitives.CircuitOM)
            If Not _pages Is Nothing Then
                If _pages.Count > 0 Then _pages(Me._pages.Length - 1).Add(who)
            End If
            MyBase.AddInternal(who)
        End Sub

        Public Overrides Sub Add(who As Primitives.CircuitOM, index As UInteger)
            ' Indexed adds and pastes reorient the circuit to position 0 before storing it.
            _ReorientateDependent(who, 0)
            MyBase.AddInternal(who, index)
        End Sub

        Public Overrides Sub Paste(ByVal who As Primitives.CircuitOM)
            _ReorientateDependent(who, 0)
            MyBase._Paste(who)
        End Sub

        Public Overrides Sub Paste(who As Primitives.CircuitOM, index As UInteger)
            _ReorientateDependent(who, 0)
            MyBase._Paste(who, index)
        End Sub

        Public Overridable Shadows Sub Collapse(ByVal index As UInteger)
            MyBase.Collapse(index)
        End Sub

        Public Overrides Sub Expand(index As UInteger)
            MyBase.Expand(index)
        End Sub

        Public Overrides Sub LayoutDependentReceiver(_r As Algo.Relative)
            ' Uses the alternative layout when this layout's orientation equals the mirror of _r.
            If Orientation2.GetType = Algo._mirror(_r).GetType Then
                _DependentReceiverAlternative(_r)
            Else
                MyBase.LayoutDependentReceiver(_r)
            End If
        End Sub

        Public Overridable Sub Resize(ByVal u As UInteger, ByVal _container As Groups.Container(Of Primitives.CircuitOM))
            Resize(u)
        End Sub

        Public Overridable Overloads Sub InstallDevice(device As VDFTypes.ProtectiveDevice, index As UInteger)
            MyBase.InstallDevice(device, index, 0, VDFTypes.FeederSide.One)
        End Sub


        Public Overrides Function clone() As Primitives.ExposedOM
            Return New SourceToGroup(Of SourceType, ContainerType)(Me)
        End Function

        Public Overrides Function clone_no_children() As Primitives.ExposedLayoutOM
            Return New SourceToGroup(Of SourceType, ContainerType)(Me, Elements.InitializationMethod.Normal)
        End Function

        ''' <summary>
        ''' Stacks get no offset between group and source.
        ''' </summary>
        Public Overrides Function _off_d(groupbox As Box, sourcebox As Box) As gPoint
            Return New gPoint
        End Function

        ''' <summary>
        ''' Rebuilds the layout from the pages. Each page is refilled without layout, the pages
        ''' become the atoms, and each page is then laid out in turn.
        ''' </summary>
        Public Overrides Sub Layout(Optional ByVal _final_circuits As Boolean = True)

            Dim _perimeter As New Box
            Dim _containers As Groups.Container(Of Primitives.CircuitOM)
            If Not Me._pages Is Nothing Then
                Clear()
                For Each item In _pages
                    ' The circuits are copied before the page is cleared, so they can be added
                    ' back.
                    Dim _atts As Primitives.CircuitOM() = item.List.Store.Clone
                    item.Clear()
                    For Each _item In _atts
                        _AddNoLayout(_item)
                    Next
                Next
            End If

            Clear()
            For Each item In _pages
                _AddNoLayout(item)
            Next


            _perimeter.AddBox(Me.Source.BoundingBox)

            ' The perimeter grows with the source and each placed page, so every page is
            ' distributed beyond the ones before it.
            For i As Integer = 0 To _pages.Length - 1
                _containers = New Groups.Container(Of Primitives.CircuitOM)
                _containers.Add(_pages(i))
                ' Uses the larger of the current and the fp position on each axis.
                _playout_distribution_circuits_auto_mode(_containers, Me.Source, _perimeter, Math.Max(Me.PositionX, Me.fpX), Math.Max(Me.PositionY, Me.fpY))
                _perimeter.AddBox(_pages(i).BoundingBox)
            Next

            _StacksOutline()
        End Sub

        Private Sub _StacksOutline()
            ' Removes the previous outline first, so the layout holds only one outline for this
            ' group.
            Me.Document.ActiveLayOut.Entities.RemoveItem(_pl)
            _pl = _pstacks_outline(Me.Source.BoundingBox(), Me.BoundingBox)
            _pl.SetUnRegisterDocument(Me.Document)
            _pl.setDocumentDefaults()
            Me.Document.ActiveLayOut.Entities.Add(_pl)
        End Sub

        ''' <summary>
        ''' Empty override: stacks draw no conductors of their own.
        ''' </summary>
        Public Overrides Sub DrawConductor(ByVal who As Primitives.CircuitOM)
        End Sub

    End Class

End Namespace
