' Shows a saved, flattened copy of schematic figures as one shape and lets the user retype or
' reformat its texts. The figures live in mContent and are handed to the renderer as they are by
' FillShapeEntities; Explode hands out world-space copies instead. User edits are kept in one
' delimited string, mTexts, keyed by stable text keys from _text_keys. Whenever a new content
' collection is assigned, _apply_texts writes those edits onto it and _make_room widens table
' cells to fit. Deserialized figures wait in mRead, and each member that reads mContent first
' calls _take_read_figures to move them in.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Globalization
Imports System.Runtime.CompilerServices
Imports MiviTro.Geometry
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Serialize

Namespace Schematic

    ''' <summary>
    ''' A snapshot figure that holds a flattened copy of one part of a
    ''' sub-schematic (symbols, schedule, legends, revisions) and the user's
    ''' translations and format changes of its texts.
    ''' </summary>
    Public Class SchematicContentFigure
        Inherits vdShape
        Implements IvdProxyFigure

        ''' <summary>
        ''' Values for Kind. The class never branches on them; it only stores, serializes, copies
        ''' and returns Kind from ToString.
        ''' </summary>
        Public Const KindSymbolsPage As String = "SymbolsPage"
        Public Const KindSymbolsAll As String = "SymbolsAll"
        Public Const KindSchedule As String = "Schedule"
        Public Const KindColours As String = "Colours"
        Public Const KindStatus As String = "Status"
        Public Const KindRevisions As String = "Revisions"
        Public Const KindPlanLegend As String = "PlanLegend"
        Public Const KindPlanSpaces As String = "PlanSpaces"
        Public Const KindPlanSchedule As String = "PlanSchedule"
        Public Const KindPlanRevisions As String = "PlanRevisions"

        ''' <summary>
        ''' XProperty that holds a text figure's key. _text_keys reads it, _apply_texts and
        ''' SetContentText write it, and Explode strips it together with ProxyTag and the other
        ''' program properties.
        ''' </summary>
        Public Const TextKeyTag As String = "_content_text_key_"
        Public Const ProxyTag As String = "_content_proxy_of_"

        Private mKind As String = ""
        Private mSource As String = ""        ' key of the source sheet
        Private mId As String = ""            ' stable id of the snapshot
        Private mContent As vdEntities        ' the copied sub-schematic figures
        ''' <summary>
        ''' Filled by DeSerialize. While it is not Nothing, mContent is stale until
        ''' _take_read_figures replaces it.
        ''' </summary>
        Private mRead As List(Of vdFigure)    ' figures being deserialized

        ' save/reload: the snapshot's figures and their count
        Private Const FigureField As String = "Cf"
        ''' <summary>
        ''' Figures are saved as "Cf0", "Cf1", … and their count as "CfN". "CfN" itself begins with
        ''' "Cf", which decides the test order in DeSerialize.
        ''' </summary>
        Private Const FigureCountField As String = "CfN"

        ' User-set text per text key, serialized as one field. Entries are
        ' text key -> text, and format key (FormatKeyPrefix + text key) ->
        ' "height;rotation;justify" of the text box.
        Private mTexts As String = ""
        ''' <summary>
        ''' The ASCII record and unit separator characters. A map {k: "Hi", "f|k": "2.5;0;6"} is
        ''' stored as k, US, Hi, RS, f|k, US, 2.5;0;6.
        ''' </summary>
        Private Const TextSep As Char = ChrW(30)   ' entry separator
        Private Const KeySep As Char = ChrW(31)    ' key/text separator

        ' XProperties of program text that are dropped from an exploded copy.
        Private Shared ReadOnly _program_xproperties() As String = { _
            "ref", "ref_header", "ref_cols", "ref_header_use", _
            "_status_legend_", "_status_legend_title_", _
            "_schematic_legend_", "_schematic_legend_box_", _
            ProxyTag, "_legend_", "_symbols_title_", "_wires_title_", _
            "_main_title_", "_symbol_txt_", "_wire_txt_", _
            "_box_up_", "_box_down_", TextKeyTag}

        ' The program text of a wire description; typing it back clears the
        ' user's text.
        Public Const WireDescriptionText As String = "Wire description"

        ''' <summary>
        ''' Runs at most once per read, because mRead is cleared. It builds a new collection bound
        ''' to doc, so any earlier mContent is discarded. When doc is Nothing, the figures are added
        ''' without being bound to a document.
        ''' </summary>
        Private Sub _take_read_figures(doc As vdDocument)
            If mRead IsNot Nothing Then
                Dim a As New vdEntities
                If doc IsNot Nothing Then a.SetUnRegisterDocument(doc)
                For Each f As vdFigure In mRead
                    If doc IsNot Nothing Then f.SetUnRegisterDocument(doc)
                    a.AddItem(f)
                Next
                mRead = Nothing
                mContent = a
            End If
        End Sub

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Only this constructor creates an id; the parameterless one leaves mId empty, and the Id
        ''' getter fills it on first read.
        ''' </summary>
        Public Sub New(doc As vdDocument)
            MyBase.New()
            MyBase.SetUnRegisterDocument(doc)
            MyBase.setDocumentDefaults()
            mId = Guid.NewGuid.ToString("N")
        End Sub

        ''' <summary>
        ''' The snapshot's stable id.
        ''' </summary>
        <Browsable(False)>
        Public Property Id As String
            Get
                ' Serialize writes through this getter, so every saved snapshot carries an id.
                If String.IsNullOrEmpty(mId) Then
                    ' a file saved without an id gets one now
                    mId = Guid.NewGuid.ToString("N")
                End If
                Return mId
            End Get
            Set(value As String)
                mId = value
            End Set
        End Property

        ''' <summary>
        ''' What part of the source schematic the snapshot is: one of the
        ''' Kind* constants.
        ''' </summary>
        <Browsable(False)>
        Public Property Kind As String
            Get
                Return mKind
            End Get
            Set(value As String)
                ' The change is recorded through AddHistory before the field is replaced, as in
                ' the other property setters.
                AddHistory("Kind", value)
                mKind = value
            End Set
        End Property

        ''' <summary>
        ''' Key of the source sheet.
        ''' </summary>
        <Browsable(False)>
        Public Property Source As String
            Get
                Return mSource
            End Get
            Set(value As String)
                AddHistory("Source", value)
                mSource = value
            End Set
        End Property

        ' ==================================================
        ' User-set text — translations and user corrections
        ' ==================================================

        ''' <summary>
        ''' Serialized, keyed text map: text key -> user text, format key ->
        ''' "height;rotation;justify" of a text box.
        ''' </summary>
        <Browsable(False)>
        Public Property Texts As String
            Get
                Return mTexts
            End Get
            Set(value As String)
                AddHistory("Texts", value)
                ' Nothing is stored as "", so _texts and HasEdits only ever have to test for
                ' empty.
                mTexts = If(value, "")
            End Set
        End Property

        ' key -> text
        Private Function _texts() As Dictionary(Of String, String)
            ' Parses mTexts on every call; nothing is cached.
            Dim d As New Dictionary(Of String, String)
            If String.IsNullOrEmpty(mTexts) Then Return d

            Dim e() As String = mTexts.Split(TextSep)
            For Each s As String In e
                ' An entry with no unit separator, or with an empty key (separator at index 0), is
                ' skipped. A later duplicate key overwrites an earlier one.
                Dim x As Integer = s.IndexOf(KeySep)
                If x > 0 Then
                    d(s.Substring(0, x)) = s.Substring(x + 1)
                End If
            Next
            Return d
        End Function

        ''' <summary>
        ''' The user's text for a text key, or Nothing.
        ''' </summary>
        Public Function GetText(key As String) As String
            Dim s As String = Nothing
            ' A Nothing key and a missing key both give Nothing, which lets callers tell "no user
            ' text" from an empty text.
            If key IsNot Nothing AndAlso _texts().TryGetValue(key, s) Then Return s
            Return Nothing
        End Function

        ''' <summary>
        ''' Records or clears the user's text for a text key.
        ''' </summary>
        Public Sub SetText(key As String, text As String)
            ' Rewrites the whole map. Setting Texts records the change in history, but the content
            ' is not touched; callers such as SetContentText rebuild the content themselves.
            If String.IsNullOrEmpty(key) Then Return
            Dim d As Dictionary(Of String, String) = _texts()
            ' An empty or Nothing text removes the entry, so the figure shows its program text
            ' again after the next apply.
            If String.IsNullOrEmpty(text) Then
                d.Remove(key)
            Else
                ' separators inside the text are replaced by spaces
                d(key) = text.Replace(TextSep, " ").Replace(KeySep, " ")
            End If
            Dim l As New List(Of String)
            For Each kv As KeyValuePair(Of String, String) In d
                l.Add(kv.Key & KeySep & kv.Value)
            Next
            ' Entries come out in dictionary order. Order carries no meaning, because _texts reads
            ' keys rather than positions.
            Texts = String.Join(TextSep, l)
        End Sub

        ' ==================================================
        ' Contents text
        ' ==================================================

        ' the text a text figure carries, or Nothing if it is no text
        Private Shared Function _text_of(f As vdFigure) As String
            ' Multiline text is tried first. A text figure whose TextString is Nothing gives "",
            ' so only non-text figures give Nothing.
            Dim t As vdMText = TryCast(f, vdMText)
            If t IsNot Nothing Then Return If(t.TextString, "")
            Dim x As vdText = TryCast(f, vdText)
            If x IsNot Nothing Then Return If(x.TextString, "")
            Return Nothing
        End Function

        ' the text box of a text figure: height, rotation (radians) and
        ' horizontal justification; Nothing if it is no text
        Private Shared Function _format_of(f As vdFigure) As String
            ' The "R" format and the invariant culture let _set_format parse back exactly the same
            ' doubles whatever the user's locale. For example, height 2.5, rotation 0 and
            ' justification 6 give "2.5;0;6".
            Dim ic As CultureInfo = CultureInfo.InvariantCulture
            Dim t As vdMText = TryCast(f, vdMText)
            If t IsNot Nothing Then
                Return (t.Height.ToString("R", ic) & ";" & t.Rotation.ToString("R", ic) _
                        & ";" & CInt(t.HorJustify).ToString(ic))
            End If
            Dim x As vdText = TryCast(f, vdText)
            If x IsNot Nothing Then
                Return (x.Height.ToString("R", ic) & ";" & x.Rotation.ToString("R", ic) _
                        & ";" & CInt(x.HorJustify).ToString(ic))
            End If
            Return Nothing
        End Function

        ' sets the text of a text figure
        Private Shared Sub _set_text(f As vdFigure, text As String)
            Dim t As vdMText = TryCast(f, vdMText)
            If t IsNot Nothing Then
                t.TextString = text
            Else
                Dim x As vdText = TryCast(f, vdText)
                ' Single-line text cannot hold line breaks. CRLF is replaced first so that it
                ' becomes one space rather than two; "A" CRLF "B" becomes "A B".
                If x IsNot Nothing Then x.TextString = text.Replace(ChrW(13) & ChrW(10), " ") _
                        .Replace(ChrW(10), " ").Replace(ChrW(13), " ")
            End If
        End Sub

        ' sets the text box of a text figure: height, rotation (radians) and
        ' horizontal justification
        Private Shared Sub _set_format(f As vdFigure, format As String)
            ' With fewer than three parts, or any part that does not parse, the figure is left
            ' untouched; parts beyond the third are ignored.
            Dim a() As String = format.Split(";"c)
            If a.Length < 3 Then Return
            Dim ic As CultureInfo = CultureInfo.InvariantCulture
            Dim h As Double
            Dim r As Double
            Dim j As Integer
            If Not Double.TryParse(a(0), NumberStyles.Float, ic, h) Then Return
            If Not Double.TryParse(a(1), NumberStyles.Float, ic, r) Then Return
            If Not Integer.TryParse(a(2), NumberStyles.Integer, ic, j) Then Return
            Dim t As vdMText = TryCast(f, vdMText)
            If t IsNot Nothing Then
                ' A non-positive height keeps the current height, but rotation and justification
                ' are still applied.
                If h > 0.0 Then t.Height = h
                t.Rotation = r
                t.HorJustify = CType(j, VdConstHorJust)
                Return
            End If
            Dim x As vdText = TryCast(f, vdText)
            If x IsNot Nothing Then
                If h > 0.0 Then x.Height = h
                x.Rotation = r
                x.HorJustify = CType(j, VdConstHorJust)
            End If
        End Sub

        ' The key prefix of a program-built text: "t:<occurrence>:<text>".
        Private Const GeneratedKeyPrefix As String = "t:"
        ' Prefix of the key that holds the format of a text box.
        Private Const FormatKeyPrefix As String = "f|"

        ' The program text behind a generated key.
        Private Shared Function _program_text_of_key(key As String) As String
            ' Returns what follows the first colon after the prefix, so "t:1:A:B" gives "A:B", and
            ' colons inside the text survive.
            Return key.Substring(key.IndexOf(":"c, GeneratedKeyPrefix.Length) + 1)
        End Function

        ' The text figures and their keys, in order. A text that already
        ' carries a key keeps it; program text gets a generated key from its
        ' text and its occurrence count, so the same keys come back on every
        ' rebuild.
        Private Shared Function _text_keys(ents As vdEntities) As List(Of KeyValuePair(Of vdFigure, String))
            ' Only live text figures are counted or keyed, so deleted and non-text figures never
            ' shift the numbering. For example, unkeyed texts "Qty", "Qty", "Total" get "t:0:Qty",
            ' "t:1:Qty" and "t:0:Total".
            Dim l As New List(Of KeyValuePair(Of vdFigure, String))
            If ents Is Nothing Then Return l

            Dim h As New Dictionary(Of String, Integer)
            For Each f As vdFigure In ents
                If f Is Nothing OrElse f.Deleted Then Continue For
                Dim t As String = _text_of(f)
                If t Is Nothing Then Continue For
                ' A key stored by _apply_texts or SetContentText takes precedence over the
                ' figure's current text.
                Dim o As Object = f.XProperties(TextKeyTag)
                Dim k As String = If(o Is Nothing, Nothing, o.ToString())
                Dim p As String
                If k Is Nothing Then
                    ' separators may not appear in a key
                    p = t.Replace(TextSep, " "c).Replace(KeySep, " "c)
                ElseIf k.StartsWith(GeneratedKeyPrefix) Then
                    ' A translated text no longer shows its program text. It is still counted
                    ' under the program text taken from its key, so the occurrence numbers of its
                    ' siblings do not shift after the edit.
                    p = _program_text_of_key(k)
                Else
                    ' User-defined keys are used unchanged and do not count toward any occurrence
                    ' number.
                    l.Add(New KeyValuePair(Of vdFigure, String)(f, k))
                    Continue For
                End If
                Dim c As Integer = 0
                h.TryGetValue(p, c)
                h(p) = c + 1
                If k Is Nothing Then
                    k = GeneratedKeyPrefix & c.ToString(CultureInfo.InvariantCulture) & ":" & p
                End If
                l.Add(New KeyValuePair(Of vdFigure, String)(f, k))
            Next
            Return l
        End Function

        ' Marks the entity collections the user's texts were already applied to.
        Private Shared ReadOnly _texts_applied As New ConditionalWeakTable(Of vdEntities, Object)
        Private Shared ReadOnly _texts_applied_mark As New Object

        ' Applies the user's texts and formats onto the texts of a fresh
        ' explode and makes room around every changed text.
        Private Sub _apply_texts(ents As vdEntities)
            ' Without stored edits a fresh collection is left exactly as built.
            If ents Is Nothing OrElse String.IsNullOrEmpty(mTexts) Then Return

            Dim t As Dictionary(Of String, String) = _texts()
            Dim ud As Boolean = Document IsNot Nothing
            ' These changes belong to a freshly built collection, so they are kept out of the undo
            ' history; PopEnable in Finally restores the history even on an exception.
            If ud Then Document.UndoHistory.PushEnable(False)
            Try
                Dim m As New List(Of vdFigure)
                For Each kv As KeyValuePair(Of vdFigure, String) In _text_keys(ents)
                    Dim f As vdFigure = kv.Key
                    Dim s As String = Nothing
                    Dim u As Boolean = False
                    If t.TryGetValue(kv.Value, s) Then
                        _set_text(f, s)
                        u = True
                    End If
                    If t.TryGetValue(FormatKeyPrefix & kv.Value, s) Then
                        _set_format(f, s)
                        u = True
                    End If
                    ' Stamping the key lets later rebuilds find this text even though its text no
                    ' longer matches the program text.
                    If u Then
                        f.XProperties(TextKeyTag) = kv.Value
                        f.Update()
                        m.Add(f)
                    End If
                Next
                ' Room is made only after every text is set, so each widening measures the final
                ' widths of the other texts in the cell.
                For Each f As vdFigure In m
                    _make_room(ents, f)
                Next
            Finally
                If ud Then Document.UndoHistory.PopEnable()
            End Try
        End Sub

        ' The vertical runs of a figure: a vertical line, the two upright
        ' sides of an unrotated rectangle, the upright segments of a polyline.
        Private Shared Function _vertical_edges(f As vdFigure) As List(Of Double())
            ' Each entry is {x, lowest y, highest y}. A segment counts as vertical when its
            ' horizontal run is at most a millionth of its vertical run. (5,0)-(5,10) gives
            ' {5,0,10}; (5,0)-(5.001,10) is rejected, because 0.001 exceeds 0.00001.
            Dim l As New List(Of Double())
            Dim add As Action(Of Double, Double, Double, Double) =
                Sub(x1 As Double, y1 As Double, x2 As Double, y2 As Double)
                    Dim d As Double = Math.Abs(y2 - y1)
                    If d > 0.0 AndAlso Math.Abs(x2 - x1) <= d * 0.000001 Then
                        l.Add(New Double() {x1, Math.Min(y1, y2), Math.Max(y1, y2)})
                    End If
                End Sub

            Dim line As vdLine = TryCast(f, vdLine)
            If line IsNot Nothing Then
                add(line.StartPoint.x, line.StartPoint.y, line.EndPoint.x, line.EndPoint.y)
                Return l
            End If

            Dim r As vdRect = TryCast(f, vdRect)
            If r IsNot Nothing Then
                ' Only rectangles whose rotation has zero sine are taken; their sides are read
                ' from the insertion point, width and height. Min and Max keep a negative height
                ' valid.
                If Math.Abs(Math.Sin(r.Rotation)) > 0.000001 Then Return l
                Dim b As gPoint = r.InsertionPoint
                add(b.x, b.y, b.x, b.y + r.Height)
                add(b.x + r.Width, b.y, b.x + r.Width, b.y + r.Height)
                Return l
            End If

            Dim p As vdPolyline = TryCast(f, vdPolyline)
            If p IsNot Nothing AndAlso p.VertexList IsNot Nothing Then
                Dim n As Integer = p.VertexList.Count
                For i As Integer = 0 To n - 2
                    add(CType(p.VertexList(i), gPoint).x, CType(p.VertexList(i), gPoint).y,
                            CType(p.VertexList(i + 1), gPoint).x, CType(p.VertexList(i + 1), gPoint).y)
                Next
                ' Bit 1 of Flag marks a closed polyline, whose closing segment from the last
                ' vertex back to the first is added as well. Vertices are read as gPoint.
                If n > 2 AndAlso (p.Flag And 1) <> 0 Then
                    add(CType(p.VertexList(n - 1), gPoint).x, CType(p.VertexList(n - 1), gPoint).y,
                            CType(p.VertexList(0), gPoint).x, CType(p.VertexList(0), gPoint).y)
                End If
            End If
            Return l
        End Function

        ' Widens the cell of a changed text so it fits: everything right of
        ' the cell's right edge is pushed right, lines and rectangles crossing
        ' that edge are stretched, and centred texts in the widened cells move
        ' by half the width.
        Private Shared Sub _make_room(ents As vdEntities, t As vdFigure)
            Dim a As vdMText = TryCast(t, vdMText)
            Dim w As vdText = TryCast(t, vdText)
            If a Is Nothing AndAlso w Is Nothing Then Return

            ' A rotated or upside-down text is left as it is, because horizontal widening would
            ' not fit it.
            Dim textRotation As Double = If(a IsNot Nothing, a.Rotation, w.Rotation)
            ' a rotated or upside-down text is left as it is
            If Math.Abs(Math.Sin(textRotation)) > 0.000001 OrElse Math.Cos(textRotation) < 0.0 Then Return

            Dim h As Double = If(a IsNot Nothing, a.Height, w.Height)
            Dim bb As Box = t.BoundingBox
            If bb Is Nothing OrElse bb.IsEmpty OrElse h <= 0.0 Then Return

            Dim hairGap As Double = h * 0.01 ' the smallest gap: a hair
            Dim textJustify As Integer = _justify_of(t)
            ' the anchor of the text on its line
            Dim anchorX As Double = If(textJustify = 2, bb.Max.x - hairGap * 2.0, If(textJustify = 1, (bb.Min.x + bb.Max.x) / 2.0, bb.Min.x + hairGap * 2.0))
            Dim rightEdge As Double = Double.MaxValue
            Dim leftEdge As Double = Double.MinValue

            ' the nearest vertical edges right and left of the anchor
            For Each f As vdFigure In ents
                If f Is Nothing OrElse f.Deleted OrElse f Is t Then Continue For
                For Each v() As Double In _vertical_edges(f)
                    ' Only edges overlapping the text's rows, widened by one text height up and
                    ' down, bound the cell.
                    If v(2) < bb.Min.y - h OrElse v(1) > bb.Max.y + h Then Continue For
                    If v(0) > anchorX + hairGap AndAlso v(0) < rightEdge Then rightEdge = v(0)
                    If v(0) < anchorX - hairGap AndAlso v(0) > leftEdge Then leftEdge = v(0)
                Next
            Next
            ' With no edge to the right the text is not in a cell, and nothing is moved.
            If rightEdge = Double.MaxValue Then Return

            If leftEdge = Double.MinValue Then
                ' Without a left edge, a left-justified text gets half a height before it. Other
                ' justifications mirror the right edge about the anchor, so the cell is symmetric
                ' around the text.
                leftEdge = If(textJustify = 0, bb.Min.x - h * 0.5, 2.0 * anchorX - rightEdge)
            End If

            ' the widest other text in the same cell, and its right end
            Dim widestWidth As Double = 0.0
            Dim widestRight As Double = Double.MinValue
            For Each f As vdFigure In ents
                If f Is Nothing OrElse f.Deleted OrElse f Is t OrElse _text_of(f) Is Nothing Then Continue For
                Dim fb As Box = f.BoundingBox
                ' Only texts lying inside the cell, within a hair gap either side, are measured.
                If fb Is Nothing OrElse fb.IsEmpty OrElse fb.Min.x < leftEdge - hairGap OrElse fb.Max.x > rightEdge + hairGap Then Continue For
                widestWidth = Math.Max(widestWidth, fb.Width)
                widestRight = Math.Max(widestRight, fb.Max.x)
            Next

            ' the margin between text and edge
            Dim n As Double
            If textJustify = 0 Then
                ' Left-justified text keeps the margin the widest other text leaves before the
                ' right edge. With no other text it keeps its own left gap, capped at one height.
                n = If(widestRight > Double.MinValue, rightEdge - widestRight, Math.Min(bb.Min.x - leftEdge, h))
            ElseIf widestWidth > 0.0 AndAlso rightEdge - leftEdge - widestWidth > 0.0 Then
                ' Centred or right-justified text splits the free width around the widest other
                ' text equally. For example, a cell 20 wide with other text 12 wide gives 4 on
                ' each side; the changed text 30 wide then needs 30 + 8 − 20 = 18.
                n = (rightEdge - leftEdge - widestWidth) / 2.0
            Else
                n = h * 0.5
            End If
            ' A negative margin means another text already overflows the cell, so the default half
            ' height is used instead.
            If n < 0.0 Then n = h * 0.5

            ' how far the right edge has to move
            Dim d As Double
            If textJustify = 0 Then
                d = bb.Max.x + n - rightEdge
            Else
                d = bb.Width + 2.0 * n - (rightEdge - leftEdge)
            End If
            If d <= hairGap Then Return

            ' The threshold sits a hair gap left of the edge, so the edge itself and anything on
            ' it count as "right of the edge" despite rounding.
            Dim cs As Double = rightEdge - hairGap
            Dim xf As New Matrix
            xf.TranslateMatrix(d, 0.0, 0.0)
            Dim xh As New Matrix
            xh.TranslateMatrix(d * 0.5, 0.0, 0.0)

            Dim e As New List(Of Double())
            For Each f As vdFigure In ents
                If f IsNot Nothing AndAlso Not f.Deleted Then e.AddRange(_vertical_edges(f))
            Next
            ' the move of every text, decided against the edges before they move
            Dim xm As New Dictionary(Of vdFigure, Matrix)
            For Each f As vdFigure In ents
                If f Is Nothing OrElse f.Deleted OrElse _text_of(f) Is Nothing Then Continue For
                Dim b As Box = f.BoundingBox
                If b Is Nothing OrElse b.IsEmpty Then Continue For
                Dim tk As Integer = _justify_of(f)
                Dim bk As Double = If(tk = 2, b.Max.x - hairGap * 2.0, If(tk = 1, (b.Min.x + b.Max.x) / 2.0, b.Min.x + hairGap * 2.0))
                Dim sf As Double = Double.MinValue
                Dim df As Double = Double.MaxValue
                For Each v() As Double In e
                    If v(2) < b.Min.y - hairGap OrElse v(1) > b.Max.y + hairGap Then Continue For
                    If v(0) > bk + hairGap AndAlso v(0) < df Then df = v(0)
                    If v(0) < bk - hairGap AndAlso v(0) > sf Then sf = v(0)
                Next
                If sf <> Double.MinValue AndAlso df <> Double.MaxValue Then
                    ' a text in a cell: the whole cell moves, or its right edge does
                    If sf >= cs Then
                        xm(f) = xf
                    ElseIf df >= cs Then
                        If tk = 1 Then
                            xm(f) = xh
                        ElseIf tk = 2 Then
                            xm(f) = xf
                        End If
                    End If
                ElseIf b.Min.x >= cs Then
                    xm(f) = xf
                ElseIf tk = 1 AndAlso b.Max.x > cs Then
                    xm(f) = xh
                End If
            Next

            For Each f As vdFigure In ents
                If f Is Nothing OrElse f.Deleted Then Continue For
                Dim ln As vdLine = TryCast(f, vdLine)
                Dim r As vdRect = TryCast(f, vdRect)
                Dim p As vdPolyline = TryCast(f, vdPolyline)
                If ln IsNot Nothing Then
                    ' Only endpoints right of the edge move, so a horizontal rule crossing the
                    ' edge is stretched.
                    If ln.StartPoint.x >= cs Then ln.StartPoint = New gPoint(ln.StartPoint.x + d, ln.StartPoint.y, ln.StartPoint.z)
                    If ln.EndPoint.x >= cs Then ln.EndPoint = New gPoint(ln.EndPoint.x + d, ln.EndPoint.y, ln.EndPoint.z)
                ElseIf r IsNot Nothing AndAlso Math.Abs(Math.Sin(r.Rotation)) <= 0.000001 Then
                    ' a rectangle right of the edge moves, one crossing it stretches
                    Dim l As Double = r.InsertionPoint.x
                    Dim q As Double = r.InsertionPoint.x + r.Width
                    If Math.Min(l, q) >= cs Then
                        r.Transformby(xf)
                    ElseIf Math.Max(l, q) >= cs Then
                        If r.Width >= 0.0 Then
                            r.Width += d
                        Else
                            ' With a negative width the insertion point is the right end, so it
                            ' moves and the width grows by the same amount; the left end stays
                            ' put. Width −5 at x 40 becomes −5 − d at 40 + d.
                            r.InsertionPoint = New gPoint(r.InsertionPoint.x + d, r.InsertionPoint.y, r.InsertionPoint.z)
                            r.Width -= d
                        End If
                    End If
                ElseIf p IsNot Nothing AndAlso p.VertexList IsNot Nothing Then
                    ' Vertices are accessed late-bound through Object and shifted one by one.
                    For Each v As Object In p.VertexList
                        If v.x >= cs Then v.x = v.x + d
                    Next
                ElseIf _text_of(f) IsNot Nothing Then
                    Dim xm1 As Matrix = Nothing
                    If xm.TryGetValue(f, xm1) Then f.Transformby(xm1)
                Else
                    ' Any other figure, such as a block reference, moves as a whole when its box
                    ' starts right of the edge.
                    Dim b As Box = f.BoundingBox
                    If b IsNot Nothing AndAlso Not b.IsEmpty AndAlso b.Min.x >= cs Then f.Transformby(xf)
                End If
                f.Update()
            Next
        End Sub

        ' The horizontal justification class of a text: 2 right, 1 centred,
        ' 0 otherwise.
        Private Shared Function _justify_of(f As vdFigure) As Integer
            Dim j As VdConstHorJust
            Dim t As vdMText = TryCast(f, vdMText)
            If t IsNot Nothing Then
                j = t.HorJustify
            Else
                Dim x As vdText = TryCast(f, vdText)
                If x Is Nothing Then Return 0
                j = x.HorJustify
            End If
            ' Any other value, and any non-text figure, falls into class 0, which every caller
            ' treats as left-justified.
            Select Case CInt(j)
                Case 2
                    Return 2
                Case 6
                    Return 1
                Case Else
                    Return 0
            End Select
        End Function

        ' ==================================================
        ' Hit testing the texts, direct editing
        ' ==================================================

        ''' <summary>
        ''' The text at a pixel: the nearest, then the smallest, then the one
        ''' closest to its centre; or Nothing.
        ''' </summary>
        Public Function TextAtPixel(point As Drawing.Point, world2Pixel As Matrix, pick As Double) As vdFigure
            _take_read_figures(Document)
            If mContent Is Nothing Then Return Nothing

            Dim best As vdFigure = Nothing
            Dim bestDistance As Double = Double.MaxValue
            Dim bestArea As Double = Double.MaxValue
            Dim bestCentreSq As Double = Double.MaxValue
            Dim m As Matrix = ECSMatrix
            For Each f As vdFigure In mContent
                If f Is Nothing OrElse f.Deleted OrElse _text_of(f) Is Nothing Then Continue For
                Dim bb As Box = f.BoundingBox
                Dim x1 As Double = Double.MaxValue
                Dim y1 As Double = Double.MaxValue
                Dim x2 As Double = Double.MinValue
                Dim y2 As Double = Double.MinValue
                For Each k As gPoint In New gPoint() {
                        New gPoint(bb.Min.x, bb.Min.y), New gPoint(bb.Max.x, bb.Min.y),
                        New gPoint(bb.Max.x, bb.Max.y), New gPoint(bb.Min.x, bb.Max.y)}
                    Dim p As gPoint = world2Pixel.Transform(m.Transform(k))
                    x1 = Math.Min(x1, p.x)
                    x2 = Math.Max(x2, p.x)
                    y1 = Math.Min(y1, p.y)
                    y2 = Math.Max(y2, p.y)
                Next
                ' Distance from the point to the rectangle, zero when the point is inside. Texts
                ' farther than pick pixels are skipped.
                Dim dx As Double = Math.Max(0.0, Math.Max(x1 - point.X, point.X - x2))
                Dim dy As Double = Math.Max(0.0, Math.Max(y1 - point.Y, point.Y - y2))
                Dim boxDistance As Double = Math.Sqrt(dx * dx + dy * dy)
                If boxDistance > pick Then Continue For

                Dim boxArea As Double = (x2 - x1) * (y2 - y1)
                Dim cx As Double = (x1 + x2) / 2.0 - point.X
                Dim cy As Double = (y1 + y2) / 2.0 - point.Y
                Dim centreDistanceSq As Double = cx * cx + cy * cy
                ' Nearer wins. At equal distance a box more than 1% smaller wins; at areas within
                ' 1% the closer centre wins. For example, a point inside a 100×20 cell text (area
                ' 2000) and a 300×40 title (area 12000) picks the cell text, because 2000 < 11880.
                If boxDistance < bestDistance OrElse (boxDistance = bestDistance AndAlso (boxArea < bestArea * 0.99 OrElse (boxArea <= bestArea * 1.01 AndAlso centreDistanceSq < bestCentreSq))) Then
                    bestDistance = boxDistance
                    bestArea = boxArea
                    bestCentreSq = centreDistanceSq
                    best = f
                End If
            Next
            Return best
        End Function

        ''' <summary>
        ''' The content text at a pixel of a document, or Nothing.
        ''' </summary>
        Public Function TextAt(point As Drawing.Point, doc As vdDocument) As vdFigure
            If doc Is Nothing Then Return Nothing
            ' The pick radius is never under 3 pixels, even with a smaller pick size.
            Return TextAtPixel(point, doc.World2PixelMatrix, Math.Max(3, doc.GlobalRenderProperties.PickSize))
        End Function

        ''' <summary>
        ''' True if snapshot texts are translated or typed by the user.
        ''' </summary>
        <Browsable(False)>
        Public ReadOnly Property HasEdits As Boolean
            Get
                ' Also true when only text-box formats were changed, because formats are stored in
                ' the same map.
                Return Not String.IsNullOrEmpty(mTexts)
            End Get
        End Property

        ''' <summary>
        ''' Records the text and text box of an edited copy of a content text
        ''' under the text's key and replaces the content with a copy that
        ''' carries the edit. Typing back the program text clears the user text.
        ''' </summary>
        Public Function SetContentText(textFig As vdFigure, edited As vdFigure) As Boolean
            _take_read_figures(Document)
            If mContent Is Nothing OrElse textFig Is Nothing OrElse edited Is Nothing Then Return False

            ' The position is counted over every item, including Nothing and deleted ones, so that
            ' it lines up with the clone loop below, which counts the same way.
            Dim idx As Integer = -1
            Dim i As Integer = 0
            For Each f As vdFigure In mContent
                If f Is textFig Then idx = i
                i += 1
            Next
            If idx < 0 Then Return False

            ' locate the text key of the text
            Dim key As String = Nothing
            For Each kv As KeyValuePair(Of vdFigure, String) In _text_keys(mContent)
                If kv.Key Is textFig Then key = kv.Value
            Next
            If key Is Nothing Then Return False

            Dim text As String = _text_of(edited)
            Dim format As String = _format_of(edited)
            If text Is Nothing Then Return False

            ' Text and format are compared separately, so a pure resize stores only a format
            ' entry.
            Dim textChanged As Boolean = (text <> _text_of(textFig))
            Dim formatChanged As Boolean = (format <> _format_of(textFig))
            If Not textChanged AndAlso Not formatChanged Then Return False

            If key.StartsWith(GeneratedKeyPrefix) Then
                ' program text: typing it back clears the translation
                If textChanged Then SetText(key, If(text = _program_text_of_key(key), Nothing, text))
                ' A format entry is overwritten on every change but never removed here.
                If formatChanged Then SetText(FormatKeyPrefix & key, format)
            Else
                If textChanged Then SetText(key, If(text = WireDescriptionText, Nothing, text))
                If formatChanged Then SetText(FormatKeyPrefix & key, format)
            End If

            ' a new copy of the content with the edited text
            Dim m As New vdEntities
            m.SetUnRegisterDocument(Document)
            Dim ud As Boolean = Document IsNot Nothing
            If ud Then Document.UndoHistory.PushEnable(False)
            Try
                i = 0
                For Each f As vdFigure In mContent
                    ' Every figure is cloned, so the old collection stays intact for undo. Only
                    ' the clone at the edited position receives the new text, format and key.
                    Dim c As vdFigure = TryCast(CType(f, vdPrimary).Clone(Document), vdFigure)
                    If c IsNot Nothing Then
                        If i = idx Then
                            _set_text(c, text)
                            _set_format(c, format)
                            c.XProperties(TextKeyTag) = key
                            c.Update()
                        End If
                        m.AddItem(c)
                    End If
                    i += 1
                Next
            Finally
                If ud Then Document.UndoHistory.PopEnable()
            End Try
            ' The new collection is not yet marked, so the Content setter applies all stored edits
            ' to it and widens cells for them.
            Content = m
            Return True
        End Function

        ' ==================================================
        ' Content
        ' ==================================================

        ''' <summary>
        ''' The flattened sub-schematic figures.
        ''' </summary>
        <Browsable(False)>
        Public Property Content As vdEntities
            Get
                _take_read_figures(Document)
                Return mContent
            End Get
            Set(value As vdEntities)
                _take_read_figures(Document)
                Dim m As Object = Nothing
                ' A collection already marked in _texts_applied, such as one assigned twice, is
                ' taken as it is.
                If value IsNot Nothing AndAlso Not _texts_applied.TryGetValue(value, m) Then
                    _apply_texts(value)
                    _texts_applied.Add(value, _texts_applied_mark)
                End If

                AddHistory("Content", value)
                mContent = value
                Update()
            End Set
        End Property

        ''' <summary>
        ''' Re-links the block references of the copied sub-schematic to the
        ''' blocks of the same name in a document.
        ''' </summary>
        Public Sub RelinkBlocks(doc As vdDocument)
            _take_read_figures(doc)
            If mContent Is Nothing OrElse doc Is Nothing Then Return

            For Each f As vdFigure In mContent
                Dim i As vdInsert = TryCast(f, vdInsert)
                If i Is Nothing OrElse i.Block Is Nothing Then Continue For
                ' Blocks are matched by name only. A reference is changed only when a different
                ' block object of that name exists.
                Dim b As vdBlock = doc.Blocks.FindName(i.Block.Name)
                If b IsNot Nothing AndAlso b IsNot i.Block Then
                    i.Block = b
                    i.Update()
                End If
            Next
        End Sub

        ''' <summary>
        ''' Hands the stored figures themselves to the shape, not copies. Each is bound to the
        ''' shape's document and forced onto its layer, with undo off so these reassignments are not
        ''' recorded.
        ''' </summary>
        Public Overrides Sub FillShapeEntities(ByRef entities As vdEntities)
            _take_read_figures(Document)
            If mContent Is Nothing Then Return

            Dim ud As Boolean = Document IsNot Nothing
            If ud Then Document.UndoHistory.PushEnable(False)

            Try
                For Each f As vdFigure In mContent
                    If f Is Nothing OrElse f.Deleted Then Continue For
                    If Document IsNot Nothing AndAlso f.Document IsNot Document Then f.SetUnRegisterDocument(Document)
                    If Layer IsNot Nothing AndAlso f.Layer IsNot Layer Then f.Layer = Layer
                    entities.AddItem(f)
                Next
            Finally
                If ud Then Document.UndoHistory.PopEnable()
            End Try
        End Sub

        ' Explodes into copies of the content in world coordinates, on the
        ' snapshot's layer, without the program's xproperties; each copy
        ' remembers the snapshot it came from.
        Public Overrides Function Explode() As vdEntities
            Dim explodedCopies As New vdEntities
            explodedCopies.SetUnRegisterDocument(Document)

            _take_read_figures(Document)
            If mContent Is Nothing Then Return explodedCopies

            Dim g As Matrix = ECSMatrix
            For Each f As vdFigure In mContent
                If f Is Nothing OrElse f.Deleted Then Continue For
                Dim figureCopy As vdFigure = TryCast(CType(f, vdPrimary).Clone(Document), vdFigure)
                If figureCopy Is Nothing Then Continue For

                figureCopy.Transformby(g)
                figureCopy.Layer = Layer
                For Each n As String In _program_xproperties
                    Dim p As vdXProperty = figureCopy.XProperties.FindName(n)
                    If p IsNot Nothing Then figureCopy.XProperties.RemoveItem(p)
                Next

                explodedCopies.AddItem(figureCopy)
                ' Each copy is a new object, so every one gets its own entry in the weak table.
                _exploded_parts.Add(figureCopy, Me)
            Next
            Return explodedCopies
        End Function

        ' exploded figure -> the snapshot it came from
        Private Shared ReadOnly _exploded_parts As New ConditionalWeakTable(Of vdFigure, Object)

        ''' <summary>
        ''' The snapshot an exploded figure came from, or Nothing.
        ''' </summary>
        Public Shared Function ExplodedFrom(f As vdFigure) As SchematicContentFigure
            If f Is Nothing Then Return Nothing

            Dim c As Object = Nothing
            If _exploded_parts.TryGetValue(f, c) Then Return TryCast(c, SchematicContentFigure)
            Return Nothing
        End Function

        ''' <summary>
        ''' Copies the data fields and deep-clones the live content into thisdocument. The two
        ''' snapshots never share figures, and the copy keeps the same id.
        ''' </summary>
        Public Overrides Sub MatchProperties(_from As vdPrimary, thisdocument As vdDocument)
            MyBase.MatchProperties(_from, thisdocument)
            Dim f As SchematicContentFigure = TryCast(_from, SchematicContentFigure)
            If f Is Nothing Then Return

            mKind = f.mKind
            mSource = f.mSource
            mId = f.mId
            mTexts = f.mTexts
            mContent = Nothing
            ' Pending reads of this object are dropped; the source's pending reads are first taken
            ' into its own content, bound to its document or else to thisdocument.
            mRead = Nothing
            f._take_read_figures(If(f.Document, thisdocument))
            If f.mContent IsNot Nothing Then
                Dim l As New vdEntities
                l.SetUnRegisterDocument(thisdocument)
                For Each c As vdFigure In f.mContent
                    If c Is Nothing OrElse c.Deleted Then Continue For
                    Dim copy As vdFigure = TryCast(CType(c, vdPrimary).Clone(thisdocument), vdFigure)
                    If copy IsNot Nothing Then l.AddItem(copy)
                Next
                mContent = l
            End If
        End Sub

        Public Overrides Sub Serialize(serializer As Serializer)
            MyBase.Serialize(serializer)
            serializer.Serialize(mKind, "Kind")
            serializer.Serialize(mSource, "Source")
            ' Written through Id, so a snapshot that has no id yet gets one before saving.
            serializer.Serialize(Id, "Id")
            If Not String.IsNullOrEmpty(mTexts) Then serializer.Serialize(mTexts, "Texts")

            _take_read_figures(Document)
            Dim n As Integer = 0
            If mContent IsNot Nothing Then
                For Each f As vdFigure In mContent
                    If f Is Nothing OrElse f.Deleted Then Continue For
                    ' Numbering skips deleted figures, so "Cf0" through "Cf(n−1)" are contiguous
                    ' and the count matches what was written.
                    serializer.Serialize(f, FigureField & n.ToString)
                    n += 1
                Next
            End If
            serializer.Serialize(n, FigureCountField)
        End Sub

        Public Overrides Function DeSerialize(deserializer As DeSerializer, fieldname As String, value As Object) As Boolean
            If MyBase.DeSerialize(deserializer, fieldname, value) Then Return True
            If fieldname = "Kind" Then
                mKind = CStr(value)
            ElseIf fieldname = "Source" Then
                mSource = CStr(value)
            ElseIf fieldname = "Id" Then
                mId = CStr(value)
            ElseIf fieldname = "Texts" Then
                mTexts = CStr(value)
            ElseIf fieldname = FigureCountField Then
                If mRead Is Nothing Then mRead = New List(Of vdFigure)
            ElseIf fieldname.StartsWith(FigureField) Then
                If mRead Is Nothing Then mRead = New List(Of vdFigure)
                Dim f As vdFigure = TryCast(value, vdFigure)
                If f IsNot Nothing Then mRead.Add(f)
            Else
                Return False
            End If
            Return True
        End Function

        Protected Overrides Sub OnDocumentSelected(document As vdDocument)
            MyBase.OnDocumentSelected(document)
            If document Is Nothing Then Return
            ' Registers this type with the document's Activator each time a document is selected.
            document.Activator.AddType(GetType(SchematicContentFigure))
        End Sub

        ' ==================================================
        ' Grips: the origin and the content's lower right corner
        ' ==================================================

        Private Function _content_corner() As gPoint
            _take_read_figures(Document)
            Dim b As New Box()
            If mContent IsNot Nothing Then
                For Each f As vdFigure In mContent
                    If f Is Nothing OrElse f.Deleted Then Continue For
                    b.AddBox(f.BoundingBox)
                Next
            End If
            If b.IsEmpty Then Return New gPoint(1.0, -1.0)
            Return New gPoint(b.Max.x, b.Min.y)
        End Function

        Public Overrides Function GetGripPoints() As gPoints
            Dim g As New gPoints()
            ' No grips on a missing, locked or frozen layer. Otherwise index 0 is the origin and
            ' index 1 is the corner, both returned in world coordinates.
            If Layer Is Nothing OrElse Layer.Lock OrElse Layer.Frozen Then Return g
            g.Add(New gPoint())
            g.Add(_content_corner())
            ECSMatrix.Transform(g)
            Return g
        End Function

        Protected Overrides Sub DrawGrip(index As Integer, GripBox As Box, render As MiviTro.Render.vdRender)
            ' The corner grip is also drawn as a filled box in the grip colour, blue when there is
            ' no document, before the base draws it.
            If index = 1 AndAlso render IsNot Nothing AndAlso GripBox IsNot Nothing Then
                Dim c As Color = If(Document IsNot Nothing, Document.GlobalRenderProperties.GripColor, Color.Blue)
                render.PushPenstyle(c, True)
                render.DrawSolidBoundBox(Nothing, GripBox)
                render.PopPenstyle()
            End If
            MyBase.DrawGrip(index, GripBox, render)
        End Sub

        ' The corner grip moves the whole snapshot; the origin grip scales it
        ' uniformly about the corner, which stays fixed.
        Public Overrides Sub MoveGripPointsAt(indexes As Int32Array, dx As Double, dy As Double, dz As Double)
            ' If both grips are dragged together, the corner case wins and the snapshot is only
            ' moved.
            If indexes Is Nothing OrElse indexes.Count = 0 Then Return
            If dx = 0.0 AndAlso dy = 0.0 AndAlso dz = 0.0 Then Return

            Dim globalGrip As Boolean = False  ' the origin grip was moved
            Dim cornerGrip As Boolean = False  ' the corner grip was moved
            For i As Integer = 0 To indexes.Count - 1
                If indexes(i) = 0 Then
                    globalGrip = True
                ElseIf indexes(i) = 1 Then
                    cornerGrip = True
                End If
            Next

            If cornerGrip Then
                Dim t As New Matrix()
                t.TranslateMatrix(dx, dy, dz)
                Transformby(t)
            ElseIf globalGrip Then
                ' The corner's current world position stays fixed. The dragged origin, taken
                ' relative to the corner and rotated back by −Rotation, is projected onto the
                ' corner vector to give the scale s. Example: rotation 0, scale 1, origin (0,0),
                ' corner (10,−5), drag (−10,5): the offset is (−20,10), s = 250/125 = 2, and the
                ' new origin is (10 − 20, −5 + 10) = (−10,5).
                Dim corner As gPoint = _content_corner()
                Dim len2 As Double = corner.x * corner.x + corner.y * corner.y
                If len2 <= 0.0 Then Return

                Dim local As gPoint = ECSMatrix.Transform(New gPoint(corner))
                Dim x As Double = Origin.x + dx - local.x
                Dim y As Double = Origin.y + dy - local.y
                Dim co As Double = Math.Cos(-Rotation)
                Dim si As Double = Math.Sin(-Rotation)
                Dim sx As Double = x * co - y * si
                Dim sy As Double = x * si + y * co
                Dim s As Double = -(sx * corner.x + sy * corner.y) / len2
                ' The scale is kept at 0.01 or more, so dragging past the corner cannot flip or
                ' collapse the snapshot. A zero z scale is replaced by 1.
                If s < 0.01 Then s = 0.01
                Scales = New Vector(s, s, If(CType(Scales, gPoint).z = 0.0, 1.0, CType(Scales, gPoint).z))
                Dim c2 As Double = Math.Cos(Rotation)
                Dim s2 As Double = Math.Sin(Rotation)
                Origin = New gPoint(local.x - s * (corner.x * c2 - corner.y * s2),
                        local.y - s * (corner.x * s2 + corner.y * c2), Origin.z)
            End If
            Update()
        End Sub

        ''' <summary>
        ''' The shape is listed by its Kind.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return mKind
        End Function

    End Class

End Namespace
