Partial Public Module ASNZS_Functions
    ' -----------------------------------------------------------------------
    ' Depth of laying factors of buried cables (the depth tables above, one row
    ' per ASNZSDepths entry, 0.5 m being the reference depth).
    ' -----------------------------------------------------------------------
    ''' <summary>
    ''' The depth of laying factor of a buried circuit: the row of the first listed depth not below
    ''' depth (m), so a depth between two rows takes the deeper one, and a depth beyond 3 m the last
    ''' row. Buried direct, the column goes by conductor size (up to 50 mm², up to 300 mm², above);
    ''' in underground enclosures by single-core (first) or multicore. The New Zealand tables are used for
    ''' that standard.
    ''' </summary>
    Public Function getCdForASNZS(m As Integer, depth As Double, multicore As Boolean, size As Double, standard As String) As Double
        Dim row As Integer = ASNZSDepths.Length - 1
        For i As Integer = 0 To ASNZSDepths.Length - 1
            If depth <= ASNZSDepths(i) + 0.000001 Then
                row = i
                Exit For
            End If
        Next
        Dim nz As Boolean = IsASNZS_NZ(standard)
        If m = EnumASNZSMethod.BuriedDirect Then
            Dim column As Integer = If(size <= 50, 0, If(size <= 300, 1, 2))
            Return If(nz, _NZ_DepthDirect, _Table3_46)(row)(column)
        End If
        Return If(nz, _NZ_DepthDucts, _Table3_47)(row)(If(multicore, 1, 0))
    End Function
End Module
