Imports System.Runtime.CompilerServices
Imports System.Text
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries

''' <summary>Applies per-figure colour settings to an externally referenced (xref)
''' drawing, according to how the parent insert uses it: figures on layers whose
''' colour the parent overrides take ByLayer, and in monochrome use the other
''' figures take ByBlock. The referenced drawing's original colours are recorded
''' once and restored before each new pass.</summary>
Public NotInheritable Class XrefColours

    ' per referenced document, keyed by document instance (collected with it)
    Private Class State
        ''' <summary>
        ''' "" means nothing is applied. It equals the signature of plain use.
        ''' </summary>
        Public Applied As String = ""
        ' layer name -> the layer's original colour (ARGB)
        Public LayerArgb As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)
        ' the original colour objects, so they can be written back
        Public Colours As List(Of KeyValuePair(Of vdColor, vdColor))  ' (object, original value)
        Public Texts As List(Of KeyValuePair(Of vdMText, String))
    End Class

    ''' <summary>
    ''' The state lives only as long as its document and does not keep the document alive.
    ''' </summary>
    Private Shared ReadOnly _states As New ConditionalWeakTable(Of vdDocument, State)()
    Private Shared ReadOnly _colourProps As New Dictionary(Of Type, Reflection.PropertyInfo())()

    ''' <summary>
    ''' Matches \C or \c, an optional minus, digits and ";". For example, "\C1;A\c-2;B" becomes
    ''' "AB".
    ''' </summary>
    Private Shared ReadOnly _mtextColour As New System.Text.RegularExpressions.Regex("\\[Cc]-?\d+;", System.Text.RegularExpressions.RegexOptions.Compiled) ' \Cn; inline colour code

    Private Sub New()
    End Sub

    ''' <summary>Ensures the per-figure colour settings for the referenced
    ''' drawing below <paramref name="ins"/>.
    ''' <paramref name="ownColours"/> - the referenced drawing's own colours are
    ''' kept, so monochrome use is not applied.
    ''' <para>For every figure across all of the drawing's blocks (nested blocks and
    ''' block attributes included):
    '''  * a figure on a layer whose colour the parent overrides gets ByLayer;
    '''  * otherwise, in monochrome use, it gets ByBlock;
    '''  * otherwise it is left as it is.
    ''' The original settings are recorded first and restored before each pass.
    ''' Runs only when the parent signature (usage and colours) changed.</para></summary>
    Public Shared Sub Ensure(ins As vdInsert, Optional ownColours As Boolean = False)
        If ins Is Nothing OrElse ins.Deleted Then Return
        If ins.Block Is Nothing OrElse Not ins.Block.Name.StartsWith("DXF_BLOCK_") Then Return
        Dim xdoc = ins.Block.ExternalReference
        If xdoc Is Nothing Then Return
        Dim rf As New ReferenceFigure(ins)
        If rf.IsImage Then Return             ' only xref drawings hold per-figure colours
        Dim st = StateOf(xdoc)
        Dim mono = rf.Monochrome AndAlso Not ownColours ' keeping own colours suppresses monochrome
        ' Per layer the parent's colour (from the insert's stored xprops), where it
        ' differs from the referenced drawing's original layer colour
        Dim coloured As New Dictionary(Of String, Color)(StringComparer.OrdinalIgnoreCase)
        Dim lc = TryCast(ins.XProperties("LayersColor"), vdXProperties)
        ' In monochrome, layer overrides are ignored, so every figure goes to ByBlock.
        If lc IsNot Nothing AndAlso Not mono Then
            For Each x As vdXProperty In lc
                Dim vc = TryCast(x.PropValue, vdColor)
                Dim dl As Integer
                ' An override equal to the layer's original colour is not counted, so it never
                ' changes the signature or triggers a pass.
                If vc IsNot Nothing AndAlso st.LayerArgb.TryGetValue(x.Name, dl) AndAlso
                   vc.SystemColor.ToArgb() <> dl Then
                    coloured(x.Name) = vc.SystemColor
                End If
            Next
        End If
        ' Apply only when the parent signature (usage+colours) changed - the
        ' per-figure walk is expensive on a large xref.
        Dim sig = New StringBuilder()
        If mono Then sig.Append("M")
        ' For example, overriding layer A with opaque red gives "|A=-65536". In monochrome,
        ' coloured is always empty, so the signature is just "M".
        For Each it In coloured : sig.Append("|").Append(it.Key).Append("=").Append(it.Value.ToArgb()) : Next
        Dim s = sig.ToString()
        ' An empty signature matches the initial Applied value, so plain use with no
        ' overridden layers returns here without recording or changing anything.
        If s = st.Applied Then Return
        ' Keeps these colour edits out of the referenced drawing's undo history. The Finally
        ' re-enables it even on failure.
        xdoc.UndoHistory.PushEnable(False)
        Try
            ' 1) record the referenced drawing's own colours (once)
            Snapshot(xdoc, st)
            ' 2) restore them so no earlier pass lingers
            Restore(st)
            ' 3) give each overridden layer the parent's colour
            For Each it In coloured
                Dim l = xdoc.Layers.FindName(it.Key)
                If l IsNot Nothing Then
                    l.Lock = False
                    l.PenColor.SystemColor = it.Value
                    l.Update()
                End If
            Next
            ' 4) each figure across all blocks (nested included)
            Dim done As New HashSet(Of vdBlock)()   ' a block walked once (blocks can repeat)
            For Each f In xdoc.Model.Entities
                Apply(f, False, mono, coloured, done)
            Next
            ' Set only after the walk completes. If the walk throws, Applied stays "" from
            ' Restore, so the next call retries.
            st.Applied = s
        Finally
            xdoc.UndoHistory.PopEnable()
        End Try
        ' The parent insert is updated even when the pass throws before reaching it? No: it is
        ' reached only when the Try block completes or no pass ran.
        ins.Update()
    End Sub

    ''' <summary>Records the referenced drawing's own colours - call once, right after
    ''' the drawing loads, before anything changes them.</summary>
    Public Shared Sub KeepColours(xdoc As vdDocument)
        If xdoc Is Nothing Then Return
        Snapshot(xdoc, StateOf(xdoc))
    End Sub

    ''' <summary>The state of a referenced document, created on first use. Holds the
    ''' original layer colours for change detection.</summary>
    Private Shared Function StateOf(xdoc As vdDocument) As State
        ' The layer colours are captured on first use. Ensure calls this before step 3
        ' recolours layers, so LayerArgb holds the originals.
        Return _states.GetValue(xdoc, Function(d)
                                          Dim st As New State()
                                          For Each l As vdLayer In d.Layers
                                              If l IsNot Nothing AndAlso l.PenColor IsNot Nothing Then st.LayerArgb(l.Name) = l.PenColor.SystemColor.ToArgb()
                                          Next
                                          Return st
                                      End Function)
    End Function

    ''' <summary>Records the referenced drawing's own colours (layers and figures) and
    ''' MText strings, once. Restore writes them back.</summary>
    Private Shared Sub Snapshot(xdoc As vdDocument, st As State)
        ' Colours being Nothing marks "not yet kept". Texts is created together with it.
        If st.Colours IsNot Nothing Then Return ' already kept
        ' The key is the live object that later passes change; the value is a clone, because
        ' the object itself is overwritten.
        st.Colours = New List(Of KeyValuePair(Of vdColor, vdColor))() ' (actual object, clone of its original value)
        st.Texts = New List(Of KeyValuePair(Of vdMText, String))()
        For Each l As vdLayer In xdoc.Layers      ' the xref layers' own colours
            If l IsNot Nothing AndAlso l.PenColor IsNot Nothing Then st.Colours.Add(New KeyValuePair(Of vdColor, vdColor)(l.PenColor, CType(l.PenColor.Clone(), vdColor)))
        Next
        Dim done As New HashSet(Of vdBlock)()
        For Each f In xdoc.Model.Entities
            Keep(f, st, done)
        Next
    End Sub

    ''' <summary>Records a figure's colours and text, including its attributes and
    ''' the figures of its block.</summary>
    Private Shared Sub Keep(f As vdFigure, st As State, done As HashSet(Of vdBlock))
        If f Is Nothing Then Return
        For Each col In ColoursOf(f)
            st.Colours.Add(New KeyValuePair(Of vdColor, vdColor)(col, CType(col.Clone(), vdColor)))
        Next
        Dim t = TryCast(f, vdMText)
        If t IsNot Nothing Then st.Texts.Add(New KeyValuePair(Of vdMText, String)(t, t.TextString))
        Dim ins = TryCast(f, vdInsert)
        If ins IsNot Nothing Then
            If ins.Attributes IsNot Nothing Then
                For Each at In ins.Attributes : Keep(at, st, done) : Next
            End If
            If ins.Block IsNot Nothing AndAlso done.Add(ins.Block) Then
                For Each s In ins.Block.Entities : Keep(s, st, done) : Next
            End If
        End If
    End Sub

    ''' <summary>Writes the recorded colours and texts back and clears the applied
    ''' signature.</summary>
    Private Shared Sub Restore(st As State)
        If st.Colours Is Nothing Then Return
        ' Values are copied into the same objects the figures hold, so references elsewhere
        ' stay valid.
        For Each it In st.Colours : it.Key.CopyFrom(it.Value) : Next
        For Each it In st.Texts
            If it.Key.TextString <> it.Value Then it.Key.TextString = it.Value
        Next
        st.Applied = ""                          ' to be re-evaluated
    End Sub

    ''' <summary>Applies the colour rule to a figure: on an overridden layer -> ByLayer,
    ''' inside a figure that is -> ByBlock, otherwise in monochrome -> ByBlock; in monochrome
    ''' the inline colour codes of MText are removed. Attributes and block figures
    ''' follow the same rule.</summary>
    Private Shared Sub Apply(f As vdFigure, inColoured As Boolean, mono As Boolean, coloured As Dictionary(Of String, Color), done As HashSet(Of vdBlock))
        If f Is Nothing Then Return
        ' inColoured passes down, so an insert's attributes and block figures follow its
        ' overridden layer whatever their own layer is.
        Dim own = f.Layer IsNot Nothing AndAlso coloured.ContainsKey(f.Layer.Name)   ' overridden layer
        Dim c = inColoured OrElse own
        Dim flipByLayer = c OrElse mono
        If flipByLayer Then
            For Each col In ColoursOf(f)
                ' In monochrome, coloured is empty and c is false, so each figure gets either
                ' ByLayer or ByBlock, never both.
                If own Then col.ByLayer = True Else col.ByBlock = True
            Next
        End If
        ' In monochrome the \Cn; inline colour codes are removed from the figure's MText
        If flipByLayer AndAlso mono Then
            Dim t = TryCast(f, vdMText)
            If t IsNot Nothing AndAlso t.TextString IsNot Nothing AndAlso _mtextColour.IsMatch(t.TextString) Then t.TextString = _mtextColour.Replace(t.TextString, "")
        End If
        Dim ins = TryCast(f, vdInsert)
        If ins IsNot Nothing Then
            If ins.Attributes IsNot Nothing Then
                For Each at In ins.Attributes : Apply(at, c, mono, coloured, done) : Next
            End If
            If ins.Block IsNot Nothing AndAlso done.Add(ins.Block) Then
                For Each j In ins.Block.Entities : Apply(j, c, mono, coloured, done) : Next
                ' Rebuilt only after all its figures have been changed.
                ins.Block.Update()              ' rebuild the cached block geometry
            End If
        End If
        f.Update()
    End Sub

    ''' <summary>A figure's colour objects, with the properties found once per figure
    ''' type: every readable vdColor property and the fill colour of the
    ''' HatchProperties.</summary>
    Private Shared Iterator Function ColoursOf(f As vdFigure) As IEnumerable(Of vdColor)
        Dim t As Type = f.[GetType]()
        Dim ps As Reflection.PropertyInfo() = Nothing
        ' The type cache is shared, and Dictionary is not thread-safe.
        SyncLock _colourProps
            If Not _colourProps.TryGetValue(t, ps) Then
                Dim list As New List(Of Reflection.PropertyInfo)()
                For Each p In t.GetProperties(Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance)
                    ' Indexed properties are excluded because GetValue without arguments
                    ' cannot read them.
                    If p.CanRead AndAlso p.GetIndexParameters().Length = 0 AndAlso (p.PropertyType Is GetType(vdColor) OrElse p.Name = "HatchProperties") Then list.Add(p)
                Next
                ' Types with no colour properties are cached too, as empty arrays.
                ps = list.ToArray() : _colourProps(t) = ps
            End If
        End SyncLock
        For Each p In ps
            Dim v As Object
            ' A property whose getter throws is skipped rather than ending the walk.
            Try : v = p.GetValue(f) : Catch : Continue For : End Try
            If v Is Nothing Then Continue For
            Dim col = TryCast(v, vdColor)
            If col IsNot Nothing Then Yield col : Continue For
            Dim hp = TryCast(v, vdHatchProperties)
            If hp IsNot Nothing AndAlso hp.FillColor IsNot Nothing Then Yield hp.FillColor
        Next
    End Function

End Class
