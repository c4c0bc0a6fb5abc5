Imports ElectricalOMCommon
Imports ElectricalOMCommon.Functions
Imports ElectricalOMCommon.Electrical2OMeditionFunctions
Imports ElectricalOMCommon.Data.FinalCircuits

''' <summary>
''' The text of one circuit-schedule cell, as the board painters of both certificate editions print
''' it (VELROTEC_FORMS.Dynamic_panels_paint8 shows each column). The keys name the columns.
''' </summary>
Friend Module VELROTEC_CircuitCells

    ''' <summary>
    ''' A three-phase (White) circuit set as two-phase takes one row; other White circuits take one
    ''' row per phase.
    ''' </summary>
    Friend Function IsOneRow(ByVal el As element) As Boolean
        If el.Color <> Color.White Then Return True
        If el.TypeElement Is Nothing Then Return False
        Return el.TypeElement.ThreePhaseSetting = FinalCircuitType.EnumThreePhaseSettings.TwoPhase
    End Function

    ''' <summary>
    ''' Circuit number with its phase: "3/L1" for a single-phase row, "3/L1L2" for a two-phase one,
    ''' phase = 1 to 3 picks the row of a three-phase circuit.
    ''' </summary>
    Friend Function CircuitNumber(ByVal number As Double, ByVal el As element, ByVal phase As Integer) As String
        Dim n As String = CStr(Math.Ceiling(number - 0.1))
        If el.Color = Color.White Then
            If IsOneRow(el) AndAlso el.TwoPhaseType IsNot Nothing Then Return n & "/" & el.TwoPhaseType.Replace(",", "").Replace(" ", "")
            Return n & "/L" & phase
        ElseIf el.Color = Color.Black Then
            Return n & "/L2"
        ElseIf el.Color = Color.Gray Then
            Return n & "/L3"
        End If
        Return n & "/L1"
    End Function

    ''' <summary>
    ''' The cell text of column key for circuit el; phase (1 to 3) matters only for "vd". Cable and
    ''' impedance columns are blank for kind "1000" (no cable) and for spares, protection columns
    ''' for circuits without their own device.
    ''' </summary>
    Friend Function CircuitCell(ByVal key As String, ByVal el As element, ByVal systimaIndex As Integer, Optional ByVal phase As Integer = 1) As String
        Dim isSpare As Boolean = CType(el, Tree.TreeNode).Name.StartsWith("Spare")
        Dim noCable As Boolean = el.kind = "1000" OrElse isSpare
        Dim noDevice As Boolean = Not el.useCPD OrElse isSpare
        Select Case key
            Case "desc"
                If isSpare Then Return "Κενό"
                Return el.Description
            Case "cable" : If noCable Then Return "" Else Return getTypeOFCable(el, False)
            Case "ref" : If noCable Then Return "" Else Return el.install_method_reference
            Case "num" : If noCable Then Return "" Else Return CStr(el.num)
            Case "s1"
                If noCable Then Return ""
                Dim s As String = el.s1
                If el.useParallelCables Then s = el.ParallelCables & "x" & s
                Return s
            Case "s2"
                If noCable Then Return ""
                If el.VoltsEarth <= 50 Then Return "-"
                Return CStr(myRound(el.total_s2, 1))
            Case "tmax" : If noCable Then Return "" Else Return CStr(getBSENMaxTime_VELROTEC16(el))
            Case "bsen" : If noDevice Then Return "" Else Return getBSENcode(el, True, False)
            Case "family"
                If noDevice Then Return " - "
                Dim s As String = el.DeviceInSC.DeviceFamelyType.ToString
                If s = "MCB" Or s = "RCBO" Then s &= " " & el.DeviceInSC.MCBCurveType
                Return s
            Case "inn" : If noDevice Then Return "" Else Return CStr(el.Inn_VELROTEC)
            Case "ka" : If noDevice Then Return "" Else Return CStr(el.protection_KA)
            Case "ma" : Return CStr(el.AHKmA)
            Case "time" : Return CStr(el.VELROTECTime)
            Case "zsmeasured" : If noCable Then Return "" Else Return CStr(el.VELROTECZs)
            Case "r1r2"
                If noCable OrElse systimaIndex <> 0 Then Return "  -"
                If el.VoltsEarth > 50 Then Return CStr(Math.Round(el.R1 + el.R2, 2))
                Return CStr(Math.Round(el.R1, 2))
            Case "r2"
                If noCable Then Return ""
                If el.VoltsEarth <= 50 Then Return "-"
                Return CStr(Math.Round(el.R2, 2))
            Case "zs" : If noCable OrElse systimaIndex <> 0 Then Return "  -" Else Return CStr(myRound(el.ZsOnEarthFault, 2))
            Case "zsmax" : If noCable OrElse systimaIndex <> 0 Then Return "  -" Else Return CStr(myRound(el.upper_lim_zs / 0.95, 2))
            Case "zsit"
                If noCable OrElse systimaIndex <> 1 OrElse el.VoltsEarth <= 50 Then Return "  -"
                Return CStr(myRound(Math.Sqrt((el.Ra_tt_e + el.R2) ^ 2 + (el.Xa_tt_e + el.X2) ^ 2), 2))
            Case "touchv" : If noCable OrElse systimaIndex <> 1 OrElse el.VoltsEarth <= 50 Then Return "  -" Else Return CStr(el.TouchV)
            Case "touchvolts" : If noCable OrElse systimaIndex <> 1 Then Return "  -" Else Return CStr(el.touchVolts)
            Case "vd"
                If noCable Then Return ""
                If el.Color = Color.White Then
                    If IsOneRow(el) Then Return CStr(Math.Max(el.vd_L1_per, Math.Max(el.vd_L2_per, el.vd_L3_per)))
                    If phase = 2 Then Return CStr(el.vd_L2_per)
                    If phase = 3 Then Return CStr(el.vd_L3_per)
                    Return CStr(el.vd_L1_per)
                ElseIf el.Color = Color.Black Then
                    Return CStr(el.vd_L2_per)
                ElseIf el.Color = Color.Gray Then
                    Return CStr(el.vd_L3_per)
                End If
                Return CStr(el.vd_L1_per)
        End Select
        Return ""
    End Function

    ''' <summary>
    ''' Draws one circuit's cells at column positions xs, from row top y with row pitch; a White
    ''' circuit fills three rows unless it is a one-row (two-phase) circuit. The description shrinks
    ''' in 0.5 pt steps until it fits its column.
    ''' </summary>
    Friend Sub DrawCircuitRow(ByVal gr As Graphics, ByVal el As element, ByVal number As Double, ByVal keys() As String, ByVal cols() As Control, ByVal y As Single, ByVal pitch As Single, ByVal systimaIndex As Integer)
        Dim rows As Integer = If(IsOneRow(el), 1, 3)
        For c As Integer = 0 To keys.Length - 1
            If cols(c) Is Nothing Then Continue For
            For r As Integer = 1 To rows
                Dim txt As String
                If keys(c) = "no" Then
                    txt = CircuitNumber(number, el, r)
                Else
                    txt = CircuitCell(keys(c), el, systimaIndex, r)
                End If
                If txt Is Nothing OrElse txt.Length = 0 Then Continue For
                Dim size As Single = 8
                Dim limit As Single = Math.Max(cols(c).Width + 10, 40)
                While size > 5 AndAlso gr.MeasureString(txt, New Font("Arial", size, FontStyle.Bold)).Width > limit
                    size -= 0.5
                End While
                gr.DrawString(txt, New Font("Arial", size, FontStyle.Bold), Brushes.Black, cols(c).Left, y + (r - 1) * pitch)
            Next
        Next
    End Sub

    ''' <summary>
    ''' The DEMO or BETA licence mark the painters lay over a page, centred at 1/1.65 of its height.
    ''' </summary>
    Friend Sub DrawLicenceMark(ByVal gr As Graphics, ByVal page As Control, ByVal font As Font)
        Dim text As String = Nothing
        If stateVars("LicenseType").Contains("DEMO") Then
            text = "Δοκιμαστική άδεια χρήσης"
        ElseIf stateVars("LicenseType").Contains("BETA") Then
            text = "Beta Testing"
        End If
        If text Is Nothing Then Return
        Dim sf As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
        Dim gp As New Drawing2D.GraphicsPath
        gp.AddString(text, font.FontFamily, CInt(font.Style), 50, New PointF(page.Width / 2, page.Height / 1.65), sf)
        gr.FillPath(New SolidBrush(Color.FromArgb(180, 180, 180, 180)), gp)
        gr.DrawPath(Pens.Silver, gp)
    End Sub

End Module
