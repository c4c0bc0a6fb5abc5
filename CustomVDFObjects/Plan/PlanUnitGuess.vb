Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.Constants

Namespace Plan
''' <summary>
''' <para>Reads a drawing's true unit from its shape. Every drawing length varies
''' linearly with the unit, so a yes/no test on the measured size gives a vote;
''' a unit is offered only when every vote agrees, and the consultant settles it.
''' Coordinates are never used - a drawing can sit a million units offset with
''' no effect on its size.</para>
''' </summary>
Public Module PlanUnitGuess

    ''' <summary>
    ''' This is not a hard cap. With 12,000 entities the step is 12000 \ 5000 = 2, so 6,000 are
    ''' read.
    ''' </summary>
    Private Const MaxSample As Integer = 5000

    Public Class Result
        Public Units As vdDocument.InsUnitsEnum = vdDocument.InsUnitsEnum.Unspecified
        Public Evidence As String = ""
    End Class

    ''' <summary>Works out the drawing's unit from the size of what is drawn.</summary>
    Public Function Guess(ByVal doc As vdDocument) As Result
        Dim r As New Result()
        If doc Is Nothing OrElse doc.Model Is Nothing Then Return r

        Dim xs As New List(Of Double), ys As New List(Of Double)
        Dim lens As New List(Of Double), texts As New List(Of Double), dims As New List(Of Double)
        Dim ents = doc.Model.Entities, n = ents.Count
        ' Always at least 1, so a drawing under 10,000 entities is read in full.
        Dim step_ = Math.Max(1, n \ MaxSample)

        For i = 0 To n - 1 Step step_
            Dim f = ents(i)
            If f Is Nothing OrElse f.Deleted Then Continue For
            ' A figure that throws while being measured is skipped, so it gives no clue and does
            ' not end the guess.
            Try
                Dim box = f.BoundingBox
                If box IsNot Nothing AndAlso Not box.IsEmpty Then
                    xs.Add((box.Min.x + box.Max.x) / 2)
                    ys.Add((box.Min.y + box.Max.y) / 2)
                End If
                If TypeOf f Is vdLine Then
                    Dim L = CType(f, vdLine).Length()
                    If L > 0 Then lens.Add(L)
                ElseIf TypeOf f Is vdPolyline Then
                    Dim L = CType(f, vdPolyline).Length()
                    If L > 0 Then lens.Add(L)
                ElseIf TypeOf f Is vdText Then
                    If CType(f, vdText).Height > 0 Then texts.Add(CType(f, vdText).Height)
                ElseIf TypeOf f Is vdMText Then
                    If CType(f, vdMText).Height > 0 Then texts.Add(CType(f, vdMText).Height)
                ElseIf TypeOf f Is vdDimension Then
                    Dim d = CType(f, vdDimension)
                    If d.dimType = VdConstDimType.dim_Rotated OrElse d.dimType = VdConstDimType.dim_Aligned Then
                        ' Divides out the dimension's linear scale to get the drawn length. A zero
                        ' or negative scale keeps the raw measurement.
                        Dim m = If(d.LinearScaleFactor > 0, d.Measurement / d.LinearScaleFactor, d.Measurement)
                        If m > 0 Then dims.Add(m)
                    End If
                End If
            Catch ex As Exception
            End Try
        Next

        Dim votes As New List(Of vdDocument.InsUnitsEnum)
        Dim evidenceTexts As New List(Of String)

        ' the drawing's width and height are the strongest clue
        If xs.Count >= 10 Then
            xs.Sort() : ys.Sort()
            Dim w = Percentile(xs, 0.95) - Percentile(xs, 0.05)
            Dim h = Percentile(ys, 0.95) - Percentile(ys, 0.05)
            ' Metres need a width of 1 to 1,000 and millimetres 5,000 to 5,000,000. A size between
            ' 1,000 and 5,000 casts no vote.
            Vote(votes, evidenceTexts, Math.Max(w, h), 1.0, 1.0E+3, 5000, 5000000.0, "drawing " & Num(w) & " x " & Num(h))
        End If
        If lens.Count >= 10 Then
            lens.Sort()
            Dim Med As Double = Percentile(lens, 0.5)
            Vote(votes, evidenceTexts, Med, 0.05, 20, 50, 20000, "lines " & Num(Med) & " long")
        End If
        If texts.Count >= 3 Then
            texts.Sort()
            Dim med = Percentile(texts, 0.5)
            Vote(votes, evidenceTexts, med, 0.02, 1, 50, 2000, "text " & Num(med) & " high")
        End If
        If dims.Count >= 3 Then
            dims.Sort()
            Dim med = Percentile(dims, 0.5)
            Vote(votes, evidenceTexts, med, 0.05, 100, 200, 1000000.0, "dimensions " & Num(med))
        End If

        r.Evidence = String.Join(", ", evidenceTexts)
        ' At least two clues must vote and all must agree, or the unit stays Unspecified. Evidence
        ' lists every clue that voted, even when no unit is chosen.
        If votes.Count >= 2 AndAlso votes.TrueForAll(Function(v) v = votes(0)) Then r.Units = votes(0)
        Return r
    End Function

    ''' <summary>
    ''' Both ranges are inclusive and metres are tested first. A value outside both ranges adds
    ''' neither a vote nor evidence.
    ''' </summary>
    Private Sub Vote(ByVal votes As List(Of vdDocument.InsUnitsEnum), ByVal evidenceTexts As List(Of String),
                     ByVal v As Double, ByVal mLo As Double, ByVal mHi As Double,
                     ByVal mmLo As Double, ByVal mmHi As Double, ByVal text As String)
        ' does this size belong to metres, or to millimetres?
        If v >= mLo AndAlso v <= mHi Then
            votes.Add(vdDocument.InsUnitsEnum.Meters) : evidenceTexts.Add(text)
        ElseIf v >= mmLo AndAlso v <= mmHi Then
            votes.Add(vdDocument.InsUnitsEnum.Millimeters) : evidenceTexts.Add(text)
        End If
    End Sub

    ''' <summary>
    ''' Takes the lower nearest rank without interpolating. With 11 values and p = 0.95, Floor(9.5)
    ''' gives index 9. The list must be sorted and not empty.
    ''' </summary>
    Private Function Percentile(ByVal sorted As List(Of Double), ByVal p As Double) As Double
        Return sorted(CInt(Math.Floor(p * (sorted.Count - 1))))
    End Function

    ''' <summary>
    ''' Uses thousands separators from 100 up, one decimal from 1 up, and three decimals below that.
    ''' The current culture sets the separators.
    ''' </summary>
    Private Function Num(ByVal v As Double) As String
        If v >= 100 Then Return (Math.Round(v)).ToString("#,0")
        If v >= 1 Then Return Math.Round(v, 1).ToString()
        Return Math.Round(v, 3).ToString()
    End Function

End Module
End Namespace
