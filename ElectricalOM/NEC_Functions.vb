' Sizes an equipment grounding conductor in mm² from the protective device current, using a copper
' or aluminium current-to-AWG ladder. For cables whose data marks them as "NEC US", the size is
' then increased in proportion when the phase conductors are larger than the cable's own ampacity
' table needs. The cable and table data live in shared dictionaries on
' Electrical2OMeditionFunctions, and the cable-code dictionary is initialised before it is read.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.USA_Functions

Module NEC_Functions

    Public Function EGC_NEC_mm2(Inn As Double, Cu As Boolean, s1_mm2 As Double, par_s1 As Integer, par_cpc As Integer,
                                cablel_code As String, inst_method As String, ToValidateSize As Boolean, Optional motor_starting_current As Double = 0) As Double

        ' A larger motor starting current replaces the rated current, so the ladder and the
        ' ampacity search below both use the higher value.
        If (motor_starting_current > Inn) Then
            Inn = motor_starting_current
        End If

        Dim egc_nec_AWG As String
        ' Thresholds are inclusive upper bounds, so 100 A with copper gives "8" and 101 A gives
        ' "6".
        If Inn <= 15 Then
            egc_nec_AWG = If(Cu, "14", "12")
        ElseIf Inn <= 20 Then
            egc_nec_AWG = If(Cu, "12", "10")
        ElseIf Inn <= 60 Then
            egc_nec_AWG = If(Cu, "10", "8")
        ElseIf Inn <= 100 Then
            egc_nec_AWG = If(Cu, "8", "6")
        ElseIf Inn <= 200 Then
            egc_nec_AWG = If(Cu, "6", "4")
        ElseIf Inn <= 300 Then
            egc_nec_AWG = If(Cu, "4", "2")
        ElseIf Inn <= 400 Then
            egc_nec_AWG = If(Cu, "3", "1")
        ElseIf Inn <= 500 Then
            egc_nec_AWG = If(Cu, "2", "1/0")
        ElseIf Inn <= 600 Then
            egc_nec_AWG = If(Cu, "1", "2/0")
        ElseIf Inn <= 800 Then
            egc_nec_AWG = If(Cu, "1/0", "3/0")
        ElseIf Inn <= 1000 Then
            egc_nec_AWG = If(Cu, "2/0", "4/0")
        ElseIf Inn <= 1200 Then
            egc_nec_AWG = If(Cu, "3/0", "250")
        ElseIf Inn <= 1600 Then
            egc_nec_AWG = If(Cu, "4/0", "350")
        ElseIf Inn <= 2000 Then
            egc_nec_AWG = If(Cu, "250", "400")
        ElseIf Inn <= 2500 Then
            egc_nec_AWG = If(Cu, "350", "600")
        ElseIf Inn <= 3000 Then
            egc_nec_AWG = If(Cu, "400", "600")
        ElseIf Inn <= 4000 Then
            egc_nec_AWG = If(Cu, "500", "750")
        ElseIf Inn <= 5000 Then
            egc_nec_AWG = If(Cu, "700", "1250")
        ElseIf Inn <= 6000 Then
            egc_nec_AWG = If(Cu, "800", "1250")
        Else
            egc_nec_AWG = If(Cu, "800", "1250")
        End If
        Dim egc_nec As Double = AWGtomm2(egc_nec_AWG)
        Electrical2OMeditionFunctions.InitDicCableIDCode()
        Dim cable_code_id As Integer = Electrical2OMeditionFunctions.DicCableIDCode(cablel_code)
        Dim ht_cable As Hashtable = CType(Electrical2OMeditionFunctions.cables(cable_code_id), Hashtable)
        ' Cables of any other standard keep the unscaled ladder size.
        If ht_cable("Standard") Is Nothing OrElse ht_cable("Standard") <> "NEC US" Then
            GoTo finished_processing_EGC_NEC_mm2
        End If
        Dim str_table_a As String = CStr(ht_cable("table_A"))
        Dim ht_table_a As Hashtable
        ' A missing table is loaded under a lock on the shared tables collection.
        If Not Electrical2OMeditionFunctions.tables.ContainsKey(str_table_a) Then
            SyncLock Electrical2OMeditionFunctions.tables
                ht_table_a = load_data_tables.getTableOfCable(str_table_a)
            End SyncLock
        Else
            ht_table_a = CType(Electrical2OMeditionFunctions.tables(str_table_a), Hashtable)
        End If

        ' An installation method not listed for the cable skips the proportional increase.
        Dim inst_method_index As Integer = Array.IndexOf(CType(ht_cable("methods"), Array), inst_method)
        If (inst_method_index < 0) Then
            GoTo finished_processing_EGC_NEC_mm2
        End If

        Dim str_inst_method_table As String = CStr(ht_cable("methods_table")(inst_method_index))
        Dim min_egc_mm2 As Double = 0
        ' Stops at the first listed size whose rating covers the current per parallel conductor.
        ' For example, 300 A with par_s1 = 2 stops at the first size rated at least 150 A. If none
        ' qualifies, the last listed size remains.
        For Each EGC_mm2 As Double In ht_table_a(str_inst_method_table)
            min_egc_mm2 = EGC_mm2
            Dim mn As Double = CDbl(ht_table_a(str_inst_method_table & "/" & CStr(EGC_mm2)))
            If mn >= Inn / par_s1 Then Exit For
        Next
        ' With par_s1 = 2 and s1_mm2 = 50, a required size of 35 multiplies egc_nec by 100/35,
        ' about 2.86.
        If min_egc_mm2 > 0 AndAlso min_egc_mm2 < (par_s1 * s1_mm2) Then
            egc_nec *= (par_s1 * s1_mm2) / min_egc_mm2
            Dim par_nec As Integer = 1
            ' The scaled area is rounded through the nominal AWG conversion, multiplied by
            ' par_nec.
            egc_nec = AWGtomm2(mm2_to_awg_nominal(egc_nec, par_nec)) * par_nec
        End If

finished_processing_EGC_NEC_mm2:
        ' When validating, the result is capped at the total phase cross-section par_s1 × s1_mm2.
        If ToValidateSize Then
            If egc_nec < s1_mm2 * par_s1 Then
                Return egc_nec
            Else
                Return s1_mm2 * par_s1
            End If
        Else
            ' A value of -1 falls through and returns 0.
            If (egc_nec <> -1) Then Return egc_nec
        End If
        Return 0
    End Function
End Module
