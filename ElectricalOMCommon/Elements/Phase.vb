Namespace Elements
''' <summary>
''' Single phases are 0-2, pairs 3-5, L1L2L3 is 6 and None is 7. A default 0 means L1, not None.
''' </summary>
Public Enum Phase
    L1
    L2
    L3

    L1L2
    L1L3
    L2L3

    L1L2L3
    None
    ' Other names the callers use for the same phases (same numbers).
    [R] = L1
    [Red] = L1
    [Phase1] = L1
    [Phase_A] = L1
    [PB1] = L1
    [Tpp1] = L1
    [FirstPhase] = L1
    [Left] = L1
    [S] = L2
    [White] = L2
    [Phase2] = L2
    [Phase_B] = L2
    [PB2] = L2
    [Tpp2] = L2
    [SecondPhase] = L2
    [Center] = L2
    [PhaseSOrT] = L2
    [T] = L3
    [Blue] = L3
    [Phase3] = L3
    [Phase_C] = L3
    [PB3] = L3
    [Tpp3] = L3
    [Right] = L3
    [_3] = L3
    [RS] = L1L2
    [Red_White] = L1L2
    [TwoPhaseL1L2] = L1L2
    [L12] = L1L2
    [L1_L2] = L1L2
    [Phase1_Phase2] = L1L2
    [First_Two] = L1L2
    [TwoPh] = L1L2
    [RT] = L1L3
    [Red_Blue] = L1L3
    [TwoPhaseL3L1] = L1L3
    [L13] = L1L3
    [L3_L1] = L1L3
    [Phase3_Phase1] = L1L3
    [No_Second] = L1L3
    [ST] = L2L3
    [Blue_White] = L2L3
    [TwoPhaseL2L3] = L2L3
    [L23] = L2L3
    [L2_L3] = L2L3
    [Phase2_Phase3] = L2L3
    [Last_Two] = L2L3
    [_2_3] = L2L3
    [RST] = L1L2L3
    [Three] = L1L2L3
    [_3Phase] = L1L2L3
    [LTP] = L1L2L3
    [L123] = L1L2L3
    [ThreePhase] = L1L2L3
    [threePh] = L1L2L3
    [_3_phase] = L1L2L3
    [L1N_L2N_L3N] = L1L2L3
    [System3LN_] = L1L2L3
    [P3] = L1L2L3
    [ThreePhases] = L1L2L3
    [THREE_PHASE] = L1L2L3
    [All] = L1L2L3
    ' The ways containers name the three-phase group so, beside their two-phase pairs.
    [TwoPhase] = L1L2L3
    [AllPhases] = L1L2L3
    [Three_P_WithoutNeutral_OneByThreeQuarters] = L1L2L3
    [_2_3_4] = L1L2L3
    [No_Neutral] = L1L2L3
    ' Names the schematics (PelmeRa) use for the same phases.
    [ph1] = L1
    [PhaseA] = L1
    [A] = L1
    [ph2] = L2
    [PhaseB] = L2
    [B] = L2
    [ph3] = L3
    [PhaseC] = L3
    [C] = L3
    [LTHREE] = L1L2L3
    [ph123] = L1L2L3
    [ABC] = L1L2L3
    [Tripolar] = L1L2L3
    [LLLNE] = L1L2L3
    [threeSwap] = L1L2L3
    [threeNeg] = L1L2L3
    [threeInv] = L1L2L3
    [No_Phase] = None
    [Not_Selected] = None
    ' Named by one caller with nothing that ties it to a value above.
    CUSTOM = 8
End Enum
End Namespace
