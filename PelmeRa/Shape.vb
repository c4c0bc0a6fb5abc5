' Defines the base shape that application objects build on, with binary serialization and undo for
' each shape. A ShapeReplaceUndoAction keeps a whole copy of the shape, made through the shape's
' copy constructor. Its Undo and Redo swap the live shape's state with that copy. Before the owner
' changes, _check_undo runs so that a replacement is recorded at most once per active undo
' session. GetObjectData writes visibility, origin, ECS matrix and owner, and the deserializing
' constructor reads them back.
Imports System.Runtime.Serialization
Imports ElectricalOMCommon.Undo
<Serializable> _
Public Class Shape
    Inherits MiviTro.Professional.vdPrimaries.vdShape
    Implements IUndoRedo, ISerializable

#Region "Undo data section"
    ''' <summary>
    ''' Identify shape object, specifically for replacing it's fields and actual state.
    ''' </summary>
    Public Shadows Delegate Sub _preparation()
    Public Class ShapeUndoHistory
        Inherits UndoHistory
        ''' <summary>
        ''' Advances the enumerator until an element casts to T and returns True at the first match,
        ''' so the enumerator is left partly consumed. An empty sequence gives False.
        ''' </summary>
        Public Shared Function _has_t_of_session(Of T As BaseUndoAction)(ByVal _stack_enumerator As System.Collections.IEnumerator) As Boolean
            Do While _stack_enumerator.MoveNext
                If CType(TryCast(_stack_enumerator.Current, T), IUndoRedo) IsNot Nothing Then Return True
            Loop
            Return False
        End Function
        Public Function _has_t_of_session(Of T As BaseUndoAction)() As Boolean
            Return _has_t_of_session(Of T)(_ActiveSession.GetEnumerator)
        End Function
        ''' <summary>
        ''' Lets _check_undo add only one ShapeReplaceUndoAction per session, so that snapshot keeps
        ''' the state from before the first change.
        ''' </summary>
        Public Function _has_replacements()
            Return _has_t_of_session(Of ShapeReplaceUndoAction)()
        End Function
    End Class
    ''' <summary>
    ''' Undo and Redo run the same swap. Example: the shape is recorded in state A, so _copy holds
    ''' A, and it later changes to B. Undo copies B into _copy and mirrors A onto the shape. Redo
    ''' then copies A into _copy and mirrors B back.
    ''' </summary>
    Public Class ShapeReplaceUndoAction
        Inherits BaseUndoAction
        Public _copy As Shape
        Public _original As Shape
        Public Sub New(ByVal original As Shape)
            _original = original
            _copy = _get_copy(_original)
        End Sub
        Private Sub _apply_old_fields()
            ' _tmp must hold the old snapshot before _copy is replaced with the current state, or
            ' the old state would be lost.
            Dim _tmp As Shape = _copy
            _copy = _get_copy(_original)
            _original._mirror(_tmp)
        End Sub
        Public Overrides Function Undo() As Boolean
            _apply_old_fields()
            Return True
        End Function
        Public Overrides Function Redo() As Boolean
            _apply_old_fields()
            Return True
        End Function
        ''' <summary>
        ''' Verify is given shape object, is one handled by this undo record.
        ''' </summary>
        Public Function _object(ByVal _obj As Shape) As Boolean
            ' Matches by reference, not by equal field values.
            If _obj Is _original Then Return True
            Return False
        End Function
        ''' <summary>
        ''' Uses reflection to call the runtime type's constructor that takes its own type, so every
        ''' subclass needs such a public constructor. Without one, GetConstructor returns Nothing
        ''' and the Invoke call fails. Deleted is set through late binding on Object.
        ''' </summary>
        Public Shared Function _get_copy(ByVal _object As Shape)
            Dim _type As System.Type = _object.GetType
            Dim copy As Object = _type.GetConstructor(New Type() {_type}).Invoke(New Object() {_object})
            copy.Deleted = True
            Return copy
        End Function
    End Class
#End Region
#Region "Serialization"
    ''' <summary>
    ''' The Shape object is serializable and is used as main element for application classes.
    ''' Here is primitive object type, that all other application objects types inherits from.
    ''' </summary>
    ''' <remarks>
    ''' If any of shape fields changed you need to modify Shape class, Shape.GetObjectData and Shape(<params>) sub new.
    ''' </remarks>
    Public Overridable Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
        info.AddValue("visibility", visibility)
        ' Origin and the matrix are stored as strings produced by the VDFTypes helpers, and the
        ' constructor below reads them with the matching deserializers.
        info.AddValue("_origin", VDFTypes.Serialization._serialize_gpoint(Origin))
        info.AddValue("_ecs_matrix", VDFTypes.Serialization._serialize_matrix(ECSMatrix))
        info.AddValue("_owner", _owner)
    End Sub
    Public Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        visibility = info.GetValue("visibility", GetType(Integer))
        ' The ECS matrix is applied before Origin is assigned, which is the order the stored
        ' values are restored in.
        Transformby(VDFTypes.Serialization._deserialize_matrix(info.GetValue("_ecs_matrix", GetType(String))))
        Origin = VDFTypes.Serialization._deserialize_gpoint(info.GetValue("_origin", GetType(String)))
        _owner = info.GetValue("_owner", GetType(PelmeRa.Primitives.GroupOM))
        ' The field initializer has set _deserializing to True by the time this body runs, and it
        ' is cleared only after every stored value has been read.
        _deserializing = False
    End Sub
#End Region
    Public Sub New()
        _defaults()
    End Sub
    ''' <summary>
    ''' Declare deseralization start.
    ''' </summary>
    Protected _deserializing As Boolean = True
    Protected Overridable Sub _defaults()
    End Sub
    Public Sub New(ByVal _cp As Shape)
        _mirror(_cp)
    End Sub
    Public Overridable Sub _mirror(ByVal _cp As Shape)
        visibility = _cp.visibility
        ' The copy's transform is applied through Transformby rather than assigned directly.
        Transformby(_cp.ECSMatrix)
        _owner = _cp._owner
    End Sub
    Protected __owner As Primitives.GroupOM
    Public Property _owner()
        Get
            Return __owner
        End Get
        Set(ByVal value)
            ' Assigning the same owner again skips both the undo check and the write.
            If value IsNot __owner Then
                _check_undo()
                __owner = value
            End If
        End Set
    End Property
    Protected Function _obtain_tree_view() As ElectricalOMCommon.Tree.TreeView
        Return Nothing
    End Function
#Region "Undo/Redo system"
    ''' <summary>
    ''' Both conditions must hold: recording has to be active, and the session must not already hold
    ''' a replacement. Only then is a snapshot of the current state queued.
    ''' </summary>
    Protected Sub _check_undo()
        ''' <summary>
        ''' Check are undo actions being recorded.
        ''' </summary>
        If _begin_undo() AndAlso Not _undo_history._has_replacements Then
            _add_undo_item(New ShapeReplaceUndoAction(Me))
        End If
    End Sub
    Protected _undo_history As New ShapeUndoHistory
    Public Sub _update_actions_id_for_redo(ByVal actions_id As ULong) Implements ElectricalOMCommon.Undo.IUndoRedo._update_actions_id_for_redo
        _undo_history._update_actions_id_for_redo(actions_id)
    End Sub
    Public Sub _update_actions_id_for_undo(ByVal actions_id As ULong) Implements ElectricalOMCommon.Undo.IUndoRedo._update_actions_id_for_undo
        _undo_history._update_actions_id_for_undo(actions_id)
    End Sub
    Public Function Redo() As Boolean Implements ElectricalOMCommon.Undo.IUndoRedo.Redo
        Return _undo_history.Redo()
    End Function
    Public Function Undo() As Boolean Implements ElectricalOMCommon.Undo.IUndoRedo.Undo
        Return _undo_history.Undo()
    End Function
    ''' <summary>
    ''' Start recording of undo and redo actions.
    ''' </summary>
    Protected Function _begin_undo() As Boolean
        Return False
    End Function
    ''' <summary>
    ''' Start recording of undo and redo actions.
    ''' </summary>
    Protected Function _begin_undo(ByVal _tree_view As ElectricalOMCommon.Tree.TreeView) As Boolean
        Return ElectricalOMCommon.Tree.TreeView._begin_undo(_tree_view, _undo_history, Me)
    End Function
    Protected Function _add_undo_item(ByVal _item As ElectricalOMCommon.Undo.BaseUndoAction) As Boolean
        Dim _tree_view As ElectricalOMCommon.Tree.TreeView = _obtain_tree_view()
        ' Items are added only when a tree view exists and it accepts the start of undo recording.
        ' Before the item is stored, the tree view is told that this shape needs an undo object.
        If _tree_view IsNot Nothing AndAlso _begin_undo(_tree_view) Then
            _tree_view._RaiseNeedsUndoObject(Me)
            _undo_history.AddUndoItem(_item)
            Return True
        End If
        Return False
    End Function
#End Region
    Protected Sub _update()
        ' BoundingBox is read before Update, and the value itself is discarded.
        Dim _box = BoundingBox 'Update internal data.
        Update()
    End Sub
    Public Overridable Function _clone() As Object
        Return New Shape(Me)
    End Function
    Protected Shadows Sub _add_figure_to_entities(ByRef entities As MiviTro.Professional.vdCollections.vdEntities, ByVal _figure As MiviTro.Professional.vdPrimaries.vdFigure)
        ' The figure is attached to this shape's document and given the document defaults before
        ' it joins the collection.
        _figure.SetUnRegisterDocument(Me.Document)
        _figure.setDocumentDefaults()
        entities.Add(_figure)
    End Sub
    ''' <summary>
    ''' Do nothing and wait. Sometimes usefull.
    ''' </summary>
    Public Sub _do_nothing()
    End Sub
    Public Sub _set_owner(ByVal _owner As ElectricalOMCommon.db)
        ' The owner setter runs _check_undo again, and the _has_replacements check keeps that
        ' second call from adding a duplicate record.
        _check_undo()
        Me._owner = _owner
    End Sub
End Class
