Imports DevExpress.Pdf
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI
Imports System.IO
Imports System.Text.RegularExpressions

Partial Public Class reportview
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer

    ''' <summary>
    ''' Walks the words of a processor over the given page range and
    ''' groups them into the visual lines they form on the page.
    ''' </summary>
    ''' <remarks>
    ''' <c>processor</c> must already hold a loaded document so that
    ''' <c>NextWord</c> can move through it.  Words are clustered into lines
    ''' by their vertical mid-point; the entries on a line are then ordered
    ''' left-to-right by their left edge and joined with single spaces.  Any
    ''' dot-leader run is kept in the text so that <see cref="ContentsKey"/>
    ''' can normalise it away.
    ''' </remarks>
    ''' <param name="processor">Processor with a loaded document.</param>
    ''' <param name="first">First PDF page (inclusive, 1-based).</param>
    ''' <param name="last">Last PDF page (inclusive, 1-based).</param>
    ''' <returns>Lines in page order.</returns>
    Friend Shared Function ContentsLines(ByVal processor As PdfDocumentProcessor,
                                         ByVal first As Integer,
                                         ByVal last As Integer) As List(Of ContentsLine)
        ' Collect every word on the requested page range together with its
        ' bounding rectangle.  We also tag the page number on the word so the
        ' line builder knows which page to attach the line to.
        Dim wordTuples As New List(Of Tuple(Of Integer, String, PdfRectangle))()
        Dim w As PdfPageWord = processor.NextWord()
        ' Hard cap of 200000 words so the loop always ends, even if NextWord keeps returning
        ' words.
        Dim safety As Integer = 0
        Do While w IsNot Nothing AndAlso w.PageNumber <= last AndAlso safety < 200000
            safety += 1
            ' Words before the first page are read but skipped, and words with no rectangles are
            ' dropped.
            If w.PageNumber >= first AndAlso w.Rectangles.Count > 0 Then
                Dim rect = w.Rectangles(0).BoundingRectangle
                ' A word drawn as several pieces gets the union of their boxes; pieces spanning x
                ' 10–40 and x 38–70 give one box from 10 to 70.
                For ri = 1 To w.Rectangles.Count - 1
                    Dim r = w.Rectangles(ri).BoundingRectangle
                    rect = New PdfRectangle(
                        Math.Min(rect.Left, r.Left),
                        Math.Min(rect.Bottom, r.Bottom),
                        Math.Max(rect.Right, r.Right),
                        Math.Max(rect.Top, r.Top))
                Next
                wordTuples.Add(Tuple.Create(w.PageNumber, w.Text, rect))
            End If
            Dim nextWord As PdfPageWord = processor.NextWord()
            ' A word on an earlier page than the current one ends the walk, so a sequence that
            ' starts again from an earlier page is not collected twice.
            If nextWord Is Nothing OrElse nextWord.PageNumber < w.PageNumber Then Exit Do
            w = nextWord
        Loop

        ' Bucket words by page, then sort each page top-to-bottom by line and
        ' left-to-right within a line.
        Dim results As New List(Of ContentsLine)()
        For Each pageGroup In wordTuples.GroupBy(Function(t) t.Item1).OrderBy(Function(g) g.Key)
            ' Cluster words by vertical mid-point: a word joins the first
            ' cluster holding a word whose mid-y lies within the tolerance of
            ' its own, otherwise it starts a new cluster.
            Dim lineClusters As New List(Of List(Of Tuple(Of Integer, String, PdfRectangle)))()
            ' PDF y grows upward, so sorting by descending Top makes clusters come out
            ' top-to-bottom on the page.
            For Each wordTuple In pageGroup.OrderByDescending(Function(t) t.Item3.Top)
                Dim yMid = (wordTuple.Item3.Top + wordTuple.Item3.Bottom) / 2.0
                Dim cluster = lineClusters.FirstOrDefault(
                    Function(c)
                        Const TOLERANCE = 4.0
                        For Each existing In c
                            ' Matching any member lets a cluster drift: with mid-points 700 and
                            ' 703.5 already clustered, 705 joins even though it is 5 away from
                            ' 700.
                            If Math.Abs(((existing.Item3.Top + existing.Item3.Bottom) / 2.0) - yMid) <= TOLERANCE Then
                                Return True
                            End If
                        Next
                        Return False
                    End Function)
                ' Nothing matched within 4 points, so this word starts a new line below the
                ' others.
                If cluster Is Nothing Then
                    cluster = New List(Of Tuple(Of Integer, String, PdfRectangle))()
                    lineClusters.Add(cluster)
                End If
                cluster.Add(wordTuple)
            Next

            ' Build a ContentsLine for every cluster, ordering its constituent
            ' words left-to-right and joining them with single spaces.  The
            ' line's rectangle reaches to the right-most word edge on the page.
            Dim maxRight = pageGroup.Max(Function(t) t.Item3.Right)
            For Each cluster In lineClusters
                Dim orderedWords = cluster.OrderBy(Function(t) t.Item3.Left).ToList()
                Dim text As String = String.Join(" ", orderedWords.Select(Function(t) t.Item2))
                Dim line As New ContentsLine() With {
                    .Page = pageGroup.Key,
                    .Text = text,
                    .Key = ContentsKey(text)}
                ' orderedWords is never empty because a cluster is only created together with its
                ' first word.
                line.Rect = New PdfRectangle(
                    orderedWords(0).Item3.Left,
                    cluster.Min(Function(t) t.Item3.Bottom),
                    maxRight,
                    cluster.Max(Function(t) t.Item3.Top))
                results.Add(line)
            Next
        Next

        Return results
    End Function

    ''' <summary>
    ''' Heading-key fuzzy match.  True when the line key <paramref name="lineKey"/>
    ''' begins with the heading <paramref name="key"/>.  Otherwise any trailing
    ''' page digits are dropped from <paramref name="lineKey"/>, and the match
    ''' holds when what remains is at least eight characters long and the
    ''' heading key begins with it.
    ''' </summary>
    ''' <param name="lineKey">Key of one Contents line.</param>
    ''' <param name="key">Candidate key from a section heading.</param>
    Friend Shared Function LineMatches(ByVal lineKey As String, ByVal key As String) As Boolean
        If lineKey.StartsWith(key, StringComparison.Ordinal) Then Return True
        ' For "1.2Scope12", trimming the digits leaves "1.2Scope", which is eight characters and
        ' so can match the key "1.2Scopeofwork".
        Dim withoutPage = Regex.Replace(lineKey, "\d+$", "")
        Return withoutPage.Length >= 8 AndAlso key.StartsWith(withoutPage, StringComparison.Ordinal)
    End Function

    ''' <summary>
    ''' Canonicalises a Contents line or heading for fuzzy comparison: drops
    ''' runs of three or more dots first — the dot-leader the Contents page
    ''' draws between the caption and the page number — and then strips every
    ''' whitespace character.
    ''' </summary>
    ''' <param name="text">Caption text.</param>
    Friend Shared Function ContentsKey(ByVal text As String) As String
        ' Dots are removed before whitespace, so "Scope ....... 12" gives "Scope12", while a
        ' spaced leader like ". . ." stays as "...".
        Return Regex.Replace(Regex.Replace(text, "\.{3,}", ""), "\s+", "")
    End Function

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs in Finally so the base control is disposed even if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
