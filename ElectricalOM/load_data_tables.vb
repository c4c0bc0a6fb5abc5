' Maps a cable table code to a table held in a shared cache. When the code is not yet cached, it
' runs a loader chosen by the code's leading text, then reads the exact code back out.
' ElectricalCalc picks between two prefix chains: with it False only the short first chain is
' tried. With it True the long second chain runs, calling load_17_ loaders for the prefixes both
' chains share and many other loaders besides. Loaders fill the cache they are handed, and what
' they build reaches the caller only through the final lookup. A code already cached skips every
' loader, so an entry loaded under one setting of ElectricalCalc is returned unchanged under the
' other.
Imports ElectricalOMCommon.Electrical2OMeditionFunctions
Imports ElectricalOMCommon

Partial Module load_data_tables

    ''' <summary>
    ''' Returns the table cached under the exact TableCode, filling the shared cache first when
    ''' needed. Each loader receives the whole cache and may add several keys in one call. The final
    ''' lookup uses the exact code, so a loader must store an entry under that code. If it does not,
    ''' the same loader runs again on every later request for that code.
    ''' </summary>
    Friend Function getTableOfCable(TableCode As String) As Hashtable
        ' When ElectricalCalc is False and the code is not cached, only the prefixes in this first
        ' list are tried. Any other uncached code skips both lists and reaches the return with no
        ' entry. When ElectricalCalc is True, this branch is skipped and the "load_17_" list below
        ' is used instead.
        If Not (ElectricalCalc) AndAlso Not (tables.ContainsKey(TableCode)) Then

            ' StartsWith with a String argument is case-sensitive, so "4d1" matches no prefix here
            ' or below.
            If TableCode.StartsWith("4D1") Then
                ' With ElectricalCalc False, an uncached code such as "4D1X" runs load_tables4D1
                ' here. Later requests for any key that loader stored are answered from the cache
                ' and never reach this chain again.
                load_tables4D1(tables)
            ElseIf TableCode.StartsWith("4D2") Then
                ' No prefix in this first chain begins another one, so reordering these tests
                ' would not change which loader a code reaches. "4D2X" fails the "4D1" test at its
                ' third character and matches here.
                load_tables4D2(tables)
            ElseIf TableCode.StartsWith("4D3") Then
                load_tables4D3(tables)
            ElseIf TableCode.StartsWith("4D4") Then
                load_tables4D4(tables)
            ElseIf TableCode.StartsWith("4D5") Then
                ' The 4D tests stop at "4D5", so a code such as "4D6X" passes every test in this
                ' chain, runs no loader and goes straight to the final lookup.
                load_tables4D5(tables)
            ElseIf TableCode.StartsWith("4E1") Then
                load_tables4E1(tables)
            ElseIf TableCode.StartsWith("4E2") Then
                load_tables4E2(tables)
            ElseIf TableCode.StartsWith("4E3") Then
                load_tables4E3(tables)
            ElseIf TableCode.StartsWith("4E4") Then
                load_tables4E4(tables)
            ElseIf TableCode.StartsWith("4K1") Then
                load_tables4K1(tables)
            ElseIf TableCode.StartsWith("4K2") Then
                load_tables4K2(tables)
            ElseIf TableCode.StartsWith("4K3") Then
                load_tables4K3(tables)
            ElseIf TableCode.StartsWith("4K4") Then
                load_tables4K4(tables)
            ElseIf TableCode.StartsWith("4L1") Then
                load_tables4L1(tables)
            ElseIf TableCode.StartsWith("4L2") Then
                load_tables4L2(tables)
            ElseIf TableCode.StartsWith("4L3") Then
                load_tables4L3(tables)
            ElseIf TableCode.StartsWith("4L4") Then
                ' This is the last three-character prefix in the chain. The 4G tests that follow
                ' need five characters, so a code "4G1" or "4G1A" matches none of them and runs no
                ' loader.
                load_tables4L4(tables)
            ElseIf TableCode.StartsWith("4G1AL") Then
                ' This prefix fills two sets in one pass. Both calls must stay together so that
                ' every code under "4G1AL" finds its entry after the first request.
                load_tables4G1L(tables)
                ' Nothing in this function catches exceptions. If load_tables4G1L throws, this
                ' second call is skipped and the exception passes on to the caller of
                ' getTableOfCable.
                load_tables4G1Lx9(tables)
            ElseIf TableCode.StartsWith("4G1AH") Then
                ' As with "4G1AL", both sets are loaded together for "4G1AH".
                load_tables4G1H(tables)
                ' "4G1AL" and "4G1AH" differ only at the fifth character, so "4G1AH2" fails the
                ' test above and loads both H sets here.
                load_tables4G1Hx9(tables)
            ElseIf TableCode.StartsWith("4G2AL") Then
                ' Unlike the 4G1 prefixes, "4G2AL" has a single loader. A 4G2AL code is therefore
                ' found afterwards only if load_tables4G2L itself stored it.
                load_tables4G2L(tables)
            ElseIf TableCode.StartsWith("4G2AH") Then
                load_tables4G2H(tables)
            ElseIf TableCode.StartsWith("BUSBAR") Then
                ' BUSBAR is the last test and the only prefix in this chain without a leading "4".
                ' A code that fails it reaches the final lookup without this function adding
                ' anything to the cache.
                load_tablesBUSBAR(tables)
            End If

        ElseIf Not (tables.ContainsKey(TableCode)) AndAlso Not (tables.ContainsKey(TableCode & "A")) Then
            ' This chain is reached only when ElectricalCalc is True, because with it False a code
            ' that fails the first guard is already cached. The extra check on the code plus "A"
            ' has a side effect: a request for "BUSBAR1" while only "BUSBAR1A" is stored runs no
            ' loader and looks up "BUSBAR1" as is.
            If TableCode.StartsWith("4D1") Then
                ' The first twenty-two tests repeat the first chain's prefixes in the same order
                ' but call load_17_ loaders. With ElectricalCalc True, "4D1X" therefore runs
                ' load_17_tables4D1 and never load_tables4D1.
                load_17_tables4D1(tables)
            ElseIf TableCode.StartsWith("4D2") Then
                load_17_tables4D2(tables)
            ElseIf TableCode.StartsWith("4D3") Then
                load_17_tables4D3(tables)
            ElseIf TableCode.StartsWith("4D4") Then
                load_17_tables4D4(tables)
            ElseIf TableCode.StartsWith("4D5") Then
                load_17_tables4D5(tables)
            ElseIf TableCode.StartsWith("4E1") Then
                ' A "4E1X" request under ElectricalCalc True fills the cache from
                ' load_17_tables4E1. If ElectricalCalc is False on a later call, that cached entry
                ' is still returned, because the first guard sees the key.
                load_17_tables4E1(tables)
            ElseIf TableCode.StartsWith("4E2") Then
                load_17_tables4E2(tables)
            ElseIf TableCode.StartsWith("4E3") Then
                load_17_tables4E3(tables)
            ElseIf TableCode.StartsWith("4E4") Then
                load_17_tables4E4(tables)
            ElseIf TableCode.StartsWith("4K1") Then
                load_17_tables4K1(tables)
            ElseIf TableCode.StartsWith("4K2") Then
                load_17_tables4K2(tables)
            ElseIf TableCode.StartsWith("4K3") Then
                load_17_tables4K3(tables)
            ElseIf TableCode.StartsWith("4K4") Then
                load_17_tables4K4(tables)
            ElseIf TableCode.StartsWith("4L1") Then
                load_17_tables4L1(tables)
            ElseIf TableCode.StartsWith("4L2") Then
                load_17_tables4L2(tables)
            ElseIf TableCode.StartsWith("4L3") Then
                load_17_tables4L3(tables)
            ElseIf TableCode.StartsWith("4L4") Then
                load_17_tables4L4(tables)
            ElseIf TableCode.StartsWith("4G1AL") Then
                ' The current-edition path also loads two sets for "4G1AL", matching the pairing
                ' in the first list.
                load_17_tables4G1L(tables)
                load_17_tables4G1Lx9(tables)
            ElseIf TableCode.StartsWith("4G1AH") Then
                ' Both "4G1AH" sets are loaded together here as well.
                load_17_tables4G1H(tables)
                ' Both H sets come from the load_17_ loaders here. With ElectricalCalc True,
                ' neither load_tables4G1H nor load_tables4G1Hx9 runs for a "4G1AH" code.
                load_17_tables4G1Hx9(tables)
            ElseIf TableCode.StartsWith("4G2AL") Then
                load_17_tables4G2L(tables)
            ElseIf TableCode.StartsWith("4G2AH") Then
                ' The 4G2 tests need the full "4G2AL" or "4G2AH". "4G2AX" matches neither, and
                ' since no later prefix starts with "4G", it runs no loader.
                load_17_tables4G2H(tables)
            ElseIf TableCode.StartsWith("BUSBAR") Then
                ' BUSBAR ends the mirrored block, and every prefix below exists only in this
                ' chain. With ElectricalCalc False, a code like "SY1" runs no loader at all.
                load_17_tablesBUSBAR(tables)
            ElseIf TableCode.StartsWith("PirelliLSXScreened") Then
                ' From here the tests are not grouped by family. A new prefix must be tested
                ' before any shorter prefix that its own text starts with, and after any longer
                ' prefix whose text starts with it.
                load_17_tablesPirelliLSXScreened(tables)
            ElseIf TableCode.StartsWith("IS7098Al") Then
                ' These loaders have no "17" in their names but are still only reachable on this
                ' path.
                load_tablesIS7098Al(tables)
            ElseIf TableCode.StartsWith("IS7098Cu") Then
                ' "IS7098Al" and "IS7098Cu" share six characters and split at the seventh, so a
                ' bare "IS7098" code matches neither test and runs no loader.
                load_tablesIS7098Cu(tables)
            ElseIf TableCode.StartsWith("IS1554Cu") Then
                load_tablesIS1554Cu(tables)
            ElseIf TableCode.StartsWith("IS1554Al") Then
                load_tablesIS1554Al(tables)
            ElseIf TableCode.StartsWith("4F1Single") Then
                ' "4F1Single" and "4F1Multi" split at the fourth character. The later "4F1.16"
                ' test splits from both at the same place, so "4F1.16X" is not taken here.
                load_tables4F1Single(tables)
            ElseIf TableCode.StartsWith("4F1Multi") Then
                load_tables4F1Multi(tables)
            ElseIf TableCode.StartsWith("4F2Single90") Then
                load_tables4F2Single90(tables)
            ElseIf TableCode.StartsWith("4F2Multi90") Then
                load_tables4F2Multi90(tables)
            ElseIf TableCode.StartsWith("4F2Single180") Then
                ' "4F2Single90" and "4F2Single180" share "4F2Single" and then differ, "9" against
                ' "1", so the earlier 90 test never takes a 180 code.
                load_tables4F2Single180(tables)
            ElseIf TableCode.StartsWith("4F2Multi180") Then
                load_tables4F2Multi180(tables)
            ElseIf TableCode.StartsWith("4F360") Then
                load_tables4F360(tables)
            ElseIf TableCode.StartsWith("4F390") Then
                load_tables4F390(tables)
            ElseIf TableCode.StartsWith("4F3110") Then
                load_tables4F3110(tables)
            ElseIf TableCode.StartsWith("4F3150") Then
                load_tables4F3150(tables)
            ElseIf TableCode.StartsWith("4F3185") Then
                load_tables4F3185(tables)
            ElseIf TableCode.StartsWith("ET") Then
                ' Unlike every other call, this one names the cache through its module,
                ' Electrical2OMeditionFunctions.tables.
                load_tablesET4D5(Electrical2OMeditionFunctions.tables)
            ElseIf TableCode.StartsWith("BS7870W") Then
                ' All BS7870 prefixes share six characters and split at the seventh: W, S, L or C.
                ' "SM" and "SS" split again at the eighth, so their spread down the chain does not
                ' change matching.
                load_tablesWaveformBS7870(tables)
            ElseIf TableCode.StartsWith("BS7870SM") Then
                load_tablesSplitConscentricMultiCoreBS7870(tables)
            ElseIf TableCode.StartsWith("BS7870SS") Then
                load_tablesSplitConscentricSingleCoreBS7870(tables)
            ElseIf TableCode.StartsWith("EN60228") Then
                ' The prefix text and the loader name differ here, so within this function
                ' load_tablesBS6195 is reached only by codes beginning "EN60228".
                load_tablesBS6195(tables)
            ElseIf TableCode.StartsWith("H07RN-F-S-60") Then
                load_tablesH07RN_F_S_60(tables)
            ElseIf TableCode.StartsWith("H07RN-F-S-85") Then
                load_tablesH07RN_F_S_85(tables)
            ElseIf TableCode.StartsWith("H07RN-F-M-60") Then
                load_tablesH07RN_F_M_60(tables)
            ElseIf TableCode.StartsWith("H07RN-F-M-85") Then
                load_tablesH07RN_F_M_85(tables)
            ElseIf TableCode.StartsWith("H07RN-F-S-M-60") Then
                ' "H07RN-F-S-60" and "H07RN-F-S-M-60" share "H07RN-F-S-" and split at the next
                ' character, "6" against "M". The Mobile tests are therefore not shadowed by the
                ' four above.
                load_tablesH07RN_F_S_60_Mobile(tables)
            ElseIf TableCode.StartsWith("H07RN-F-S-M-85") Then
                load_tablesH07RN_F_S_85_Mobile(tables)
            ElseIf TableCode.StartsWith("H07RN-F-M-M-60") Then
                load_tablesH07RN_F_M_60_Mobile(tables)
            ElseIf TableCode.StartsWith("H07RN-F-M-M-85") Then
                load_tablesH07RN_F_M_85_Mobile(tables)
            ElseIf TableCode.StartsWith("TFL-NKT-6C") Then
                ' Prefixes are tested in order with StartsWith, and the first match wins. A prefix
                ' that begins another must therefore come after it: "TFL-NKT-6C" before "TFL-NKT"
                ' before "TFL". Otherwise "TFL-NKT-6C..." would load the plain "TFL" set.
                load_tablesTFL_NKT_6C(tables)
            ElseIf TableCode.StartsWith("TFL-NKT") Then
                load_tablesTFL_NKT(tables)
            ElseIf TableCode.StartsWith("TFL") Then
                load_tablesTFL(tables)
            ElseIf TableCode.StartsWith("MLEH-6") Then
                load_tablesMLEH6(tables)
            ElseIf TableCode.StartsWith("MLEH-12") Then
                ' "MLEH-12" does not begin with "MLEH-6", so "MLEH-12X" passes the test above and
                ' matches here. "MLEH-1" alone matches neither.
                load_tablesMLEH12(tables)
            ElseIf TableCode.StartsWith("RSNBR") Then
                load_tablesRSNBR(tables)
            ElseIf TableCode.StartsWith("BFOU2") Then
                load_tablesBFOU_Class2(tables)
            ElseIf TableCode.StartsWith("BFOU5") Then
                load_tablesBFOU_Class5(tables)
            ElseIf TableCode.StartsWith("MCMK") Then
                load_tablesMCMK(tables)
            ElseIf TableCode.StartsWith("SY") Then
                ' Being only two characters, "SY" takes any code that starts with them, such as
                ' "SY4X". No other prefix in this chain starts with "SY", so nothing below is
                ' shadowed.
                load_tablesSY(tables)
            ElseIf TableCode.StartsWith("YAKXS") Then
                load_tablesYAKXS(tables)
            ElseIf TableCode.StartsWith("FG18OH2M16") Then
                load_tablesFG18OH2M16(tables)
            ElseIf TableCode.StartsWith("BS7870LSZHM") Then
                load_tablesConscentricLSZHMultiCoreBS7870(tables)
            ElseIf TableCode.StartsWith("BS7870LSZHS") Then
                load_tablesConscentricLSZHSingleCoreBS7870(tables)
            ElseIf TableCode.StartsWith("EUPENC2") Then
                load_tablesEUPEN_Class2(tables)
            ElseIf TableCode.StartsWith("SANS1507-3") Then
                load_tablesPVC_SWA_ECC(tables)
            ElseIf TableCode.StartsWith("SANS1507-4") Then
                load_tablesXLPE_SWA_ECC(tables)
            ElseIf TableCode.StartsWith("BS6883-658TQ_M") Then
                load_tablesBS6883_658TQ_M(tables)
            ElseIf TableCode.StartsWith("BS6883-658TQ_S") Then
                load_tablesBS6883_658TQ_S(tables)
            ElseIf TableCode.StartsWith("BS6231-S") Then
                load_tablesTriRatedBS6231_S(tables)
            ElseIf TableCode.StartsWith("BS6231-M") Then
                load_tablesTriRatedBS6231_M(tables)
            ElseIf TableCode.StartsWith("H07ZZ_S") Then
                load_tablesH07ZZ_S(tables)
            ElseIf TableCode.StartsWith("H07ZZ_M") Then
                load_tablesH07ZZ_M(tables)
            ElseIf TableCode.StartsWith("3PLUSVFD") Then
                load_tables3PLUSVFD(tables)
            ElseIf TableCode.StartsWith("AFUMEX1000AS") Then
                load_table_AFUMEX1000AS(tables)
            ElseIf TableCode.StartsWith("NSSHOU") Then
                load_tablesNSSHOU(tables)
            ElseIf TableCode.StartsWith("CY") Then
                ' "CY" is just as short, but "CF37-D", "CF300-UL-D" and the Cleveland prefixes
                ' split from it at the second character. All of them still reach their own
                ' loaders.
                load_tablesCY(tables)
            ElseIf TableCode.StartsWith("N2XHS") Then
                load_tablesN2XH_Single(tables)
            ElseIf TableCode.StartsWith("N2XHM") Then
                load_tablesN2XH_Multicore(tables)
            ElseIf TableCode.StartsWith("NFC32S") Then
                load_tablesNFC32_Single(tables)
            ElseIf TableCode.StartsWith("NFC32M") Then
                load_tablesNFC32_Multicore(tables)
            ElseIf TableCode.StartsWith("Eland4F2Multi90") Then
                load_tablesEland4F2Multi90(tables)
            ElseIf TableCode.StartsWith("ElandFlexN2XHS") Then
                load_tablesElandFlexN2XH_Single(tables)
            ElseIf TableCode.StartsWith("ElandFlexN2XHM") Then
                load_tablesElandFlexN2XH_Multicore(tables)
            ElseIf TableCode.StartsWith("07BN4-AF_M") Then
                load_tables07BN4_AF_M(tables)
            ElseIf TableCode.StartsWith("07BN4-AF_S") Then
                load_tables07BN4_AF_S(tables)
            ElseIf TableCode.StartsWith("ElandEV") Then
                ' "ElandEV" does not begin the later "ElandProEV", which splits at the sixth
                ' character, "E" against "P". ElandProEV codes are therefore not caught here.
                load_tablesElandEV(tables)
            ElseIf TableCode.StartsWith("ElandPV-H1Z2Z2-K") Then
                load_tablesElandPV_H1Z2Z2_K(tables)
            ElseIf TableCode.StartsWith("VeriflexSY") Then
                load_tablesEland_VeriflexSY(tables)
            ElseIf TableCode.StartsWith("FG7R") Then
                load_tablesFG7R(tables)
            ElseIf TableCode.StartsWith("FG7OR") Then
                ' "FG7R" and "FG7OR" split at the fourth character. "FG7R1" stops at the test
                ' above, and "FG7OR1" passes it to match here.
                load_tablesFG7OR(tables)
            ElseIf TableCode.StartsWith("H07ZZ_F_AS_S_F") Then
                ' These codes pass the earlier "H07ZZ_S" and "H07ZZ_M" tests because their seventh
                ' character is "F", not "S" or "M".
                load_tablesH07ZZ_F_AS_S_F(tables)
            ElseIf TableCode.StartsWith("H07ZZ_F_AS_M_F") Then
                load_tablesH07ZZ_F_AS_M_F(tables)
            ElseIf TableCode.StartsWith("H07ZZ_F_AS_S_M") Then
                load_tablesH07ZZ_F_AS_S_M(tables)
            ElseIf TableCode.StartsWith("H07ZZ_F_AS_M_M") Then
                load_tablesH07ZZ_F_AS_M_M(tables)
            ElseIf TableCode.StartsWith("NYY-ELAND_S") Then
                load_tablesNYY_Eland_S_J_O(tables)
            ElseIf TableCode.StartsWith("NYY-ELAND_M") Then
                load_tablesNYY_Eland_M_J_O(tables)
            ElseIf TableCode.StartsWith("NYY_S") Then
                ' "NYY-ELAND_S" and "NYY_S" split at the fourth character, "-" against "_", so
                ' "NYY_S1" skips both Eland tests above and lands here.
                load_tablesNYY_S_J_O(tables)
            ElseIf TableCode.StartsWith("NYY_M") Then
                load_tablesNYY_M_J_O(tables)
            ElseIf TableCode.StartsWith("NAYY_S") Then
                load_tablesNAYY_S_J_O(tables)
            ElseIf TableCode.StartsWith("NAYY_M") Then
                load_tablesNAYY_M_J_O(tables)
            ElseIf TableCode.StartsWith("BS7870CuS") Then
                load_tablesSplitConscentricSingleCoreBS7870Cu(tables)
            ElseIf TableCode.StartsWith("RV-K_S") Then
                load_tablesRV_K_S(tables)
            ElseIf TableCode.StartsWith("RV-K_M") Then
                load_tablesRV_K_M(tables)
            ElseIf TableCode.StartsWith("DC6381B") Then
                load_tablesDC6381B(tables)
            ElseIf TableCode.StartsWith("N2XCH") Then
                load_tablesN2XCH(tables)
            ElseIf TableCode.StartsWith("ElandMCMK") Then
                load_tablesElandMCMK(tables)
            ElseIf TableCode.StartsWith("SSEN_BWC") Then
                load_tablesSSEN_BWC(tables)
            ElseIf TableCode.StartsWith("PROTOMONT_S") Then
                load_tablesPROTOMONT_S(tables)
            ElseIf TableCode.StartsWith("PROTOMONT_M") Then
                load_tablesPROTOMONT_M(tables)
            ElseIf TableCode.StartsWith("IS694CuS") Then
                ' The four IS694 prefixes split first on "Cu" or "Al" and then on "S" or "M".
                ' "IS694CuM1" therefore fails this test and matches the next.
                load_tablesIS694Cu_Single(tables)
            ElseIf TableCode.StartsWith("IS694CuM") Then
                load_tablesIS694Cu_Multi(tables)
            ElseIf TableCode.StartsWith("IS694AlS") Then
                load_tablesIS694Al_Single(tables)
            ElseIf TableCode.StartsWith("IS694AlM") Then
                load_tablesIS694Al_Multi(tables)
            ElseIf TableCode.StartsWith("H07ZZ_F_P_S_F") Then
                ' The "H07ZZ_F_P_" codes split from the earlier "H07ZZ_F_AS_" ones at the ninth
                ' character, "P" against "A", so those four tests never take them.
                load_tablesH07ZZ_F_P_S_F(tables)
            ElseIf TableCode.StartsWith("H07ZZ_F_P_M_F") Then
                load_tablesH07ZZ_F_P_M_F(tables)
            ElseIf TableCode.StartsWith("H07ZZ_F_P_S_M") Then
                load_tablesH07ZZ_F_P_S_M(tables)
            ElseIf TableCode.StartsWith("H07ZZ_F_P_M_M") Then
                load_tablesH07ZZ_F_P_M_M(tables)
            ElseIf TableCode.StartsWith("4F1.16") Then
                ' The dot is compared literally, and "4F1.16" splits from "4F1Single" and
                ' "4F1Multi" at the fourth character. "4F1.16X" reaches this loader, while
                ' "4F1-16X" matches nothing.
                load_tablesRubber85Single(tables)
            ElseIf TableCode.StartsWith("4F2.16") Then
                load_tablesRubber85Multi(tables)
            ElseIf TableCode.StartsWith("4H2.16") Then
                load_tablesRubber85MultiH2(tables)
            ElseIf TableCode.StartsWith("YY") Then
                load_tablesYY(tables)
            ElseIf TableCode.StartsWith("RZ1-K-S") Then
                load_table_RZ1_K_S(tables)
            ElseIf TableCode.StartsWith("RZ1-K-M") Then
                load_table_RZ1_K_M(tables)
            ElseIf TableCode.StartsWith("HELIAX") Then
                load_tables_HELIAX(tables)
            ElseIf TableCode.StartsWith("CF37-D") Then
                load_tables_CF37D(tables)
            ElseIf TableCode.StartsWith("CF300-UL-D") Then
                load_tables_CF300_UL_D(tables)
            ElseIf TableCode.StartsWith("TOPFLEX-3-PLUS-2XSLCH-J") Then
                load_tablesTOPFLEX_3_PLUS_2XSLCH_J(tables)
            ElseIf TableCode.StartsWith("SolarCleveland") Then
                load_tablesSolarCleveland(tables)
            ElseIf TableCode.StartsWith("DrakaIEC_52B_CU") Then
                ' The two Draka prefixes differ only in their final "CU" or "AL". A code must
                ' carry one of those suffixes in capitals to reach either loader.
                load_tablesDrakaIEC_CU_52B(tables)
            ElseIf TableCode.StartsWith("DrakaIEC_52B_AL") Then
                load_tablesDrakaIEC_AL_52B(tables)
            ElseIf TableCode.StartsWith("ElandNYCWY") Then
                load_tablesElandNYCWY(tables)
            ElseIf TableCode.StartsWith("ElandBS7870W") Then
                ' "ElandBS7870W1" does not begin with "BS7870W", so the much earlier BS7870 test
                ' leaves it for this one.
                load_tablesElandWaveformBS7870(tables)
            ElseIf TableCode.StartsWith("N2XHFlexible") Then
                load_tablesN2XH_FLEXIBLE(tables)

            ElseIf TableCode.StartsWith("BS5308") Then
                load_tablesBS5308(tables)

            ElseIf TableCode.StartsWith("VFD-EMC-2YSLCY") Then
                ' "VFD-EMC-2YSLCY", "VFDScreenedSUBCAB" and "VFDPVC_A" split at the fourth
                ' character, so a bare "VFD" code matches none of them.
                load_tablesVFD_EMC_2YSLCY(tables)
            ElseIf TableCode.StartsWith("6-PairPowerTrunk") Then
                load_tables_6_PairPowerTrunk(tables)
            ElseIf TableCode.StartsWith("2-PairPowerTrunk") Then
                load_tables_2_PairPowerTrunk(tables)
            ElseIf TableCode.StartsWith("21-DC-8x10mm-S-LSZH") Then
                load_tables_Outdoor_8_core_Shielded_DC(tables)
            ElseIf TableCode.StartsWith("VeriflexCY") Then
                load_tablesEland_VeriflexCY(tables)


            ElseIf TableCode.StartsWith("ElandProEV") Then
                load_tablesElandEVProinstall(tables)

            ElseIf TableCode.StartsWith("ElandNA2XY-S") Then
                load_tablesElandElandNA2XY_Singlecore(tables)
            ElseIf TableCode.StartsWith("ElandNA2XY-M") Then
                load_tablesElandElandNA2XY_Multicore(tables)
            ElseIf TableCode.StartsWith("BS6708_TYPE7_MINING") Then
                load_tablesBS6708TYPE7MININGCABLE(tables)
            ElseIf TableCode.StartsWith("SUBCAB") Then
                load_tablesSUBCAB(tables)
            ElseIf TableCode.StartsWith("VDE0298_11_15_C") Then
                ' As with "EN60228", the prefix text differs from the loader's name, so this
                ' loader is found only through codes starting "VDE0298_11_15_C".
                load_table_OLFLEX_ROBUST_200_215C(tables)

            ElseIf TableCode.StartsWith("Eland_Old_H07-4H2.16") Then
                load_tablesEland_Old_Rubber85Multi(tables)
            ElseIf TableCode.StartsWith("Eland_Old_H07-4F1.16") Then
                load_tablesEland_Old_Rubber85Single(tables)
            ElseIf TableCode.StartsWith("Eland_New_H07-4F2A-M") Then
                load_tablesEland_New_H07RNFMulti(tables)
            ElseIf TableCode.StartsWith("Eland_New_H07-4F2A-S") Then
                load_tablesEland_New_H07RNF_Single(tables)
            ElseIf TableCode.StartsWith("DoncasterPV_4c_Ultra_SWA") Then
                ' Same ordering rule as the TFL codes: "DoncasterPV_4c_Ultra_SWA" must be tested
                ' before "DoncasterPV_4c_Ultra", or SWA codes would load the unarmoured set.
                load_tablesDoncasterPV_4C_SWA(tables)
            ElseIf TableCode.StartsWith("DoncasterPV_4c_Ultra") Then
                load_tablesDoncasterPV_4C(tables)
            ElseIf TableCode.StartsWith("DoncasterPV_Ultra_SWA") Then
                ' "DoncasterPV_Ultra_SWA" must likewise stay ahead of "DoncasterPV_Ultra".
                load_tablesDoncasterPV_SWA_2C(tables)
            ElseIf TableCode.StartsWith("DoncasterPV_Ultra") Then
                load_tablesDoncasterPV(tables)
            ElseIf TableCode.StartsWith("3183AG") Then
                load_tables3183AG(tables)
            ElseIf TableCode.StartsWith("SplitConcentricPVCDoncasterS") Then
                load_tablesSplitConscentricSingleCoreDoncasterCu(tables)
            ElseIf TableCode.StartsWith("GeneralCavi_HO7BN4-F") Then
                load_tablesGeneralCavi_HO7BN4_F_A(tables)
            ElseIf TableCode.StartsWith("Eland_NEW_H07-4H2-S.16") Then
                ' "Eland_NEW_" and the earlier "Eland_New_" differ only in letter case, so each
                ' family reaches its own loaders. "Eland_new_..." reaches none of them.
                load_tablesEland_NEW_Rubber85Single(tables)
            ElseIf TableCode.StartsWith("Eland_NEW_H07-4H2-M.16") Then
                load_tablesEland_NEW_Rubber85Multi(tables)
            ElseIf TableCode.StartsWith("Eland_VFD-2XSLCYRY") Then
                load_tablesEland_VFD_2XSLCYRY(tables)
            ElseIf TableCode.StartsWith("Eland_VFD-1PE-2XSLCYRY") Then
                ' "Eland_VFD-2XSLCYRY" and "Eland_VFD-1PE-2XSLCYRY" split at the eleventh
                ' character, "2" against "1", so the longer one is not shadowed by the test above.
                load_tablesEland_VFD_1PE_2XSLCYRY(tables)

            ElseIf TableCode.StartsWith("BS6708_TYPE21_MINING") Then
                load_tablesBS6708TYPE21MININGCABLE(tables)
            ElseIf TableCode.StartsWith("NEC-USA-75-S") Then
                load_tablesNEC_75_SINGLE_USA(tables)
            ElseIf TableCode.StartsWith("NEC-USA-90-S") Then
                load_tablesNEC_90_SINGLE_USA(tables)
            ElseIf TableCode.StartsWith("NEC-USA-75-M") Then
                ' The NEC-USA tests split first on "75" or "90" and then on "-S" or "-M".
                ' "NEC-USA-75-M1" passes both "-S" tests above and matches here.
                load_tablesNEC_75_MULTI_USA(tables)
            ElseIf TableCode.StartsWith("NEC-USA-90-M") Then
                load_tablesNEC_90_MULTI_USA(tables)
            ElseIf TableCode.StartsWith("CLEVELAND-H07RN-F-S-85") Then
                ' "CLEVELAND-H07RN-F-S-85" contains the earlier "H07RN-F-S-85" text but does not
                ' start with it, so that earlier test does not take these codes.
                load_tablesCleveland_H07RN_F_S_85(tables)
            ElseIf TableCode.StartsWith("KSA_Velsania_Single_XLPE") Then
                ' The two Velsania XLPE prefixes share thirteen characters and split at the
                ' fourteenth, "S" against "M".
                load_KSA_Velsania_Single_Xlpe(tables)
            ElseIf TableCode.StartsWith("KSA_Velsania_Multi_XLPE") Then
                ' "KSA_Velsania_..." does not begin with "KSA_ALF_" because StartsWith is
                ' case-sensitive. The two specific XLPE codes and the "KSA_ALF_" family therefore
                ' do not shadow each other.
                load_KSA_Velsania_Multi_Xlpe(tables)
            ElseIf TableCode.StartsWith("KSA_ALF_") Then
                ' This loader also receives the full code, not just the matched prefix. The codes
                ' it serves are therefore told apart inside the loader.
                load_KSA_Velsania_Tables(tables, TableCode)
            ElseIf TableCode.StartsWith("FLEXBUS_") Then
                ' Only the cache is passed here, so load_FleXbus_Tables cannot see which
                ' "FLEXBUS_" code was asked for. The "KSA_ALF_", "OBLATRA_" and "ASNZS-" loaders,
                ' by contrast, receive it.
                load_FleXbus_Tables(tables)
            ElseIf TableCode.StartsWith("OBLATRA_") Then
                ' The full code is passed on, as for the "KSA_ALF_" family.
                load_Oblatra_Tables(tables, TableCode)
            ElseIf TableCode.StartsWith("RFS-PW-S-10S4-D") Then
                load_tables_RFS_PW_S_10S4_D(tables)
            ElseIf TableCode.StartsWith("RZ1(AS)/S/Al") Then
                ' The slash in this code is part of the key text; StartsWith compares it
                ' literally.
                load_tablesElandRZ1_AS_S_Al(tables)
            ElseIf TableCode.StartsWith("ElandNSHXAFÖ/S/Cu") Then
                ' The code contains "Ö", so the caller must supply that same character. An ASCII
                ' "O" spelling does not match this prefix.
                load_tablesElandNSHXAFO_1kV_Single(tables)
            ElseIf TableCode.StartsWith("ElandN2XHS") Then
                load_tablesElandN2XH_Single(tables)
            ElseIf TableCode.StartsWith("ElandN2XHM") Then
                load_tablesElandN2XH_Multicore(tables)
            ElseIf TableCode.StartsWith("ElandArcticGrade") Then
                load_tablesElandArcticGrade(tables)
            ElseIf TableCode.StartsWith("PILC/SWA/PVC") Then
                ' "PILC/SWA/PVC" and "PILC/PVC_S" differ after "PILC/", so their order does not
                ' matter.
                load_tablesPILC_M(tables)
            ElseIf TableCode.StartsWith("PILC/PVC_S") Then
                load_tablesPILC_S(tables)
            ElseIf TableCode.StartsWith("1-PairPT-VOD") Then
                load_tables_1_PairPT_VOD(tables)
            ElseIf TableCode.StartsWith("2-PairPT-VOD") Then
                ' "2-PairPT-VOD" shares "2-PairP" with the earlier "2-PairPowerTrunk" and splits
                ' at the eighth character, "T" against "o", so neither takes the other's codes.
                load_tables_2_PairPT_VOD(tables)
            ElseIf TableCode.StartsWith("4-PairPT-VOD") Then
                load_tables_4_PairPT_VOD(tables)
            ElseIf TableCode.StartsWith("PJ-VOD") Then
                load_tables_PJ_VOD(tables)
            ElseIf TableCode.StartsWith("Nordic_AXQJ") Then
                load_tables_Nordic_AXQJ(tables)
            ElseIf TableCode.StartsWith("GCH07ZZ_S") Then
                load_tablesGCH07ZZ_S(tables)
            ElseIf TableCode.StartsWith("GCH07ZZ_M") Then
                load_tablesGCH07ZZ_M(tables)
            ElseIf TableCode.StartsWith("VFDScreenedSUBCAB") Then
                ' The earlier "SUBCAB" test does not take "VFDScreenedSUBCAB1" or "FlygtSUBCAB1",
                ' because StartsWith ignores text found later in the code.
                load_tablesSUBCABScreened(tables)
            ElseIf TableCode.StartsWith("FlygtSUBCAB") Then
                load_tablesFlygtSUBCAB(tables)
            ElseIf TableCode.StartsWith("DataCableM") Then
                load_tables_DataCable(tables)
            ElseIf TableCode.StartsWith("VeriflexCH") Then
                load_tablesEland_VeriflexCH(tables)
            ElseIf TableCode.StartsWith("ClevFA") Then
                ' "ClevFA" differs in case from "CLEVELAND-" and in its fifth character from
                ' "Cleveland-", so no Cleveland code is taken here.
                load_tablesClevFA(tables)
            ElseIf TableCode.StartsWith("N2XH-J-VDE_M") Then
                load_tablesN2XH_J_VDE(tables)
            ElseIf TableCode.StartsWith("NKT-RQAQ-Xtra") Then
                load_tablesNKT_RQAQ_XTRA(tables)
            ElseIf TableCode.StartsWith("EUPEN_MSR-2X(C)HV") Then
                load_tablesEUPEN_MSR_2X_C_HV(tables)
            ElseIf TableCode.StartsWith("PROTOMONT_NSSHOEU") Then
                ' The three PROTOMONT prefixes split at the eleventh character: S, M or N.
                ' "PROTOMONT_NSSHOEU1" passes both earlier tests and matches here.
                load_tablesPROTOMONT_NSSHOEU(tables)
            ElseIf TableCode.StartsWith("NEC-USA-DLO-75-S") Then
                ' The DLO codes share "NEC-USA-" with the 75/90 codes above. They are not shadowed
                ' because "NEC-USA-75-S" does not begin "NEC-USA-DLO-".
                load_tablesNEC_DLO_75_SINGLE_USA(tables)
            ElseIf TableCode.StartsWith("NEC-USA-DLO-90-S") Then
                load_tablesNEC_DLO_90_SINGLE_USA(tables)
            ElseIf TableCode.StartsWith("NEC-USA-DLO-75-M") Then
                load_tablesNEC_DLO_75_MULTI_USA(tables)
            ElseIf TableCode.StartsWith("NEC-USA-DLO-90-M") Then
                load_tablesNEC_DLO_90_MULTI_USA(tables)
            ElseIf TableCode.StartsWith("NEC-NNC-S-TW") Then
                ' Only codes that begin with the full text "NEC-NNC-S-TW" reach this loader.
                load_tablesNEC_NNC_S_Y(tables)
            ElseIf TableCode.StartsWith("NEC-NNC-2C-SOOW_A") Then
                ' Each SOOW prefix includes its trailing "_A", so "NEC-NNC-2C-SOOW" alone matches
                ' none of the four tests and runs no loader.
                load_tablesNEC_NNC_2C_SOOW(tables)
            ElseIf TableCode.StartsWith("NEC-NNC-3C-SOOW_A") Then
                load_tablesNEC_NNC_3C_SOOW(tables)
            ElseIf TableCode.StartsWith("NEC-NNC-4C-SOOW_A") Then
                load_tablesNEC_NNC_4C_SOOW(tables)
            ElseIf TableCode.StartsWith("NEC-NNC-5C-SOOW_A") Then
                load_tablesNEC_NNC_5C_SOOW(tables)
            ElseIf TableCode.StartsWith("Cleveland-TESLA-NA2XY_A") Then
                load_tablesCleveland_TESLA_NA2XY(tables)
            ElseIf TableCode.StartsWith("VFDPVC_A") Then
                ' The prefix ends in "_A", so a code "VFDPVC" without that suffix matches nothing.
                load_tables3PLUSPVFD(tables)

            ElseIf TableCode.StartsWith("ASNZS-") Then
                ' The full code is passed on, so every "ASNZS-" table is chosen inside the loader.
                load_tablesASNZS(tables, TableCode)
            End If

        End If
        ' The cache is a Hashtable, so a code with no entry returns Nothing rather than throwing.
        ' With a code of Nothing, ContainsKey throws ArgumentNullException before any loader runs.
        ' An empty code matches no prefix, so it too returns Nothing unless an entry under the
        ' empty key already exists.
        Return tables(TableCode)
    End Function
End Module
