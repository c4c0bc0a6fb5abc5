' Represents a schematic symbol as a block reference (vdInsert) whose block is looked up by name
' (_kind) in the active document. SetKind binds the block through _graphic_custom_figure and then
' _get_block_labels, which hides the block's own texts and copies them into _block_labels so that
' FillShapeEntities and both Explode methods draw them separately. An optional group of user-drawn
' figures goes with the symbol. Before drawing or exploding, _keep_user_figures_as_drawn moves
' that group to follow changes in the symbol's orientation, and it turns mirrored texts back so
' they read correctly. Serialization writes the insert, kind, user group, labels and scale as
' named entries. The deserializing constructor reads them back and binds the block again by name.
' _reduce_figure_internal and _recreate_figure_internal swap the insert for a lightweight
' placement record and back again.
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Geometry
Imports PelmeRa.Primitives
Imports ElectricalOMCommon
Imports System.Runtime.Serialization
Imports System.Xml.Serialization
Imports MiviTro.Serialize
Imports CustomVDFObjects.Schematic
Imports System.Text
Imports System.Text.RegularExpressions
Namespace VDFTypes
    <Serializable()> _
    Public Class CustomFigure
        Inherits Receiver
        Implements PelmeRa.Primitives.CustomFigure
        Implements ISerializable
        ''' <summary>
        ''' Block reference that draws the symbol. Most methods dereference it without a check, so
        ''' it must exist except between _reduce_figure_internal and _recreate_figure_internal.
        ''' </summary>
        Public _insert As vdInsert
        ''' <summary>
        ''' Block the insert uses. The copy constructor shares this block object with the source
        ''' figure instead of cloning it.
        ''' </summary>
        Public _block As vdBlock
        ''' <summary>
        ''' Block name that SetKind and the deserializing constructor look up in the document's
        ''' block table.
        ''' </summary>
        Public _kind As String
        ''' <summary>
        ''' Set only while the figure is reduced; it holds the data needed to rebuild _insert.
        ''' </summary>
        Public _r_insert As _reduced_insert
        ''' <summary>
        ''' Placement snapshot of a dropped insert: the insertion point and the full ECS matrix.
        ''' </summary>
        Public Class _reduced_insert
            Public InsertionPoint As gPoint
            Public Placement As Matrix
            Public Sub New()
            End Sub
            ''' <summary>
            ''' Copy constructor that clones both members, so the copy never shares point or matrix
            ''' objects with its source. It throws if either member of _cp is Nothing.
            ''' </summary>
            Public Sub New(_cp As _reduced_insert)
                With Me
                    .InsertionPoint = _cp.InsertionPoint.Clone
                    .Placement = _cp.Placement.Clone
                End With
            End Sub
            Public Function _clone() As _reduced_insert
                Return New _reduced_insert(Me)
            End Function
        End Class
        ''' <summary>
        ''' Delegate that _insertion_point calls with _insert. The kind and parameterless
        ''' constructors set it to _no_op.
        ''' </summary>
        Protected _pinsertion_point As _layout_dependent_origin

        Public Overrides Sub Undocument()
            ' The block and the insert are not items of the base class, so they are released from
            ' the document separately after the base class has done so.
            MyBase.Undocument()
            If _block IsNot Nothing Then _block.SetUnRegisterDocument(Nothing)
            If _insert IsNot Nothing Then _insert.SetUnRegisterDocument(Nothing)
        End Sub

        Public Overrides Property Layer As vdLayer
            Get
                Return MyBase.Layer
            End Get
            Set(value As vdLayer)
                ' The insert gets the layer before the base class does, so the symbol graphics and
                ' the figure stay on the same layer.
                If _insert IsNot Nothing Then _insert.Layer = value
                MyBase.Layer = value
            End Set
        End Property

        ''' <summary>
        ''' Does nothing in this class. ScaleUp and ScaleDown only have an effect through an
        ''' override.
        ''' </summary>
        Public Overridable Sub SetScale(scale As Double)

        End Sub
        Public Sub ScaleUp()
            ' Asks for a step of half a unit from the current factor, e.g. 1 becomes 1.5. _scale_f
            ' itself is changed only by an override of SetScale.
            SetScale(_scale_f + 0.5)
        End Sub
        Public Sub ScaleDown()
            SetScale(_scale_f - 0.5)
        End Sub
        Public Overrides Function _is_custom_symbol() As Boolean
            ' A symbol counts as custom only when an insert and a block both exist and the block
            ' carries no "_system_" extended property. Any missing part gives False.
            If _insert IsNot Nothing AndAlso _
               _insert.Block IsNot Nothing AndAlso _
               _insert.Block.XProperties.Item("_system_") Is Nothing Then
                Return True
            Else
                Return False
            End If
        End Function
        ''' <summary>
        ''' Clones of the block's texts, already transformed into insert space. _get_block_labels
        ''' rebuilds this list, and it is drawn apart from the insert.
        ''' </summary>
        Public _block_labels As List(Of vdMText) = New List(Of vdMText)

        Protected Overrides Function _insert_has_labels(_insert As MiviTro.Professional.vdFigures.vdInsert, _block As MiviTro.Professional.vdPrimaries.vdBlock, _formerly As Boolean) As Boolean
            ' Labels held locally count only when the caller asks about the former state.
            ' Otherwise the base class decides.
            If _formerly Then
                If _block_labels IsNot Nothing AndAlso _block_labels.Count > 0 Then Return True
            End If
            Return MyBase._insert_has_labels(_insert, _block, _formerly)
        End Function
        Public Overrides ReadOnly Property PointOfPlacement As MiviTro.Geometry.gPoint
            Get
                ' The insertion point is in the figure's own coordinates, so it is mapped through
                ' ECSMatrix into a new point, and the insert's point is left unchanged.
                Dim _pt As gPoint = _insert.InsertionPoint
                Dim _ptr As New gPoint
                ECSMatrix.TransformPt(_pt, _ptr)
                Return _ptr
            End Get
        End Property
        ''' <summary>
        ''' World matrix at the last call to _keep_user_figures_as_drawn. Nothing means the user
        ''' figures have not been laid out yet.
        ''' </summary>
        Protected _user_figures_drawn_with As Matrix
        Public _user_group As vdGroup
        Public Property User_Figures() As vdGroup
            Get
                ' Without a document the group is hidden from callers. Members that use
                ' User_Figures therefore do nothing on an undocumented figure, while code that
                ' reads _user_group directly still sees it.
                If Document Is Nothing Then
                    Return Nothing
                Else
                    Return _user_group
                End If
            End Get
            Set(value As vdGroup)
                _user_group = value
            End Set
        End Property
        ''' <summary>
        ''' Joins the "Additional" extended property of every text in the user group, in group
        ''' order. For notes "A" and "B" the result is "A | B" on one line, or "A" and "B" on
        ''' separate lines. With no notes or no document it returns an empty string.
        ''' </summary>
        Public Function getAdditionalCircuitNotes(Optional ByVal single_line As Boolean = True) As String
            Dim _r = ""
            If User_Figures IsNot Nothing Then
                For Each f As vdFigure In User_Figures
                    ' Only multiline texts carry notes. Other user figures are ignored even if
                    ' they have the property.
                    If TypeOf f Is vdMText Then
                        If f.XProperties("Additional") IsNot Nothing Then
                            If _r = "" Then
                                _r = CStr(f.XProperties("Additional"))
                            ElseIf single_line Then
                                _r = _r & " | " & f.XProperties("Additional")
                            Else
                                _r = _r & vbNewLine & f.XProperties("Additional")
                            End If
                        End If
                    End If
                Next
            End If
            Return _r
        End Function
        ''' <summary>
        ''' Gives one row per annotated text: the text with line breaks replaced by spaces, then
        ''' EquipmentId, Category and Additional. Properties that are missing give Nothing entries
        ''' in the row.
        ''' </summary>
        Public Function getAdditionalCircuitNotesLines() As List(Of String())
            Dim _r As New List(Of String())
            If User_Figures IsNot Nothing Then
                For Each f As vdFigure In User_Figures
                    If TypeOf f Is vdMText Then
                        If f.XProperties("Additional") IsNot Nothing Then
                            _r.Add({DirectCast(f, vdMText).TextString.Replace(vbNewLine, " "), f.XProperties("EquipmentId"), f.XProperties("Category"), f.XProperties("Additional")})
                        End If
                    End If
                Next
            End If
            Return _r
        End Function
        ''' <summary>
        ''' When True, FillShapeEntities leaves the user figures out of the drawn entities.
        ''' </summary>
        Private _drawing_mode As Boolean = False
        Public Property Drawing_mode As Boolean
            Get
                Return _drawing_mode
            End Get
            Set(value As Boolean)
                _drawing_mode = value
            End Set
        End Property
        ''' <summary>
        ''' User groups are made non-selectable so that clicks reach the symbol rather than the user
        ''' figures.
        ''' </summary>
        Public Function CreateUserGroup() As vdGroup
            Dim _r As New vdGroup
            _r.Selectable = False
            Return _r
        End Function
        ''' <summary>
        ''' Makes the symbol's block available in another document. If the document has no block of
        ''' that name, a clone is added and the name is recorded as a custom symbol. The insert is
        ''' then rebound to the document's block whenever it is a different object.
        ''' </summary>
        Public Sub _put_symbol_in(_doc As vdDocument)
            If _doc IsNot Nothing Then
                If _insert IsNot Nothing Then
                    If _insert.Block IsNot Nothing Then
                        Dim _block_name As String = _insert.Block.Name
                        Dim _block As vdBlock = _doc.Blocks.FindName(_block_name)
                        If _block Is Nothing Then
                            _block = _insert.Block.Clone(_doc)
                            _doc.Blocks.Add(_block)
                            _save_custom_figure_to_block_list(_block_name)
                        End If
                        ' Checks object identity, not the name, so an insert that already uses the
                        ' document's block is not updated again.
                        If _block IsNot _insert.Block Then
                            Me._block = _block
                            _insert.Block = _block
                            _insert.Update()
                        End If
                    End If
                End If
            End If
        End Sub
        Public Sub RemoveUser_FiguresLayer()
            If User_Figures IsNot Nothing Then
                For Each f As vdFigure In User_Figures
                    ' Clearing the layer lets the figures be moved out of this figure's layer, for
                    ' example before that layer is removed. SetUser_FiguresLayer puts them back.
                    f.Layer = Nothing
                Next
            End If
        End Sub
        Public Sub SetUser_FiguresLayer()
            If User_Figures IsNot Nothing Then
                For Each f As vdFigure In User_Figures
                    f.Layer = Layer
                Next
            End If
        End Sub
        ''' <summary>
        ''' Breaks the symbol into plain entities in the figure's outer space. The block's texts are
        ''' skipped because the copies in _block_labels are added instead. Figures labelled "_fill_"
        ''' are left out. Nested inserts are exploded one level, and each entity gets its own clone
        ''' of the pen color.
        ''' </summary>
        Public Overrides Function ExplodeInternal() As vdEntities
            ' Run first so that ECSMatrix includes any outer transformation before it is applied
            ' to the exploded entities.
            _needs_outer_ecs()
            Dim _r As New vdEntities
            ' The result collection belongs to this figure's document, so the entities added to it
            ' are tied to that document.
            _r.SetUnRegisterDocument(Document)
            For Each f As vdFigure In _insert.Explode
                If Not TypeOf f Is vdMText Then
                    If f.Label = "_fill_" Then
                        Continue For
                    End If
                    If TypeOf f Is vdInsert Then
                        For Each _f As vdFigure In f.Explode
                            _f.PenColor = _pen_vdcolor.Clone
                            _f.Transformby(ECSMatrix)
                            _r.Add(_f)
                        Next
                    Else
                        f.PenColor = _pen_vdcolor.Clone
                        f.Transformby(ECSMatrix)
                        _r.Add(f)
                    End If
                End If
            Next
            For Each f As vdMText In _block_labels
                Dim _f As vdMText = f.Clone(Document)
                _f.PenColor = _pen_vdcolor.Clone
                _f.Transformby(ECSMatrix)
                _r.Add(_f)
            Next
            Return _r
        End Function
        ''' <summary>
        ''' Adds a copy of a label to the drawn entities. The label's justification is read before
        ''' cloning and assigned again after setDocumentDefaults, so the document defaults do not
        ''' replace it.
        ''' </summary>
        Protected Overrides Sub _add_text_to_entities_internal(_shape As vdMText, _entities As vdEntities)
            Dim _text As vdMText = _shape.Clone(Nothing)
            Dim _horizontal_align As MiviTro.Professional.Constants.VdConstHorJust = _shape.HorJustify
            Dim _vertical_align As MiviTro.Professional.Constants.VdConstVerJust = _shape.VerJustify

            _text.SetUnRegisterDocument(Document)
            _text.setDocumentDefaults()
            _text.HorJustify = _horizontal_align
            _text.VerJustify = _vertical_align
            ' Unlike the exploded entities, the drawn label shares the figure's pen color object
            ' instead of getting a clone.
            _text.PenColor = Me._pen_vdcolor
            _entities.Add(_text)
        End Sub

        Public Overridable ReadOnly Property _BoxDB As Box Implements PelmeRa.Primitives.CustomFigure._BoxDB
            Get
                Return BoundingBox
            End Get
        End Property
        ''' <summary>
        ''' Replaces the insert with a new, empty one. Any earlier insert is simply dropped.
        ''' </summary>
        Protected Sub _create_insert()
            _insert = New vdInsert
        End Sub
        Public Sub _Defaults() Implements PelmeRa.Primitives.CustomFigure._Defaults
            _create_insert()
        End Sub
#Region "help serialize and deserialize group"
        ''' <summary>
        ''' Rebuilds the user group from serialized items into _doc. Proxy figures are dropped when
        ''' the content figure they stand for has already appeared earlier in the list, so the order
        ''' of the list matters. An item that fails to deserialize or to attach is skipped, and the
        ''' rest go on.
        ''' </summary>
        Public Sub _deserialize_user_group(_list As List(Of Byte()), _doc As vdDocument)
            Dim _group As New vdGroup
            _group.Selectable = False
            Dim _item As vdFigure
            Dim _dict As New Dictionary(Of vdFigure, List(Of Object))
            Dim _dict_text As New Dictionary(Of vdFigure, List(Of Object))
            ' Ids of the content figures seen so far. A proxy placed before its content figure is
            ' kept, with its marker removed.
            Dim _eids As New HashSet(Of String)
            Dim _alig1 As MiviTro.Professional.Constants.VdConstHorJust
            Dim _alig2 As MiviTro.Professional.Constants.VdConstVerJust
            For Each _o As Byte() In _list
                Try
                    _item = _deserialize(Of vdPrimary)(_o)
                    If _item Is Nothing Then
                        Continue For
                    Else
                        Dim _econtent = TryCast(_item, SchematicContentFigure)
                        If _econtent IsNot Nothing Then
                            _eids.Add(_econtent.Id)
                        End If
                        Dim _proxy_of_ As vdXProperty = _item.XProperties.FindName("_content_proxy_of_")
                        If _proxy_of_ IsNot Nothing Then
                            If Not _proxy_of_.PropValue Is Nothing AndAlso _eids.Contains(_proxy_of_.PropValue.ToString) Then
                                Continue For
                            Else
                                ' The marker is removed from a kept proxy, so the figure is
                                ' treated as an ordinary user figure from then on.
                                _item.XProperties.RemoveItem(_proxy_of_)
                            End If
                        End If
                    End If
                    ' The clone is owned by _doc. Any links to blocks are then redirected, by
                    ' name, to _doc's own block table.
                    _item = _item.Clone(_doc)
                    _item.SetUnRegisterDocument(_doc)
                    If TypeOf _item Is SchematicContentFigure Then
                        DirectCast(_item, SchematicContentFigure).RelinkBlocks(_doc)
                    ElseIf TypeOf _item Is vdInsert Then
                        Dim _insert As vdInsert = _item
                        If _insert.Block IsNot Nothing Then
                            ' If _doc has no block of that name, FindName returns Nothing and the
                            ' insert is left without a block.
                            _insert.Block = _doc.Blocks.FindName(_insert.Block.Name)
                            _insert.Update()
                        End If
                    ElseIf TypeOf _item Is vdMText Then
                        Dim _mtext As vdMText = DirectCast(_item, vdMText)
                        _alig1 = _mtext.HorJustify
                        _alig2 = _mtext.VerJustify
                    ElseIf TypeOf _item Is vdImage Then
                        Dim _item_2 = DirectCast(_item, vdImage)
                        ' A label that is a positive number is taken as the image scale. For
                        ' example, label "2.5" sets ImageScale to 2.5, while "0", "-1" or text
                        ' leave the scale unchanged.
                        If _item_2.Label IsNot Nothing AndAlso IsNumeric(_item_2.Label) AndAlso CDbl(_item_2.Label) > 0 Then
                            _item_2.ImageScale = CDbl(_item_2.Label)
                            _item_2.Update()
                        End If
                    End If
                    ' setDocumentDefaults overwrites pen color, line type and line weight, so they
                    ' are saved before it runs and restored after it. They are also stored in
                    ' _dict so they can be assigned again once all items are in the group.
                    Dim _pen_color = _item.PenColor.Clone
                    Dim _pen_linetype = _item.LineType
                    Dim _pen_linewidth = _item.LineWeight
                    _item.setDocumentDefaults()
                    _item.Layer = Layer
                    _group.Add(_item)
                    _item.PenColor = _pen_color
                    _item.LineType = _pen_linetype
                    _item.LineWeight = _pen_linewidth
                    Dim _list_v As New List(Of Object)
                    _list_v.Add(_pen_color)
                    _list_v.Add(_pen_linetype)
                    _list_v.Add(_pen_linewidth)
                    ' Dictionary.Add throws on a key that is already present. The catch below then
                    ' skips that item, although it has already been added to the group.
                    _dict.Add(_item, _list_v)
                    If TypeOf _item Is vdMText Then
                        Dim _list_t As New List(Of Object)
                        _list_t.Add(_alig1)
                        _list_t.Add(_alig2)
                        _dict_text.Add(DirectCast(_item, vdMText), _list_t)
                    End If
                Catch ex As Exception

                End Try
            Next
            ' Second pass, after every item is in the group: the saved pen settings are assigned
            ' again and each figure is updated, so adding items to the group does not leave them
            ' changed.
            For Each _key As vdFigure In _dict.Keys
                _key.PenColor = _dict(_key)(0)
                _key.LineType = _dict(_key)(1)
                _key.LineWeight = CType(_dict(_key)(2), Integer)
                _key.Update()
            Next
            ' Text justification is restored in the same way, because cloning and applying
            ' defaults can change it.
            For Each _key As vdMText In _dict_text.Keys
                _key.HorJustify = CType(_dict_text(_key)(0), Integer)
                _key.VerJustify = CType(_dict_text(_key)(1), Integer)
                _key.Update()
            Next
            _dict = Nothing
            _dict_text = Nothing
            _user_group = _group
        End Sub
#End Region
#Region "serialization"
        ''' <summary>
        ''' Reads the entries written by GetObjectData. Entries are matched by name and unknown ones
        ''' are ignored. After the loop, unless the application runs stand-alone, the block is
        ''' looked up by _kind in the active document and the insert is bound to it. This step
        ''' relies on an "_insert" entry having been read.
        ''' </summary>
        Public Sub New(info As SerializationInfo, context As StreamingContext)
            MyBase.New(info, context)
            Dim _entries As SerializationInfoEnumerator = info.GetEnumerator
            Dim _crt_item As SerializationEntry
            Do While _entries.MoveNext
                _crt_item = _entries.Current
                If _crt_item.Name = "_insert" Then
                    _insert = _deserialize(Of vdInsert)(DirectCast(info.GetValue("_insert", GetType(Byte())), Byte()))
                ElseIf _crt_item.Name = "_kind" Then
                    _kind = info.GetString("_kind")
                ElseIf _crt_item.Name = "_user_group" Then
                    Dim _user_group As List(Of Byte()) = DirectCast(info.GetValue("_user_group", GetType(List(Of Byte()))), List(Of Byte()))
                    If _user_group IsNot Nothing Then
                        ' The user group is attached to the active document, not to a document
                        ' carried in the stream.
                        _deserialize_user_group(_user_group, _ActiveDoc)
                    End If
                ElseIf _crt_item.Name = "_block_labels" Then
                    _deserialize_block_labels(DirectCast(info.GetValue("_block_labels", GetType(List(Of Byte()))), List(Of Byte())))
                ElseIf _crt_item.Name = "_scale_f" Then
                    _scale_f = CType(info.GetValue("_scale_f", GetType(Double)), Double)
                End If
            Loop
            If Not GlobalData.UKFormsStandAlone Then
                Dim _docblocks As vdBlocks = _ActiveDoc.Blocks
                _block = _docblocks.FindName(_kind)
                If _block Is Nothing Then
                    ' When the named block is missing, the kind becomes "General_missing" and the
                    ' scale is reset to 1, so the placeholder block is drawn at its own size.
                    If 0 = 0 Or BetaVersionOldOpening Then
                        _kind = "General_missing"
                        _block = _docblocks.FindName(_kind)
                        _insert.Xscale = 1
                        _insert.Yscale = 1
                    End If
                End If
                _insert.Block = _block
            End If
        End Sub
        ''' <summary>
        ''' Each label is stored as its own byte array under "_block_labels", the key that the
        ''' deserializing constructor looks for.
        ''' </summary>
        Protected Sub _serialize_block_labels(info As SerializationInfo, context As StreamingContext)
            Dim _list_out As New List(Of Byte())
            For Each _label As vdMText In _block_labels
                _list_out.Add(_serialize(_label))
            Next
            info.AddValue("_block_labels", _list_out)
        End Sub
        Protected Sub _deserialize_block_labels(_block_labels_backing As List(Of Byte()))
            ' Replaces the list with a new one instead of clearing it, so any earlier list object
            ' is not changed.
            _block_labels = New List(Of vdMText)
            For Each _label As Byte() In _block_labels_backing
                _block_labels.Add(_deserialize(Of vdMText)(_label))
            Next
        End Sub
        Public Overrides Function _has_block_labels(_block As vdBlock, _formerly As Boolean) As Boolean
            ' The figure has labels if either the base class finds them in the block or the
            ' insert-level check finds any.
            Return MyBase._has_block_labels(_block, _formerly) OrElse _insert_has_labels(_insert, _block, _formerly)
        End Function
        ''' <summary>
        ''' Writes "_insert", "_kind", "_user_group", "_block_labels" and "_scale_f". These keys
        ''' must match the names the deserializing constructor tests for. "_user_group" is written
        ''' only when a group exists.
        ''' </summary>
        Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
            MyBase.GetObjectData(info, context)
            ' An undocumented figure borrows its block's document before serializing. Undo
            ' recording is switched off while the defaults are applied again, and the layer is put
            ' back afterwards, so applying the defaults neither records an undo step nor loses the
            ' layer.
            If Document Is Nothing AndAlso _block IsNot Nothing AndAlso _block.Document IsNot Nothing Then
                MyBase.SetUnRegisterDocument(_block.Document)
                If Layer IsNot Nothing Then
                    If ref IsNot Nothing Then ref._undo_active = False
                    Dim _layer As vdLayer = Layer  'XXX I do not know why, but this is the only think that works, strange!
                    MyBase.setDocumentDefaults()
                    Layer = _layer
                    If ref IsNot Nothing Then ref._undo_active = True
                End If
            End If
            ' A detached insert is attached and given the figure's pen color before serializing,
            ' so it is written with the same settings as the figure.
            If _insert.Document Is Nothing Then
                _insert.SetUnRegisterDocument(Document)
                _insert.setDocumentDefaults()
                _insert.PenColor = Me._pen_vdcolor
            End If
            info.AddValue("_insert", _serialize(_insert))
            info.AddValue("_kind", _kind)
            If _user_group IsNot Nothing Then info.AddValue("_user_group", RootContainer._serialize_vdgroup(_user_group, Document))
            _serialize_block_labels(info, context)
            info.AddValue("_scale_f", _scale_f)
        End Sub
#End Region
        ''' <summary>
        ''' Deep copy of the labels. Each clone has no document, so the copies are independent of
        ''' the source figure.
        ''' </summary>
        Protected Sub _copy_block_labels(_other_block_labels As List(Of vdMText))
            _block_labels = New List(Of vdMText)
            For Each _label As vdMText In _other_block_labels
                _block_labels.Add(_label.Clone(Nothing))
            Next
        End Sub
        Public Sub New(kind As String)
            ' The insert must exist before SetKind, because SetKind binds the block to it and
            ' scales it.
            _Defaults()
            SetKind(kind)
            _pinsertion_point = AddressOf _no_op
        End Sub
        ''' <summary>
        ''' Copy constructor. The block is shared with the source figure, while the insert, the user
        ''' group, the labels and the saved matrices are all new copies.
        ''' </summary>
        Public Sub New(cp As CustomFigure)
            MyBase.New(cp)
            If cp._kind IsNot Nothing Then
                _kind = cp._kind
            End If
            If cp._r_insert IsNot Nothing Then
                _r_insert = cp._r_insert._clone
            End If
            If cp._block IsNot Nothing Then
                _block = cp._block  'carefully, managed by group
            End If
            _scale_f = cp._scale_f
            If cp._insert IsNot Nothing Then
                ' Only the rotation, scale and mirroring of the source insert are copied: the
                ' translation is zeroed before the transform, and the position comes from the
                ' source insertion point assigned afterwards.
                Dim _ecs As Matrix = cp._insert.ECSMatrix.Clone
                _create_insert()
                _insert.Block = cp._insert.Block
                _ecs.Offset.x = 0
                _ecs.Offset.y = 0
                _ecs.Offset.z = 0
                _insert.Transformby(_ecs)
                _insert.InsertionPoint = cp._insert.InsertionPoint
            End If
            If cp._pinsertion_point IsNot Nothing Then
                _pinsertion_point = cp._pinsertion_point.Clone
            End If
            ' The user figures are cloned without a document. They are attached later, when
            ' FillShapeEntities calls SetUnRegisterDocument on each one.
            If cp._user_group IsNot Nothing Then
                _user_group = CreateUserGroup()
                For Each _fig As vdFigure In cp._user_group
                    _user_group.AddItem(_fig.Clone(Nothing))
                Next
            End If
            If cp._user_figures_drawn_with IsNot Nothing Then
                _user_figures_drawn_with = cp._user_figures_drawn_with.Clone
            End If
            If cp._user_figures_frame_before IsNot Nothing Then
                _user_figures_frame_before = cp._user_figures_frame_before.Clone
            End If
            If cp._user_figures_reading_before IsNot Nothing Then
                _user_figures_reading_before = New gPoint(cp._user_figures_reading_before)
            End If
            If cp._block_labels IsNot Nothing Then
                _copy_block_labels(cp._block_labels)
            End If
        End Sub
        ''' <summary>
        ''' Builds a figure directly from a block. _kind stays unset, so any later name lookup has
        ''' nothing to find until SetKind is called.
        ''' </summary>
        Public Sub New(block As vdBlock)
            _Defaults()
            _block = block
            _insert.Block = _block
        End Sub
        Protected DefaultDirection As New gPoint(0, -1)
        Public Sub New()
            _Defaults()
            _pinsertion_point = AddressOf _no_op
        End Sub
        ''' <summary>
        ''' Clones through the copy constructor, so a clone shares the block but not the insert.
        ''' </summary>
        Public Overrides Function Clone() As BaseShape
            Return New CustomFigure(Me)
        End Function
        Public Overrides Sub _recreate_figure_internal()
            ' Works only on a reduced figure. A new insert is built from the saved placement, and
            ' the record is cleared so a second call does nothing.
            If _r_insert IsNot Nothing Then
                _check_undo()
                _insert = New vdInsert
                _insert.Block = _block
                ' The full saved ECS is applied first, then the saved insertion point is assigned
                ' to the insert.
                _insert.Transformby(_r_insert.Placement)
                _insert.InsertionPoint = _r_insert.InsertionPoint
                _r_insert = Nothing
            End If
        End Sub
        ''' <summary>
        ''' Replaces the insert with its insertion point and ECS matrix, and marks the old insert
        ''' deleted. Most members dereference _insert, so _recreate_figure_internal must run before
        ''' the figure is drawn or edited again.
        ''' </summary>
        Public Overrides Sub _reduce_figure_internal()
            If _insert IsNot Nothing Then
                _check_undo()
                _r_insert = New _reduced_insert
                _r_insert.InsertionPoint = _insert.InsertionPoint.Clone
                _r_insert.Placement = _insert.ECSMatrix.Clone
                _insert.Deleted = True
                _insert = Nothing
            End If
        End Sub
        Protected Overridable Sub _symbol_update_post_op()
            ' AndAlso binds tighter than OrElse. The test is therefore "labels are present" or
            ' "the block has a Texts property"; either case asks for preparation, and otherwise
            ' the labels are rebuilt.
            If _block_labels IsNot Nothing AndAlso _block_labels.Count > 0 OrElse _insert.Block.XProperties.Item("Texts") IsNot Nothing Then
                _raise_needs_preparation()
            Else
                _get_block_labels()
            End If
        End Sub
        ''' <summary>
        ''' Switches to another block while keeping the symbol's drawn height. For example, an old
        ''' height of 8 and a new block height of 4 give both scales the value 2. Connections and
        ''' label positions are then refreshed.
        ''' </summary>
        Public Overridable Sub _symbol_update(_symbol_name As String)
            _check_undo()
            ' Read before SetKind, because SetKind rebinds the insert and its box then describes
            ' the new block.
            Dim _h As Double = _insert.BoundingBox.Height
            SetKind(_symbol_name)
            Dim _ratio As Double = _h / _insert.Block.BoundingBox.Height
            _insert.Xscale = _ratio
            _insert.Yscale = _ratio
            _insert.Update()
            _update()
            _symbol_update_post_op()
            _reposition_contact_devices()
            _label_insertion_points()
        End Sub
        ''' <summary>
        ''' After a kind change the figure is updated and the labels are taken again from the new
        ''' block.
        ''' </summary>
        Protected Overridable Sub _set_kind_post_op()
            Update()
            _get_block_labels()
        End Sub
        ''' <summary>
        ''' Calls the base behaviour only, without the block labels, for callers that need the base
        ''' handling alone.
        ''' </summary>
        Protected Sub _prepare_labels_for_transformation_internal_normally(_ecs_matrix As Matrix, _self As Boolean)
            MyBase._prepare_labels_for_transformation_internal(_ecs_matrix, _self)
        End Sub
        Protected Overrides Sub _prepare_labels_for_transformation_internal(_ecs_matrix As Matrix, _self As Boolean)
            MyBase._prepare_labels_for_transformation_internal(_ecs_matrix, _self)
            Dim _inv_ecs_internal As Matrix
            ' The labels are rebuilt from the block first, so every label being prepared matches
            ' the current insert transform.
            _get_block_labels()
            For Each _label As vdMText In _block_labels
                _prepare_label_for_transformation_internal(_label, False, _ecs_matrix)
            Next
        End Sub
        ''' <summary>
        ''' Rebuilds _block_labels from the texts of the current block, transformed into insert
        ''' space. Each source text in the block is hidden, so it is not drawn twice: once by the
        ''' insert and once as a separate label.
        ''' </summary>
        Protected Sub _get_block_labels()
            _block_labels.Clear()
            If _insert.Block IsNot Nothing Then
                ' One clone of the insert ECS is taken before the loop and reused for every text.
                Dim _t_v As Object = _insert.ECSMatrix.Clone
                For Each _entity As Object In _insert.Block.Entities
                    Dim _text As vdMText = TryCast(_entity, vdMText)
                    If _text IsNot Nothing Then
                        Dim _text_t As vdMText = _text.Clone(Nothing)
                        _text_t.VerJustify = _text.VerJustify  'the Transformby operation corrupts alignment, sets it to left/top
                        _text_t.HorJustify = _text.HorJustify
                        _text_t.Transformby(_t_v)
                        _text_t.visibility = vdFigure.VisibilityEnum.Visible
                        _block_labels.Add(_text_t)
                        _text.visibility = vdFigure.VisibilityEnum.Invisible
                    End If
                Next
            End If
        End Sub
        ''' <summary>
        ''' Changing the kind records undo, binds the new block, updates the figure and its labels,
        ''' and registers the name as a used custom symbol, in that order.
        ''' </summary>
        Public Overridable Sub SetKind(kind As String) Implements Primitives.CustomFigure.SetKind
            _check_undo()
            _kind = kind
            _graphic_custom_figure()
            _set_kind_post_op()
            _save_custom_figure_to_block_list(kind)
        End Sub
        Public Sub _save_custom_figure_to_block_list(kind As String)
            ' The root container is reached through an Object variable, so these member calls are
            ' resolved at run time. A name is added only if it is absent, so the list holds no
            ' duplicates.
            Dim _root_container_backing As Object = _ActiveMain._schematics_control._ptr_root
            If Not _root_container_backing._Custom_Symbols.Contains(kind) Then
                _root_container_backing._Custom_Symbols.Add(kind)
            End If
        End Sub
        Public Overrides Sub _label_insertion_points()
            ' Label positions are recomputed only when an insert exists and its box is not empty;
            ' otherwise there is nothing to place labels around.
            If _insert IsNot Nothing Then
                If Not _bounding_box.IsEmpty Then
                    _check_undo()
                    MyBase._label_insertion_points()
                End If
            End If
        End Sub
        ''' <summary>
        ''' Returns whatever point the delegate computes from the insert.
        ''' </summary>
        Protected Function _insertion_point() As gPoint
            Return _pinsertion_point(_insert)
        End Function
        ''' <summary>
        ''' Undo is recorded before the transform, and Update then refreshes the insert and the base
        ''' figure.
        ''' </summary>
        Public Sub _rotate(m As Matrix)
            _check_undo()
            Transformby(m)
            Update()
        End Sub
        Public Overridable Function _extent_q() As Double
            Return MyBase._extent
        End Function
        ''' <summary>
        ''' Routed through the overridable _extent_q, so subclasses can change the extent. The
        ''' default returns the base class value.
        ''' </summary>
        Public Overrides Function _extent() As Double
            Return _extent_q()
        End Function
        Protected Overrides Function _label_one_insertion_point() As gPoint
            Dim _my_box As Box = _bounding_box()
            Return _label_one_insertion_point_sanitized(_my_box)
        End Function

        Protected Overrides Function _label_two_insertion_point() As gPoint
            Return _plabel_two_insertion_point(_label_two.BoundingBox, _bounding_box, _label_offset, _label_adjust)
        End Function

        ''' <summary>
        ''' Places label one at the box's left edge plus the adjustment, offset beyond the box's
        ''' maximum y. For a box from (0,0) to (10,4), offset 2 and adjustment 1, the point is
        ''' (1,6). The label box argument is not used.
        ''' </summary>
        Protected Shared Function _label_one_insertion_point_cf_bottom(_label_box As Box, box As Box, _label_offset As Double, label_adjust As Double) As gPoint
            Return New gPoint(label_adjust + box.Min.x, box.Max.y + _label_offset, 0)
        End Function
        Protected Shared Function _label_one_insertion_point_cf_top(_label_box As Box, box As Box, _label_offset As Double, label_adjust As Double) As gPoint
            Return New gPoint(label_adjust + box.Min.x, box.Min.y - _label_offset, 0)
        End Function
        ''' <summary>
        ''' Places the label past the right edge (max x plus offset), with the adjustment measured
        ''' up from min y. The same box, offset and adjustment give (12,1).
        ''' </summary>
        Protected Shared Function _label_one_insertion_point_cf_left(_label_box As Box, box As Box, _label_offset As Double, label_adjust As Double) As gPoint
            Return New gPoint(box.Max.x + _label_offset, label_adjust + box.Min.y, 0)
        End Function
        ''' <summary>
        ''' Places the label before the left edge (min x minus offset), with the adjustment measured
        ''' down from max y. The same box, offset and adjustment give (-2,3).
        ''' </summary>
        Protected Shared Function _label_one_insertion_point_cf_right(_label_box As Box, box As Box, _label_offset As Double, label_adjust As Double) As gPoint
            Return New gPoint(box.Min.x - _label_offset, box.Max.y - label_adjust, 0)
        End Function

        Protected Shared Function _label_two_insertion_point_cf_top(_label_box As Box, box As Box, _label_offset As Double, label_adjust As Double) As gPoint
            Return New gPoint(label_adjust + box.Min.x, box.Min.y - _label_offset, 0)
        End Function
        ''' <summary>
        ''' Chooses the label one placement function by the exact type of the orientation. A
        ''' subclass of Bottom, Top, Left or Right matches no case and leaves the earlier function
        ''' in place. Label two always gets _no_op.
        ''' </summary>
        Public Overrides Sub _prepare_labels_for_orientation(_r As Layouts.Algo.Relative)
            _check_undo()
            _plabel_two_insertion_point = AddressOf _no_op
            Select Case _r.GetType
                Case GetType(Layouts.Algo.Bottom)
                    _plabel_one_insertion_point = AddressOf _label_one_insertion_point_cf_bottom
                Case GetType(Layouts.Algo.Top)
                    _plabel_one_insertion_point = AddressOf _label_one_insertion_point_cf_top
                Case GetType(Layouts.Algo.Left)
                    _plabel_one_insertion_point = AddressOf _label_one_insertion_point_cf_left
                Case GetType(Layouts.Algo.Right)
                    _plabel_one_insertion_point = AddressOf _label_one_insertion_point_cf_right
            End Select
        End Sub
        ''' <summary>
        ''' Uses the same mapping as _prepare_labels_for_orientation, so both entry points put the
        ''' labels in the same place for a given orientation.
        ''' </summary>
        Protected Overrides Sub _obtain_label_insertion_points_from_orientation(_r As Layouts.Algo.Relative)
            _check_undo()
            _plabel_two_insertion_point = AddressOf _no_op
            Select Case _r.GetType
                Case GetType(Layouts.Algo.Bottom)
                    _plabel_one_insertion_point = AddressOf _label_one_insertion_point_cf_bottom
                Case GetType(Layouts.Algo.Top)
                    _plabel_one_insertion_point = AddressOf _label_one_insertion_point_cf_top
                Case GetType(Layouts.Algo.Left)
                    _plabel_one_insertion_point = AddressOf _label_one_insertion_point_cf_left
                Case GetType(Layouts.Algo.Right)
                    _plabel_one_insertion_point = AddressOf _label_one_insertion_point_cf_right
            End Select
        End Sub
        ''' <summary>
        ''' Applies the inverse of the current ECS, so the figure returns to an identity orientation
        ''' before a new placement is applied.
        ''' </summary>
        Protected Sub _undo_ecs_from_figure()
            _check_undo()
            Dim _m As Object = ECSMatrix.Clone
            _m = _m.GetInvertion
            _rotate(_m)
        End Sub
        ''' <summary>
        ''' Resets the orientation, turns the figure over about the X axis by π for FeederSide.Two,
        ''' and then applies a clone of the layout matrix. The flip must come before the layout
        ''' matrix; in the other order the flip would act on the laid-out result.
        ''' </summary>
        Public Overridable Sub _layout_dependents_figure(_matrix As Matrix, Optional ByVal _side As FeederSide = FeederSide.One)
            _check_undo()
            _undo_ecs_from_figure()
            If _side = FeederSide.Two Then
                Dim _ident As New Matrix
                _ident.RotateXMatrix(Math.PI)
                _rotate(_ident)
            End If
            _rotate(_matrix.Clone)
        End Sub
        Public Overridable Sub _layout_dependents_figure(_r As Layouts.Algo.Relative)
            _check_undo()
            _undo_ecs_from_figure()
            _rotate(_obtain_rotation_matrix_from_orientation(_r))
        End Sub
        ''' <summary>
        ''' The board is the ECS of the group's internal figure when that figure exists and is not
        ''' this one. Otherwise, or if any step throws, the figure's own ECS is used.
        ''' </summary>
        Protected Overridable Function _user_figures_board() As Matrix
            Try
                If ref IsNot Nothing AndAlso ref.Group IsNot Nothing AndAlso (Not ref.Group.Internal Is Nothing) AndAlso Not ref.Group.Internal Is Me Then
                    Return DirectCast(ref.Group.Internal, vdFigure).ECSMatrix.Clone
                End If
            Catch
            End Try
            Return ECSMatrix.Clone
        End Function
        ''' <summary>
        ''' Sums up a board matrix as a reading direction. If the board's x axis stays mostly
        ''' horizontal the result is (1,0). Otherwise it is (0,1) for a mirrored board and (0,-1)
        ''' for any other, including a degenerate one. A 90° rotation maps x to (0,1) with positive
        ''' handedness, so it gives (0,-1).
        ''' </summary>
        Protected Shared Function _user_figures_reading(board As Matrix) As gPoint
            If board Is Nothing Then Return Nothing
            Dim _pt_origin As gPoint = board.Transform(New gPoint(0, 0, 0))
            Dim _dir_x As gPoint = board.Transform(New gPoint(1, 0, 0)) - _pt_origin
            If Math.Abs(_dir_x.x) >= Math.Abs(_dir_x.y) Then
                Return New gPoint(1, 0, 0)
            Else
                Return New gPoint(0, If(_handedness(board) < 0, 1, -1), 0)
            End If
        End Function

        Protected Overridable Function _user_figures_world() As Matrix
            ' world of the figure
            Return ECSMatrix.Clone
        End Function
        Protected Overridable Function _user_figures_frame() As Matrix
            Return ECSMatrix.Clone
        End Function
        ''' <summary>
        ''' Frame matrix and reading direction saved at the previous call to
        ''' _keep_user_figures_as_drawn, used to detect orientation changes.
        ''' </summary>
        Protected _user_figures_frame_before As Matrix
        Protected _user_figures_reading_before As gPoint
        ''' <summary>
        ''' Moves the user figures so that they follow changes to the symbol since the last call.
        ''' The state for the next call is saved first; the previous values are kept in _p, _fp and
        ''' _reading_before. Without earlier state, or with an empty group, nothing moves. Each
        ''' figure is then replaced by a clone that is moved in world space and mapped back into
        ''' local space.
        ''' </summary>
        Protected Sub _keep_user_figures_as_drawn()
            If _user_group IsNot Nothing AndAlso _insert IsNot Nothing Then
                Dim _w As Matrix = _user_figures_world()
                Dim _f As Matrix = _user_figures_frame()
                Dim _p As Matrix = _user_figures_drawn_with
                Dim _fp As Matrix = _user_figures_frame_before

                Dim _current_reading As gPoint = Nothing
                ' A failure while reading the board direction leaves the current reading as
                ' Nothing, so a change in reading is then not detected.
                Try
                    _current_reading = _user_figures_reading(_user_figures_board)
                Catch
                End Try
                Dim _reading_before As gPoint = _user_figures_reading_before
                _user_figures_drawn_with = _w.Clone
                _user_figures_frame_before = _f.Clone
                _user_figures_reading_before = _current_reading
                ' First call: turn over user texts that were drawn while the symbol was mirrored
                If _p Is Nothing AndAlso GlobalData.MaintenanceMode Then
                    _turn_over_mirrored_user_texts_when_first_drawn()
                End If
                ' The first call only records state, because the figures are taken to have been
                ' drawn with the current transform.
                If _p Is Nothing OrElse _fp Is Nothing OrElse _user_group.Count = 0 Then Return
                Dim _reading_changed As Boolean = _current_reading IsNot Nothing AndAlso _reading_before IsNot Nothing AndAlso
                    (Math.Abs(_current_reading.x - _reading_before.x) > 0.000001 OrElse
                     Math.Abs(_current_reading.y - _reading_before.y) > 0.000001)
                ' Matrices are compared as text rounded to two decimals, so a change that shows
                ' only beyond the second decimal does not count. A change in reading direction
                ' counts when either component moves by more than 1e-6.
                If _trace_matrix(_p) <> _trace_matrix(_w) OrElse _trace_matrix(_fp) <> _trace_matrix(_f) OrElse _reading_changed Then
                    ' Change of frame from the previous state to the current one, with translation
                    ' removed. Any translation is handled separately by the midpoint moves below.
                    Dim _dm As Matrix = _fp.GetInvertion * _f
                    _dm.Offset = New gPoint(0, 0, 0)
                    ' For a frame change that is not mirrored, _dir is the angle by which it turns
                    ' the x axis, e.g. π/2 for a quarter turn counterclockwise.
                    Dim _m_flag As Boolean = _handedness(_dm) < 0
                    Dim _dir As Double = 0
                    If Not _m_flag Then
                        Dim _pr As gPoint = _dm.Transform(New gPoint(1, 0, 0)) - _dm.Transform(New gPoint(0, 0, 0))
                        _dir = Math.Atan2(_pr.y, _pr.x)
                    End If
                    ' delta in board orientation: rotate user figures by the same amount as the container
                    ' (which is derived from _current_reading vs _reading_before)
                    Dim _delta_rotation = 0.0
                    If _current_reading IsNot Nothing AndAlso _reading_before IsNot Nothing Then
                        ' Counts the change in reading angle minus _dir in quarter turns, rounded
                        ' to the nearest whole one, folded into 0 to 3, and converted back to
                        ' radians. For a reading going from (1,0) to (0,-1) with _dir 0, the angle
                        ' is -π/2, giving -1, which folds to 3, so the turn is 3π/2.
                        _delta_rotation = ((CInt((Math.Atan2(_current_reading.y, _current_reading.x) - Math.Atan2(_reading_before.y, _reading_before.x) - _dir) / (Math.PI / 2)) Mod 4 + 4) Mod 4) * (Math.PI / 2)
                    End If
                    _insert.Update() ' ensure BoundingBox is valid before computing box midpoint
                    Dim _mid As gPoint = _insert.BoundingBox.MidPoint
                    ' The insert's midpoint in the previous world (_wmp) and in the current world
                    ' (_fmp). Each figure is moved about the first and placed at the second.
                    Dim _wmp As gPoint = _p.Transform(_mid)
                    Dim _fmp As gPoint = _w.Transform(_mid)

                    Dim _m As New Matrix
                    ' These matrices take the old midpoint to the origin, and the origin to the
                    ' new midpoint.
                    _m.TranslateMatrix(New gPoint(-_wmp.x, -_wmp.y, -_wmp.z))

                    Dim _tr As New Matrix
                    _tr.TranslateMatrix(_fmp)

                    Dim _inv As Matrix = _w.GetInvertion

                    Dim _l_cloned As New List(Of vdFigure)
                    Dim _l_erased As New List(Of vdFigure)
                    For Each _f_v As vdFigure In _user_group
                        If _f_v IsNot Nothing AndAlso Not _f_v.Deleted Then
                            ' Justification is copied to the clone, because cloning and
                            ' transforming text can change it.
                            Dim _f_v_cloned As vdFigure = _f_v.Clone(Document)
                            If TypeOf _f_v Is vdMText Then
                                DirectCast(_f_v_cloned, vdMText).HorJustify = DirectCast(_f_v, vdMText).HorJustify
                                DirectCast(_f_v_cloned, vdMText).VerJustify = DirectCast(_f_v, vdMText).VerJustify
                            End If
                            ' Order of steps: into the old world, shift by the old midpoint, apply
                            ' the frame change, undo mirroring or turn about the figure's own
                            ' centre, move to the new midpoint, then map back into the figure's
                            ' local space through the inverse of the current world.
                            _f_v_cloned.Transformby(_p)
                            _f_v_cloned.Transformby(_m)
                            _f_v_cloned.Transformby(_dm)
                            If _m_flag Then
                                _mirror_back(_f_v_cloned, _dm, _delta_rotation)
                            ElseIf _delta_rotation <> 0 Then
                                _mirror_back(_f_v_cloned, Nothing, _delta_rotation)
                            End If
                            _f_v_cloned.Transformby(_tr)
                            _f_v_cloned.Transformby(_inv)
                            _f_v_cloned.Update()
                            _l_cloned.Add(_f_v_cloned)
                            _l_erased.Add(_f_v)
                        End If
                    Next

                    ' The figures being replaced are collected in lists and swapped after the
                    ' loop, so the group is not changed while it is being enumerated.
                    For Each _f_v As vdFigure In _l_erased
                        _user_group.RemoveItem(_f_v)
                    Next
                    For Each _f_v As vdFigure In _l_cloned
                        _user_group.AddItem(_f_v)
                    Next

                End If
            End If
        End Sub
        ''' <summary>
        ''' Applies an optional mirror matrix and a Z rotation about the figure's own bounding-box
        ''' centre, so the figure stays where it is on screen. A turn of 1e-6 radians or less is
        ''' skipped.
        ''' </summary>
        Private Shared Sub _mirror_back(f As vdFigure, mirror As Matrix, turn As Double)
            f.Update()
            Dim _mid As gPoint = f.BoundingBox.MidPoint
            Dim _m As New Matrix
            _m.TranslateMatrix(New gPoint(-_mid.x, -_mid.y, -_mid.z))
            Dim _tr As New Matrix
            _tr.TranslateMatrix(_mid)

            f.Transformby(_m)
            If mirror IsNot Nothing Then f.Transformby(mirror)
            If Math.Abs(turn) > 0.000001 Then
                Dim _r As New Matrix
                _r.RotateZMatrix(turn)
                f.Transformby(_r)
            End If
            f.Transformby(_tr)
        End Sub
        Public Overrides Sub _add_user_figure_holders(_holders As HashSet(Of CustomFigure))
            ' This figure registers itself before the base class adds any other holders.
            _holders.Add(Me)
            MyBase._add_user_figure_holders(_holders)
        End Sub
        ''' <summary>
        ''' When the symbol is turned over (handedness flips), any user-drawn text that reads
        ''' mirrored is flipped back so it always reads correctly.
        ''' This applies both to <see cref="vdMText"/> and <see cref="vdText"/>.
        ''' </summary>
        ''' <returns>The number of texts that were turned over.</returns>
        Public Function _turn_over_mirrored_user_texts() As Integer
            ' Any change is recorded for undo, and the figure is updated only when at least one
            ' text was turned over.
            Dim _count As Integer = _turn_over_mirrored_user_texts_internal(_record_undo:=True)
            If _count > 0 Then Update()
            Return _count
        End Function
        ''' <summary>
        ''' Used when first drawing user figures with a symbol that is already in a mirrored
        ''' state: marks the document as changed so the corrected state is persisted on save.
        ''' </summary>
        Private Sub _turn_over_mirrored_user_texts_when_first_drawn()
            ' A nonzero count converts to True. Any failure to reach the main window is ignored,
            ' so only the save marker is skipped.
            If _turn_over_mirrored_user_texts_internal(_record_undo:=False) Then
                Try
                    _ActiveMain._schematics_control._main.isSave = "*"
                Catch
                End Try
            End If
        End Sub
        ''' <summary>
        ''' Shared implementation: scans user texts and remirrors the ones that read mirrored
        ''' in the current symbol state.
        ''' </summary>
        ''' <param name="_record_undo">When <c>True</c> the undo state is recorded before modifying
        ''' figures.  Pass <c>False</c> only from the first call (initial draw), where the
        ''' original state is implicit rather than produced by a user action.</param>
        Private Function _turn_over_mirrored_user_texts_internal(ByVal _record_undo As Boolean) As Integer
            ' Finds the user texts that read mirrored in world space and replaces each one with a
            ' clone flipped about its own centre. Undo is recorded only when at least one text
            ' changes, and only if requested. Returns the number of texts replaced.
            If _user_group Is Nothing OrElse _user_group.Count = 0 Then Return 0
            Dim _w As Matrix = _user_figures_world()
            Dim _inv As Matrix = _w.GetInvertion
            Dim _cloned As New List(Of vdFigure)
            Dim _originals As New List(Of vdFigure)
            For Each _f As vdFigure In _user_group
                If _f Is Nothing OrElse _f.Deleted Then Continue For
                If Not (TypeOf _f Is vdMText OrElse TypeOf _f Is vdText) Then Continue For
                ' The text's full transform is its own ECS followed by the figure's world matrix.
                ' Texts with positive or degenerate handedness are left as they are.
                Dim _f_t As Matrix = _f.ECSMatrix * _w
                ' remirror condition: the present handedness must indicate a mirrored state
                If _handedness(_f_t) >= 0 Then Continue For
                ' local-x direction of the text
                Dim _dir As gPoint = _f_t.Transform(New gPoint(1, 0, 0)) - _f_t.Transform(New gPoint(0, 0, 0))
                Dim _rot2 As New Matrix
                ' A text whose x axis points mostly right is flipped about the X axis, which keeps
                ' its reading direction. Any other text is flipped about the Y axis.
                If Math.Abs(_dir.x) >= Math.Abs(_dir.y) AndAlso _dir.x > 0 Then
                    _rot2.RotateXMatrix(Math.PI)
                Else
                    _rot2.RotateYMatrix(Math.PI)
                End If
                Dim _f_cloned As vdFigure = _f.Clone(Document)
                If TypeOf _f Is vdMText Then
                    DirectCast(_f_cloned, vdMText).HorJustify = DirectCast(_f, vdMText).HorJustify
                    DirectCast(_f_cloned, vdMText).VerJustify = DirectCast(_f, vdMText).VerJustify
                End If
                ' transform to world coordinates (absorbing current board orientation)
                _f_cloned.Transformby(_w)
                _mirror_back(_f_cloned, _rot2, 0.0)
                ' back to the board canonical ECS
                _f_cloned.Transformby(_inv)
                _f_cloned.Update()
                _cloned.Add(_f_cloned)
                _originals.Add(_f)
            Next
            If _cloned.Count = 0 Then Return 0
            ' Undo is recorded only at this point, after it is known that at least one text will
            ' change.
            If _record_undo Then _check_undo()
            For Each _f As vdFigure In _originals
                _user_group.RemoveItem(_f)
            Next
            For Each _f As vdFigure In _cloned
                _user_group.AddItem(_f)
            Next
            Return _cloned.Count
        End Function
        <Conditional("DEBUG")>
        Private Sub _trace_user_figures_check(_before As Matrix, _world As Matrix)
            Try
                If _trace_matrix(_before) = _trace_matrix(_world) Then Return
                Dim _desc As String
                If TypeOf Me Is Device Then _desc = ", holder " & _trace_matrix(_outer_ecs)
            Catch
            End Try
        End Sub
        ''' <summary>
        ''' Formats a direction with at most two decimals, or "none" for Nothing, e.g. "(1,0)".
        ''' </summary>
        Private Shared Function _trace_direction(d As gPoint) As String
            If d Is Nothing Then Return "none"
            Return "(" & d.x.ToString("0.##") & "," & d.y.ToString("0.##") & ")"
        End Function

        ''' <summary>
        ''' Describes the board matrix; an exception gives its message instead of being thrown.
        ''' </summary>
        Private Function _trace_description_parts() As String
            Try
                Return "; board " & _trace_matrix(_user_figures_board())
            Catch ex As Exception
                Return "; " & ex.Message
            End Try
        End Function

        ''' <summary>
        ''' Type name, plus the tree node text of the owner when it can be read. Any failure while
        ''' reading that text keeps the type name alone.
        ''' </summary>
        Private Function _trace_figure_name() As String
            Dim _r As String = Me.GetType.Name
            Try
                If ref IsNot Nothing AndAlso ref.TreeNode IsNot Nothing Then _r &= " of " & ref.TreeNode.Text
            Catch
            End Try
            Return _r
        End Function

        ''' <summary>
        ''' Describes a matrix by the images of its unit axes, rounded to two decimals, with "
        ''' mirrors" added for negative handedness. _keep_user_figures_as_drawn compares these
        ''' strings to detect orientation changes.
        ''' </summary>
        Private Shared Function _trace_matrix(m As Matrix) As String
            If m Is Nothing Then Return "none"
            Dim _o As gPoint = m.Transform(New gPoint(0, 0, 0))
            Dim _dx As gPoint = m.Transform(New gPoint(1, 0, 0)) - _o
            Dim _dy As gPoint = m.Transform(New gPoint(0, 1, 0)) - _o
            Return "[x→(" & _dx.x.ToString("0.##") & "," & _dx.y.ToString("0.##") & ") y→(" & _dy.x.ToString("0.##") & "," & _dy.y.ToString("0.##") & ")" & If(_handedness(m) < 0, " mirrors", "") & "]"
        End Function
        ''' <summary>
        ''' The sign of the cross product of the images of the x and y axes. A mirror in x, with x
        ''' to (-1,0) and y to (0,1), gives -1*1 - 0*0 = -1. Values below 1e-10 in size count as
        ''' degenerate and return 0.
        ''' </summary>
        Private Shared Function _handedness(m As Matrix) As Integer
            ' Compute the z-component of the x × y cross-product — the effective handedness of
            ' the matrix after stripping any translation.
            Dim _o  As gPoint = m.Transform(New gPoint(0, 0, 0))
            Dim _dx As gPoint = m.Transform(New gPoint(1, 0, 0)) - _o
            Dim _dy As gPoint = m.Transform(New gPoint(0, 1, 0)) - _o
            Dim _h  As Double = _dx.x * _dy.y - _dx.y * _dy.x
            If Math.Abs(_h) < 0.0000000001 Then Return 0 ' degenerate
            Return If(_h > 0, 1, -1)
        End Function
        Public Overrides Function _bounding_box() As MiviTro.Geometry.Box
            ' Gives an empty box when there is no insert, or when reading its box throws, so
            ' callers can test IsEmpty instead of handling exceptions.
            If _insert Is Nothing Then Return New Box() Else Try : Return _insert.BoundingBox : Catch : Return New Box() : End Try
        End Function
        Protected Overrides Sub _default_connection()
            _check_undo()
            ' The insert is updated first, so the default connection is computed from a current
            ' box.
            If _insert IsNot Nothing Then _insert.Update()
            _contact._connections(0) = _default_connection(_bounding_box)
        End Sub
        Public Sub _reset_terminal()
            _default_connection()
        End Sub
        ''' <summary>
        ''' The insert is updated before the base update, so anything the base class computes from
        ''' the box sees the new geometry.
        ''' </summary>
        Public Overrides Sub Update()
            If _insert IsNot Nothing Then _insert.Update()
            MyBase.Update()
        End Sub
        Public Overrides Sub RaiseClicked(gp As gPoint, _click As PelmeRa.Primitives.Click)
            DrawGrips()
            ' A left click on a figure owned by a CircuitOM goes to the root container's circuit
            ' handler. Any other click is reported as an element grip selection.
            If _click = Click.Left AndAlso TypeOf ref Is CircuitOM Then
                ref._obtain_root_container.Left_Click_Hndler_From_Circuit(ref)
            Else
                _RaiseClicked(_click, New Object() {GripSelection.Element}, Nothing)
            End If
        End Sub
        Public Overrides Sub RaiseHovered(gp As gPoint)
            DrawGrips()
            _RaiseHovered(New Object() {GripSelection.Element})
        End Sub
        Public _scale_f As Double = 1
        ''' <summary>
        ''' Binds the block named _kind, falling back to "General", and rebuilds the labels. With
        ''' scale_preserve, the insert is scaled so that its height (or width, with scale_width)
        ''' stays the same, or matches min_width_height when that is positive. For example, a
        ''' current height of 20 and a block height of 10 give a scale of 2. Any exception shows
        ''' "Figure not found."
        ''' </summary>
        Protected Overridable Sub _graphic_custom_figure(Optional ByVal scale_preserve As Boolean = False, Optional ByVal scale_width As Boolean = False, Optional ByVal min_width_height As Double = 0)
            Try
                Dim _scale_size_flag As Boolean = False
                Dim _scale_size As Double = 1
                If scale_preserve AndAlso _insert IsNot Nothing AndAlso Not _insert.BoundingBox.IsEmpty Then
                    _scale_size_flag = True
                    If scale_width Then
                        _scale_size = _insert.BoundingBox.Width
                    Else
                        _scale_size = _insert.BoundingBox.Height
                    End If
                End If
                If scale_preserve AndAlso min_width_height > 0 Then
                    _scale_size = min_width_height
                    _scale_size_flag = True
                End If
                Dim _doc As vdDocument = _ActiveDoc
                _block = _doc.Blocks.FindName(_kind)
                If _block Is Nothing Then
                    _block = _doc.Blocks.FindName("General")
                End If
                _insert.Block = _block
                If _scale_size_flag AndAlso _scale_size > 0 Then
                    Dim _height As Double
                    If scale_width Then
                        _height = _block.BoundingBox.Width
                    Else
                        _height = _block.BoundingBox.Height
                    End If
                    ' A block with zero height or width leaves the scale unchanged, because the
                    ' ratio would divide by zero.
                    If _height > 0 Then
                        Dim _ratio As Double = _scale_size / _height
                        _insert.Xscale = _ratio
                        _insert.Yscale = _ratio
                    End If
                End If
                _insert.Update()
                _get_block_labels()
            Catch ex As Exception
                MsgBox("Figure not found.")
            End Try
        End Sub
        ''' <summary>
        ''' Adds user figures only outside presentation mode, when the figure has a document and is
        ''' not in drawing mode. They are first realigned by _keep_user_figures_as_drawn. Figures
        ''' that are deleted or have a NaN box are skipped, and the rest are moved onto this
        ''' figure's layer. The block labels are added before the insert.
        ''' </summary>
        Public Overrides Sub FillShapeEntities(ByRef entities As vdEntities)
            MyBase.FillShapeEntities(entities)
            If Not Presentation_mode_GLOBAL AndAlso User_Figures IsNot Nothing AndAlso Not Drawing_mode Then
                _keep_user_figures_as_drawn()
                Dim _l As New List(Of vdFigure)
                For Each _f As vdFigure In User_Figures
                    If _f IsNot Nothing AndAlso Not _f.Deleted AndAlso Not _f.BoundingBox.IsNaN Then
                        _f.SetUnRegisterDocument(Document)
                        If _f.Layer IsNot Layer Then _f.Layer = Layer
                        entities.Add(_f)
                        If TypeOf _f Is vdInsert Then
                            ' Text inside a user-drawn block is added as separate visible copies,
                            ' so it appears centred where the block would place it.
                            _FixUserBlockText(_f, entities, False)
                        End If
                    End If
                Next
            End If
            ' The insert gets the figure's document, defaults and pen color on every fill, so it
            ' is drawn like the figure even after serialization or copying.
            _insert.SetUnRegisterDocument(Document)
            _insert.setDocumentDefaults()
            _insert.PenColor = Me._pen_vdcolor
            For Each _label As vdMText In _block_labels
                _add_text_to_entities_internal(_label, entities)
            Next
            entities.Add(_insert)
        End Sub
        ''' <summary>
        ''' Adds copies of the block's non-text entities, mapped first by the insert ECS and then by
        ''' the figure ECS. Entities labelled "_fill_" are skipped. The labels are already in insert
        ''' space, so only the figure ECS is applied to them.
        ''' </summary>
        Protected Sub _add_insert_entities(e As vdEntities)
            Dim _t_v = _insert.ECSMatrix.Clone
            For Each _f As vdFigure In _insert.Block.Entities
                If Not (TypeOf _f Is vdMText) Then
                    If _f.Label = "_fill_" Then
                        Continue For
                    End If
                    Dim _f_t As vdFigure = _f.Clone(Nothing)
                    _f_t.Transformby(_t_v)
                    _f_t.Transformby(ECSMatrix)
                    _f_t.PenColor = _pen_vdcolor.Clone
                    e.Add(_f_t)
                End If
            Next
            For Each _label As vdMText In _block_labels
                Dim _label_t As vdMText = _label.Clone(Nothing)
                _label_t.Transformby(ECSMatrix)
                _label_t.PenColor = _pen_vdcolor.Clone
                e.Add(_label_t)
            Next
        End Sub
        ''' <summary>
        ''' Applies only to blocks with a "Texts" extended property. Each text is hidden in the
        ''' block and replaced by a visible clone whose box midpoint is moved to the insert-mapped
        ''' midpoint of the original. For example, a clone midpoint of (5,5) and a target of (6,4)
        ''' shift the clone by (1,-1).
        ''' </summary>
        Private Sub _FixUserBlockText(insert As MiviTro.Professional.vdFigures.vdInsert, ByRef entities As vdEntities, ByVal useOuter As Boolean)
            If insert.Block IsNot Nothing AndAlso insert.Block.XProperties.Item("Texts") IsNot Nothing Then
                For Each _f As vdFigure In insert.Block.Entities
                    If TypeOf _f Is MiviTro.Professional.vdFigures.vdMText Then
                        _f.visibility = MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.Invisible
                        Dim _f_t As vdMText = _f.Clone(Nothing)
                        _f_t.HorJustify = DirectCast(_f, vdMText).HorJustify
                        _f_t.VerJustify = DirectCast(_f, vdMText).VerJustify
                        _f_t.PenColor = _f.PenColor.Clone
                        _f_t.visibility = MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.Visible
                        Dim _matrix As Matrix = insert.ECSMatrix
                        ' With useOuter, the outer ECS is multiplied onto the insert matrix. The
                        ' recentring target below still uses the insert matrix alone.
                        If useOuter Then _matrix *= _outer_ecs ' outer ecs_matrix
                        _f_t.Transformby(_matrix)
                        Dim _oldbox As gPoint = _f_t.BoundingBox.MidPoint
                        Dim _newbox As gPoint = insert.ECSMatrix.Transform(_f.BoundingBox.MidPoint)
                        _f_t.InsertionPoint += _newbox - _oldbox
                        _f_t.Update()
                        entities.Add(_f_t)
                    End If
                Next
            End If
        End Sub
        ''' <summary>
        ''' Hides each block text and adds a visible clone. The clone's own orientation is cancelled
        ''' by the inverse of the outer ECS (of ECS times outer for a FinalCircuit), its height is
        ''' scaled by the size of Yscale, and its rotation is reversed. It is then recentred on the
        ''' insert-mapped midpoint, and the figure ECS is applied only when apply_ecs is True.
        ''' </summary>
        Private Sub _fix_mirrored_text(ByRef entities As vdEntities, Optional apply_ecs As Boolean = False)
            For Each _f As vdFigure In _insert.Block.Entities
                If TypeOf _f Is MiviTro.Professional.vdFigures.vdMText Then
                    _f.visibility = MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.Invisible
                    Dim _f_t As vdMText = _f.Clone(Document)
                    _f_t.visibility = MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.Visible
                    Dim _inv As Matrix
                    If TypeOf Me Is FinalCircuit Then
                        _inv = (ECSMatrix * _outer_ecs).GetInvertion
                    Else
                        _inv = _outer_ecs.GetInvertion
                    End If
                    _f_t.Transformby(_inv)
                    _f_t.InsertionPoint = _insert.ECSMatrix.Transform(DirectCast(_f, vdMText).InsertionPoint)
                    _f_t.Height *= Math.Abs(_insert.Yscale)
                    If DirectCast(_f, vdMText).Rotation <> 0 Then
                        _f_t.Rotation = -1 * DirectCast(_f, vdMText).Rotation
                    End If
                    Dim _oldbox = _f_t.BoundingBox.MidPoint
                    Dim _newbox = _insert.ECSMatrix.Transform(_f.BoundingBox.MidPoint)
                    _f_t.InsertionPoint += _newbox - _oldbox
                    If apply_ecs Then
                        _f_t.Transformby(ECSMatrix)
                    End If
                    entities.Add(_f_t)
                End If
            Next
        End Sub
        ''' <summary>
        ''' Returns copies of everything the figure draws, in outer space: the insert's entities,
        ''' both labels, the user figures and finally the base class entities. The user figures are
        ''' realigned first outside presentation mode. Content figures are exploded instead of
        ''' copied, and deleted figures are skipped.
        ''' </summary>
        Public Overrides Function Explode() As vdEntities
            Dim _r As New vdEntities
            _r.SetUnRegisterDocument(Document)
            _add_insert_entities(_r)
            If _label_one IsNot Nothing Then
                Dim _label_one_clone As vdMText = _label_one.Clone(Document)
                _label_one_clone.Transformby(ECSMatrix)
                _r.Add(_label_one_clone)
            End If
            If _label_two IsNot Nothing Then
                Dim _label_two_clone As vdMText = _label_two.Clone(Document)
                _label_two_clone.Transformby(ECSMatrix)
                _r.Add(_label_two_clone)
            End If
            If User_Figures IsNot Nothing Then
                If Not Presentation_mode_GLOBAL Then
                    _keep_user_figures_as_drawn()
                End If
                For Each _f As vdFigure In User_Figures
                    Dim _f_in_content As SchematicContentFigure = TryCast(_f, SchematicContentFigure)
                    If _f_in_content IsNot Nothing AndAlso Not _f_in_content.Deleted Then
                        ' A content figure without a document is attached to this one before
                        ' exploding, since exploding it needs a document.
                        If _f_in_content.Document Is Nothing Then
                            _f_in_content.SetUnRegisterDocument(Document)
                        End If
                        For Each _f_c_r As vdFigure In _f_in_content.Explode
                            _f_c_r.Transformby(ECSMatrix)
                            _r.Add(_f_c_r)
                        Next
                    Else
                        If Not _f.Deleted Then
                            Dim _f_t As vdFigure = _f.Clone(Document)
                            _f_t.Transformby(ECSMatrix)
                            _r.Add(_f_t)
                            If TypeOf _f Is vdInsert Then
                                _FixUserBlockText(_f_t, _r, False)
                            End If
                        End If
                    End If
                Next
            End If
            Dim _rf As vdEntities = MyBase.Explode()
            For Each _f As vdFigure In _rf
                _r.Add(_f)
            Next
            Return _r
        End Function
        Protected Overrides Sub _deleted_internal(_deleted As Boolean)
            MyBase._deleted_internal(_deleted)
        End Sub
    End Class
End Namespace
