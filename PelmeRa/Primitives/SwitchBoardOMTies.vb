Namespace Primitives
    ''' <summary>Questions about a switchboard and the ties at its slots.</summary>
    Public Module SwitchBoardOMTies
        ''' <summary>
        ''' True when _board takes its supply through _tie: the tie ends at one of its slots,
        ''' conducts, is no ring, and its fed end is the far end.
        ''' </summary>
        <System.Runtime.CompilerServices.Extension>
        Public Function _has_supply_via_tie(_board As SwitchBoardOM, _tie As TieConnection) As Boolean
            If _board Is Nothing OrElse _tie Is Nothing OrElse Not _tie.Ties(_board) Then Return False
            Dim _here As SwitchBoardOM = If(_board.Switchboards.Contains(_tie.EndA), _tie.EndA, _tie.EndB)
            Dim _fed As SwitchBoardOM = _tie.FedEnd()
            Return _tie.Conducts() AndAlso Not _tie.Ring AndAlso _fed IsNot Nothing AndAlso _fed IsNot _here
        End Function
    End Module
End Namespace
