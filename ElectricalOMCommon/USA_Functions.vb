''' <summary>
''' Converts conductor sizes between mm² and AWG or kcmil names, converts metres to feet and kcmil
''' to mm² in both directions, and supplies NEC-style helpers for temperature correction, minimum
''' device ratings, next-size-up ratings and insulation conditions. Every lookup table is a
''' module-level field built on first use, or all at once by InitAll_USA_Functions. Sizes are
''' matched exactly against the mm² table first. The round-up in mm2_to_awg_nominal feeds both the
''' calculated text of mm2toAWG and getMinDeviceSize. kcmil2mm2 rounds to two decimals so its
''' results match keys added to both size tables.
''' </summary>
Public Module USA_Functions
    ''' <summary>
    ''' Each table is built by its own init routine, and every init routine returns early once its
    ''' table exists.
    ''' </summary>
    Public mm2AWG_dic As Dictionary(Of Double, String),
        AWG2mm2_dic As Dictionary(Of String, Double),
        MinDeviceSizeDicCopper As Dictionary(Of String, Double),
        MinDeviceSizeDicAluminum As Dictionary(Of String, Double),
        NextSizeUpDic As Dictionary(Of Double, Double)

    ''' <summary>
    ''' Calling this again changes nothing, because each init routine only builds a table that is
    ''' still Nothing.
    ''' </summary>
    Public Sub InitAll_USA_Functions()
        initawgmm2_dic()
        initmm2awg_dic()
        initMinDeviceSizeDic()
        initNextSizeUpDic()
    End Sub

    ''' <summary>
    ''' Exact keys are tried first; they cover both AWG nominal areas and common metric sizes, e.g.
    ''' 2.5 gives "14AWG" and 150 gives "300kmil", with the kmil suffix from 127 mm² up. Calculate
    ''' together with EqualSign adds a leading "=" to mark a converted value.
    ''' </summary>
    Public Function mm2toAWG(mm2 As Double, Optional with_suffix As Boolean = True, Optional Calculate As Boolean = False, Optional EqualSign As Boolean = True) As String
        If mm2AWG_dic Is Nothing Then initmm2awg_dic()
        If mm2AWG_dic.ContainsKey(mm2) Then
            Return If(Calculate AndAlso EqualSign, "=", "") & mm2AWG_dic(mm2) & If(with_suffix, If(mm2 >= 127, "kmil", "AWG"), "")
        Else
            ' An unlisted size is rounded up to the next table entry, and anything above 1010 mm²
            ' is split into parallel conductors: 1500 mm² becomes par 2 at 750 mm² each, giving
            ' "=2x1500kmil". Zero or negative sizes give an empty string.
            If Calculate Then
                Dim awg, awg_par As String
                Dim par As Double = 1
                If mm2 <= 0 Then
                    Return ""
                End If
                awg_par = mm2_to_awg_nominal(mm2, par)
                awg = awg_par
                Return (If(EqualSign, "=", "")) &
                    (If(par > 1, par & "x", "")) & awg & If(with_suffix, If(AWGtomm2(awg) >= 127, "kmil", "AWG"), "")
            Else
                ' Without Calculate, an unlisted size returns 0, which the String return type
                ' turns into "0".
                Return 0
            End If
        End If
    End Function


    ''' <summary>
    ''' Returns the nominal awg for the specified mm2
    ''' </summary>
    ''' <param name="mm2"></param>
    ''' <param name="par"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function mm2_to_awg_nominal(mm2 As Double, ByRef par As Integer) As String
        ' Returns the first entry in the dictionary's enumeration whose area is at least the
        ' requested one, so sizes round up. For example, 4 mm² skips 14 (2.1) and 12 (3.3) and
        ' yields "10" (5.3), unlike the exact mm2toAWG entry that maps 4.0 to "12". Above 1010
        ' mm², par becomes the number of equal parallel runs: 2500 gives par 3 at 833.33 mm², and
        ' so "1750". Zero or less gives "18", the first entry.
        Dim s1 = mm2
        If AWG2mm2_dic Is Nothing Then initawgmm2_dic()
        par = 1
        Dim Max_AWG_Cable_Element = 1010.0
        If s1 > Max_AWG_Cable_Element Then
            par = Math.Ceiling(s1 / Max_AWG_Cable_Element)
            s1 = s1 / par
        End If
        Return AWG2mm2_dic.FirstOrDefault(Function(c) AWG2mm2_dic(c.Key) >= s1).Key
    End Function

    Public Function AWGtomm2(ByVal AWG As String) As Double
        If AWG2mm2_dic Is Nothing Then initawgmm2_dic()
        ' Nothing returns -1 and an unknown size returns 0, so callers can tell a missing size
        ' from an unrecognised one.
        If AWG Is Nothing Then Return -1
        If AWG2mm2_dic.ContainsKey(AWG) Then
            Return AWG2mm2_dic(AWG)
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Keys are AWG gauges up to 4/0 and kcmil sizes from 250 up, stored as strings; values are
    ''' conductor areas in mm². The trailing sizes are computed by kcmil2mm2, e.g. 262 kcmil gives
    ''' 132.76 mm².
    ''' </summary>
    Public Sub initawgmm2_dic()
        If AWG2mm2_dic Is Nothing Then
            AWG2mm2_dic = New Dictionary(Of String, Double)
            AWG2mm2_dic.Add(18.ToString, 0.8)
            AWG2mm2_dic.Add(16.ToString, 1.31)
            AWG2mm2_dic.Add(14.ToString, 2.1)
            AWG2mm2_dic.Add(12.ToString, 3.3)
            AWG2mm2_dic.Add(10.ToString, 5.3)
            AWG2mm2_dic.Add(8.ToString, 8.4)
            AWG2mm2_dic.Add(6.ToString, 13.3)
            AWG2mm2_dic.Add(4.ToString, 21.2)
            AWG2mm2_dic.Add(3.ToString, 26.7)
            AWG2mm2_dic.Add(2.ToString, 33.6)
            AWG2mm2_dic.Add(1.ToString, 42.4)
            AWG2mm2_dic.Add("1/0", 53.5)
            AWG2mm2_dic.Add("2/0", 67.4)
            AWG2mm2_dic.Add("3/0", 85.0)
            AWG2mm2_dic.Add("4/0", 107.0)
            AWG2mm2_dic.Add(250.ToString, 127.0)
            AWG2mm2_dic.Add(300.ToString, 152.0)
            AWG2mm2_dic.Add(350.ToString, 177.0)
            AWG2mm2_dic.Add(400.ToString, 203.0)
            AWG2mm2_dic.Add(450.ToString, 228.0)
            AWG2mm2_dic.Add(500.ToString, 253.0)
            AWG2mm2_dic.Add(600.ToString, 304.0)
            AWG2mm2_dic.Add(700.ToString, 355.0)
            AWG2mm2_dic.Add(750.ToString, 380.0)
            AWG2mm2_dic.Add(800.ToString, 405.0)
            AWG2mm2_dic.Add(900.ToString, 456.0)
            AWG2mm2_dic.Add(1000.ToString, 508.0)
            AWG2mm2_dic.Add(1250.ToString, 633.0)
            AWG2mm2_dic.Add(1500.ToString, 760.0)
            AWG2mm2_dic.Add(1550.ToString, 800.0)
            AWG2mm2_dic.Add(1750.ToString, 887.0)
            AWG2mm2_dic.Add(2000.ToString, 1010.0)
            AWG2mm2_dic.Add(262.ToString, kcmil2mm2(262))
            AWG2mm2_dic.Add(313.ToString, kcmil2mm2(313))
            AWG2mm2_dic.Add(444.ToString, kcmil2mm2(444))
            AWG2mm2_dic.Add(535.ToString, kcmil2mm2(535))
            AWG2mm2_dic.Add(646.ToString, kcmil2mm2(646))
            AWG2mm2_dic.Add(777.ToString, kcmil2mm2(777))
            AWG2mm2_dic.Add(929.ToString, kcmil2mm2(929))
            AWG2mm2_dic.Add(1111.ToString, kcmil2mm2(1111))

        End If
    End Sub

    ''' <summary>
    ''' Maps areas in mm² back to a gauge name, holding both the exact AWG areas and metric sizes
    ''' assigned to a nearby gauge, such as 1.5 to 16 and 240 to 500. Integer gauges become their
    ''' string form on Add. Keys must be unique Double values, and lookups need an exact match.
    ''' </summary>
    Public Sub initmm2awg_dic()
        If mm2AWG_dic Is Nothing Then
            mm2AWG_dic = New Dictionary(Of Double, String)
            mm2AWG_dic.Add(0.8, 18)
            mm2AWG_dic.Add(1.0, 18)
            mm2AWG_dic.Add(1.31, 16)
            mm2AWG_dic.Add(1.5, 16)
            mm2AWG_dic.Add(2.1, 14)
            mm2AWG_dic.Add(2.5, 14)
            mm2AWG_dic.Add(3.3, 12)
            mm2AWG_dic.Add(4.0, 12)
            mm2AWG_dic.Add(5.3, 10)
            mm2AWG_dic.Add(6.0, 10)
            mm2AWG_dic.Add(8.4, 8)
            mm2AWG_dic.Add(10.0, 8)
            mm2AWG_dic.Add(13.3, 6)
            mm2AWG_dic.Add(16.0, 6)
            mm2AWG_dic.Add(21.2, 4)
            mm2AWG_dic.Add(25.0, 4)
            mm2AWG_dic.Add(26.7, 3)
            mm2AWG_dic.Add(33.6, 2)
            mm2AWG_dic.Add(35.0, 2)
            mm2AWG_dic.Add(42.4, 1)
            mm2AWG_dic.Add(50.0, 1)
            mm2AWG_dic.Add(53.5, "1/0")
            mm2AWG_dic.Add(67.4, "2/0")
            mm2AWG_dic.Add(70.0, "2/0")
            mm2AWG_dic.Add(85.0, "3/0")
            mm2AWG_dic.Add(95.0, "3/0")
            mm2AWG_dic.Add(107.0, "4/0")
            mm2AWG_dic.Add(120.0, "4/0")

            mm2AWG_dic.Add(127.0, 250)
            mm2AWG_dic.Add(150.0, 300)
            mm2AWG_dic.Add(152.0, 300)
            mm2AWG_dic.Add(177.0, 350)
            mm2AWG_dic.Add(185.0, 350)
            mm2AWG_dic.Add(203.0, 400)
            mm2AWG_dic.Add(228.0, 450)
            mm2AWG_dic.Add(240.0, 500)
            mm2AWG_dic.Add(253.0, 500)
            mm2AWG_dic.Add(300.0, 600)
            mm2AWG_dic.Add(304.0, 600)
            mm2AWG_dic.Add(355.0, 700)
            mm2AWG_dic.Add(380.0, 750)
            mm2AWG_dic.Add(400.0, 750)
            mm2AWG_dic.Add(405.0, 800)
            mm2AWG_dic.Add(456.0, 900)
            mm2AWG_dic.Add(500.0, 1000)
            mm2AWG_dic.Add(508.0, 1000)
            mm2AWG_dic.Add(630.0, 1250)
            mm2AWG_dic.Add(633.0, 1250)
            mm2AWG_dic.Add(760.0, 1500)
            mm2AWG_dic.Add(800.0, 1550)
            mm2AWG_dic.Add(887.0, 1750)
            mm2AWG_dic.Add(1000.0, 2000)
            mm2AWG_dic.Add(1010.0, 2000)

            ' These keys are the same rounded values kcmil2mm2 returns elsewhere, so a computed
            ' area such as 132.76 for 262 kcmil matches exactly.
            mm2AWG_dic.Add(kcmil2mm2(262.0), 262)
            mm2AWG_dic.Add(kcmil2mm2(313.0), 313)
            mm2AWG_dic.Add(kcmil2mm2(444.0), 444)
            mm2AWG_dic.Add(kcmil2mm2(535.0), 535)
            mm2AWG_dic.Add(kcmil2mm2(646.0), 646)
            mm2AWG_dic.Add(kcmil2mm2(777.0), 777)
            mm2AWG_dic.Add(kcmil2mm2(929.0), 929)
            mm2AWG_dic.Add(kcmil2mm2(1111.0), 1111)

        End If
    End Sub

    Public Function m2feet(m As Double) As Double
        Return m * 3.280839895 'Value passed in meters and returned the equivalent in ft
    End Function

    Public Function feet2m(f As Double) As Double
        Return f / 3.280839895 'Value passed in ft. and returned the equivalent in meters
    End Function

    ''' <summary>
    ''' Rounding to two decimals keeps computed areas equal to the dictionary keys built from this
    ''' same function.
    ''' </summary>
    Public Function kcmil2mm2(kcmil As Double) As Double
        Return Math.Round(kcmil * 0.5067075, 2)
    End Function

    ''' <summary>
    ''' Inverse of kcmil2mm2 with the same rounding, e.g. 127 mm² gives 250.64 kcmil.
    ''' </summary>
    Public Function mm22kcmil(mm2 As Double) As Double
        Return Math.Round(mm2 / 0.5067075, 2)
    End Function

    ''' <summary>
    ''' Returns a ratio below 1 only when the NEC voltage-drop correction flag is on and the actual
    ''' temperature is below the normal one; otherwise it returns 1. R_Normal_Temp is multiplied in
    ''' and then divided out, so for a nonzero value the result is (ct + ActualTemp)/(ct +
    ''' NormalTemp). CableElement 0 uses 234.5 and any other value 228.1; for example, 30 against 75
    ''' with 234.5 gives 264.5/309.5, about 0.855.
    ''' </summary>
    Public Function getCtForNEC(NormalTemp As Double, ActualTemp As Double, CableElement As Integer, ByRef R_Normal_Temp As Double)
        If Not GlobalData.NEC_VDTempCorrection Then
            Return 1
        End If
        If ActualTemp < NormalTemp Then
            Dim ct As Double = If(CableElement = 0, 234.5, 228.1)
            Return R_Normal_Temp * (ct + ActualTemp) / (ct + NormalTemp) / R_Normal_Temp
        Else
            Return 1
        End If
    End Function

    ''' <summary>
    ''' Only sizes up to 5.3 mm² have a minimum device rating; larger ones return -1. The size is
    ''' first rounded up to a nominal AWG, so 2.5 mm² becomes "12" and gives 20 A for copper. By
    ''' contrast, 0.8 mm² becomes "18", which has no entry, and returns -1. Any el_cu_al other than
    ''' copper uses the aluminum table.
    ''' </summary>
    Public Function getMinDeviceSize(s1 As Double, el_cu_al As Integer) As Double
        If s1 > 5.3 Then 'No Min Device Size for Cables greater 5.3mm2 for USA_NEC 
            Return -1
        End If
        ' Checking only the copper table is enough, because initMinDeviceSizeDic builds both
        ' tables together.
        If MinDeviceSizeDicCopper Is Nothing Then initMinDeviceSizeDic()
        Dim par = 1
        Dim AWG = mm2_to_awg_nominal(s1, par)
        If el_cu_al = enumElementType.Copper Then
            If MinDeviceSizeDicCopper.ContainsKey(AWG) Then
                Return MinDeviceSizeDicCopper(AWG)
            Else
                Return -1
            End If
        Else
            If MinDeviceSizeDicAluminum.ContainsKey(AWG) Then
                Return MinDeviceSizeDicAluminum(AWG)
            Else
                Return -1
            End If
        End If
    End Function

    Public Sub initMinDeviceSizeDic()
        If MinDeviceSizeDicCopper Is Nothing Then
            MinDeviceSizeDicCopper = New Dictionary(Of String, Double)
            MinDeviceSizeDicCopper.Add("14", 15.0) ' AWG 14cu  - 15.0 A
            MinDeviceSizeDicCopper.Add("12", 20.0) ' AWG 12cu - 20.0 A
            MinDeviceSizeDicCopper.Add("10", 30.0) ' AWG 10cu - 30.0 A

            MinDeviceSizeDicAluminum = New Dictionary(Of String, Double)
            MinDeviceSizeDicAluminum.Add("14", 15.0) ' AWG 14alu  - 15.0 A
            MinDeviceSizeDicAluminum.Add("12", 15.0) ' AWG 12alu - 15.0 A
            MinDeviceSizeDicAluminum.Add("10", 25.0) ' AWG 10alu - 25.0 A
        End If
    End Sub

    ''' <summary>
    ''' Ratings above 800 A come back unchanged, and a listed rating returns the one below it, e.g.
    ''' 100 gives 90. Otherwise the keys are walked from last to first and the first value below Inn
    ''' is returned, which is the highest standard rating under Inn: 130 returns 125. Inputs at or
    ''' below 15 find nothing and come back unchanged.
    ''' </summary>
    Function getPrevRatingForNextSizeUpRule(Inn As Double) As Double
        If Inn > 800.0 Then
            Return Inn
        End If
        If NextSizeUpDic Is Nothing Then initNextSizeUpDic()
        If NextSizeUpDic.ContainsKey(Inn) Then
            Return NextSizeUpDic(Inn)
        Else
            For i = NextSizeUpDic.Keys.Count - 1 To 0 Step -1
                Dim currkey = NextSizeUpDic.Keys(i)
                If NextSizeUpDic(currkey) < Inn Then
                    Return NextSizeUpDic(currkey)
                End If
            Next
            Return Inn
        End If
    End Function

    ''' <summary>
    ''' Each standard rating maps to the rating just below it; the first, 20, has no lower entry and
    ''' maps to 75 percent of itself, 15.
    ''' </summary>
    Public Sub initNextSizeUpDic()
        If NextSizeUpDic Is Nothing Then
            NextSizeUpDic = New Dictionary(Of Double, Double)
            Dim arr = {20.0, 25.0, 30.0, 35.0, 40.0, 45.0, 50.0, 60.0, 70.0, 80.0, 90.0, 100.0, 110.0, 125.0, 150.0, 175.0, 200.0, 225.0, 250.0, 300.0, 350.0, 400.0, 450.0, 500.0, 600.0, 700.0, 800.0}
            For i = 0 To arr.Length - 1
                If i = 0 Then
                    NextSizeUpDic.Add(arr(i), arr(i) * 0.75)
                Else
                    NextSizeUpDic.Add(arr(i), arr(i - 1)) ' NextSizeUpDic(in_current) = in_lower
                End If
            Next
        End If
    End Sub
    Private InsulationsType_ConditionDic As Dictionary(Of String, String)
    ''' <summary>
    ''' Builds the table on the first call, then matches the insulation name exactly and
    ''' case-sensitively; an unknown name returns an empty string.
    ''' </summary>
    Public Function geyInsulationsType_Condition(insul As String) As String

        If InsulationsType_ConditionDic Is Nothing Then
            InsulationsType_ConditionDic = New Dictionary(Of String, String)

            InsulationsType_ConditionDic.Add("THHN", "Dry / Damp")
            InsulationsType_ConditionDic.Add("THWN-2", "Wet / Dry / Damp")
            InsulationsType_ConditionDic.Add("XHHW-2", "Wet / Dry / Damp")
            InsulationsType_ConditionDic.Add("USE-2", "Wet / Underground")
            InsulationsType_ConditionDic.Add("RHH", "Dry / Damp")
            InsulationsType_ConditionDic.Add("RHW-2", "Wet / Dry / Damp")
            InsulationsType_ConditionDic.Add("PV Wire", "Wet / Dry / Damp / UV")
            InsulationsType_ConditionDic.Add("THWN", "Wet / Dry / Damp")
            InsulationsType_ConditionDic.Add("XHHW", "Wet / Dry / Damp")
            InsulationsType_ConditionDic.Add("USE", "Wet / Underground")
            InsulationsType_ConditionDic.Add("THW", "Wet / Dry / Damp")
            InsulationsType_ConditionDic.Add("RHW", "Wet / Dry / Damp")
            InsulationsType_ConditionDic.Add("USE URD", "Wet / Underground")
            InsulationsType_ConditionDic.Add("MC - Standard", "Dry / Damp")
            InsulationsType_ConditionDic.Add("MC - PVC Jacketed", "Wet / Dry / Damp")
            InsulationsType_ConditionDic.Add("TC", "Wet / Dry / Damp")
            InsulationsType_ConditionDic.Add("TC-ER", "Wet / Dry / Damp")
            InsulationsType_ConditionDic.Add("SER", "Dry / Damp")
            InsulationsType_ConditionDic.Add("NM-B", "Dry Only")
            InsulationsType_ConditionDic.Add("USE-2 URD", "Wet / Underground")
            InsulationsType_ConditionDic.Add("SEU", "Dry / Damp")
            InsulationsType_ConditionDic.Add("UF-B", "Wet / Underground")
            InsulationsType_ConditionDic.Add("MI", "Wet / Dry / Damp")
            InsulationsType_ConditionDic.Add("TBS", "Dry Only")
            InsulationsType_ConditionDic.Add("SA", "Dry / Damp")
            InsulationsType_ConditionDic.Add("SIS", "Dry Only")
            InsulationsType_ConditionDic.Add("FEP", "Dry Only")
            InsulationsType_ConditionDic.Add("ZW-2", "Wet / Dry / Damp")

        End If
        If InsulationsType_ConditionDic.ContainsKey(insul) Then
            Return InsulationsType_ConditionDic(insul)
        Else
            Return ""
        End If
    End Function

End Module
