Partial Public Class main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each line's voltage drop against the circuit's limit, which the circuit details' voltage
    ''' drop grid marks red (circuit text and total column): 1 where the total drop of a line the
    ''' circuit carries is above element.maxVoldDrop, else 0 (the -1 the load leaves means not
    ''' calculated), as VD_ERROR_Split marks a split board.
    ''' </summary>
    Private Sub _set_vd_errors(element As element)
        Dim shares() As Double = If(TypeOf element Is db, New Double() {1, 1, 1}, _line_shares(element))
        Dim vd() As Double = {element.vd_L1_per, element.vd_L2_per, element.vd_L3_per}
        ' A phase-phase circuit's drop is its pair's, as VD_TOTAL_Calcs takes it for the warning.
        If Not TypeOf element Is db AndAlso element.type <> 3 AndAlso element.IsPhPh Then vd = {element.VD_TOTAL_Calcs, element.VD_TOTAL_Calcs, element.VD_TOTAL_Calcs}
        Dim over = Function(n As Integer) If(shares(n) > 0 AndAlso element.maxVoldDrop > 0 AndAlso Math.Abs(vd(n)) > element.maxVoldDrop, 1, 0)
        element.VD_L1_ERROR = over(0) : element.VD_L2_ERROR = over(1) : element.VD_L3_ERROR = over(2)
    End Sub

End Class
