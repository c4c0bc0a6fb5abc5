' Groups child shapes into one composite shape that stores them in an ExtendedList and passes
' drawing, exploding and deletion down to each child. Copies clone every child, so the copy and
' the original never share child shapes. On serialization only the list is written under "shapes".
' On load the constructor rebuilds the list and subscribes to its Deserialized event, which marks
' the collection prepared and re-raises the event to its own listeners.
Imports PelmeRa.Groups
Imports System.Runtime.Serialization
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdPrimaries
Imports PelmeRa.BaseShapes

Namespace VDFTypes
    <Serializable> Public Class Collection
        Inherits BaseShape
        Implements ISerializable

        Public shapes As ExtendedList
        ''' <summary>
        ''' False from the start of deserialization until the child list reports it has finished,
        ''' and True for collections built by the constructors.
        ''' </summary>
        Public _prepared As Boolean

        <NonSerialized> Public Event Deserialized()

        ''' <summary>
        ''' Shared by both non-serializing constructors. The serialization constructor skips it, so
        ''' there _prepared stays False until the list's Deserialized event fires.
        ''' </summary>
        Public Sub _Defaults()
            _check_undo()
            shapes = New ExtendedList()
            _prepared = True
        End Sub
        <OnDeserializing> Public Sub _on_deserializing(context As StreamingContext)
            _prepared = False
        End Sub
        Public Sub _deserialized_handler()
            _prepared = True
            RaiseEvent Deserialized()
        End Sub
        Public Sub New(info As SerializationInfo, context As StreamingContext)
            MyBase.New(info, context)
            shapes = CType(info.GetValue("shapes", GetType(ExtendedList)), ExtendedList)
            ' The list signals when its own contents are restored, and only then is this
            ' collection marked prepared and its Deserialized event raised.
            AddHandler shapes.Deserialized, AddressOf _deserialized_handler
        End Sub
        Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
            MyBase.GetObjectData(info, context)
            info.AddValue("shapes", shapes)
        End Sub

        Public ReadOnly Property Size As Integer
            Get
                Return shapes.Count
            End Get
        End Property

        Public Sub New()
            _Defaults()
        End Sub
        Public Sub New(cp As Collection)
            MyBase.New(cp)
            _Defaults()
            Dim shape As BaseShape
            For Each shape In cp.shapes
                ' Each child is cloned, so editing the copy's children leaves the source
                ' collection's children untouched.
                shapes.Add(shape.Clone())
            Next
        End Sub
        Public Overrides Function Clone() As BaseShape
            Return New Collection(Me)
        End Function
        Public Overrides Sub FillShapeEntities(ByRef entities As vdEntities)
            MyBase.FillShapeEntities(entities)
            Dim shape As BaseShape
            For Each shape In shapes
                shape.SetUnRegisterDocument(Document)
                shape.setDocumentDefaults()
                ' Each child is cast to vdFigure here, so every child must also be a vdFigure or
                ' this cast throws.
                DirectCast(shape, vdFigure).PenColor = shape._pen_vdcolor
                entities.Add(shape)
            Next
        End Sub
        Public Overrides Function Explode() As MiviTro.Professional.vdCollections.vdEntities
            Dim res = New vdEntities()
            res.SetUnRegisterDocument(Document)
            For Each shape In shapes
                For Each f As vdFigure In shape.Explode()
                    ' The colour is cloned once per exploded figure, so the resulting figures do
                    ' not share one colour object with the child or with each other.
                    f.PenColor = shape._pen_vdcolor.Clone()
                    ' Child geometry is mapped through this collection's ECSMatrix, so the
                    ' exploded figures land where the collection is placed on the drawing.
                    f.Transformby(ECSMatrix)
                    res.Add(f)
                Next
            Next
            Return res
        End Function
        Public Overrides Sub DrawGrips()
            ' Registers the whole collection as the figure under the mouse instead of drawing
            ' grips for its children.
            RootContainer._MouseOverFigure = Me
        End Sub
        Protected Overrides Sub _deleted_internal(_deleted As Boolean)
            MyBase._deleted_internal(_deleted)
            For Each shape In shapes
                ' Deleting or restoring the collection applies the same flag to every child.
                shape.Deleted = _deleted
            Next
        End Sub

    End Class
End Namespace
