''' <summary>
''' Coefficient tables only; no routine here evaluates a formula. Values are chosen by the ArcCalc
''' electrode, voltage range and box size enums. IEEE_2018_k raises an exception for an unlisted
''' combination, while IEEE_2018_VarCfK, IEEE2018_EnclosureSizeFactor and InsidentEnergyCoefficient
''' fall back to zero or leave their outputs alone, so the failure depends on which table is read.
''' </summary>
Public Module ArcIEEE2018
    '-------------------------------------------------------------Arc Flash.  IEEE 1584 2018----------------------------------------------------------------------

    Dim IEEE_2018_Electrode_Coefficients As Dictionary(Of ArcCalc.EnumElectrodeConfigurationIEEE2018, Dictionary(Of ArcCalc.EnumVoltageRangeIEEE2018, Dictionary(Of String, Double)))

    ''' <summary>
    ''' Returns one arcing-current coefficient for an electrode layout and voltage range. Only
    ''' fifteen pairs carry values: the five layouts VCB, VCBB, HCB, VOH and HOA for each of
    ''' Variable600, V2700 and V14300. In the standard's arcing-current fit, k1 to k3 form the
    ''' logarithmic term in bolted fault current and gap. k4 to k10 are the polynomial coefficients
    ''' from the sixth power of the bolted fault current in kA down to the constant.
    ''' </summary>
    Public Function IEEE_2018_k(electrode_config As ArcCalc.EnumElectrodeConfigurationIEEE2018, Voltage As ArcCalc.EnumVoltageRangeIEEE2018, k_num As String) As Double
        ' The module-level cache is created on the first call, and a layout's table is built the
        ' first time that layout is asked for. Nothing in this module clears or replaces an entry
        ' afterwards, so the If chain below runs at most once per pair.
        If IEEE_2018_Electrode_Coefficients Is Nothing Then IEEE_2018_Electrode_Coefficients = New Dictionary(Of ArcCalc.EnumElectrodeConfigurationIEEE2018, Dictionary(Of ArcCalc.EnumVoltageRangeIEEE2018, Dictionary(Of String, Double)))
        ' The ContainsKey test keeps Add from raising ArgumentException on the second and later
        ' calls for the same layout. A layout that is none of the five listed also gets an entry
        ' here, and then an empty per-range table in the next step.
        If Not IEEE_2018_Electrode_Coefficients.ContainsKey(electrode_config) Then
            ' A new layout starts with no voltage ranges. Each range is filled on its own first
            ' request, so VCB can already hold its V2700 table while its Variable600 table has not
            ' been built yet.
            IEEE_2018_Electrode_Coefficients.Add(electrode_config, New Dictionary(Of ArcCalc.EnumVoltageRangeIEEE2018, Dictionary(Of String, Double)))
        End If
        ' The empty table is stored before the branches below run, so a pair that matches none of
        ' them stays cached as empty. Every later call for that pair, with any k_num, then raises
        ' KeyNotFoundException at the Return instead of rebuilding the table.
        If Not IEEE_2018_Electrode_Coefficients(electrode_config).ContainsKey(Voltage) Then
            ' Once this Add has run, the ContainsKey test above is true for this pair on every
            ' later call, whether or not a branch below fills the table. The Adds that follow
            ' reach the stored table through the two outer lookups, so they fill the cached table
            ' itself.
            IEEE_2018_Electrode_Coefficients(electrode_config).Add(Voltage, New Dictionary(Of String, Double))
            ' For Variable600, k4 and k5 are zero for every layout, so the polynomial drops to
            ' fourth order. For VCB at a bolted fault current of 10 kA it gives −0.00004783 +
            ' 0.001962 − 0.0229 + 0.03141 + 1.092 ≈ 1.1024.
            If electrode_config = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCB AndAlso Voltage = ArcCalc.EnumVoltageRangeIEEE2018.Variable600 Then

                ' Each key is added once per branch. A repeated Add of the same key inside a
                ' branch would raise ArgumentException on the first call for that pair and leave
                ' its cached table partly filled.
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k1", -0.04287)
                ' In the standard's form the log term is 10^(k1 + k2·lg Ibf + k3·lg G), and it is
                ' then multiplied by the polynomial. For VCB at 10 kA and a 32 mm gap, that is
                ' 10^(−0.04287 + 1.035 − 0.083·1.505) ≈ 10^0.8672 ≈ 7.37. Then 7.37 × 1.1024 ≈
                ' 8.12 kA.
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k2", 1.035)
                ' k3 is the exponent on the gap G. Here 32^−0.083 ≈ 0.75, so widening the gap
                ' lowers the arcing current only slowly.
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k3", -0.083)
                ' k4 and k5 are stored as explicit zeros rather than left out. Every one of the
                ' fifteen filled pairs therefore holds all ten keys, and a caller can read k1 to
                ' k10 for any of them without a missing-key error.
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k4", 0.0#)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k5", 0.0#)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k6", -0.000000004783)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k7", 0.000001962)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k8", -0.000229)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k9", 0.003141)
                ' k10 is the polynomial's constant term, so as the bolted fault current falls
                ' toward zero this row's polynomial tends to 1.092.
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k10", 1.092)
            ElseIf electrode_config = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCBB AndAlso Voltage = ArcCalc.EnumVoltageRangeIEEE2018.Variable600 Then
                ' With the same 10 kA and 32 mm gap, VCBB's log term is 10^(−0.017432 + 0.98 −
                ' 0.05·1.505) ≈ 10^0.8873 ≈ 7.72. Multiplied by this row's polynomial of about
                ' 1.1002, it gives roughly 8.49 kA, a little above VCB's 8.12 kA.
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k1", -0.017432)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k2", 0.98)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k3", -0.05)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k4", 0.0#)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k5", 0.0#)
                ' At 10 kA this row's polynomial is 1.013 + 0.1187 − 0.034 + 0.002524 − 0.0000577
                ' ≈ 1.1002.
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k6", -0.000000005767)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k7", 0.000002524)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k8", -0.00034)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k9", 0.01187)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k10", 1.013)
            ElseIf electrode_config = ArcCalc.EnumElectrodeConfigurationIEEE2018.HCB AndAlso Voltage = ArcCalc.EnumVoltageRangeIEEE2018.Variable600 Then
                ' At 10 kA and a 32 mm gap, HCB's log term is 10^(0.054922 + 0.988 − 0.11·1.505) ≈
                ' 10^0.8774 ≈ 7.54. Its polynomial at 10 kA, 0.9725 + 0.091 − 0.0302 + 0.002316 −
                ' 0.0000538 ≈ 1.0356, brings the result to about 7.81 kA.
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k1", 0.054922)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k2", 0.988)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k3", -0.11)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k4", 0.0#)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k5", 0.0#)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k6", -0.000000005382)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k7", 0.000002316)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k8", -0.000302)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k9", 0.0091)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k10", 0.9725)
            ElseIf electrode_config = ArcCalc.EnumElectrodeConfigurationIEEE2018.VOH AndAlso Voltage = ArcCalc.EnumVoltageRangeIEEE2018.Variable600 Then
                ' VOH at Variable600 carries exactly VCB's k6 to k10, so both share the polynomial
                ' value 1.1024 at 10 kA and differ only through k1 to k3. With a 32 mm gap, the
                ' log term is 10^(0.043785 + 1.04 − 0.18·1.505) ≈ 6.50, giving about 7.17 kA.
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k1", 0.043785)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k2", 1.04)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k3", -0.18)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k4", 0.0#)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k5", 0.0#)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k6", -0.000000004783)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k7", 0.000001962)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k8", -0.000229)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k9", 0.003141)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k10", 1.092)
            ElseIf electrode_config = ArcCalc.EnumElectrodeConfigurationIEEE2018.HOA AndAlso Voltage = ArcCalc.EnumVoltageRangeIEEE2018.Variable600 Then
                ' HOA has the largest gap exponent in size at this range. At 10 kA and 32 mm, its
                ' log term is 10^(0.111147 + 1.008 − 0.24·1.505) ≈ 5.73. Its polynomial, 1.1 +
                ' 0.02615 − 0.0197 + 0.001641 − 0.000039 ≈ 1.1081, gives about 6.35 kA, the lowest
                ' of the five layouts at these inputs.
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k1", 0.111147)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k2", 1.008)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k3", -0.24)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k4", 0.0#)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k5", 0.0#)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k6", -0.000000003895)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k7", 0.000001641)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k8", -0.000197)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k9", 0.002615)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k10", 1.1)

            ElseIf electrode_config = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCB AndAlso Voltage = ArcCalc.EnumVoltageRangeIEEE2018.V2700 Then
                ' At a bolted fault current of 10 kA this row's polynomial gives about 0.9729 −
                ' 0.03191 + 0.005482 + 0.00083 − 0.00042 + 0.000046 − 0.0000016 ≈ 0.9469.
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k1", 0.0065)
                ' For a 104 mm gap, lg 104 ≈ 2.017, so the log term at 10 kA is 10^(0.0065 + 1.001
                ' − 0.024·2.017) ≈ 10^0.9591 ≈ 9.10. With the polynomial's 0.9469, the arcing
                ' current comes to about 8.62 kA.
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k2", 1.001)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k3", -0.024)
                ' k4, the sixth-power coefficient, is nonzero only in the VCB and VOH rows of the
                ' two upper ranges. At 10 kA it contributes about −0.0000016 to the polynomial.
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k4", -0.000000000001557)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k5", 0.0000000004556)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k6", -0.00000004186)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k7", 0.0000008346)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k8", 0.00005482)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k9", -0.003191)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k10", 0.9729)

            ElseIf electrode_config = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCB AndAlso Voltage = ArcCalc.EnumVoltageRangeIEEE2018.V14300 Then
                ' k4 to k10 repeat VCB's V2700 row, so the polynomial is again 0.9469 at 10 kA and
                ' only k1 to k3 differ. For a 152 mm gap, the log term is 10^(0.005795 + 1.015 −
                ' 0.011·2.182) ≈ 10^0.9968 ≈ 9.93, giving about 9.40 kA.
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k1", 0.005795)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k2", 1.015)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k3", -0.011)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k4", -0.000000000001557)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k5", 0.0000000004556)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k6", -0.00000004186)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k7", 0.0000008346)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k8", 0.00005482)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k9", -0.003191)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k10", 0.9729)

            ElseIf electrode_config = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCBB AndAlso Voltage = ArcCalc.EnumVoltageRangeIEEE2018.V2700 Then
                ' VCBB has no sixth-power term in either upper range, so its polynomial starts at
                ' k5.
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k1", 0.002823)
                ' At 10 kA this row's polynomial is 0.9825 − 0.04003 + 0.01569 − 0.003262 +
                ' 0.00029 − 0.0000092 ≈ 0.9552. Because k2 is below 1, the log term grows a little
                ' slower than the bolted fault current.
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k2", 0.995)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k3", -0.0125)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k4", 0.0#)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k5", -0.00000000009204)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k6", 0.00000002901)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k7", -0.000003262)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k8", 0.0001569)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k9", -0.004003)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k10", 0.9825)

            ElseIf electrode_config = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCBB AndAlso Voltage = ArcCalc.EnumVoltageRangeIEEE2018.V14300 Then
                ' k4 to k10 here repeat the VCBB V2700 row exactly. At a given bolted fault
                ' current both ranges therefore share the polynomial and differ only through k1 to
                ' k3.
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k1", 0.014827)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k2", 1.01)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k3", -0.01)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k4", 0.0#)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k5", -0.00000000009204)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k6", 0.00000002901)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k7", -0.000003262)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k8", 0.0001569)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k9", -0.004003)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k10", 0.9825)

            ElseIf electrode_config = ArcCalc.EnumElectrodeConfigurationIEEE2018.HCB AndAlso Voltage = ArcCalc.EnumVoltageRangeIEEE2018.V2700 Then
                ' HCB has k4 and k5 at zero for V2700, while its V14300 row adds a k5 term and
                ' changes k6 to k10 as well.
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k1", 0.001011)
                ' At 10 kA this row's polynomial is 0.9881 − 0.007 − 0.000913 − 0.000181 +
                ' 0.0000049 ≈ 0.9800.
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k2", 1.003)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k3", -0.0249)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k4", 0.0#)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k5", 0.0#)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k6", 0.0000000004859)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k7", -0.0000001814)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k8", -0.000009128)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k9", -0.0007)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k10", 0.9881)

            ElseIf electrode_config = ArcCalc.EnumElectrodeConfigurationIEEE2018.HCB AndAlso Voltage = ArcCalc.EnumVoltageRangeIEEE2018.V14300 Then
                ' At 10 kA this row's polynomial is 0.9839 − 0.01145 + 0.0116 − 0.003046 +
                ' 0.000223 − 0.000005 ≈ 0.9812. The k8 value is written 0.0001160 here and
                ' 0.000116 in InsidentEnergyCoefficient, and both are the same Double.
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k1", 0.008693)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k2", 0.999)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k3", -0.02)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k4", 0.0#)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k5", -0.00000000005043)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k6", 0.00000002233)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k7", -0.000003046)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k8", 0.0001160)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k9", -0.001145)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k10", 0.9839)

            ElseIf electrode_config = ArcCalc.EnumElectrodeConfigurationIEEE2018.VOH AndAlso Voltage = ArcCalc.EnumVoltageRangeIEEE2018.V2700 Then
                ' VOH's V2700 and V14300 rows carry the same k4 to k10 as VCB's rows in those
                ' ranges, so all four share the polynomial value 0.9469 at 10 kA. This is the only
                ' upper-range row whose k1 is negative.
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k1", -0.02395)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k2", 1.006)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k3", -0.0188)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k4", -0.000000000001557)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k5", 0.0000000004556)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k6", -0.00000004186)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k7", 0.0000008346)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k8", 0.00005482)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k9", -0.003191)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k10", 0.9729)

            ElseIf electrode_config = ArcCalc.EnumElectrodeConfigurationIEEE2018.VOH AndAlso Voltage = ArcCalc.EnumVoltageRangeIEEE2018.V14300 Then
                ' Against VOH's V2700 row, only k1 to k3 change. For a 152 mm gap, the log term at
                ' 10 kA is 10^(0.005371 + 1.0102 − 0.029·2.182) ≈ 10^0.9523 ≈ 8.96, which the
                ' polynomial's 0.9469 brings to about 8.48 kA.
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k1", 0.005371)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k2", 1.0102)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k3", -0.029)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k4", -0.000000000001557)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k5", 0.0000000004556)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k6", -0.00000004186)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k7", 0.0000008346)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k8", 0.00005482)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k9", -0.003191)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k10", 0.9729)

            ElseIf electrode_config = ArcCalc.EnumElectrodeConfigurationIEEE2018.HOA AndAlso Voltage = ArcCalc.EnumVoltageRangeIEEE2018.V2700 Then
                ' HOA has k4 and k5 at zero in both upper ranges, so its polynomial is fourth
                ' order there, as it is for every layout at Variable600.
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k1", 0.000435)
                ' At 10 kA this row's polynomial is 0.9981 − 0.007 − 0.000913 − 0.000191 +
                ' 0.0000079 ≈ 0.9900. Compared with HCB's V2700 row, k8 and k9 are equal while k6,
                ' k7 and k10 differ.
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k2", 1.006)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k3", -0.038)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k4", 0.0#)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k5", 0.0#)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k6", 0.0000000007859)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k7", -0.0000001914)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k8", -0.000009128)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k9", -0.0007)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k10", 0.9981)

            ElseIf electrode_config = ArcCalc.EnumElectrodeConfigurationIEEE2018.HOA AndAlso Voltage = ArcCalc.EnumVoltageRangeIEEE2018.V14300 Then
                ' k4 to k10 repeat the HOA V2700 row exactly, so only k1 to k3 separate the two
                ' ranges for HOA.
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k1", 0.000904)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k2", 0.999)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k3", -0.02)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k4", 0.0#)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k5", 0.0#)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k6", 0.0000000007859)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k7", -0.0000001914)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k8", -0.000009128)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k9", -0.0007)
                IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage).Add("k10", 0.9981)
            End If
        End If
        ' Keys are the exact strings k1 to k10 under the dictionary's default case-sensitive
        ' comparer. Any other k_num, such as K1 or k11, raises KeyNotFoundException. The other
        ' lookups in this module return 0.0 for an unknown key instead.
        Return IEEE_2018_Electrode_Coefficients(electrode_config)(Voltage)(k_num)
    End Function

    ''' <summary>
    ''' Returns coefficient k1 to k7 of the arcing-current variation polynomial. The result depends
    ''' on the electrode layout only, not on the voltage range. In the standard's fit, VarCf =
    ''' k1·Voc⁶ + k2·Voc⁵ + … + k6·Voc + k7, with Voc in kV. For VCB at 0.48 kV this is about
    ''' 0.30226 − 0.0607 + 0.00515 − 0.00021 + 0.0000044 ≈ 0.2465.
    ''' </summary>
    Public Function IEEE_2018_VarCfK(electrode As ArcCalc.EnumElectrodeConfigurationIEEE2018, k As String) As Double
        ' A k other than k1 to k7, or an electrode outside the five listed, assigns nothing, so
        ' the function returns the Double default of 0.0 with no error.
        If k = "k1" Then
            ' HCB, VCB and HOA have k1 at zero, so their variation polynomial is of fifth order in
            ' Voc.
            If electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HCB Then
                ' Assigning to the function's name sets the return value without leaving the
                ' function. The If and ElseIf chains let at most one assignment run per call, and
                ' that value is returned at End Function.
                IEEE_2018_VarCfK = 0.0#
            ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCB Then
                IEEE_2018_VarCfK = 0.0#
            ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCBB Then
                ' VCBB and VOH are the only layouts with a sixth-power term. Small as k1 looks,
                ' Voc⁶ is about 6.9 million at a Voc of 13.8 kV, so k1·Voc⁶ alone is about 7.86
                ' for VCBB. A change in k1's last digit therefore moves the result far more at
                ' high voltage than at low.
                IEEE_2018_VarCfK = 0.000001138
            ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VOH Then
                IEEE_2018_VarCfK = 0.00000095606
            ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HOA Then
                IEEE_2018_VarCfK = 0.0#
            End If
        ElseIf k = "k2" Then
            If electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HCB Then
                IEEE_2018_VarCfK = -0.000003097
            ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCB Then
                IEEE_2018_VarCfK = -0.0000014269
            ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCBB Then
                ' From k2 to k4, VCBB and VOH carry coefficients several times larger in size than
                ' the other three layouts. For k3, for example, they hold 0.0012758 and 0.0011161
                ' against 0.000083 to 0.00017 for the rest.
                IEEE_2018_VarCfK = -0.000060287
            ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VOH Then
                IEEE_2018_VarCfK = -0.000051543
            ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HOA Then
                IEEE_2018_VarCfK = -0.0000031555
            End If
        ElseIf k = "k3" Then
            If electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HCB Then
                IEEE_2018_VarCfK = 0.00016405
            ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCB Then
                IEEE_2018_VarCfK = 0.000083137
            ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCBB Then
                IEEE_2018_VarCfK = 0.0012758
            ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VOH Then
                IEEE_2018_VarCfK = 0.0011161
            ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HOA Then
                IEEE_2018_VarCfK = 0.0001682
            End If
        ElseIf k = "k4" Then
            If electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HCB Then
                IEEE_2018_VarCfK = -0.0033609
            ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCB Then
                IEEE_2018_VarCfK = -0.0019382
            ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCBB Then
                IEEE_2018_VarCfK = -0.013778
            ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VOH Then
                IEEE_2018_VarCfK = -0.01242
            ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HOA Then
                IEEE_2018_VarCfK = -0.0034607
            End If
        ElseIf k = "k5" Then
            If electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HCB Then
                ' For HCB at a Voc of 0.48 kV, the terms give 0.34627 − 0.07767 + 0.00767 −
                ' 0.00037 + 0.0000087 ≈ 0.2759, against about 0.2465 for VCB.
                IEEE_2018_VarCfK = 0.033308
            ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCB Then
                IEEE_2018_VarCfK = 0.022366
            ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCBB Then
                IEEE_2018_VarCfK = 0.080217
            ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VOH Then
                IEEE_2018_VarCfK = 0.075125
            ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HOA Then
                IEEE_2018_VarCfK = 0.034124
            End If
        ElseIf k = "k6" Then
            If electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HCB Then
                ' k6, the linear term, is negative for all five layouts and is the largest
                ' coefficient in size among k1 to k6. At low Voc the result therefore falls as the
                ' voltage rises.
                IEEE_2018_VarCfK = -0.16182
            ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCB Then
                IEEE_2018_VarCfK = -0.12645
            ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCBB Then
                IEEE_2018_VarCfK = -0.24066
            ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VOH Then
                IEEE_2018_VarCfK = -0.23584
            ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HOA Then
                IEEE_2018_VarCfK = -0.1599
            End If
        ElseIf k = "k7" Then
            ' k7 is the constant term and the largest coefficient for every layout, so at low Voc
            ' the result stays close to k7.
            If electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HCB Then
                ' At a Voc of 1 kV every power is 1, so the result is the plain sum of k1 to k7:
                ' about 0.1963 for VCB and 0.2172 for HOA.
                IEEE_2018_VarCfK = 0.34627
            ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCB Then
                IEEE_2018_VarCfK = 0.30226
            ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCBB Then
                IEEE_2018_VarCfK = 0.33524
            ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VOH Then
                IEEE_2018_VarCfK = 0.33696
            ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HOA Then
                ' HOA's k7 differs from HCB's only in the last digit, 0.34629 against 0.34627, so
                ' near zero Voc both layouts start from almost the same value.
                IEEE_2018_VarCfK = 0.34629
            End If
        End If
    End Function

    ''' <summary>
    ''' Writes the enclosure-size coefficients for the enclosed layouts VCB, VCBB and HCB only. For
    ''' VOH, HOA, or a box type other than TypicalEnclosure or SmallEnclosure, nothing is assigned
    ''' and b1, b2 and b3 keep whatever the caller passed in. Those cases therefore need the
    ''' arguments set beforehand. In the standard, the open-air layouts take a correction factor of
    ''' 1.
    ''' </summary>
    Public Sub IEEE2018_EnclosureSizeFactor(electrode As ArcCalc.EnumElectrodeConfigurationIEEE2018, type As ArcCalc.EnumBoxSizeIEEE2018, ByRef b1 As Double, ByRef b2 As Double, ByRef b3 As Double)

        ' Each triple forms b1·EES² + b2·EES + b3 over the equivalent enclosure size. At 20
        ' (inches in the standard's fit) every triple in this routine comes to about 1.000. For
        ' example, typical VCB gives −0.1208 + 0.6882 + 0.4325 = 0.9999, which makes a quick check
        ' after editing a value.
        If type = ArcCalc.EnumBoxSizeIEEE2018.TypicalEnclosure Then
            ' Typical VCB has b1 negative, so its factor rises with EES to a peak near 57 (0.03441
            ' / 0.000604) and falls beyond it. At an EES of 30 it is −0.2718 + 1.0323 + 0.4325 ≈
            ' 1.193.
            If electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCB Then
                ' All three outputs of a matched pair are written in the same branch, so a caller
                ' never receives b1, b2 and b3 taken from two different rows.
                b1 = -0.000302
                b2 = 0.03441
                b3 = 0.4325
            ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCBB Then
                ' Typical VCBB gives about 0.769 at an EES of 10 (−0.02976 + 0.32 + 0.479) and
                ' about 1.171 at 30.
                b1 = -0.0002976
                b2 = 0.032
                b3 = 0.479
            ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HCB Then
                ' Typical HCB has the smallest b1 and b2 in size of the three typical rows, so its
                ' factor moves least with enclosure size: about 0.864 at an EES of 10 and 1.097 at
                ' 30.
                b1 = -0.0001923
                b2 = 0.01935
                b3 = 0.6899
            End If
        ElseIf type = ArcCalc.EnumBoxSizeIEEE2018.SmallEnclosure Then
            ' Small VCB is the only triple with b1 positive. Its factor dips to a minimum of about
            ' 0.549 near an EES of 5.75 (0.02556 / 0.004444) and is about 0.589 at 10.
            If electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCB Then
                b1 = 0.002222
                b2 = -0.02556
                b3 = 0.6222
            ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCBB Then
                ' With b3 at −0.2778, this triple turns negative below an EES of about 2.5, giving
                ' for example about −0.16 at 1.
                b1 = -0.002778
                ' Small VCBB peaks at about 1.005 near an EES of 21.5 (0.1194 / 0.005556), just
                ' above the check point of 20, and falls to about 0.638 at 10.
                b2 = 0.1194
                b3 = -0.2778
            ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HCB Then
                ' Small HCB gives about 0.794 at an EES of 10 (−0.05556 + 0.3722 + 0.4778).
                b1 = -0.0005556
                b2 = 0.03722
                b3 = 0.4778
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns coefficient k, from 1 to 13, of the incident-energy fit for a voltage range and
    ''' electrode layout. Any other k, range or layout assigns nothing and returns 0.0 with no
    ''' error, so that term drops out of the sum instead of stopping the calculation. In the
    ''' standard's form, k1 is the constant and k2 multiplies lg of the gap. k3 multiplies the
    ''' arcing current over the polynomial k4·Ibf⁷ + … + k10·Ibf. k11, k12 and k13 multiply lg of
    ''' the bolted fault current, the working distance and the arcing current.
    ''' </summary>
    Public Function InsidentEnergyCoefficient(V As ArcCalc.EnumVoltageRangeIEEE2018, electrode As ArcCalc.EnumElectrodeConfigurationIEEE2018, k As Integer) As Double
        ' Lookup runs by range, then k, then layout, so editing one coefficient means finding it
        ' under all three levels. The upper ranges test the layouts in a different order, but each
        ' test names a single layout, so the order changes no result.
        If V = ArcCalc.EnumVoltageRangeIEEE2018.Variable600 Then
            If k = 1 Then
                If electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HCB Then
                    ' The standard's fit sums these terms inside a power of ten, so k1 scales the
                    ' energy by 10^k1. Raising k1 by 0.1 multiplies the result by about 1.26.
                    InsidentEnergyCoefficient = 4.073745
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCB Then
                    ' VCB's constant is far below HCB's 4.073745, but VCB's k3 of 1.752636 is
                    ' positive where HCB's is negative. The constants alone therefore do not rank
                    ' the layouts' energies.
                    InsidentEnergyCoefficient = 0.753364
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCBB Then
                    InsidentEnergyCoefficient = 3.068459
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VOH Then
                    InsidentEnergyCoefficient = 0.679294
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HOA Then
                    InsidentEnergyCoefficient = 3.470417
                End If
            ElseIf k = 2 Then
                If electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HCB Then
                    InsidentEnergyCoefficient = 0.344
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCB Then
                    ' k2 is the exponent on the gap. With VCB's 0.566 here, doubling the gap
                    ' multiplies the energy by 2^0.566 ≈ 1.48.
                    InsidentEnergyCoefficient = 0.566
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCBB Then
                    InsidentEnergyCoefficient = 0.26
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VOH Then
                    InsidentEnergyCoefficient = 0.746
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HOA Then
                    InsidentEnergyCoefficient = 0.465
                End If
            ElseIf k = 3 Then
                If electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HCB Then
                    ' At this range k3 is negative for HCB, VCBB and HOA and positive for VCB and
                    ' VOH. The arcing-current term therefore lowers the energy for the first three
                    ' and raises it for the other two.
                    InsidentEnergyCoefficient = -0.370259
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCB Then
                    ' For VCB at 10 kA, with a 32 mm gap and an arcing current of about 8.12 kA,
                    ' the k3 term is 1.752636 × 8.12 / 11.02 ≈ 1.29. The divisor 11.02 is the
                    ' energy polynomial at 10 kA.
                    InsidentEnergyCoefficient = 1.752636
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCBB Then
                    InsidentEnergyCoefficient = -0.098107
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VOH Then
                    InsidentEnergyCoefficient = 1.222636
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HOA Then
                    InsidentEnergyCoefficient = -0.261863
                End If
            ElseIf k = 4 Then
                ' k4 and k5 are zero for every layout at Variable600, so the energy polynomial
                ' starts at the fifth power of the bolted fault current.
                InsidentEnergyCoefficient = 0.0#
            ElseIf k = 5 Then
                ' The k4 and k5 branches at this range assign zero without testing the layout, so
                ' they return 0.0 for any electrode value.
                InsidentEnergyCoefficient = 0.0#
            ElseIf k = 6 Then
                ' For Variable600, k6 to k10 here equal IEEE_2018_k's k6 to k10 for the same
                ' layout. In the energy fit they sit one power higher than in the arcing-current
                ' fit, from Ibf⁵ down to Ibf. The numbers are duplicated literals, so both
                ' functions have to be edited together.
                If electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HCB Then
                    InsidentEnergyCoefficient = -0.000000005382
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCB Then
                    ' At 10 kA the energy polynomial for VCB is −0.000478 + 0.01962 − 0.229 +
                    ' 0.3141 + 10.92 ≈ 11.02. That is ten times the arcing-current polynomial of
                    ' 1.1024 built from the same coefficients.
                    InsidentEnergyCoefficient = -0.000000004783
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCBB Then
                    InsidentEnergyCoefficient = -0.000000005767
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VOH Then
                    InsidentEnergyCoefficient = -0.000000004783
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HOA Then
                    InsidentEnergyCoefficient = -0.000000003895
                End If
            ElseIf k = 7 Then
                If electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HCB Then
                    InsidentEnergyCoefficient = 0.000002316
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCB Then
                    InsidentEnergyCoefficient = 0.000001962
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCBB Then
                    InsidentEnergyCoefficient = 0.000002524
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VOH Then
                    InsidentEnergyCoefficient = 0.000001962
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HOA Then
                    InsidentEnergyCoefficient = 0.000001641
                End If
            ElseIf k = 8 Then
                If electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HCB Then
                    InsidentEnergyCoefficient = -0.000302
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCB Then
                    InsidentEnergyCoefficient = -0.000229
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCBB Then
                    InsidentEnergyCoefficient = -0.00034
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VOH Then
                    InsidentEnergyCoefficient = -0.000229
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HOA Then
                    InsidentEnergyCoefficient = -0.000197
                End If
            ElseIf k = 9 Then
                If electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HCB Then
                    InsidentEnergyCoefficient = 0.0091
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCB Then
                    InsidentEnergyCoefficient = 0.003141
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCBB Then
                    InsidentEnergyCoefficient = 0.01187
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VOH Then
                    InsidentEnergyCoefficient = 0.003141
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HOA Then
                    InsidentEnergyCoefficient = 0.002615
                End If
            ElseIf k = 10 Then
                If electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HCB Then
                    InsidentEnergyCoefficient = 0.9725
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCB Then
                    ' In the energy fit k10 multiplies the bolted fault current to the first
                    ' power, so at 10 kA it alone contributes 10.92 of VCB's polynomial total of
                    ' 11.02.
                    InsidentEnergyCoefficient = 1.092
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCBB Then
                    InsidentEnergyCoefficient = 1.013
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VOH Then
                    InsidentEnergyCoefficient = 1.092
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HOA Then
                    InsidentEnergyCoefficient = 1.1
                End If
            ElseIf k = 11 Then
                If electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HCB Then
                    ' A zero here drops the lg Ibf term for HCB. The explicit 0.0# returns the
                    ' same as leaving the branch out, since the function's unassigned result is
                    ' also 0.0.
                    InsidentEnergyCoefficient = 0.0#
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCB Then
                    InsidentEnergyCoefficient = 0.0#
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCBB Then
                    ' k11 is nonzero only for VCBB at this range, so lg of the bolted fault
                    ' current reaches the energy only there. With −0.06, doubling that current
                    ' multiplies the energy by 2^−0.06 ≈ 0.959.
                    InsidentEnergyCoefficient = -0.06
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VOH Then
                    InsidentEnergyCoefficient = 0.0#
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HOA Then
                    InsidentEnergyCoefficient = 0.0#
                End If
            ElseIf k = 12 Then
                ' k12 is the exponent on working distance and is negative throughout. With VCB at
                ' −1.598, halving the distance multiplies the energy by 2^1.598 ≈ 3.03.
                If electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HCB Then
                    ' HCB has the steepest distance exponent at this range. Halving the working
                    ' distance multiplies its energy by 2^2.03 ≈ 4.08.
                    InsidentEnergyCoefficient = -2.03
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCB Then
                    InsidentEnergyCoefficient = -1.598
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCBB Then
                    InsidentEnergyCoefficient = -1.809
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VOH Then
                    InsidentEnergyCoefficient = -1.598
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HOA Then
                    InsidentEnergyCoefficient = -1.99
                End If
            ElseIf k = 13 Then
                If electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HCB Then
                    InsidentEnergyCoefficient = 1.036
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCB Then
                    InsidentEnergyCoefficient = 0.957
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCBB Then
                    ' k13 is the exponent on the arcing current. VCBB's 1.19 means doubling the
                    ' arcing current multiplies the energy by 2^1.19 ≈ 2.28, a little more than
                    ' double.
                    InsidentEnergyCoefficient = 1.19
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VOH Then
                    InsidentEnergyCoefficient = 0.997
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HOA Then
                    InsidentEnergyCoefficient = 1.04
                End If
            End If
        ElseIf V = ArcCalc.EnumVoltageRangeIEEE2018.V2700 Then
            ' The upper ranges test layouts in the order VCB, VCBB, HCB, VOH, HOA, and here k4 and
            ' k5 are chosen per layout. An electrode outside the five therefore returns 0.0 for
            ' every k, as it does at Variable600.
            If k = 1 Then
                If electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCB Then
                    InsidentEnergyCoefficient = 2.40021
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCBB Then
                    InsidentEnergyCoefficient = 3.870592
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HCB Then
                    InsidentEnergyCoefficient = 3.486391
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VOH Then
                    InsidentEnergyCoefficient = 3.880724
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HOA Then
                    InsidentEnergyCoefficient = 3.616266
                End If
            ElseIf k = 2 Then
                If electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCB Then
                    ' Gap exponents are much smaller at V2700. VCB's 0.165 means doubling the gap
                    ' multiplies the energy by only 2^0.165 ≈ 1.12, against 1.48 at Variable600.
                    InsidentEnergyCoefficient = 0.165
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCBB Then
                    InsidentEnergyCoefficient = 0.185
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HCB Then
                    InsidentEnergyCoefficient = 0.177
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VOH Then
                    InsidentEnergyCoefficient = 0.105
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HOA Then
                    ' VOH has the smallest gap exponent at this range, 0.105, so doubling the gap
                    ' raises its energy by about 2^0.105 ≈ 1.075.
                    InsidentEnergyCoefficient = 0.149
                End If
            ElseIf k = 3 Then
                If electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCB Then
                    ' At V2700 k3 is positive only for VCB; the other four layouts subtract their
                    ' arcing-current term.
                    InsidentEnergyCoefficient = 0.354202
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCBB Then
                    InsidentEnergyCoefficient = -0.736618
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HCB Then
                    InsidentEnergyCoefficient = -0.193101
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VOH Then
                    InsidentEnergyCoefficient = -1.906033
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HOA Then
                    InsidentEnergyCoefficient = -0.761561
                End If
            ElseIf k = 4 Then
                ' 0.0000000000000 and 0.0# are the same Double zero. VCBB, HCB and HOA have no
                ' seventh-power term in V2700.
                If electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCB Then
                    ' For V2700 and V14300 as well, k4 to k10 here equal IEEE_2018_k's k4 to k10
                    ' for the same layout and range, each applied one power higher. An edit to
                    ' either function needs the matching edit in the other.
                    InsidentEnergyCoefficient = -0.000000000001557
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCBB Then
                    InsidentEnergyCoefficient = 0.0000000000000
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HCB Then
                    InsidentEnergyCoefficient = 0.0#
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VOH Then
                    InsidentEnergyCoefficient = -0.000000000001557
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HOA Then
                    InsidentEnergyCoefficient = 0.0000000000000
                End If
            ElseIf k = 5 Then
                ' HCB and HOA also have no sixth-power term in V2700, so their energy polynomial
                ' starts at Ibf⁵.
                If electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCB Then
                    ' For VCB at 10 kA, this range's energy polynomial is −0.0000156 + 0.000456 −
                    ' 0.004186 + 0.008346 + 0.05482 − 0.3191 + 9.729 ≈ 9.469. That is again ten
                    ' times the arcing-current polynomial of 0.9469.
                    InsidentEnergyCoefficient = 0.0000000004556
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCBB Then
                    InsidentEnergyCoefficient = -0.00000000009204
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HCB Then
                    InsidentEnergyCoefficient = 0.0#
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VOH Then
                    InsidentEnergyCoefficient = 0.0000000004556
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HOA Then
                    InsidentEnergyCoefficient = 0.0#
                End If
            ElseIf k = 6 Then
                If electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCB Then
                    InsidentEnergyCoefficient = -0.00000004186
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCBB Then
                    InsidentEnergyCoefficient = 0.00000002901
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HCB Then
                    InsidentEnergyCoefficient = 0.0000000004859
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VOH Then
                    InsidentEnergyCoefficient = -0.00000004186
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HOA Then
                    ' For HOA at 10 kA, this range's energy polynomial is about 0.0000786 −
                    ' 0.001914 − 0.00913 − 0.07 + 9.981 ≈ 9.900, ten times its arcing-current
                    ' polynomial of 0.9900.
                    InsidentEnergyCoefficient = 0.0000000007859
                End If
            ElseIf k = 7 Then
                If electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCB Then
                    InsidentEnergyCoefficient = 0.0000008346
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCBB Then
                    InsidentEnergyCoefficient = -0.000003262
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HCB Then
                    InsidentEnergyCoefficient = -0.0000001814
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VOH Then
                    InsidentEnergyCoefficient = 0.0000008346
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HOA Then
                    InsidentEnergyCoefficient = -0.0000001914
                End If
            ElseIf k = 8 Then
                If electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCB Then
                    InsidentEnergyCoefficient = 0.00005482
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCBB Then
                    InsidentEnergyCoefficient = 0.0001569
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HCB Then
                    InsidentEnergyCoefficient = -0.000009128
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VOH Then
                    InsidentEnergyCoefficient = 0.00005482
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HOA Then
                    ' HCB and HOA share k8 and k9 at this range, as their V2700 rows do in
                    ' IEEE_2018_k.
                    InsidentEnergyCoefficient = -0.000009128
                End If
            ElseIf k = 9 Then
                If electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCB Then
                    InsidentEnergyCoefficient = -0.003191
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCBB Then
                    InsidentEnergyCoefficient = -0.004003
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HCB Then
                    InsidentEnergyCoefficient = -0.0007
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VOH Then
                    InsidentEnergyCoefficient = -0.003191
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HOA Then
                    InsidentEnergyCoefficient = -0.0007
                End If
            ElseIf k = 10 Then
                If electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCB Then
                    InsidentEnergyCoefficient = 0.9729
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCBB Then
                    InsidentEnergyCoefficient = 0.9825
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HCB Then
                    InsidentEnergyCoefficient = 0.9881
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VOH Then
                    InsidentEnergyCoefficient = 0.9729
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HOA Then
                    InsidentEnergyCoefficient = 0.9981
                End If
            ElseIf k = 11 Then
                If electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCB Then
                    InsidentEnergyCoefficient = 0.0#
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCBB Then
                    InsidentEnergyCoefficient = 0.0#
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HCB Then
                    ' k11 is nonzero only for HCB at this range. With 0.027, doubling the bolted
                    ' fault current multiplies the energy by 2^0.027 ≈ 1.019.
                    InsidentEnergyCoefficient = 0.027
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VOH Then
                    InsidentEnergyCoefficient = 0.0#
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HOA Then
                    InsidentEnergyCoefficient = 0.0#
                End If
            ElseIf k = 12 Then
                If electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCB Then
                    ' Distance exponents in this range lie between −1.515 and −1.742. For VCB,
                    ' halving the distance multiplies the energy by 2^1.569 ≈ 2.97, slightly less
                    ' than the 3.03 at Variable600.
                    InsidentEnergyCoefficient = -1.569
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCBB Then
                    InsidentEnergyCoefficient = -1.742
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HCB Then
                    InsidentEnergyCoefficient = -1.723
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VOH Then
                    InsidentEnergyCoefficient = -1.515
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HOA Then
                    InsidentEnergyCoefficient = -1.639
                End If
            ElseIf k = 13 Then
                If electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCB Then
                    ' VCB's k13 is below 1 here, so the energy grows a little slower than the
                    ' arcing current: doubling it gives 2^0.9778 ≈ 1.97.
                    InsidentEnergyCoefficient = 0.9778
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCBB Then
                    InsidentEnergyCoefficient = 1.09
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HCB Then
                    InsidentEnergyCoefficient = 1.055
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VOH Then
                    ' VOH has the largest k13 at V2700, 1.115, so doubling its arcing current
                    ' multiplies the energy by 2^1.115 ≈ 2.17.
                    InsidentEnergyCoefficient = 1.115
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HOA Then
                    InsidentEnergyCoefficient = 1.078
                End If
            End If
        ElseIf V = ArcCalc.EnumVoltageRangeIEEE2018.V14300 Then
            ' In this last range, k4 to k10 match the V2700 values for VCB, VCBB, VOH and HOA.
            ' Only HCB takes different ones, matching its own V14300 row in IEEE_2018_k.
            If k = 1 Then
                If electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCB Then
                    InsidentEnergyCoefficient = 3.825917
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCBB Then
                    InsidentEnergyCoefficient = 3.644309
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HCB Then
                    InsidentEnergyCoefficient = 3.044516
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VOH Then
                    InsidentEnergyCoefficient = 3.405454
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HOA Then
                    ' HOA's constant drops from 3.616266 at V2700 to 2.04049 here. Working as
                    ' 10^k1, that step alone lowers HOA's energy by a factor of about 10^1.576 ≈
                    ' 37.6, though k2, k3, k12 and k13 also change between the ranges.
                    InsidentEnergyCoefficient = 2.04049
                End If
            ElseIf k = 2 Then
                If electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCB Then
                    ' VCB's k2 of 0.11 here means doubling the gap multiplies the energy by 2^0.11
                    ' ≈ 1.08.
                    InsidentEnergyCoefficient = 0.11
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCBB Then
                    InsidentEnergyCoefficient = 0.215
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HCB Then
                    InsidentEnergyCoefficient = 0.125
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VOH Then
                    InsidentEnergyCoefficient = 0.12
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HOA Then
                    InsidentEnergyCoefficient = 0.177
                End If
            ElseIf k = 3 Then
                If electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCB Then
                    InsidentEnergyCoefficient = -0.999749
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCBB Then
                    InsidentEnergyCoefficient = -0.585522
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HCB Then
                    InsidentEnergyCoefficient = 0.245106
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VOH Then
                    InsidentEnergyCoefficient = -0.93245
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HOA Then
                    ' k3 changes sign between V2700 and this range for VCB, HCB and HOA. For those
                    ' layouts the arcing-current term adds energy in one range and subtracts it in
                    ' the other.
                    InsidentEnergyCoefficient = 1.005092
                End If
            ElseIf k = 4 Then
                If electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCB Then
                    InsidentEnergyCoefficient = -0.000000000001557
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCBB Then
                    InsidentEnergyCoefficient = 0.0000000000000
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HCB Then
                    InsidentEnergyCoefficient = 0.0#
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VOH Then
                    InsidentEnergyCoefficient = -0.000000000001557
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HOA Then
                    InsidentEnergyCoefficient = 0.0000000000000
                End If
            ElseIf k = 5 Then
                If electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCB Then
                    InsidentEnergyCoefficient = 0.0000000004556
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCBB Then
                    InsidentEnergyCoefficient = -0.00000000009204
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HCB Then
                    ' HCB is the only layout whose k5 is zero at V2700 and nonzero here. This
                    ' value matches the k5 of its V14300 row in IEEE_2018_k.
                    InsidentEnergyCoefficient = -0.00000000005043
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VOH Then
                    InsidentEnergyCoefficient = 0.0000000004556
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HOA Then
                    InsidentEnergyCoefficient = 0.0#
                End If
            ElseIf k = 6 Then
                If electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCB Then
                    InsidentEnergyCoefficient = -0.00000004186
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCBB Then
                    InsidentEnergyCoefficient = 0.00000002901
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HCB Then
                    InsidentEnergyCoefficient = 0.00000002233
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VOH Then
                    InsidentEnergyCoefficient = -0.00000004186
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HOA Then
                    InsidentEnergyCoefficient = 0.0000000007859
                End If
            ElseIf k = 7 Then
                If electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCB Then
                    InsidentEnergyCoefficient = 0.0000008346
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCBB Then
                    InsidentEnergyCoefficient = -0.000003262
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HCB Then
                    InsidentEnergyCoefficient = -0.000003046
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VOH Then
                    InsidentEnergyCoefficient = 0.0000008346
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HOA Then
                    InsidentEnergyCoefficient = -0.0000001914
                End If
            ElseIf k = 8 Then
                If electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCB Then
                    InsidentEnergyCoefficient = 0.00005482
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCBB Then
                    InsidentEnergyCoefficient = 0.0001569
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HCB Then
                    InsidentEnergyCoefficient = 0.000116
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VOH Then
                    InsidentEnergyCoefficient = 0.00005482
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HOA Then
                    InsidentEnergyCoefficient = -0.000009128
                End If
            ElseIf k = 9 Then
                If electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCB Then
                    InsidentEnergyCoefficient = -0.003191
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCBB Then
                    InsidentEnergyCoefficient = -0.004003
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HCB Then
                    InsidentEnergyCoefficient = -0.001145
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VOH Then
                    InsidentEnergyCoefficient = -0.003191
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HOA Then
                    InsidentEnergyCoefficient = -0.0007
                End If
            ElseIf k = 10 Then
                If electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCB Then
                    InsidentEnergyCoefficient = 0.9729
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCBB Then
                    InsidentEnergyCoefficient = 0.9825
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HCB Then
                    InsidentEnergyCoefficient = 0.9839
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VOH Then
                    InsidentEnergyCoefficient = 0.9729
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HOA Then
                    InsidentEnergyCoefficient = 0.9981
                End If
            ElseIf k = 11 Then
                If electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCB Then
                    InsidentEnergyCoefficient = 0.0#
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCBB Then
                    InsidentEnergyCoefficient = 0.0#
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HCB Then
                    InsidentEnergyCoefficient = 0.0#
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VOH Then
                    InsidentEnergyCoefficient = 0.0#
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HOA Then
                    ' k11 is nonzero only for HOA at this range. With −0.05, doubling the bolted
                    ' fault current multiplies the energy by 2^−0.05 ≈ 0.966.
                    InsidentEnergyCoefficient = -0.05
                End If
            ElseIf k = 12 Then
                If electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCB Then
                    ' VCB's distance exponent here, −1.568, is almost the same as its −1.569 at
                    ' V2700, so halving the distance gives about the same factor of 2.97 in both
                    ' upper ranges.
                    InsidentEnergyCoefficient = -1.568
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCBB Then
                    InsidentEnergyCoefficient = -1.677
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HCB Then
                    InsidentEnergyCoefficient = -1.655
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VOH Then
                    InsidentEnergyCoefficient = -1.534
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HOA Then
                    InsidentEnergyCoefficient = -1.633
                End If
            ElseIf k = 13 Then
                If electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCB Then
                    InsidentEnergyCoefficient = 0.99
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCBB Then
                    InsidentEnergyCoefficient = 1.06
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HCB Then
                    InsidentEnergyCoefficient = 1.084
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.VOH Then
                    InsidentEnergyCoefficient = 0.979
                ElseIf electrode = ArcCalc.EnumElectrodeConfigurationIEEE2018.HOA Then
                    ' HOA's k13 of 1.151 is the largest at this range, so doubling its arcing
                    ' current multiplies the energy by 2^1.151 ≈ 2.22.
                    InsidentEnergyCoefficient = 1.151
                End If
            End If
        End If
    End Function
End Module
