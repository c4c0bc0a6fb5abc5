' Wraps a drawing figure of type TypeGraphic as a model element that knows its document, layer,
' visibility and undo history. Setting Document takes the figure out of any earlier document,
' recreates its labels and figure, then adds it to the active layout through Redocument and
' AddFigure. RemoveFigure marks the figure deleted and parks its layer so the Layer getter can put
' it back later. Each mutating member first calls a _check_undo variant, which records at most one
' full copy, one graphic or matrix action and one layer action per undo step. Project resources
' are looked up by the layer's document first, then by the active schematic document.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Undo
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports PelmeRa.Elements
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Namespace Elements

''' <summary>
''' TypeGraphic needs a parameterless constructor because DefaultGraphic builds the default figure
''' with Activator.CreateInstance.
''' </summary>
<Serializable> Public Class BasicElement(Of TypeGraphic As {GraphicOM, BaseShape, New})
    Inherits Hierarchal
    Implements BaseOM
    Implements IUndoRedo
    Implements IUndoHistoryOwner

    Public WithEvents _graphic As TypeGraphic
    ''' <summary>
    ''' Not serialized, so OnDeserializedCallback gives a deserialized element a new, empty history.
    ''' </summary>
    <NonSerialized> Protected _undo_history As New FiguresUndoHistory
    ''' <summary>
    ''' True from the time RemoveFigure parks the layer in _layer until _restore_layer_from_earlier
    ''' or the Layer setter clears it.
    ''' </summary>
    Protected _require_layer As Boolean
    <NonSerialized> Public _layer As vdLayer
    ''' <summary>
    ''' Untyped and not serialized, so after deserialization it stays Nothing until Document is set
    ''' again.
    ''' </summary>
    <NonSerialized> Protected Doc
    Public ID As Double
    ''' <summary>
    ''' Set to 1 by _make_invisible and 0 by _make_visible, and pushed onto a new graphic by the
    ''' Internal setter.
    ''' </summary>
    Public visibility As Integer
    <NonSerialized> <Security.SecurityCritical> Public FirstCallback As BaseOM._pCallback
    <NonSerialized> <Security.SecurityCritical> Public SecondCallback As BaseOM._pCallback
    Sub _clear_undo_history() Implements ElectricalOMCommon.Undo.IUndoHistoryOwner._clear_undo_history
        If _undo_history IsNot Nothing Then
            _undo_history.ClearAll()
        End If
    End Sub


    ''' <summary>
    ''' The Layer setter records a layer undo action before switching to a new layer named "0" with
    ''' no document. Doc is cleared last, so the element ends up detached.
    ''' </summary>
    Sub Undocument() Implements BaseOM.Undocument
        Internal.Undocument()
        Layer = New vdLayer(Nothing, "0")
        Doc = Nothing
    End Sub

    ''' <summary>
    ''' Points the graphic's ref back at this element again after deserialization and starts a new
    ''' undo history, since that field is not serialized.
    ''' </summary>
    <Runtime.Serialization.OnDeserialized> Public Sub OnDeserializedCallback(ByVal context As Runtime.Serialization.StreamingContext)
        Graphic.ref = Me
        _undo_history = New FiguresUndoHistory

    End Sub
    ''' <summary>
    ''' The setter writes to the graphic only when the value changes and records no undo action.
    ''' </summary>
    Public Property Deleted As Boolean
        Get
            Return _graphic.Deleted
        End Get
        Set(value As Boolean)
            If Deleted <> value Then
                _graphic.Deleted = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Records a full-copy undo before the change, but unlike _make_visible and _make_invisible it
    ''' does not change the shape itself.
    ''' </summary>
    Public Property VisibilityStatus As Integer
        Get
            Return visibility
        End Get
        Set(value As Integer)
            If (visibility <> value) Then
                _check_undo()
                visibility = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Because the variable is Static, one Random instance is shared by all calls. Next gives a
    ''' non-negative Integer that is widened to Double for use as an ID.
    ''' </summary>
    Public Shared Function NextRandom() As Double
        Static jav As Object = New Random
        Return jav.Next
    End Function

    ''' <summary>
    ''' Same as DrawGrips, but also refreshes the graphic.
    ''' </summary>
    Public Sub _DrawGrips()
        Graphic._draw_grips()
        Update()
    End Sub

    ''' <summary>
    ''' Assigning Nothing does nothing, so Undocument is the way to detach. The old document's
    ''' layout drops the figure before Doc changes, because RemoveFigure works on the current
    ''' Document. Labels and figure are recreated before Redocument adds them to the new layout.
    ''' </summary>
    Public Overridable Property Document As MiviTro.Professional.vdObjects.vdDocument
        Get
            Return Doc
        End Get
        Set(value As MiviTro.Professional.vdObjects.vdDocument)
            If value IsNot Nothing Then
                Try
                    Graphic.Deleted = False
                Catch
                End Try
                If Doc IsNot Nothing Then
                    RemoveFigure()
                End If
                Doc = value
                Internal._recreate_labels()
                Internal._recreate_figure()
                Redocument()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Called by RemoveFigure so the layer survives the figure's removal from the layout.
    ''' </summary>
    Protected Sub _store_layer_for_later()
        _require_layer = True
        _layer = Layer
    End Sub
    ''' <summary>
    ''' Runs at most once per store, because it clears the flag and the saved layer.
    ''' </summary>
    Protected Sub _restore_layer_from_earlier()
        If _require_layer Then
            _require_layer = False
            Graphic.Layer = _layer
            _layer = Nothing
        End If
    End Sub
    ''' <summary>
    ''' If the graphic has lost its layer, the getter restores the parked one before returning. It
    ''' returns Nothing when there is no graphic. The setter records undo and cancels any pending
    ''' restore.
    ''' </summary>
    Public Overridable Property Layer(Optional _post_op As Boolean = False) As MiviTro.Professional.vdPrimaries.vdLayer Implements BaseOM.Layer
        Get
            If Graphic IsNot Nothing Then
                If Graphic.Layer Is Nothing Then
                    _restore_layer_from_earlier()
                End If
                Return Graphic.Layer
            End If
        End Get
        Set(value As MiviTro.Professional.vdPrimaries.vdLayer)
            _check_undo_layer()
            Graphic.Layer = value
            _require_layer = False
        End Set
    End Property

    ''' <summary>
    ''' Typed as Object, so member calls through it are late bound. The setter also sets the
    ''' graphic's ref back to this element.
    ''' </summary>
    Protected Property Graphic As Object
        Get
            Return _graphic
        End Get
        Set(value As Object)
            _graphic = CType(value, TypeGraphic)
            CObj(_graphic).ref = Me
        End Set
    End Property


    Public ReadOnly Property Description As String
        Get
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' Gives the element a fresh graphic and a random ID but no document, so nothing is added to a
    ''' layout.
    ''' </summary>
    Sub New()
        DefaultGraphic()
        DefaultID()
    End Sub
    ''' <summary>
    ''' The figure is added to a layout only when Doc is not Nothing, because the Document setter
    ''' ignores Nothing.
    ''' </summary>
    Sub New(ByVal Doc)
        DefaultGraphic()
        DefaultID()
        Document = Doc
    End Sub
    ''' <summary>
    ''' Uses the given graphic, not a default one. The Document assignment may add it to the layout
    ''' before the ID is drawn.
    ''' </summary>
    Sub New(ByVal Doc As Object, Graphic As TypeGraphic)
        Me.Graphic = Graphic
        Document = Doc
        Me.ID = NextRandom
    End Sub
    ''' <summary>
    ''' Clones the graphic and copies visibility. Doc, ID and the parked layer are not copied here.
    ''' </summary>
    Sub New(ByVal cp As BasicElement(Of TypeGraphic))
        MyBase.New(cp)
        Graphic = cp.Graphic.Clone()
        visibility = cp.visibility
    End Sub

    ''' <summary>
    ''' Assigns no graphic of its own.
    ''' </summary>
    Sub New(ByVal cp As BasicElement(Of TypeGraphic), ByVal _initialization_method As InitializationMethod)
        MyBase.New(cp, _initialization_method)
    End Sub
    Sub New(ByVal kind As String)
        Me.New()
    End Sub


    ''' <summary>
    ''' Makes this element match copy. The graphic is cloned, but Doc and the parked layer are
    ''' assigned as the same references, and ID, visibility and the restore flag are copied.
    ''' </summary>
    Overrides Sub _mirror(copy As ComparableBaseOM)
        MyBase._mirror(copy)
        With DirectCast(copy, BasicElement(Of TypeGraphic))
            Graphic = ._graphic.Clone
            Doc = .Doc
            ID = .ID
            visibility = .visibility
            _layer = ._layer
            _require_layer = ._require_layer
        End With
    End Sub

    Overrides Sub _presentation_mode_mirror_post_op(_original As CircuitOM)

    End Sub

    Overridable Sub Cleanup(ByVal group As LayoutOM) Implements BaseOM.Cleanup


    End Sub
    ''' <summary>
    ''' Records a full-copy undo first. The CType throws InvalidCastException when the graphic is
    ''' not a CustomFigure.
    ''' </summary>
    Overridable Sub SetKind(ByVal kind As String)
        _check_undo()
        CType(Graphic, VDFTypes.CustomFigure).SetKind(kind)
    End Sub
    Sub DefaultGraphic()
        Try
            Graphic = Activator.CreateInstance(Of TypeGraphic)
        Catch ex As Exception
            Throw ex
        End Try

    End Sub
    Sub DefaultID()
        ID = NextRandom
    End Sub
    ''' <summary>
    ''' The DirectCast requires the graphic to be a vdShape, otherwise InvalidCastException is
    ''' thrown.
    ''' </summary>
    Overridable Sub _make_invisible() Implements BaseOM._make_invisible
        _check_undo()
        _make_invisible_internal(DirectCast(Graphic, MiviTro.Professional.vdPrimaries.vdShape))
        visibility = 1
    End Sub
    Overridable Sub _make_visible() Implements BaseOM._make_visible
        _check_undo()
        _make_visible_internal(DirectCast(Graphic, MiviTro.Professional.vdPrimaries.vdShape))
        visibility = 0
    End Sub
    Sub _make_invisible_internal(shape As vdShape)
        shape.visibility = vdFigure.VisibilityEnum.Invisible
    End Sub


    Sub _make_visible_internal(shape As vdShape)
        shape.visibility = vdFigure.VisibilityEnum.Visible
    End Sub
    ''' <summary>
    ''' Lookup order: the layer's own document, then the active schematic document. Example: the
    ''' layer's document is not a key in ProjectResources but the active document is, so the active
    ''' document's resources are returned. Any exception while reading the active document counts as
    ''' no document.
    ''' </summary>
    Function _obtain_project_resources() As ProjectResources
        Dim _my_layer As vdLayer = Layer
        If _my_layer Is Nothing Then
            Return Nothing
        End If
        Dim _my_doc As vdDocument = _my_layer.Document
        If _my_doc IsNot Nothing Then
            If RootContainer.ProjectResources.ContainsKey(_my_doc) Then
                Return RootContainer.ProjectResources(_my_doc)
            End If
        End If

        Dim _main_doc As vdDocument = Nothing
        Try
            _main_doc = _ActiveMain._schematics_control.ActiveDoc
        Catch ex As Exception

        End Try

        If _main_doc IsNot Nothing Then
            If RootContainer.ProjectResources.ContainsKey(_main_doc) Then
                Return RootContainer.ProjectResources(_main_doc)
            End If
        End If
        Return Nothing
    End Function


    ''' <summary>
    ''' Nothing when there is no layer or no registered resources; otherwise the root container of
    ''' the resources found.
    ''' </summary>
    Function _obtain_root_container() As RootContainer Implements BaseOM._obtain_root_container
        If Layer Is Nothing Then
            Return Nothing
        Else
            If _obtain_project_resources() Is Nothing Then
                Return Nothing
            Else
                Return _obtain_project_resources()._root_container
            End If

        End If
    End Function
    ''' <summary>
    ''' Falls back to the main window's tree view when no project resources are found.
    ''' </summary>
    Function _obtain_tree_view() As ElectricalOMCommon.Tree.TreeView Implements BaseOM._obtain_tree_view
        If _obtain_project_resources() IsNot Nothing Then
            Return _obtain_project_resources()._tree_view
        Else
            Return _ActiveMain._Treeview1
        End If

    End Function


    ''' <summary>
    ''' Only takes the figure out of the layout; the element itself stays usable.
    ''' </summary>
    Public Overridable Sub Dispose() Implements BaseOM.Dispose
        RemoveFigure()
    End Sub

    ''' <summary>
    ''' The setter records a graphic undo action before moving the origin.
    ''' </summary>
    Public Overridable Property Origin(Optional _cond As Boolean = False) As gPoint
        Get
            Return Internal.Origin
        End Get
        Set(value As gPoint)
            _check_undo_ecs_matrix()
            Internal.Origin = value
        End Set
    End Property

    ''' <summary>
    ''' Same behaviour as Displacement: records a graphic undo action, then sets the graphic's
    ''' displacement.
    ''' </summary>
    Public Overridable WriteOnly Property QuickDisplacement As Object Implements BaseOM.QuickDisplacement
        Set(value As Object)
            _check_undo_ecs_matrix()
            Graphic.Displacement = value
        End Set
    End Property

    Public Overridable WriteOnly Property Displacement(Optional _cond As Boolean = False) As Object
        Set(value As Object)
            _check_undo_ecs_matrix()
            Graphic.Displacement = value
        End Set
    End Property
    ''' <summary>
    ''' The setter takes the old figure out of the layout, installs the new one, and adds it through
    ''' Redocument. It then copies this element's visibility onto it.
    ''' </summary>
    Public Overridable Property Internal As Object Implements BaseOM.Internal
        Get
            Return Graphic
        End Get
        Set(ByVal value As Object)
            Dim La = Layer
            Dim g = Graphic
            If Graphic IsNot Nothing Then
                RemoveFigure()
            End If
            Graphic = value
            Redocument()
            Graphic.visibility = visibility
        End Set
    End Property

    ''' <summary>
    ''' FinalCircuit and CustomFeeder graphics report their own layout boxes. Assigning a value has
    ''' no effect.
    ''' </summary>
    Public Overrides Property BoundingBox As Box
        Get
            If TypeOf Graphic Is FinalCircuit Then
                Return CType(Graphic, FinalCircuit)._final_circuit_box
            ElseIf TypeOf Graphic Is CustomFeeder Then
                Return CType(Graphic, CustomFeeder).BoundingBoxForLayout
            Else
                Return Graphic.BoundingBox
            End If

        End Get
        Set(value As Box)

        End Set
    End Property
    Public Overridable Property BoundingBoxForConductors As Box
        Set(value As Box)

        End Set
        Get
            Return BoundingBox
        End Get
    End Property

    ''' <summary>
    ''' Does nothing without a document. FindItem guards against adding the same entity twice. The
    ''' layer read at the start, which may be a parked one restored by the getter, is written back
    ''' once the figure is registered. Errors while adding to the layout or tagging the second
    ''' label's parent handle are ignored.
    ''' </summary>
    Public Overridable Sub AddFigure() Implements BaseOM.AddFigure
        If Document IsNot Nothing Then
            _check_undo_layer()
            Dim _layer As vdLayer = Layer
            Internal.Deleted = False
            Internal.setUnregisterDocument(Document)
            Internal.setDocumentDefaults()
            Try
                If Not Document.ActiveLayOut.Entities.FindItem(Internal) Then
                    Document.ActiveLayOut.Entities.AddItem(Internal)
                End If
            Catch

            End Try
            Try
                If Internal._label_two IsNot Nothing Then
                    Internal._label_two.XProperties("parent") = Internal.Handle
                End If
            Catch ex As Exception
            End Try
            If _layer IsNot Nothing Then
                Graphic.Layer = _layer
            End If
        End If

    End Sub
    ''' <summary>
    ''' Parks the layer before deleting, so the Layer getter can restore it when the graphic's layer
    ''' is later empty. Errors from the layout are ignored.
    ''' </summary>
    Public Overridable Sub RemoveFigure() Implements ExposedOM.RemoveFigure
        If Document IsNot Nothing Then
            _store_layer_for_later()
            Try
                Internal.Deleted = True
                Document.ActiveLayOut.Entities.RemoveItem(Internal)
            Catch
            End Try
        End If

    End Sub
    Sub _dispose_of_figure(figure As MiviTro.Professional.vdObjects.vdPrimary)

    End Sub

    ''' <summary>
    ''' True only when there is a document and its active layout holds the figure.
    ''' </summary>
    Overridable Function _part_of_layout() As Boolean
        If Document IsNot Nothing Then
            Return Document.ActiveLayOut.Entities.FindItem(Internal)
        End If
        Return False
    End Function
    Sub Update() Implements BaseOM.Update
        Graphic.Update()
    End Sub
    ''' <summary>
    ''' Override point used by the Document and Internal setters to put the figure into the layout.
    ''' </summary>
    Overridable Sub Redocument()
        AddFigure()
    End Sub

    ''' <summary>
    ''' Uses the copy constructor, so the clone has a cloned graphic and the same visibility.
    ''' </summary>
    Public Overridable Function clone() As ExposedOM Implements ExposedOM.clone
        Return New BasicElement(Of TypeGraphic)(Me)
    End Function

    Public Sub DrawGrips() Implements BaseOM.DrawGrips
        Graphic._draw_grips()
    End Sub

    Public Sub RemoveGrips() Implements BaseOM.RemoveGrips
        Graphic._remove_grips()
    End Sub


    Public Sub _update_actions_id_for_redo(actions_id As ULong) Implements IUndoRedo._update_actions_id_for_redo
        _undo_history._update_actions_id_for_redo(actions_id)
    End Sub

    Public Sub _update_actions_id_for_undo(actions_id As ULong) Implements IUndoRedo._update_actions_id_for_undo
        _undo_history._update_actions_id_for_undo(actions_id)
    End Sub

    Public Function Redo() As Boolean Implements IUndoRedo.Redo
        Return _undo_history.Redo()
    End Function

    Public Function Undo() As Boolean Implements IUndoRedo.Undo
        Return _undo_history.Undo()
    End Function
    Protected Function _create_undo_action_from_copy(_copy As BasicElement(Of TypeGraphic))
        _add_undo_item(New BasicElementReplaceUndoAction(Me, _copy))
    End Function
    Protected Function _create_undo_graphic()
        _add_undo_item(New ReplaceFigureUndoAction(Me))
    End Function
    ''' <summary>
    ''' Records a full copy of the element, made by Functions._get_copy, as a replace action.
    ''' </summary>
    Protected Overridable Sub _store_figure_for_undo()

        Dim _copy As BaseOM = Functions._get_copy(Me)
        _create_undo_action_from_copy(_copy)

    End Sub
    Protected Overridable Sub _store_graphic_for_undo()

        _create_undo_graphic()

    End Sub
    ''' <summary>
    ''' Records a clone of the current ECS matrix with this element.
    ''' </summary>
    Protected Overridable Sub _store_ecs_matrix_for_undo()


        Dim m As Object = Internal.ECSMatrix.Clone
        _add_undo_item(New ECSMatrixUndoAction(Me, m))
    End Sub
    Protected Overridable Sub _store_layer_for_undo()
        _add_undo_item(New LayerUndoAction(Me, Layer))
    End Sub
    ''' <summary>
    ''' AndAlso ensures _begin_undo is called only while undo is active. Only the first change in a
    ''' step stores a full copy, because a replacement already in the history skips it.
    ''' </summary>
    Overrides Sub _check_undo()
        If _undo_active AndAlso _begin_undo() Then
            If Not _undo_history._has_replacements Then
                _store_figure_for_undo()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Skipped when the step already holds either a matrix or a graphic action. Or evaluates both
    ''' checks.
    ''' </summary>
    Overridable Sub _check_undo_ecs_matrix() Implements BaseOM._check_undo_ecs_matrix
        If _undo_active AndAlso _begin_undo() Then
            If Not (_undo_history._has_ecs() Or _undo_history._has_graphic) Then
                _store_graphic_for_undo()
            End If
        End If
    End Sub
    Overridable Sub _check_undo_layer() Implements BaseOM._check_undo_layer
        If _undo_active AndAlso _begin_undo() Then
            If Not _undo_history._has_layer Then
                _store_layer_for_undo()
            End If
        End If
    End Sub
    Overridable Sub _prepare_for_undo_redo() Implements BaseOM._prepare_for_undo_redo

    End Sub
    Overridable Sub _finish_undo_redo() Implements BaseOM._finish_undo_redo

    End Sub
    ''' <summary>
    ''' Without a tree view this returns False, so no undo is recorded.
    ''' </summary>
    Protected Function _begin_undo() As Boolean
        Dim _tree_view As ElectricalOMCommon.Tree.TreeView = _obtain_tree_view()
        If _tree_view IsNot Nothing Then
            Return ElectricalOMCommon.Tree.TreeView._begin_undo(_tree_view, _undo_history, Me)
        End If
        Return False
    End Function

    ''' <summary>
    ''' Tells the tree view that this element needs undo before adding the item to this element's
    ''' own history.
    ''' </summary>
    Protected Function _add_undo_item(_item As IUndoRedo) Implements Primitives.BaseOM._add_undo_item
        _obtain_tree_view()._RaiseNeedsUndoObject(Me)
        _undo_history.AddUndoItem(_item)
    End Function


    Private Function _add_undo_item1(_item As IUndoRedo) As Object
        Return _add_undo_item(_item)
    End Function

    ''' <summary>
    ''' False by default.
    ''' </summary>
    Overridable Function _has_replacement_redo() As Boolean Implements BaseOM._has_replacement_redo
        Return False
    End Function
    Overridable Function _has_replacement_undo() As Boolean Implements BaseOM._has_replacement_undo
        Return False
    End Function
End Class
End Namespace
