' Computes per-line electrical values for report cells whose codes name one phase line.
' _perLineField parses a code such as "&c<extra>_kW_L1" into a line number and a generic field
' with "Lx". It then returns zero when the row is not on that line, a board value for db rows, no
' value for kind "999" except Ib, and otherwise _circuitLineValue. That function treats
' phase-to-phase circuits through LLWattsOnLine and other circuits from current and voltage.
Imports ElectricalOMCommon

Partial Public Class ReportFromExcel
    Inherits Form

    Private Shared Function _circuitLineValue(e As element, line As Integer, field As String) As Double
        Select Case field
            Case "Ib_Lx"
                Return System.Math.Round(e.Ib, 2)
            Case "Ib_df_Lx"
                Return System.Math.Round(e.Ib * e.df, 2)
        End Select

        ' Only "_df_" fields are scaled by df; all others use a factor of 1.
        Dim dfAdjust = If(field.Contains("_df_"), e.df, 1)

        If e.IsPhPh() Then
            ' -------- PhPh: quantities are line-to-line --------
            Dim eff = If(e.MotorEfficiency > 0, e.MotorEfficiency, 1)
            Dim totalKw = e.getWatts() / eff / 1000

            Select Case field
                Case "kVA_Lx", "kVA_df_Lx"
                    ' A DC circuit or a non-positive pf counts as unity, and pf is capped at 1.
                    Dim pf = If(e.DC OrElse e.pf <= 0, 1, System.Math.Min(1, e.pf))
                    ' Example: 3 kW at pf 0.75 gives 4 kVA, which is about 2.3094 per line on a
                    ' three-phase board and 2 otherwise.
                    Return System.Math.Round(totalKw / pf * dfAdjust / If(e.LLOnThreePhaseBoard(), System.Math.Sqrt(3), 2), 4)
                Case "W_Lx_connected"
                    Return e.LLWattsOnLine(e.getWatts(), line)
                Case "kW_Lx_connected"
                    Return e.LLWattsOnLine(totalKw, line)
                Case Else
                    Return System.Math.Round(e.LLWattsOnLine(totalKw, line) * dfAdjust, 4)
            End Select
        End If

        ' Connected watts are split evenly over e.type lines, so 3000 W with type 3 gives 1000.
        If field = "W_Lx_connected" Then Return e.getWatts() / e.type

        ' Holds kVA per line: Ib 10 A at 400 V three-phase gives 10·√3·400/1000/3 ≈ 2.309.
        Dim Voltage = If(e.type = 3, e.Ib * System.Math.Sqrt(3) * e.VoltsThreePhase / 1000 / 3, e.Ib * e.VoltsPhase / 1000)

        Select Case field
            Case "kVA_Lx", "kVA_df_Lx" : Return System.Math.Round(Voltage * dfAdjust, 4)
            Case "kW_Lx_connected" : Return Voltage * e.pf
            Case Else
                Return System.Math.Round(Voltage * e.pf * dfAdjust, 4)
        End Select
    End Function


    Private Shared Function _perLineField(element As element, cell_code As String, extra_txt_for_split As String, ByRef value As String) As Boolean
        Dim prefix As String = "&c" & extra_txt_for_split & "_"
        If Not cell_code.StartsWith(prefix) Then Return False
        Dim rest As String = cell_code.Substring(prefix.Length) ' e.g. "kW_L1"
        Dim line As Integer = 0, field As String = Nothing
        ' The first of L1 to L3 found sets the line. If none is found, field stays Nothing and
        ' falls to Case Else.
        For i = 1 To 3
            If Not rest.Contains("L" & i) Then Continue For
            line = i : field = rest.Replace("L" & i, "Lx") : Exit For
        Next
        Select Case field
            Case "Ib_Lx", "kVA_Lx", "kW_Lx", "kW_Lx_connected", "W_Lx_connected", "Ib_df_Lx", "kVA_df_Lx", "kW_df_Lx"
            Case Else
                Return False
        End Select
        ' Cleared so that kind "999" rows return True with no value.
        value = Nothing
        If Not _rowOnLine(element, line) Then value = 0 : Return True
        ' db: per-line values belong to the board row
        Dim board = TryCast(element, db)
        If board IsNot Nothing Then value = _boardLineValue(board, line, field) : Return True
        ' kind 999: only Ib_Lx has a per-line value
        If element.kind = "999" AndAlso field <> "Ib_Lx" Then Return True
        value = _circuitLineValue(element, line, field) : Return True
    End Function

End Class
