' Orders BOQ export rows by combining a saved order with an automatic sort, and merges the
' resulting order back into the saved list. Apply groups rows by their saved category or, failing
' that, by section, and puts groups that have saved rows ahead of new ones. Within each group it
' keeps saved rows in their saved order and slots new rows in by AutoCompare. Merge builds the
' next saved list from Apply's output and keeps old entries absent from the current session, so a
' later Apply sees them again.
Imports System.Collections.Generic
Imports System.Runtime.InteropServices

Partial Friend Module BoqOrder
    <DllImport("shlwapi.dll", CharSet:=CharSet.Unicode)>
    Private Function StrCmpLogicalW(x As String, y As String) As Integer
    End Function

    ''' <summary>Naturalne porównywanie opisów (Big TDC Outdoor 1, 2, 3 ...).</summary>
    Public Function NaturalCompare(a As String, b As String) As Integer
        ' Null arguments are compared as empty strings.
        Return StrCmpLogical(If(a, ""), If(b, ""))
    End Function

    ''' <summary>Porównuje wiersze do sortowania automatycznego.</summary>
    Public Function AutoCompare(a As BoqExportItem, b As BoqExportItem) As Integer
        Dim r As Integer = a.SectionIndex.CompareTo(b.SectionIndex)
        If r <> 0 Then Return r
        r = a.SortGroup.CompareTo(b.SortGroup)
        If r <> 0 Then Return r
        r = a.SortSize.CompareTo(b.SortSize)
        If r <> 0 Then Return r
        r = a.SortSize2.CompareTo(b.SortSize2)
        If r <> 0 Then Return r
        r = NaturalCompare(a.Description, b.Description)
        If r <> 0 Then Return r
        Return NaturalCompare(a.PartNo, b.PartNo)
    End Function

    ''' <summary>Porządkuje wiersze: kolejność z ustawień, reszta auto.</summary>
    Public Function Apply(items As IEnumerable(Of BoqExportItem), saved As List(Of BoqSavedOrderEntry)) As List(Of BoqOrderedItem)
        ' For a key listed more than once in the saved order, the first index and its category
        ' win.
        Dim rank As New Dictionary(Of String, Integer)
        Dim savedCategory As New Dictionary(Of String, String)
        For i = 0 To saved.Count - 1
            Dim k = saved(i).Key
            If Not rank.ContainsKey(k) Then
                rank(k) = i
                savedCategory(k) = saved(i).Category
            End If
        Next

        ' Grupy produkcji (sesja projektu) — sekcja sprzedażowa tylko domyślna
        ' kategoria produkcji. Każda grupa jest sortowana osobno.
        Dim groups As New Dictionary(Of String, List(Of BoqExportItem))(StringComparer.OrdinalIgnoreCase)
        ' These case-insensitive maps merge categories that differ only in case, and groupCategory
        ' keeps the spelling of the first item seen.
        Dim groupCategory As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Dim groupMinRank As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)
        Dim groupMinSect As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)
        For Each item In items
            Dim cat As String = Nothing
            If savedCategory.ContainsKey(item.Key) Then cat = savedCategory(item.Key)
            If String.IsNullOrWhiteSpace(cat) Then cat = item.Section
            If Not groups.ContainsKey(cat) Then
                groups(cat) = New List(Of BoqExportItem)
                groupCategory(cat) = cat
                ' MaxValue marks a group with no saved rows, which sorts it after every group that
                ' has one.
                groupMinRank(cat) = Integer.MaxValue
                groupMinSect(cat) = Integer.MaxValue
            End If
            groups(cat).Add(item)
            If rank.ContainsKey(item.Key) Then groupMinRank(cat) = Math.Min(groupMinRank(cat), rank(item.Key))
            groupMinSect(cat) = Math.Min(groupMinSect(cat), item.SectionIndex)
        Next

        ' Najpierw stare, zapamiętane grupy (wg pierwszej pozycji), potem nowe
        ' (wg pierwszej sekcji projektu).
        Dim groupOrder As List(Of String) = groups.Keys.ToList()
        ' Groups sort by their earliest saved rank, then by earliest section index, then by
        ' category name.
        groupOrder.Sort(Function(a, b)
                            Dim r = groupMinRank(a).CompareTo(groupMinRank(b))
                            If r <> 0 Then Return r
                            r = groupMinSect(a).CompareTo(groupMinSect(b))
                            If r <> 0 Then Return r
                            Return NaturalCompare(a, b)
                        End Function)

        Dim result As New List(Of BoqOrderedItem)
        For Each g In groupOrder
            Dim list = groups(g)

            ' Część znana z ustawień — wg zapamiętaj kolejności (scalanie — nie doklejaj ślepo na koniec)
            Dim ordered = (From x In list Where rank.ContainsKey(x.Key) Order By rank(x.Key)).ToList()

            ' Nowe wiersze — sortowanie automatyczne, wstawiane zgodnie z tym sortowaniem
            Dim news = (From x In list Where Not rank.ContainsKey(x.Key)).ToList()
            news.Sort(AddressOf AutoCompare)
            ' Each new row goes just after the last row, scanning from the end, that AutoCompare
            ' puts at or before it, or first if none does. Example: ordered [size 1, size 5] and
            ' new size 3: the size 5 row compares greater, the size 1 row does not, so pos is 1,
            ' giving [1, 3, 5]. Because news is already sorted, equal new rows keep their sorted
            ' order.
            For Each x In news
                Dim pos = 0
                For t = ordered.Count - 1 To 0 Step -1
                    If AutoCompare(ordered(t), x) <= 0 Then
                        pos = t + 1
                        Exit For
                    End If
                Next
                ordered.Insert(pos, x)
            Next

            For Each item In ordered
                result.Add(New BoqOrderedItem With {.Item = item, .Category = groupCategory(g)})
            Next
        Next
        Return result
    End Function

    Public Function Merge(old As List(Of BoqSavedOrderEntry), now As List(Of BoqOrderedItem)) As List(Of BoqSavedOrderEntry)
        ' The category is stored blank when it equals the section ignoring case, since Apply falls
        ' back to the section for a blank category anyway.
        Return Merge(old, (From o In now Select New BoqSavedOrderEntry With {
            .Section = o.Item.Section, .Description = o.Item.Description, .PartNo = o.Item.PartNo,
            .Category = If(String.Equals(o.Category, o.Item.Section, StringComparison.OrdinalIgnoreCase), "", o.Category)}).ToList())
    End Function

    ''' <summary>Scala sesję produkcji z uporządkowaną kolejnością zapamiętaną wcześniej (drzewo produkcji).</summary>
    Public Function Merge(old As List(Of BoqSavedOrderEntry), now As List(Of BoqSavedOrderEntry)) As List(Of BoqSavedOrderEntry)
        ' The result starts as the current entries, with duplicate keys dropped and the first
        ' occurrence kept.
        Dim result As New List(Of BoqSavedOrderEntry)
        Dim byKey As New Dictionary(Of String, BoqSavedOrderEntry)
        For Each x In now
            If Not byKey.ContainsKey(x.Key) Then
                byKey(x.Key) = x
                result.Add(x)
            End If
        Next
        Dim seen As New HashSet(Of String)
        Dim prev As BoqSavedOrderEntry = Nothing
        ' An old entry that is in the current list becomes the anchor; one that is not is inserted
        ' once right after the last anchor, or at the front before any anchor. Example: old [A, X,
        ' B] and now [B, A] give [B, A], then X after A, so [B, A, X].
        For Each o In old
            If byKey.ContainsKey(o.Key) Then
                prev = byKey(o.Key)
            ElseIf seen.Add(o.Key) Then
                ' IndexOf matches by reference, and prev is always an object already in result,
                ' either a current entry or an inserted old one.
                Dim ins = If(prev Is Nothing, 0, result.IndexOf(prev) + 1)
                result.Insert(ins, o)
                prev = o
            End If
        Next
        Return result
    End Function
End Module
