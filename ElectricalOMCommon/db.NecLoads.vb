' Keeps per-phase electrical loads as complex pairs and combines them for panel calculations.
' Index 0 of each two-element array holds the real part and index 1 the reactive part. There are
' three groups of six slots: single, diversified and spare. Each group has three line slots and
' three line-to-line slots. AddLoad, SetPredefined and AddLoadsFrom fill the slots,
' Balance3phTo1phUPS, CollapseTo and ScaleSingles reshape them in place, the Magniture functions
' turn slot pairs into magnitudes with Math.Sqrt, and Clone makes an independent copy.
Imports ElectricalOMCommon
Imports System.Runtime.Serialization

Namespace Global.ElectricalOMCommon
Partial Public Class db
    Inherits element
    Implements ISerializable

    Partial Public Class nec_loads








        ''' <summary>
        ''' Bring balanced 3phase load to L1-L2-L3 balanced load for 1ph UPS calcs
        ''' </summary>
        Public Sub Balance3phTo1phUPS()
            '' not diversified
            Dim lssp(1) As Single
            ' Each triple is replaced by its own average, real and reactive parts separately, so
            ' the group total stays the same. For example, real parts 9, 6 and 3 become 6, 6 and
            ' 6, which still sum to 18.
            lssp(0) = (_P_load_l1(0) + _P_load_l2(0) + _P_load_l3(0)) / 3
            lssp(1) = (_P_load_l1(1) + _P_load_l2(1) + _P_load_l3(1)) / 3

            ' The average is held in a local first because the three source slots are overwritten
            ' here; assigning in place would change the later terms of the sum.
            _P_load_l1(0) = lssp(0)
            _P_load_l2(0) = lssp(0)
            _P_load_l3(0) = lssp(0)

            _P_load_l1(1) = lssp(1)
            _P_load_l2(1) = lssp(1)
            _P_load_l3(1) = lssp(1)

            '' diversified
            Dim lsf(1) As Single
            ' The diversified line triple is averaged the same way, and is kept separate from the
            ' single group so the two totals never mix.
            lsf(0) = (_P_load_br(0) + _P_load_bl(0) + _P_load_gr(0)) / 3
            lsf(1) = (_P_load_br(1) + _P_load_bl(1) + _P_load_gr(1)) / 3

            _P_load_br(0) = lsf(0)
            _P_load_bl(0) = lsf(0)
            _P_load_gr(0) = lsf(0)

            _P_load_br(1) = lsf(1)
            _P_load_bl(1) = lsf(1)
            _P_load_gr(1) = lsf(1)


            '''spare
            Dim lssp2(1) As Single
            ' The spare line triple is averaged the same way, and only within its own group.
            lssp2(0) = (_P_load_br_sp(0) + _P_load_bl_sp(0) + _P_load_gr_sp(0)) / 3
            lssp2(1) = (_P_load_br_sp(1) + _P_load_bl_sp(1) + _P_load_gr_sp(1)) / 3

            _P_load_br_sp(0) = lssp2(0)
            _P_load_bl_sp(0) = lssp2(0)
            _P_load_gr_sp(0) = lssp2(0)

            _P_load_br_sp(1) = lssp2(1)
            _P_load_bl_sp(1) = lssp2(1)
            _P_load_gr_sp(1) = lssp2(1)

            '' not diversified line to line
            Dim lsll(1) As Single
            ' Line-to-line slots are averaged only with other line-to-line slots. They are never
            ' mixed with the line slots above, so each kind keeps its own total.
            lsll(0) = (_P_load_l1l2(0) + _P_load_l2l3(0) + _P_load_l1l3(0)) / 3
            lsll(1) = (_P_load_l1l2(1) + _P_load_l2l3(1) + _P_load_l1l3(1)) / 3

            _P_load_l1l2(0) = lsll(0)
            _P_load_l2l3(0) = lsll(0)
            _P_load_l1l3(0) = lsll(0)

            _P_load_l1l2(1) = lsll(1)
            _P_load_l2l3(1) = lsll(1)
            _P_load_l1l3(1) = lsll(1)

            '' diversified line to line
            Dim lsfll(1) As Single
            ' The diversified line-to-line triple is averaged the same way.
            lsfll(0) = (_P_load_brbl(0) + _P_load_blgr(0) + _P_load_brgr(0)) / 3
            lsfll(1) = (_P_load_brbl(1) + _P_load_blgr(1) + _P_load_brgr(1)) / 3

            _P_load_brbl(0) = lsfll(0)
            _P_load_blgr(0) = lsfll(0)
            _P_load_brgr(0) = lsfll(0)

            _P_load_brbl(1) = lsfll(1)
            _P_load_blgr(1) = lsfll(1)
            _P_load_brgr(1) = lsfll(1)

            '' spare line to line
            Dim lssp2ll(1) As Single
            ' The spare line-to-line triple is averaged the same way, which finishes all six
            ' triples of the method.
            lssp2ll(0) = (_P_load_brbl_sp(0) + _P_load_blgr_sp(0) + _P_load_brgr_sp(0)) / 3
            lssp2ll(1) = (_P_load_brbl_sp(1) + _P_load_blgr_sp(1) + _P_load_brgr_sp(1)) / 3

            _P_load_brbl_sp(0) = lssp2ll(0)
            _P_load_blgr_sp(0) = lssp2ll(0)
            _P_load_brgr_sp(0) = lssp2ll(0)

            _P_load_brbl_sp(1) = lssp2ll(1)
            _P_load_blgr_sp(1) = lssp2ll(1)
            _P_load_brgr_sp(1) = lssp2ll(1)

        End Sub


        ''' <summary>
        ''' Adds one three-phase load into the group chosen by type, and into line or line-to-line
        ''' slots chosen by isLL. Each phase value is split by its power factor into real and
        ''' reactive parts, then scaled by mult. Other type values, such as all, match no branch, so
        ''' nothing is added. The call accumulates, so repeated calls add up.
        ''' </summary>
        Public Sub AddLoad(ByVal load_l1 As Double, ByVal pf_l1 As Double, _
                              ByVal load_l2 As Double, ByVal pf_l2 As Double, _
                              ByVal load_l3 As Double, ByVal pf_l3 As Double, _
                              ByVal isLL As Boolean, ByVal type As nec_loads.loadtype, ByVal mult As Double)

            ' sin(acos(pf)) is the reactive fraction that goes with the power factor. For load 10
            ' and pf 0.8, the real part is 10*0.8 = 8 and the reactive part is 10*0.6 = 6. A pf
            ' outside -1..1 makes Acos return NaN, and that NaN is added into the slot.
            Dim im_l1 = Math.Sin(Math.Acos(pf_l1))
            Dim im_l2 = Math.Sin(Math.Acos(pf_l2))
            Dim im_l3 = Math.Sin(Math.Acos(pf_l3))

            If type = nec_loads.loadtype.single Then

                If isLL Then
                    ' In line-to-line mode the three inputs map in order to the l1l2, l2l3 and
                    ' l1l3 slots.
                    Me._P_load_l1l2(0) += load_l1 * pf_l1 * mult
                    Me._P_load_l1l2(1) += load_l1 * im_l1 * mult
                    Me._P_load_l2l3(0) += load_l2 * pf_l2 * mult
                    Me._P_load_l2l3(1) += load_l2 * im_l2 * mult
                    Me._P_load_l1l3(0) += load_l3 * pf_l3 * mult
                    Me._P_load_l1l3(1) += load_l3 * im_l3 * mult

                Else
                    Me._P_load_l1(0) += load_l1 * pf_l1 * mult
                    Me._P_load_l1(1) += load_l1 * im_l1 * mult
                    Me._P_load_l2(0) += load_l2 * pf_l2 * mult
                    Me._P_load_l2(1) += load_l2 * im_l2 * mult
                    Me._P_load_l3(0) += load_l3 * pf_l3 * mult
                    Me._P_load_l3(1) += load_l3 * im_l3 * mult
                End If

            ElseIf type = nec_loads.loadtype.diversified Then

                ' Diversified loads map to br, bl and gr, or in line-to-line mode to brbl, blgr
                ' and brgr, in the same input order as the single group.
                If isLL Then
                    Me._P_load_brbl(0) += load_l1 * pf_l1 * mult
                    Me._P_load_brbl(1) += load_l1 * im_l1 * mult
                    Me._P_load_blgr(0) += load_l2 * pf_l2 * mult
                    Me._P_load_blgr(1) += load_l2 * im_l2 * mult
                    Me._P_load_brgr(0) += load_l3 * pf_l3 * mult
                    Me._P_load_brgr(1) += load_l3 * im_l3 * mult

                Else
                    Me._P_load_br(0) += load_l1 * pf_l1 * mult
                    Me._P_load_br(1) += load_l1 * im_l1 * mult
                    Me._P_load_bl(0) += load_l2 * pf_l2 * mult
                    Me._P_load_bl(1) += load_l2 * im_l2 * mult
                    Me._P_load_gr(0) += load_l3 * pf_l3 * mult
                    Me._P_load_gr(1) += load_l3 * im_l3 * mult
                End If

            ElseIf type = nec_loads.loadtype.spare Then

                ' Spare loads use the _sp slots, with the same ordering.
                If isLL Then
                    Me._P_load_brbl_sp(0) += load_l1 * pf_l1 * mult
                    Me._P_load_brbl_sp(1) += load_l1 * im_l1 * mult
                    Me._P_load_blgr_sp(0) += load_l2 * pf_l2 * mult
                    Me._P_load_blgr_sp(1) += load_l2 * im_l2 * mult
                    Me._P_load_brgr_sp(0) += load_l3 * pf_l3 * mult
                    Me._P_load_brgr_sp(1) += load_l3 * im_l3 * mult

                Else
                    Me._P_load_br_sp(0) += load_l1 * pf_l1 * mult
                    Me._P_load_br_sp(1) += load_l1 * im_l1 * mult
                    Me._P_load_bl_sp(0) += load_l2 * pf_l2 * mult
                    Me._P_load_bl_sp(1) += load_l2 * im_l2 * mult
                    Me._P_load_gr_sp(0) += load_l3 * pf_l3 * mult
                    Me._P_load_gr_sp(1) += load_l3 * im_l3 * mult
                End If
            End If

        End Sub

        ''' <summary>
        ''' Combines the spare slot of the first phase across four load sets. Continuous sets (cont
        ''' and cont_spaces) are weighted by 1.25, and non-continuous sets count once. Only index 0
        ''' and index 1 of the chosen slot are read, so every other slot in the four sets is
        ''' ignored.
        ''' </summary>
        Public Shared Function Magniture_L1_SP_Cont_NonCont_withSpaces(ByVal cont As nec_loads, ByVal noncont As nec_loads, _
                                              ByVal cont_spaces As nec_loads, ByVal noncont_spaces As nec_loads, ByVal isLL As Boolean) As Double

            '' Column J, L, M
            ' –	J22 1.25*SUM('Panel Schedule'!BB22+'Panel Schedule'!BN22)+'Panel Schedule'!BT22 span
            ' –	L22 'Panel Schedule'!BV22+0.5*1.25*Span
            ' –	M22 0.5*SUM('Panel Schedule'!BX22+'Panel Schedule'!BZ22) span
            ' Cond Cell = 1.25 * SUM(J22, M22) + L22 or about 0.5*1.25*Span
            '' 
            ' (1.25Jr + Lr + Mr)²  +  (1.25Ji + Li + Mi)²   ( r=real part, i=imaginary part )
            '
            ' Reals =  (1.25Jr + Lr + Mr)
            ' Intagines = (1.25Ji + Li + Mi)

            ' Answer = sqr[  Reals² + Intagines² ]

            If isLL Then
                ' In line-to-line mode the brbl spare slot is used. The real and reactive sums are
                ' built separately so the magnitude comes from the combined complex value, not
                ' from adding four separate magnitudes.
                Dim c_real = 1.25 * cont._P_load_brbl_sp(0) + noncont._P_load_brbl_sp(0) + 1.25 * cont_spaces._P_load_brbl_sp(0) + noncont_spaces._P_load_brbl_sp(0)
                Dim c_im = 1.25 * cont._P_load_brbl_sp(1) + noncont._P_load_brbl_sp(1) + 1.25 * cont_spaces._P_load_brbl_sp(1) + noncont_spaces._P_load_brbl_sp(1)

                ' For example, cont = (8, 6), noncont = (4, 3) and empty spaces give (1.25*8+4,
                ' 1.25*6+3) = (14, 10.5), so the result is sqrt(196+110.25) = 17.5.
                Return Math.Sqrt(c_real ^ 2 + c_im ^ 2)
            Else

                ' In line mode the br spare slot is used instead, with the same 1.25 weighting.
                Dim c_real = 1.25 * cont._P_load_br_sp(0) + noncont._P_load_br_sp(0) + 1.25 * cont_spaces._P_load_br_sp(0) + noncont_spaces._P_load_br_sp(0)
                Dim c_im = 1.25 * cont._P_load_br_sp(1) + noncont._P_load_br_sp(1) + 1.25 * cont_spaces._P_load_br_sp(1) + noncont_spaces._P_load_br_sp(1)

                Return Math.Sqrt(c_real ^ 2 + c_im ^ 2)

            End If

        End Function
        ''' <summary>
        ''' Same combination as the first-phase version, applied to the second phase's spare slot.
        ''' </summary>
        Public Shared Function Magniture_L2_SP_Cont_NonCont_withSpaces(ByVal cont As nec_loads, ByVal noncont As nec_loads, _
                                              ByVal cont_spaces As nec_loads, ByVal noncont_spaces As nec_loads, ByVal isLL As Boolean) As Double

            ' J23 1.25*SUM('Panel Schedule'!BC23+'Panel Schedule'!BO23)+'Panel Schedule'!BU23 span
            ' L23 'Panel Schedule'!BW23+0.5*1.25*Span
            ' M23 0.5*SUM('Panel Schedule'!BY23+'Panel Schedule'!CA23) span
            ' Cond Cell = 1.25 * SUM(J23, M23) + L23 or about 0.5*1.25*Span
            ' (1.25Jr + Lr + Mr)²  +  (1.25Ji + Li + Mi)²   ( r=real part, i=imaginary part )
            '
            ' Reals =  (1.25Jr + Lr + Mr)
            ' Intagines = (1.25Ji + Li + Mi)

            ' Answer = sqr[  Reals² + Intagines² ]

            If isLL Then
                ' In line-to-line mode the blgr spare slot is used; in line mode the bl spare slot
                ' is used below.
                Dim c_real = 1.25 * cont._P_load_blgr_sp(0) + noncont._P_load_blgr_sp(0) + 1.25 * cont_spaces._P_load_blgr_sp(0) + noncont_spaces._P_load_blgr_sp(0)
                Dim c_im = 1.25 * cont._P_load_blgr_sp(1) + noncont._P_load_blgr_sp(1) + 1.25 * cont_spaces._P_load_blgr_sp(1) + noncont_spaces._P_load_blgr_sp(1)

                Return Math.Sqrt(c_real ^ 2 + c_im ^ 2)
            Else

                Dim c_real = 1.25 * cont._P_load_bl_sp(0) + noncont._P_load_bl_sp(0) + 1.25 * cont_spaces._P_load_bl_sp(0) + noncont_spaces._P_load_bl_sp(0)
                Dim c_im = 1.25 * cont._P_load_bl_sp(1) + noncont._P_load_bl_sp(1) + 1.25 * cont_spaces._P_load_bl_sp(1) + noncont_spaces._P_load_bl_sp(1)

                Return Math.Sqrt(c_real ^ 2 + c_im ^ 2)
            End If


        End Function
        ''' <summary>
        ''' Same combination, applied to the third phase's spare slot.
        ''' </summary>
        Public Shared Function Magniture_L3_SP_Cont_NonCont_withSpaces(ByVal cont As nec_loads, ByVal noncont As nec_loads, _
                                  ByVal cont_spaces As nec_loads, ByVal noncont_spaces As nec_loads, ByVal isLL As Boolean) As Double

            ' J24 1.25*SUM('Panel Schedule'!BD24+'Panel Schedule'!BP24)+'Panel Schedule'!BV24 span
            ' L24 'Panel Schedule'!BX24+0.5*1.25*Span
            ' M24 0.5*SUM('Panel Schedule'!BZ24+'Panel Schedule'!CB24) span
            ' Cond Cell = 1.25 * SUM(J24, M24) + L24 or about 0.5*1.25*Span
            ' (1.25Jr + Lr + Mr)²  +  (1.25Ji + Li + Mi)²   ( r=real part, i=imaginary part )
            '
            ' Reals =  (1.25Jr + Lr + Mr)
            ' Intagines = (1.25Ji + Li + Mi)

            ' Answer = sqr[  Reals² + Intagines² ]

            If isLL Then
                ' In line-to-line mode the brgr spare slot is used; in line mode the gr spare slot
                ' is used below.
                Dim c_real = 1.25 * cont._P_load_brgr_sp(0) + noncont._P_load_brgr_sp(0) + 1.25 * cont_spaces._P_load_brgr_sp(0) + noncont_spaces._P_load_brgr_sp(0)
                Dim c_im = 1.25 * cont._P_load_brgr_sp(1) + noncont._P_load_brgr_sp(1) + 1.25 * cont_spaces._P_load_brgr_sp(1) + noncont_spaces._P_load_brgr_sp(1)

                Return Math.Sqrt(c_real ^ 2 + c_im ^ 2)
            Else

                Dim c_real = 1.25 * cont._P_load_gr_sp(0) + noncont._P_load_gr_sp(0) + 1.25 * cont_spaces._P_load_gr_sp(0) + noncont_spaces._P_load_gr_sp(0)
                Dim c_im = 1.25 * cont._P_load_gr_sp(1) + noncont._P_load_gr_sp(1) + 1.25 * cont_spaces._P_load_gr_sp(1) + noncont_spaces._P_load_gr_sp(1)

                Return Math.Sqrt(c_real ^ 2 + c_im ^ 2)
            End If


        End Function


        ''' <summary>
        ''' Finds the first-phase magnitude from spare slots only. The full line slot counts once,
        ''' and each of the two line-to-line slots that touch this phase counts half. Continuous
        ''' parts are weighted by 1.25.
        ''' </summary>
        Public Shared Function Magniture_L1_SP_Cont_NonCont(ByVal cont As nec_loads, ByVal noncont As nec_loads, ByVal isLL As Boolean) As Double


            ' Both accumulators start at zero as Double locals, so the += sums below begin from
            ' nothing.
            Dim c_real, c_im As Double

            ' A line-to-line load is shared by two phases, so half of it is charged here. For
            ' example, cont brbl real 8 adds 1.25*8/2 = 5.
            c_real += 1.25 * cont._P_load_brbl_sp(0) / 2 + noncont._P_load_brbl_sp(0) / 2
            c_real += 1.25 * cont._P_load_brgr_sp(0) / 2 + noncont._P_load_brgr_sp(0) / 2
            ' The phase's own line slot is added in full.
            c_real += 1.25 * cont._P_load_br_sp(0) + noncont._P_load_br_sp(0)

            c_im += 1.25 * cont._P_load_brbl_sp(1) / 2 + noncont._P_load_brbl_sp(1) / 2
            c_im += 1.25 * cont._P_load_brgr_sp(1) / 2 + noncont._P_load_brgr_sp(1) / 2
            c_im += 1.25 * cont._P_load_br_sp(1) + noncont._P_load_br_sp(1)

            ' The result is the magnitude of the summed complex value, so real and reactive parts
            ' are combined only after all three slots are added.
            Return Math.Sqrt(c_real ^ 2 + c_im ^ 2)

        End Function

        ''' <summary>
        ''' Second phase: half of brbl and blgr, the two line-to-line slots that touch it, plus the
        ''' full bl slot.
        ''' </summary>
        Public Shared Function Magniture_L2_SP_Cont_NonCont(ByVal cont As nec_loads, ByVal noncont As nec_loads, ByVal isLL As Boolean) As Double

            Dim c_real, c_im As Double

            c_real += 1.25 * cont._P_load_brbl_sp(0) / 2 + noncont._P_load_brbl_sp(0) / 2
            c_real += 1.25 * cont._P_load_blgr_sp(0) / 2 + noncont._P_load_blgr_sp(0) / 2
            c_real += 1.25 * cont._P_load_bl_sp(0) + noncont._P_load_bl_sp(0)

            c_im += 1.25 * cont._P_load_brbl_sp(1) / 2 + noncont._P_load_brbl_sp(1) / 2
            c_im += 1.25 * cont._P_load_blgr_sp(1) / 2 + noncont._P_load_blgr_sp(1) / 2
            c_im += 1.25 * cont._P_load_bl_sp(1) + noncont._P_load_bl_sp(1)

            Return Math.Sqrt(c_real ^ 2 + c_im ^ 2)

        End Function
        ''' <summary>
        ''' Third phase: half of brgr and blgr plus the full gr slot.
        ''' </summary>
        Public Shared Function Magniture_L3_SP_Cont_NonCont(ByVal cont As nec_loads, ByVal noncont As nec_loads, ByVal isLL As Boolean) As Double

            Dim c_real, c_im As Double

            c_real += 1.25 * cont._P_load_brgr_sp(0) / 2 + noncont._P_load_brgr_sp(0) / 2
            c_real += 1.25 * cont._P_load_blgr_sp(0) / 2 + noncont._P_load_blgr_sp(0) / 2
            c_real += 1.25 * cont._P_load_gr_sp(0) + noncont._P_load_gr_sp(0)

            c_im += 1.25 * cont._P_load_brgr_sp(1) / 2 + noncont._P_load_brgr_sp(1) / 2
            c_im += 1.25 * cont._P_load_blgr_sp(1) / 2 + noncont._P_load_blgr_sp(1) / 2
            c_im += 1.25 * cont._P_load_gr_sp(1) + noncont._P_load_gr_sp(1)

            Return Math.Sqrt(c_real ^ 2 + c_im ^ 2)

        End Function


        ''' <summary>
        ''' Magnitude of this instance's diversified slot for the first phase: brbl in line-to-line
        ''' mode, br otherwise. Only the diversified group is read; the single and spare groups do
        ''' not affect the result.
        ''' </summary>
        Public Function Magniture_L1_DF(ByVal IsLL As Boolean) As Double
            If IsLL Then
                ' The components are squared by self-multiplication, so a pair (3, 4) gives 5.
                Return Math.Sqrt(Me._P_load_brbl(0) * Me._P_load_brbl(0) + Me._P_load_brbl(1) * Me._P_load_brbl(1))
            Else
                Return Math.Sqrt(Me._P_load_br(0) * Me._P_load_br(0) + Me._P_load_br(1) * Me._P_load_br(1))
            End If

        End Function
        ''' <summary>
        ''' Same as the first-phase version, using blgr or bl.
        ''' </summary>
        Public Function Magniture_L2_DF(ByVal IsLL As Boolean) As Double
            If IsLL Then
                Return Math.Sqrt(Me._P_load_blgr(0) * Me._P_load_blgr(0) + Me._P_load_blgr(1) * Me._P_load_blgr(1))
            Else
                Return Math.Sqrt(Me._P_load_bl(0) * Me._P_load_bl(0) + Me._P_load_bl(1) * Me._P_load_bl(1))
            End If
        End Function
        ''' <summary>
        ''' Same as the first-phase version, using brgr or gr.
        ''' </summary>
        Public Function Magniture_L3_DF(ByVal IsLL As Boolean) As Double
            If IsLL Then
                Return Math.Sqrt(Me._P_load_brgr(0) * Me._P_load_brgr(0) + Me._P_load_brgr(1) * Me._P_load_brgr(1))
            Else
                Return Math.Sqrt(Me._P_load_gr(0) * Me._P_load_gr(0) + Me._P_load_gr(1) * Me._P_load_gr(1))

            End If
        End Function



        ''' <summary>
        ''' Overwrites slots rather than adding to them. This is the difference from AddLoad. Type
        ''' all writes the same values into the single, diversified and spare groups, while a
        ''' specific type writes only its own group. Values are stored as Single.
        ''' </summary>
        Public Sub SetPredefined(ByVal predefX1 As Single, ByVal predePF1 As Single, _
                                 ByVal predefX2 As Single, ByVal predePF2 As Single, _
                                 ByVal predefX3 As Single, ByVal predePF3 As Single, ByVal isLL As Boolean, _
                                 ByVal type As nec_loads.loadtype, ByVal multipli As Double)


            ' The reactive part must be computed from the original predefX1 before the next line
            ' multiplies predefX1 by the power factor; swapping the two lines would scale the
            ' reactive part twice.
            Dim ima1 As Single = predefX1 * Math.Sin(Math.Acos(predePF1))
            ' After this line predefX1 holds the real part, X*pf. For X 10 and pf 0.8, the stored
            ' pair before the multiplier is (8, 6).
            predefX1 *= predePF1

            Dim ima2 As Single = predefX2 * Math.Sin(Math.Acos(predePF2))
            predefX2 *= predePF2

            Dim ima3 As Single = predefX3 * Math.Sin(Math.Acos(predePF3))
            predefX3 *= predePF3

            ' The If blocks below are not chained with ElseIf, so type all falls through each of
            ' them in turn.
            If type = nec_loads.loadtype.all Or type = nec_loads.loadtype.single Then
                If Not isLL Then
                    _P_load_l1(0) = predefX1 * multipli
                    _P_load_l1(1) = ima1 * multipli
                    _P_load_l2(0) = predefX2 * multipli
                    _P_load_l2(1) = ima2 * multipli
                    _P_load_l3(0) = predefX3 * multipli
                    _P_load_l3(1) = ima3 * multipli

                Else
                    _P_load_l1l2(0) = predefX1 * multipli
                    _P_load_l1l2(1) = ima1 * multipli
                    _P_load_l2l3(0) = predefX2 * multipli
                    _P_load_l2l3(1) = ima2 * multipli
                    _P_load_l1l3(0) = predefX3 * multipli
                    _P_load_l1l3(1) = ima3 * multipli

                End If
            End If

            ' Same write to the diversified slots, chosen by isLL.
            If type = nec_loads.loadtype.all Or type = nec_loads.loadtype.diversified Then
                If Not isLL Then
                    _P_load_br(0) = predefX1 * multipli
                    _P_load_br(1) = ima1 * multipli
                    _P_load_bl(0) = predefX2 * multipli
                    _P_load_bl(1) = ima2 * multipli
                    _P_load_gr(0) = predefX3 * multipli
                    _P_load_gr(1) = ima3 * multipli

                Else
                    _P_load_brbl(0) = predefX1 * multipli
                    _P_load_brbl(1) = ima1 * multipli
                    _P_load_blgr(0) = predefX2 * multipli
                    _P_load_blgr(1) = ima2 * multipli
                    _P_load_brgr(0) = predefX3 * multipli
                    _P_load_brgr(1) = ima3 * multipli

                End If
            End If

            ' Same write to the spare slots, chosen by isLL.
            If type = nec_loads.loadtype.all Or type = nec_loads.loadtype.spare Then
                If Not isLL Then
                    _P_load_br_sp(0) = predefX1 * multipli
                    _P_load_br_sp(1) = ima1 * multipli
                    _P_load_bl_sp(0) = predefX2 * multipli
                    _P_load_bl_sp(1) = ima2 * multipli
                    _P_load_gr_sp(0) = predefX3 * multipli
                    _P_load_gr_sp(1) = ima3 * multipli

                Else
                    _P_load_brbl_sp(0) = predefX1 * multipli
                    _P_load_brbl_sp(1) = ima1 * multipli
                    _P_load_blgr_sp(0) = predefX2 * multipli
                    _P_load_blgr_sp(1) = ima2 * multipli
                    _P_load_brgr_sp(0) = predefX3 * multipli
                    _P_load_brgr_sp(1) = ima3 * multipli
                End If
            End If



        End Sub


        ''' <summary>
        ''' Adds the loads of from into this instance, scaled per phase. multipli_1 scales l1 and
        ''' l1l2, multipli_2 scales l2 and l2l3, and multipli_3 scales l3 and l1l3, with the same
        ''' pattern in each group. from is only read. If from is Me, each slot becomes itself times
        ''' (1 + multiplier).
        ''' </summary>
        Public Sub AddLoadsFrom(ByVal from As nec_loads, ByVal type As nec_loads.loadtype, _
                                ByVal multipli_1 As Double, _
                                ByVal multipli_2 As Double, _
                                ByVal multipli_3 As Double)

            ' Within a selected group, both line and line-to-line slots are always added, since
            ' there is no isLL choice here.
            If type = nec_loads.loadtype.all Or type = nec_loads.loadtype.single Then
                Me._P_load_l1(0) += from._P_load_l1(0) * multipli_1
                Me._P_load_l1(1) += from._P_load_l1(1) * multipli_1
                Me._P_load_l2(0) += from._P_load_l2(0) * multipli_2
                Me._P_load_l2(1) += from._P_load_l2(1) * multipli_2
                Me._P_load_l3(0) += from._P_load_l3(0) * multipli_3
                Me._P_load_l3(1) += from._P_load_l3(1) * multipli_3

                ' The line-to-line slots share the multipliers of their first-named phase, except
                ' l1l3, which follows multipli_3.
                Me._P_load_l1l2(0) += from._P_load_l1l2(0) * multipli_1
                Me._P_load_l1l2(1) += from._P_load_l1l2(1) * multipli_1
                Me._P_load_l2l3(0) += from._P_load_l2l3(0) * multipli_2
                Me._P_load_l2l3(1) += from._P_load_l2l3(1) * multipli_2
                Me._P_load_l1l3(0) += from._P_load_l1l3(0) * multipli_3
                Me._P_load_l1l3(1) += from._P_load_l1l3(1) * multipli_3

            End If


            ' The diversified group is added the same way when type is all or diversified.
            If type = nec_loads.loadtype.all Or type = nec_loads.loadtype.diversified Then
                Me._P_load_br(0) += from._P_load_br(0) * multipli_1
                Me._P_load_br(1) += from._P_load_br(1) * multipli_1
                Me._P_load_bl(0) += from._P_load_bl(0) * multipli_2
                Me._P_load_bl(1) += from._P_load_bl(1) * multipli_2
                Me._P_load_gr(0) += from._P_load_gr(0) * multipli_3
                Me._P_load_gr(1) += from._P_load_gr(1) * multipli_3

                Me._P_load_brbl(0) += from._P_load_brbl(0) * multipli_1
                Me._P_load_brbl(1) += from._P_load_brbl(1) * multipli_1
                Me._P_load_blgr(0) += from._P_load_blgr(0) * multipli_2
                Me._P_load_blgr(1) += from._P_load_blgr(1) * multipli_2
                Me._P_load_brgr(0) += from._P_load_brgr(0) * multipli_3
                Me._P_load_brgr(1) += from._P_load_brgr(1) * multipli_3
            End If

            ' The spare group is added the same way when type is all or spare.
            If type = nec_loads.loadtype.all Or type = nec_loads.loadtype.spare Then

                Me._P_load_br_sp(0) += from._P_load_br_sp(0) * multipli_1
                Me._P_load_br_sp(1) += from._P_load_br_sp(1) * multipli_1
                Me._P_load_bl_sp(0) += from._P_load_bl_sp(0) * multipli_2
                Me._P_load_bl_sp(1) += from._P_load_bl_sp(1) * multipli_2
                Me._P_load_gr_sp(0) += from._P_load_gr_sp(0) * multipli_3
                Me._P_load_gr_sp(1) += from._P_load_gr_sp(1) * multipli_3

                Me._P_load_brbl_sp(0) += from._P_load_brbl_sp(0) * multipli_1
                Me._P_load_brbl_sp(1) += from._P_load_brbl_sp(1) * multipli_1
                Me._P_load_blgr_sp(0) += from._P_load_blgr_sp(0) * multipli_2
                Me._P_load_blgr_sp(1) += from._P_load_blgr_sp(1) * multipli_2
                Me._P_load_brgr_sp(0) += from._P_load_brgr_sp(0) * multipli_3
                Me._P_load_brgr_sp(1) += from._P_load_brgr_sp(1) * multipli_3
            End If


        End Sub


        ''' <summary>
        ''' sum all line and line-to-line loads into one slot; line-to-line loads count half, a line-to-line slot is filled into two line-to-line slots
        ''' </summary>
        ''' <param name="slot">0..5 0=l1 , 1=l2, 2=l3, 3=l1l2, 4=l2l3, 5=l1l3</param>
        Public Sub CollapseTo(ByVal slot As Integer)
            ' Each call receives arrays that reference the fields themselves, so _collapse changes
            ' the fields in place. The three groups are collapsed independently and never mix.
            _collapse(slot, New Single()() {_P_load_l1, _P_load_l2, _P_load_l3, _P_load_l1l2, _P_load_l2l3, _P_load_l1l3})
            _collapse(slot, New Single()() {_P_load_br, _P_load_bl, _P_load_gr, _P_load_brbl, _P_load_blgr, _P_load_brgr})
            _collapse(slot, New Single()() {_P_load_br_sp, _P_load_bl_sp, _P_load_gr_sp, _P_load_brbl_sp, _P_load_blgr_sp, _P_load_brgr_sp})
        End Sub

        ''' <summary>
        ''' Sums one group of six slots into a single target and zeroes the rest. v must list three
        ''' line slots followed by three line-to-line slots in the l1l2, l2l3, l1l3 order.
        ''' </summary>
        Private Shared Sub _collapse(ByVal slot As Integer, ByVal v As Single()())

            Dim real, iml As Single
            real = 0
            iml = 0
            ' Line slots count fully and line-to-line slots count half. For example, l1 real 10
            ' and l1l2 real 4 give 10 + 2 = 12.
            For i As Integer = 0 To 5
                ' SINGLE lines IN WYE... fully count
                Dim factor As Single = If(i < 3, 1, 0.5)
                real += v(i)(0) * factor
                iml += v(i)(1) * factor

                ' Every slot is cleared while it is read, so only the target slots hold values
                ' afterwards. If slot is out of range, the write below throws after the group has
                ' already been zeroed.
                v(i)(0) = 0.0
                v(i)(1) = 0.0
            Next

            ' A line target receives the whole sum in one slot.
            If slot <= 2 Then
                v(slot)(0) = real
                v(slot)(1) = iml
            Else
                ' For a line-to-line target, j is the next line-to-line slot in cyclic order: slot
                ' 3 pairs with 4, slot 4 with 5, and slot 5 wraps to 3. k is the target's own
                ' line-to-line index.
                Dim j As Integer = If(slot - 3 = 2, 0, slot - 3 + 1)
                Dim k As Integer = slot - 3
                If slot = 5 Then k = 2

                ' Both line-to-line slots receive the full sum. Because line-to-line slots count
                ' half when summed, collapsing again gives 12*0.5 + 12*0.5 = 12, so the total is
                ' kept.
                v(3 + k)(0) = real
                v(3 + k)(1) = iml

                ' The second slot gets the same pair as the target slot.
                v(3 + j)(0) = real
                v(3 + j)(1) = iml
            End If
        End Sub
        ''' <summary>
        ''' Scales only the line slots of all three groups. Line-to-line slots keep their values, so
        ''' calling this after CollapseTo to a line-to-line slot changes nothing.
        ''' </summary>
        Public Sub ScaleSingles(ByVal f As Double)
            ' The For Each variable holds a reference to each field's array, so the *= writes
            ' reach the fields.
            For Each v In {_P_load_l1, _P_load_l2, _P_load_l3, _
                            _P_load_br, _P_load_bl, _P_load_gr, _
                           _P_load_br_sp, _P_load_bl_sp, _P_load_gr_sp}
                v(0) *= f
                v(1) *= f
            Next
        End Sub

        ''' <summary>
        ''' Builds a new instance whose arrays are copies of all eighteen slot arrays. Later changes
        ''' to either object's slots do not affect the other.
        ''' </summary>
        Public Function Clone() As nec_loads
            Dim l As nec_loads
            l = New nec_loads
            ' Array.Clone copies the Single values, so the new array shares no element storage
            ' with the source.
            l._P_load_br = _P_load_br.Clone
            l._P_load_bl = _P_load_bl.Clone
            l._P_load_gr = _P_load_gr.Clone
            l._P_load_br_sp = _P_load_br_sp.Clone
            l._P_load_bl_sp = _P_load_bl_sp.Clone
            l._P_load_gr_sp = _P_load_gr_sp.Clone

            l._P_load_l1 = _P_load_l1.Clone
            l._P_load_l2 = _P_load_l2.Clone
            l._P_load_l3 = _P_load_l3.Clone

            l._P_load_brbl = _P_load_brbl.Clone
            l._P_load_blgr = _P_load_blgr.Clone
            l._P_load_brgr = _P_load_brgr.Clone
            l._P_load_brbl_sp = _P_load_brbl_sp.Clone
            l._P_load_blgr_sp = _P_load_blgr_sp.Clone
            l._P_load_brgr_sp = _P_load_brgr_sp.Clone

            l._P_load_l1l2 = _P_load_l1l2.Clone
            l._P_load_l2l3 = _P_load_l2l3.Clone
            l._P_load_l1l3 = _P_load_l1l3.Clone

            ' Only the slot arrays shown here are copied onto the new instance.
            Return l
        End Function


    End Class

End Class
End Namespace
