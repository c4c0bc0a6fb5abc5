' Byte values are written by the binary formatter when the object's runtime type is marked
' serializable, and by the document activator's export otherwise. On reading, the first two bytes
' decide which reader is used. The document is the object's own when it is a vdPrimary that has
' one, and the active document otherwise, so reading always goes through the active document. The
' text forms nest: a box is two comma-joined points separated by a pipe. Format "R" lets each
' double parse back to the same value.
Imports System.Globalization
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdObjects

Namespace VDFTypes
    ''' <summary>
    ''' Turns the engine's objects into the bytes and strings that the shapes keep in their
    ''' SerializationInfo. Engine objects go through the document's own object export; other
    ''' serializable values through the BinaryFormatter. Points, matrices and boxes are kept as
    ''' invariant-culture text.
    ''' </summary>
    Public Module Serialization

        Private Function _document_for(obj As Object) As vdDocument
            Dim p As vdPrimary = TryCast(obj, vdPrimary)
            If p IsNot Nothing AndAlso p.Document IsNot Nothing Then Return p.Document
            Return ElectricalOMCommon.Functions._ActiveDoc()
        End Function

        Public Function _serialize(Of T)(obj As T) As Byte()
            If obj Is Nothing Then Return Nothing
            ' IsSerializable is tested on the runtime type, so a serializable object takes this
            ' path even when T is Object or an interface.
            If obj.GetType().IsSerializable Then
                Using ms As New MemoryStream()
                    Dim bf As New BinaryFormatter()
                    bf.Serialize(ms, obj)
                    Return ms.ToArray()
                End Using
            End If
            ' The document's activator is expected to implement IObjectsSerialization. An export
            ' that returns Nothing gives Nothing bytes.
            Dim io As IObjectsSerialization = TryCast(_document_for(obj).Activator, IObjectsSerialization)
            Dim strm As MemoryStream = io.ExportObject(obj)
            If strm Is Nothing Then Return Nothing
            Return strm.ToArray()
        End Function

        Public Function _deserialize(Of T)(bytes As Byte()) As T
            ' Nothing or empty input returns Nothing, which becomes the default value when T is a
            ' value type.
            If bytes Is Nothing OrElse bytes.Length = 0 Then Return Nothing
            ' BinaryFormatter data starts with the record type 0 followed by the root id 1.
            If bytes.Length > 1 AndAlso bytes(0) = 0 AndAlso bytes(1) = 1 Then
                Using ms As New MemoryStream(bytes)
                    Return CType(New BinaryFormatter().Deserialize(ms), T)
                End Using
            End If
            ' Bytes without the formatter header are read by the active document, because there is
            ' no object here to supply a document.
            Dim io As IObjectsSerialization = TryCast(_document_for(Nothing).Activator, IObjectsSerialization)
            Return CType(io.ReadObject(New MemoryStream(bytes)), T)
        End Function

        Public Function _serialize_gpoint(p As gPoint) As String
            If p Is Nothing Then Return ""
            ' For example, the point (1, 2.5, 0) becomes "1,2.5,0".
            Return String.Join(",", {p.x, p.y, p.z}.Select(Function(v) v.ToString("R", CultureInfo.InvariantCulture)))
        End Function

        Public Function _deserialize_gpoint(s As String) As gPoint
            ' An empty string gives a default point, so a Nothing point written as "" is read back
            ' as a new point, not as Nothing.
            If String.IsNullOrEmpty(s) Then Return New gPoint()
            ' At least three values are needed. Values after the third are ignored.
            Dim v = s.Split(","c).Select(Function(x) Double.Parse(x, CultureInfo.InvariantCulture)).ToArray()
            Return New gPoint(v(0), v(1), v(2))
        End Function

        Public Function _serialize_matrix(m As Matrix) As String
            If m Is Nothing Then Return ""
            ' Values are written row by row, A00 to A03 and then A10 onwards. _deserialize_matrix
            ' assigns them back in the same order.
            Dim v() As Double = {m.A00, m.A01, m.A02, m.A03, m.A10, m.A11, m.A12, m.A13, m.A20, m.A21, m.A22, m.A23, m.A30, m.A31, m.A32, m.A33}
            Return String.Join(";", v.Select(Function(x) x.ToString("R", CultureInfo.InvariantCulture)))
        End Function

        Public Function _deserialize_matrix(s As String) As Matrix
            Dim m As New Matrix()
            If String.IsNullOrEmpty(s) Then Return m
            Dim v = s.Split(";"c).Select(Function(x) Double.Parse(x, CultureInfo.InvariantCulture)).ToArray()
            m.A00 = v(0) : m.A01 = v(1) : m.A02 = v(2) : m.A03 = v(3)
            m.A10 = v(4) : m.A11 = v(5) : m.A12 = v(6) : m.A13 = v(7)
            m.A20 = v(8) : m.A21 = v(9) : m.A22 = v(10) : m.A23 = v(11)
            m.A30 = v(12) : m.A31 = v(13) : m.A32 = v(14) : m.A33 = v(15)
            Return m
        End Function

        Public Function _vdbox_to_stringbuilder(b As Box) As Text.StringBuilder
            Dim sb As New Text.StringBuilder()
            ' A Nothing or empty box writes an empty string, which _deserialize_box reads back as
            ' a new Box().
            If b Is Nothing OrElse b.IsEmpty Then Return sb
            ' For example, min (0,0,0) and max (1,2,3) give "0,0,0|1,2,3".
            sb.Append(_serialize_gpoint(b.Min)).Append("|").Append(_serialize_gpoint(b.Max))
            Return sb
        End Function

        ''' <summary>Appends the box, written as _vdbox_to_stringbuilder(b) writes it, to sb.</summary>
        Public Sub _vdbox_to_stringbuilder(sb As Text.StringBuilder, b As Box)
            sb.Append(_vdbox_to_stringbuilder(b))
        End Sub

        Public Function _serialize_box(b As Box) As String
            Return _vdbox_to_stringbuilder(b).ToString()
        End Function

        Public Function _deserialize_box(s As String) As Box
            If String.IsNullOrEmpty(s) Then Return New Box()
            ' The first part is the min point and the second is the max point. Each part is parsed
            ' by _deserialize_gpoint.
            Dim parts = s.Split("|"c)
            Return New Box(_deserialize_gpoint(parts(0)), _deserialize_gpoint(parts(1)))
        End Function

    End Module
End Namespace
