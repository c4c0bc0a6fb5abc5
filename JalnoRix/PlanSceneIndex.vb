' Builds a grid-based spatial index over a figure list, and works out from the current render
' state which world rectangle a draw or selection pass covers. Build snaps each figure's bounding
' box into a uniform grid stored as compressed per-cell index lists. Figures whose boxes cannot be
' snapped or that span too many cells go into a separate always-candidate list. Query and CountIn
' gather the touched cells plus the always-candidates, removing duplicates with a per-figure frame
' stamp. On later passes over the same list, Check moves figures whose stored box changed into the
' always-candidates and reports when a rebuild is due.
#Region "Imports"

Imports MiviTro.Generics
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Render

Imports System.Drawing
Imports System.Linq.Expressions
Imports System.Reflection
Imports System.Threading.Tasks

#End Region

Friend NotInheritable Class PlanSceneIndex

#Region "Memorandum"

    '   / Spatial index over a list of figures (vdArray(Of vdFigure)). A query
    '   / may return a SUPERSET of the figures in the rectangle, but never a miss.
    '   /
    '   / Strategy ("supernode"): figures whose bounding box can be read back
    '   / exactly are binned into a uniform grid; anything else is
    '   / "always-candidate". Linear buckets (counting sort); per-query dedupe via
    '   / a generation-stamp array, not a Hashtable. Typical lookup is a few cells;
    '   / past the share threshold the query returns Nothing. Check moves figures
    '   / whose box changed to the always-candidates and reports the index stale
    '   / once too many have moved.
    '   /
    '   / Not thread-safe.

#End Region

#Region "Bounding-box snap"

    ' When Usable is False the bounding-box fields could not be read.
    Private Shared ReadOnly _figBox As Func(Of vdFigure, Box)
    ''' <summary>
    ''' Each delegate is compiled once from a private field so CheckRange can read box state per
    ''' figure without reflection cost; all four are left Nothing when any field lookup or type
    ''' check fails.
    ''' </summary>
    Private Shared ReadOnly _boxType As Func(Of Box, Integer)
    Private Shared ReadOnly _boxMin As Func(Of Box, gPoint)
    Private Shared ReadOnly _boxMax As Func(Of Box, gPoint)

    ''' <summary>
    ''' Set to True only after every field resolved with the expected type and the gate box behaved
    ''' as expected.
    ''' </summary>
    Friend Shared ReadOnly Usable As Boolean

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Resolves the pick renderer's clip rectangle field, accepting it only when it is a Rectangle;
    ''' any reflection failure yields Nothing, and the callers below then return False.
    ''' </summary>
    Private Shared Function _findPickClipBox() As FieldInfo
        Try
            Dim fi = GetType(RenderSelect).GetField("mClipbox", BindingFlags.Instance Or BindingFlags.NonPublic)
            If fi IsNot Nothing AndAlso fi.FieldType Is GetType(Rectangle) Then Return fi
        Catch
        End Try
        Return Nothing
    End Function
    Private Shared ReadOnly _pickClipBox As FieldInfo = _findPickClipBox()
    ''' <summary>
    ''' Read by SelectBoxRect and converted to text there, so the field's type is not checked here.
    ''' </summary>
    Private Shared ReadOnly _pickType As FieldInfo = GetType(RenderSelect).GetField("mselectingType", BindingFlags.Instance Or BindingFlags.NonPublic)

    Shared Sub New()
        Try
            Dim fiFigBox = GetType(vdFigure).GetField("mBoundBox", BindingFlags.Instance Or BindingFlags.NonPublic)
            Dim fiBoxType = GetType(Box).GetField("mType", BindingFlags.Instance Or BindingFlags.NonPublic)
            Dim fiBoxMin = GetType(Box).GetField("min", BindingFlags.Instance Or BindingFlags.NonPublic)
            Dim fiBoxMax = GetType(Box).GetField("max", BindingFlags.Instance Or BindingFlags.NonPublic)
            If fiFigBox Is Nothing OrElse fiBoxType Is Nothing OrElse fiBoxMin Is Nothing OrElse fiBoxMax Is Nothing Then
                Return
            End If
            If fiFigBox.FieldType IsNot GetType(Box) OrElse fiBoxMin.FieldType IsNot GetType(gPoint) OrElse fiBoxMax.FieldType IsNot GetType(gPoint) OrElse Not fiBoxType.FieldType.IsEnum Then
                Return
            End If

            Dim paramFig = Expression.Parameter(GetType(vdFigure))
            Dim paramBox = Expression.Parameter(GetType(Box))
            ' Expression.Field reads the field directly, and Convert turns the enum-typed box kind
            ' into an Integer so callers can compare it against 0 and 1.
            _figBox = Expression.Lambda(Of Func(Of vdFigure, Box))(Expression.Field(paramFig, fiFigBox), paramFig).Compile()
            _boxType = Expression.Lambda(Of Func(Of Box, Integer))(Expression.Convert(Expression.Field(paramBox, fiBoxType), GetType(Integer)), paramBox).Compile()
            _boxMin = Expression.Lambda(Of Func(Of Box, gPoint))(Expression.Field(paramBox, fiBoxMin), paramBox).Compile()
            _boxMax = Expression.Lambda(Of Func(Of Box, gPoint))(Expression.Field(paramBox, fiBoxMax), paramBox).Compile()

            ' Functional gate: a new box reads type 0; after AddPoint it reads type 1
            ' with the point as its min and max.
            Dim gate As New Box()
            If _boxType(gate) <> 0 Then Return
            gate.AddPoint(New gPoint(1, 2, 0))
            ' CheckRange relies on type 1 meaning min and max hold a real extent, so the delegates
            ' are trusted only if one added point at (1, 2) reads back as both corners.
            If _boxType(gate) <> 1 OrElse _boxMin(gate).x <> 1.0# OrElse _boxMax(gate).y <> 2.0# Then Return

            Usable = True
        Catch
            Usable = False
        End Try
    End Sub

    Friend ReadOnly Property List As vdArray(Of vdFigure)
        Get
            Return _list
        End Get
    End Property

    ''' <summary>
    ''' Returns the figure captured at Build time for index i, even if the caller's list has since
    ''' been changed in place.
    ''' </summary>
    Friend Function Figure(i As Integer) As vdFigure
        Return _f(i)
    End Function

#End Region

#Region "Build Properties"

    Private _list As vdArray(Of vdFigure)
    Private _f() As vdFigure
    Private _n As Integer

    ''' <summary>
    ''' A figure set to 2 by Build or Check stays 2 until the next Build; only kind 1 entries are in
    ''' the grid with valid coordinates in the four arrays below.
    ''' </summary>
    Private _kind() As Byte                  ' 0 Empty, 1 Snapped, 2 Always
    Private _x0() As Double, _y0() As Double, _x1() As Double, _y1() As Double

    Private _always(15) As Integer           ' Always candidates; grows geometrically
    Private _alwaysN As Integer              ' Live entries
    ''' <summary>
    ''' Check compares _alwaysN against this to count how many figures were demoted since Build.
    ''' </summary>
    Private _alwaysBuilt As Integer          ' Count already indexed into the grid

    ''' <summary>
    ''' Holds gx*gy+1 entries; the items of cell c are _cellItems(_cellStart(c)) up to, but not
    ''' including, _cellStart(c+1).
    ''' </summary>
    Private _cellStart() As Integer          ' CSR over (gy * gx)
    Private _cellItems() As Integer

    Private _ox As Double, _oy As Double, _cs As Double
    Private _gx As Integer, _gy As Integer

    ''' <summary>
    ''' _stamp(i) equal to _frame marks figure i as already seen in the current query, so clearing a
    ''' set per query is unnecessary.
    ''' </summary>
    Private _stamp() As Integer
    Private _frame As Integer
    ''' <summary>
    ''' Reused result buffer returned by Query; its contents are only valid until the next Query
    ''' call.
    ''' </summary>
    Private _cand(-1) As Integer

    ''' <summary>
    ''' A snapped figure covering more than this many cells is demoted to always-candidate rather
    ''' than repeated in every cell.
    ''' </summary>
    Private Const MaxCellsPerFigure As Integer = 64
    Private Const MaxCells As Integer = 2048

    ''' <summary>
    ''' Check splits the figures into chunks of this size, and each chunk gets its own buffer of
    ''' changed indices.
    ''' </summary>
    Private Const Chunk As Integer = 16384
    Private _chunkChanged()() As Integer
    Private _chunkChangedN() As Integer

#End Region

#Region "Build"

    ''' <summary>
    ''' Returns 1 with the box copied into the ByRef outputs, or 2 when the box cannot be binned or
    ''' re-read later; the outputs are only meaningful for 1.
    ''' </summary>
    Private Shared Function Snap(f As vdFigure,
                                 ByRef x0 As Double, ByRef y0 As Double,
                                 ByRef x1 As Double, ByRef y1 As Double) As Byte

        Dim bb = f.BoundingBox
        If bb Is Nothing OrElse bb.IsEmpty OrElse bb.IsInfinity OrElse
           bb.AlignToView Then Return 2

        ' Compares references: snapping is allowed only when the property hands back the very
        ' object held in the private field, because CheckRange later re-reads that field to detect
        ' moves.
        If bb IsNot _figBox(f) Then Return 2   ' Rule does not hold for this type

        Dim mn = bb.Min, mx = bb.Max
        x0 = mn.x : y0 = mn.y : x1 = mx.x : y1 = mx.y
        If Not IsFinite(x0) OrElse Not IsFinite(y0) OrElse Not IsFinite(x1) OrElse Not IsFinite(y1) Then Return 2

        Return 1
    End Function

    Private Shared Function IsFinite(v As Double) As Boolean
        Return Not Double.IsNaN(v) AndAlso Not Double.IsInfinity(v)
    End Function

    ''' <summary>
    ''' Captures the list by reference and snapshots its figures, then makes two passes over them:
    ''' the first counts entries per cell, and the second fills the per-cell index lists.
    ''' </summary>
    Friend Shared Function Build(list As vdArray(Of vdFigure)) As PlanSceneIndex
        Dim s As New PlanSceneIndex()
        Dim n = list.Count
        s._list = list
        s._n = n
        ReDim s._f(n - 1), s._kind(n - 1), s._x0(n - 1), s._y0(n - 1), s._x1(n - 1), s._y1(n - 1), s._stamp(n - 1)

        Dim minX As Double = Double.MaxValue, minY As Double = Double.MaxValue
        Dim maxX As Double = Double.MinValue, maxY As Double = Double.MinValue
        Dim nSnap = 0
        For i = 0 To n - 1
            Dim f = list(i)
            s._f(i) = f
            If f Is Nothing Then Continue For

            Dim kind = Snap(f, s._x0(i), s._y0(i), s._x1(i), s._y1(i))
            s._kind(i) = kind
            If kind = 1 Then
                nSnap += 1
                If s._x0(i) < minX Then minX = s._x0(i)
                If s._y0(i) < minY Then minY = s._y0(i)
                If s._x1(i) > maxX Then maxX = s._x1(i)
                If s._y1(i) > maxY Then maxY = s._y1(i)
            End If
        Next

        ' With no snapped figures the grid covers a unit square; every non-null figure then goes
        ' to the always-candidate list.
        If nSnap = 0 Then minX = 0.0 : minY = 0.0 : maxX = 1.0 : maxY = 1.0

        Dim w As Double = Math.Max(maxX - minX, 1.0E-9)
        Dim h As Double = Math.Max(maxY - minY, 1.0E-9)
        ' Aims at about nSnap/4 cells and at least 64. Example: 10000 figures over 1000 by 500
        ' gives sqrt(500000/2500) = 14.14, so gx = ceil(70.7)+1 = 72 and gy = ceil(35.4)+1 = 37.
        Dim cs As Double = Math.Sqrt((w * h) / Math.Max(64.0, nSnap / 4.0))
        If cs <= 0.0 OrElse Not IsFinite(cs) Then cs = Math.Max(w, h) / 16.0
        ' Keeps the cell size large enough that the longer side needs at most MaxCells cells; the
        ' +1 and clamp below also bound each axis to MaxCells.
        cs = Math.Max(cs, Math.Max(w, h) / MaxCells)
        s._cs = cs : s._ox = minX : s._oy = minY
        s._gx = CInt(Math.Max(1.0, Math.Min(MaxCells, Math.Ceiling(w / cs) + 1)))
        s._gy = CInt(Math.Max(1.0, Math.Min(MaxCells, Math.Ceiling(h / cs) + 1)))

        Dim cells = s._gx * s._gy
        ' One slot larger than the cell count, because counts are stored at c+1 so that the prefix
        ' sum leaves each cell's start offset at c.
        Dim start(cells) As Integer
        For i = 0 To n - 1
            If s._f(i) Is Nothing Then Continue For

            If s._kind(i) <> 1 Then
                s.AddAlways(i)        ' Snap failed (above)
            Else
                Dim cx0 As Integer, cy0 As Integer, cx1 As Integer, cy1 As Integer
                s.CellRange(s._x0(i), s._y0(i), s._x1(i), s._y1(i), cx0, cy0, cx1, cy1)
                ' Widened to Long so the span product cannot overflow. Example: a figure spanning
                ' 9 by 8 cells covers 72 cells, which is over 64, so it is demoted.
                If (cx1 - cx0 + 1) * CLng(cy1 - cy0 + 1) > MaxCellsPerFigure Then
                    s._kind(i) = 2                ' Would saturate the grid
                    s.AddAlways(i)
                Else
                    For cyy = cy0 To cy1
                        For cxx = cx0 To cx1
                            start(cyy * s._gx + cxx + 1) += 1
                        Next
                    Next
                End If
            End If
        Next
        ' Prefix sum: counts [2,0,3] stored as [0,2,0,3] become [0,2,2,5], so cell 2 owns items 2
        ' to 4 and start(cells) is the total.
        For c = 0 To cells - 1
            start(c + 1) += start(c)
        Next

        Dim items(start(cells) - 1) As Integer
        ' Write cursors start at each cell's offset; the second pass must visit figures in the
        ' same order and call CellRange again with identical inputs, or the fill would not match
        ' the counts.
        Dim cur(cells - 1) As Integer
        Array.Copy(start, cur, cells)
        For i = 0 To n - 1
            If s._kind(i) <> 1 OrElse s._f(i) Is Nothing Then Continue For

            Dim cx0 As Integer, cy0 As Integer, cx1 As Integer, cy1 As Integer
            s.CellRange(s._x0(i), s._y0(i), s._x1(i), s._y1(i), cx0, cy0, cx1, cy1)
            For cyy = cy0 To cy1
                For cxx = cx0 To cx1
                    Dim c = cyy * s._gx + cxx
                    items(cur(c)) = i
                    cur(c) += 1
                Next
            Next
        Next

        s._cellStart = start
        s._cellItems = items
        ' Figures demoted by Build do not count toward the staleness budget that Check applies.
        s._alwaysBuilt = s._alwaysN

        ' The initial buffer is capped at 4096 and grows in Query; when n is 0 it is empty.
        ReDim s._cand(Math.Min(n, 4096) - 1)
        Return s
    End Function

    Private Sub AddAlways(i As Integer)
        ' Doubles capacity; the array starts with 16 slots, so _alwaysN*2 is never zero here.
        If _alwaysN = _always.Length Then Array.Resize(_always, _alwaysN * 2)
        _always(_alwaysN) = i : _alwaysN += 1
    End Sub

    ''' <summary>
    ''' Floors the offset from the origin into a cell index and clamps to 0..g-1. Example with cs 10
    ''' and origin 0: 25 gives 2, -3 gives 0, and values past the far edge give g-1.
    ''' </summary>
    Private Function Cell(v As Double, o As Double, g As Integer) As Integer
        Dim c As Double = Math.Floor((v - o) / _cs)
        If Double.IsNaN(c) OrElse c < 0.0 Then Return 0
        If c > g - 1 Then Return g - 1
        Return CInt(c)
    End Function

    Private Sub CellRange(x0 As Double, y0 As Double, x1 As Double, y1 As Double,
                          ByRef cx0 As Integer, ByRef cy0 As Integer,
                          ByRef cx1 As Integer, ByRef cy1 As Integer)
        cx0 = Cell(x0, _ox, _gx) : cx1 = Cell(x1, _ox, _gx)
        cy0 = Cell(y0, _oy, _gy) : cy1 = Cell(y1, _oy, _gy)
    End Sub

    ''' <summary>
    ''' Returns False at once when a different list object or a different count is passed, meaning
    ''' the caller must rebuild. Otherwise it demotes figures whose box changed and returns True
    ''' while the demotions stay within budget.
    ''' </summary>
    Friend Function Check(list As vdArray(Of vdFigure)) As Boolean
        If list IsNot _list OrElse list.Count <> _n Then Return False
        If _n = 0 Then Return True

        Dim chunks = (_n + Chunk - 1) \ Chunk
        If _chunkChanged Is Nothing OrElse _chunkChanged.Length <> chunks Then
            ReDim _chunkChanged(chunks - 1)
            ReDim _chunkChangedN(chunks - 1)
        End If

        ' Each parallel worker writes only its own chunk slots and reads the shared arrays.
        ' Example: 40000 figures give 3 chunks, covering 0 to 16383, 16384 to 32767 and 32768 to
        ' 39999.
        If chunks > 1 Then
            Parallel.For(0, chunks, Sub(c As Integer)
                                        CheckRange(c * Chunk, Math.Min(_n, (c + 1) * Chunk), c)
                                    End Sub)
        Else
            CheckRange(0, _n, 0)
        End If

        ' Merging runs serially because AddAlways resizes the shared array. Setting kind to 2
        ' keeps a demoted figure from being reported again by later Check calls.
        For c = 0 To chunks - 1
            Dim buf = _chunkChanged(c)
            For i = 0 To _chunkChangedN(c) - 1
                Dim k = buf(i)
                _kind(k) = 2
                AddAlways(k)
            Next
        Next

        ' Example: with 100000 figures the budget is max(256, 1000) = 1000 demotions since Build
        ' before this reports False.
        Return _alwaysN <= _alwaysBuilt + Math.Max(256, _n \ 100)
    End Function

    Private Sub CheckRange(fromIndex As Integer, toIndex As Integer, c As Integer)
        Dim pX0 = _x0, pY0 = _y0, pX1 = _x1, pY1 = _y1
        Dim kind = _kind : Dim fs = _f
        ' The chunk buffer from an earlier Check is reused; only rN restarts at zero, so stale
        ' entries past rN are ignored.
        Dim rBuf = _chunkChanged(c)
        Dim rN = 0
        For i = fromIndex To toIndex - 1
            If kind(i) = 1 Then
                Dim f = fs(i)
                If f IsNot Nothing Then
                    Dim bb = _figBox(f)
                    ' Exact equality with the values stored at Build is required; a box whose type
                    ' is no longer 1 counts as changed.
                    If bb IsNot Nothing AndAlso _boxType(bb) = 1 Then
                        Dim mn = _boxMin(bb), mx = _boxMax(bb)
                        If mn.x = pX0(i) AndAlso mn.y = pY0(i) AndAlso
                           mx.x = pX1(i) AndAlso mx.y = pY1(i) Then Continue For
                    End If

                    If rBuf Is Nothing Then
                        rBuf = New Integer(15) {}
                    ElseIf rN = rBuf.Length Then
                        Array.Resize(rBuf, rN * 2)
                    End If
                    rBuf(rN) = i : rN += 1
                End If
            End If
        Next
        _chunkChanged(c) = rBuf : _chunkChangedN(c) = rN
    End Sub

    ''' <summary>
    ''' Returns Nothing when the rectangle touches more than half the grid, letting the caller skip
    ''' the index. Otherwise it returns the shared buffer with the first count entries holding
    ''' distinct figure indices in ascending order.
    ''' </summary>
    Friend Function Query(x0 As Double, y0 As Double, x1 As Double, y1 As Double,
                          ByRef count As Integer) As Integer()
        count = 0
        Dim outside = x1 < _ox OrElse y1 < _oy OrElse
                      x0 > _ox + _gx * _cs OrElse y0 > _oy + _gy * _cs

        Dim cx0 As Integer, cy0 As Integer, cx1 As Integer, cy1 As Integer
        CellRange(x0, y0, x1, y1, cx0, cy0, cx1, cy1)
        ' When the rectangle misses the grid the span is treated as zero, so it never returns
        ' Nothing. Example: 40 by 37 cells in a 72 by 37 grid gives 2960 > 2664, so it returns
        ' Nothing.
        If (If(outside, 0L, (cx1 - cx0 + 1) * CLng(cy1 - cy0 + 1)) * 2) > (_gx * CLng(_gy)) Then
            Return Nothing
        End If

        ' Before the counter can overflow, every stamp is cleared and counting restarts, so no old
        ' stamp can equal a new frame.
        If _frame >= Integer.MaxValue - 1 Then Array.Clear(_stamp, 0, _stamp.Length) : _frame = 0
        _frame += 1
        Dim f = _frame, n = 0
        Dim cand = _cand

        For i = 0 To _alwaysN - 1
            Dim e = _always(i)
            If _stamp(e) <> f Then
                _stamp(e) = f
                ' Growth is capped at _n, which is enough because stamps keep every index
                ' distinct.
                If n = cand.Length Then Array.Resize(cand, Math.Min(_n, n * 2 + 16))
                cand(n) = e : n += 1
            End If
        Next

        ' Demoted figures still sit in their old grid cells, and stamps stop them from being added
        ' twice.
        If Not outside Then
            For cy = cy0 To cy1
                For cx = cx0 To cx1
                    Dim c = cy * _gx + cx
                    For i = _cellStart(c) To _cellStart(c + 1) - 1
                        Dim e = _cellItems(i)
                        If _stamp(e) <> f Then
                            _stamp(e) = f
                            If n = cand.Length Then Array.Resize(cand, Math.Min(_n, n * 2 + 16))
                            cand(n) = e : n += 1
                        End If
                    Next
                Next
            Next
        End If

        _cand = cand
        Array.Sort(cand, 0, n)
        count = n
        Return cand
    End Function

    ''' <summary>
    ''' Counts figures intersecting the rectangle, or fully inside it when inside is True, and stops
    ''' as soon as the count exceeds stopAfter, so the result is at most stopAfter+1.
    ''' </summary>
    Friend Function CountIn(x0 As Double, y0 As Double, x1 As Double, y1 As Double,
                            inside As Boolean, stopAfter As Integer) As Integer
        If _frame >= Integer.MaxValue - 1 Then Array.Clear(_stamp, 0, _stamp.Length) : _frame = 0
        _frame += 1
        Dim f = _frame, n = 0

        For i = 0 To _alwaysN - 1
            Dim e = _always(i)
            ' Always-candidates are stamped first and tested against their live box, so any grid
            ' copy of a demoted figure is then skipped.
            If _stamp(e) <> f Then
                _stamp(e) = f
                Dim fig = _f(e)
                If fig IsNot Nothing Then
                    Dim bb = fig.BoundingBox
                    Dim hit As Boolean
                    If bb Is Nothing OrElse bb.IsEmpty OrElse bb.IsInfinity Then
                        ' A figure without a usable box is counted only for crossing tests, never
                        ' for inside tests.
                        hit = Not inside
                    Else
                        hit = Test(bb.Min.x, bb.Min.y, bb.Max.x, bb.Max.y, x0, y0, x1, y1, inside)
                    End If

                    If hit Then
                        n += 1
                        If n > stopAfter Then Return n
                    End If
                End If
            End If
        Next

        Dim outside = x1 < _ox OrElse y1 < _oy OrElse
                      x0 > _ox + _gx * _cs OrElse y0 > _oy + _gy * _cs
        If outside Then Return n

        Dim cx0 As Integer, cy0 As Integer, cx1 As Integer, cy1 As Integer
        CellRange(x0, y0, x1, y1, cx0, cy0, cx1, cy1)
        For cy = cy0 To cy1
            For cx = cx0 To cx1
                Dim c = cy * _gx + cx
                For i = _cellStart(c) To _cellStart(c + 1) - 1
                    Dim e = _cellItems(i)
                    If _stamp(e) <> f Then
                        _stamp(e) = f
                        ' Grid entries are tested against the box stored at Build; the kind check
                        ' excludes figures demoted after Build.
                        If _kind(e) = 1 AndAlso
                           Test(_x0(e), _y0(e), _x1(e), _y1(e), x0, y0, x1, y1, inside) Then
                            n += 1
                            If n > stopAfter Then Return n
                        End If
                    End If
                Next
            Next
        Next

        Return n
    End Function

    Private Shared Function Test(fx0 As Double, fy0 As Double, fx1 As Double, fy1 As Double,
                                 x0 As Double, y0 As Double, x1 As Double, y1 As Double,
                                 inside As Boolean) As Boolean
        ' Containment needs all four figure edges within the rectangle, while overlap only needs
        ' the two ranges to intersect on each axis; edges that touch count in both tests.
        If inside Then Return fx0 >= x0 AndAlso fx1 <= x1 AndAlso fy0 >= y0 AndAlso fy1 <= y1
        Return fx1 >= x0 AndAlso fx0 <= x1 AndAlso fy1 >= y0 AndAlso fy0 <= y1
    End Function

#End Region

#Region "When to Use"

    ''' <summary>
    ''' Yields the world rectangle of the area being drawn: for a pick pass, the whole viewport once
    ''' the clip box is set; for a screen pass, the invalidated area, falling back to the viewport.
    ''' </summary>
    Friend Shared Function ViewRect(render As vdRender,
                                    ByRef x0 As Double, ByRef y0 As Double,
                                    ByRef x1 As Double, ByRef y1 As Double) As Boolean

        If render Is Nothing OrElse render.IsCreatingList Then Return False

        Dim isPick = TypeOf render Is RenderSelect
        If isPick Then
            If _pickClipBox Is Nothing Then Return False
            If DirectCast(_pickClipBox.GetValue(render), Rectangle) = Rectangle.Empty Then Return False
        ElseIf render.Display <> vdRender.DisplayMode.SCREEN Then
            Return False
        End If

        If Not PlainTopView(render) Then Return False

        Dim r = If(isPick, Rectangle.Empty, render.IvalidateRect)
        If r.IsEmpty Then r = New Rectangle(render.UpperLeft, New Size(render.Width, render.Height))
        If r.Width <= 0 OrElse r.Height <= 0 Then Return False

        ' Widens by 8 pixels on every side before converting, so figures at the edge of the area
        ' are included.
        r.Inflate(8, 8)

        Return PixelRectToWorld(render, r, x0, y0, x1, y1)
    End Function

    ''' <summary>
    ''' Gives the clip box of an active window selection, widened by 3 pixels; snap selection and
    ''' renderers that are not pick renderers yield False.
    ''' </summary>
    Friend Shared Function WindowSelectRect(render As vdRender,
                                            ByRef x0 As Double, ByRef y0 As Double,
                                            ByRef x1 As Double, ByRef y1 As Double) As Boolean

        Dim r = TryCast(render, RenderSelect)
        If r Is Nothing OrElse _pickClipBox Is Nothing OrElse render.IsCreatingList Then Return False
        If Not r.IsWindowSelectingMode OrElse r.IsOnsnapSelecting Then Return False

        Dim cb = DirectCast(_pickClipBox.GetValue(render), Rectangle)
        If cb.Width <= 0 OrElse cb.Height <= 0 Then Return False

        If Not PlainTopView(render) Then Return False

        cb.Inflate(3, 3)

        Return PixelRectToWorld(render, cb, x0, y0, x1, y1)
    End Function

    ''' <summary>
    ''' Accepts only WINDOW or CROSS_W selection types, compared by the selecting type's text, and
    ''' shrinks the clip box by 1 pixel, so a box of 2 pixels or less in either dimension yields
    ''' False.
    ''' </summary>
    Friend Shared Function SelectBoxRect(render As vdRender,
                                         ByRef x0 As Double, ByRef y0 As Double,
                                         ByRef x1 As Double, ByRef y1 As Double) As Boolean

        Dim r = TryCast(render, RenderSelect)
        If r Is Nothing OrElse _pickClipBox Is Nothing OrElse _pickType Is Nothing OrElse render.IsCreatingList Then Return False
        If r.IsOnsnapSelecting OrElse r.IsSinglePointSelect Then Return False

        Dim e = Convert.ToString(_pickType.GetValue(r))
        If e <> "WINDOW" AndAlso e <> "CROSS_W" Then Return False

        Dim cb = DirectCast(_pickClipBox.GetValue(render), Rectangle)
        cb.Inflate(-1, -1)
        If cb.Width <= 0 OrElse cb.Height <= 0 Then Return False
        If Not PlainTopView(render) Then Return False

        Return PixelRectToWorld(render, cb, x0, y0, x1, y1)
    End Function

    ''' <summary>
    ''' True only for an insert whose block name starts with the prefix shown and whose usable box
    ''' lies fully within the rectangle.
    ''' </summary>
    Friend Shared Function IsXrefInBox(f As vdFigure, x0 As Double, y0 As Double, x1 As Double, y1 As Double) As Boolean
        Dim xref = TryCast(f, vdInsert)

        If xref Is Nothing OrElse xref.Block Is Nothing OrElse xref.Block.Name Is Nothing OrElse Not xref.Block.Name.StartsWith("DXF_") Then
            Return False
        Else
            Dim xrefBox = f.BoundingBox
            If xrefBox Is Nothing OrElse xrefBox.IsEmpty OrElse xrefBox.IsInfinity OrElse xrefBox.AlignToView Then
                Return False
            Else
                Return xrefBox.Min.x >= x0 AndAlso xrefBox.Max.x <= x1 AndAlso xrefBox.Min.y >= y0 AndAlso xrefBox.Max.y <= y1
            End If
        End If
    End Function

    ''' <summary>
    ''' The Finally pop keeps the draw figure stack balanced even if the draw throws; the solid box
    ''' is drawn only when RaiseOnDraw returns True.
    ''' </summary>
    Friend Shared Function SelectByBox(render As vdRender, f As vdFigure) As vdRender.DrawStatus
        render.PushDrawFigureList(f)
        Try
            If f.RaiseOnDraw(render) Then render.DrawSolidBoundBox(f, f.BoundingBox)
        Finally
            render.PopDrawFigureList()
        End Try
        Return render.StatusDraw
    End Function

    ''' <summary>
    ''' Accepts only a parallel, unoffset, non-layout view looking straight along Z, where a pixel
    ''' rectangle maps to an axis-aligned world rectangle.
    ''' </summary>
    Private Shared Function PlainTopView(render As vdRender) As Boolean
        If render.LayoutRender IsNot Nothing Then Return False
        If render.OwnerGraphicsOffset.X <> 0 OrElse render.OwnerGraphicsOffset.Y <> 0 Then Return False
        If render.PerspectiveMod = vdRender.VdConstPerspectiveMod.PerspectON Then Return False
        Dim d = render.ViewDir
        If d Is Nothing OrElse Math.Abs(d.x) > 1.0E-9 OrElse
           Math.Abs(d.y) > 1.0E-9 OrElse Math.Abs(d.z) < 1.0E-9 Then Return False
        Return True
    End Function

    Private Shared Function PixelRectToWorld(render As vdRender, r As Rectangle,
                                             ByRef x0 As Double, ByRef y0 As Double,
                                             ByRef x1 As Double, ByRef y1 As Double) As Boolean
        Dim m = render.Pixel2Worldmatrix
        If m Is Nothing Then Return False

        ' All four corners are transformed and their extremes taken, so the result stays ordered
        ' even when the matrix flips the pixel Y axis.
        Dim a = m.Transform(New gPoint(r.Left, r.Top, 0))
        Dim b = m.Transform(New gPoint(r.Right, r.Top, 0))
        Dim c = m.Transform(New gPoint(r.Left, r.Bottom, 0))
        Dim d = m.Transform(New gPoint(r.Right, r.Bottom, 0))
        x0 = Math.Min(Math.Min(a.x, b.x), Math.Min(c.x, d.x))
        x1 = Math.Max(Math.Max(a.x, b.x), Math.Max(c.x, d.x))
        y0 = Math.Min(Math.Min(a.y, b.y), Math.Min(c.y, d.y))
        y1 = Math.Max(Math.Max(a.y, b.y), Math.Max(c.y, d.y))

        Return IsFinite(x0) AndAlso IsFinite(y0) AndAlso IsFinite(x1) AndAlso IsFinite(y1)
    End Function

    ''' <summary>
    ''' Figures without a usable box are reported as inside.
    ''' </summary>
    Friend Shared Function BoxInside(f As vdFigure, x0 As Double, y0 As Double, x1 As Double, y1 As Double) As Boolean
        Dim bb = f.BoundingBox
        If bb Is Nothing OrElse bb.IsEmpty OrElse bb.IsInfinity OrElse
           bb.AlignToView Then Return True
        Dim mn = bb.Min, mx = bb.Max
        Return mn.x >= x0 AndAlso mx.x <= x1 AndAlso mn.y >= y0 AndAlso mx.y <= y1
    End Function

#End Region

End Class
