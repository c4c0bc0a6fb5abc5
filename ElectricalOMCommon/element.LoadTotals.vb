' Extends the element tree node with report values, load totals, cable-option checks and
' fault-level helpers. The voltage-drop properties reduce three per-phase values to one: a
' phase-to-phase combination, the largest-magnitude phase on type 3, or the phase picked by the
' node's colour. The power totals multiply per-phase apparent loads by per-phase power factors and
' divide by a parallel count. Most setters record the old value for undo before assigning. Several
' setters also re-run cable symbolization or CPD handling, but only when the node is attached and
' events are allowed; other flags can defer that work.
Imports ElectricalOMCommon.Tree
Imports System.ComponentModel

Partial Public Class element
    Inherits Tree.TreeNode



    ''' <summary>
    ''' Reduces the three circuit drops to one value rounded to 2 places. The type test comes first,
    ''' so a type 3 node always uses the worst phase even when IsPhPh is true. On type 3 the signed
    ''' value with the largest magnitude is returned, and ties go to L1, then L2. Example: L1 =
    ''' -3.1, L2 = 2.5, L3 = 1.0 gives -3.1, so the sign is kept. Otherwise Sienna, Black and Gray
    ''' select L1, L2 and L3. Any other colour falls through and returns the Double default, 0.
    ''' </summary>
    Public ReadOnly Property VD_CIRCUIT_REPORT As Double

        Get
            If type <> 3 AndAlso Me.IsPhPh Then

                Return myRound(PhPhVoltDrop(VD_L1_CIRCUIT_REPORT, VD_L2_CIRCUIT_REPORT, VD_L3_CIRCUIT_REPORT), 2)
            ElseIf type = 3 Then
                Dim absL1 = Math.Abs(VD_L1_CIRCUIT_REPORT)
                Dim absL2 = Math.Abs(VD_L2_CIRCUIT_REPORT)
                Dim absL3 = Math.Abs(VD_L3_CIRCUIT_REPORT)
                If absL1 >= absL2 AndAlso absL1 >= absL3 Then
                    Return myRound(VD_L1_CIRCUIT_REPORT, 2)
                ElseIf absL2 >= absL1 AndAlso absL2 >= absL3 Then
                    Return myRound(VD_L2_CIRCUIT_REPORT, 2)
                ElseIf absL3 >= absL1 AndAlso absL3 >= absL2 Then
                    Return myRound(VD_L3_CIRCUIT_REPORT, 2)
                Else
                    Return myRound(Math.Max(VD_L1_CIRCUIT_REPORT, Math.Max(VD_L2_CIRCUIT_REPORT, VD_L3_CIRCUIT_REPORT)), 2)
                End If

            ElseIf Me.Color = System.Drawing.Color.Sienna Then
                Return myRound(VD_L1_CIRCUIT_REPORT, 2)
            ElseIf Me.Color = System.Drawing.Color.Black Then
                Return myRound(VD_L2_CIRCUIT_REPORT, 2)
            ElseIf Me.Color = System.Drawing.Color.Gray Then
                Return myRound(VD_L3_CIRCUIT_REPORT, 2)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Uses the same selection as VD_CIRCUIT_REPORT but reads the supply-side drops; if one
    ''' property's branches change, change the other's too.
    ''' </summary>
    Public ReadOnly Property VD_SUPPLY_REPORT As Double

        Get
            If type <> 3 AndAlso Me.IsPhPh Then

                Return myRound(PhPhVoltDrop(VD_L1_SUPPLY_REPORT, VD_L2_SUPPLY_REPORT, VD_L3_SUPPLY_REPORT), 2)
            ElseIf type = 3 Then
                Dim absL1 = Math.Abs(VD_L1_SUPPLY_REPORT)
                Dim absL2 = Math.Abs(VD_L2_SUPPLY_REPORT)
                Dim absL3 = Math.Abs(VD_L3_SUPPLY_REPORT)
                If absL1 >= absL2 AndAlso absL1 >= absL3 Then
                    Return myRound(VD_L1_SUPPLY_REPORT, 2)
                ElseIf absL2 >= absL1 AndAlso absL2 >= absL3 Then
                    Return myRound(VD_L2_SUPPLY_REPORT, 2)
                ElseIf absL3 >= absL1 AndAlso absL3 >= absL2 Then
                    Return myRound(VD_L3_SUPPLY_REPORT, 2)
                Else
                    Return myRound(Math.Max(VD_L1_SUPPLY_REPORT, Math.Max(VD_L2_SUPPLY_REPORT, VD_L3_SUPPLY_REPORT)), 2)
                End If
            ElseIf Me.Color = System.Drawing.Color.Sienna Then
                Return myRound(VD_L1_SUPPLY_REPORT, 2)
            ElseIf Me.Color = System.Drawing.Color.Black Then
                Return myRound(VD_L2_SUPPLY_REPORT, 2)
            ElseIf Me.Color = System.Drawing.Color.Gray Then
                Return myRound(VD_L3_SUPPLY_REPORT, 2)
            End If
        End Get
    End Property


    ''' <summary>
    ''' Uses the same selection over the total drops vd_L1_per..vd_L3_per, rounded to 2 places for
    ''' display.
    ''' </summary>
    Public ReadOnly Property VD_TOTAL_REPORT As Double

        Get
            If type <> 3 AndAlso Me.IsPhPh Then

                Return myRound(PhPhVoltDrop(vd_L1_per, vd_L2_per, vd_L3_per), 2)
            ElseIf type = 3 Then
                Dim absL1 = Math.Abs(vd_L1_per)
                Dim absL2 = Math.Abs(vd_L2_per)
                Dim absL3 = Math.Abs(vd_L3_per)
                If absL1 >= absL2 AndAlso absL1 >= absL3 Then
                    Return myRound(vd_L1_per, 2)
                ElseIf absL2 >= absL1 AndAlso absL2 >= absL3 Then
                    Return myRound(vd_L2_per, 2)
                ElseIf absL3 >= absL1 AndAlso absL3 >= absL2 Then
                    Return myRound(vd_L3_per, 2)
                Else
                    ' Takes Math.Max of absolute values here, whereas the supply and circuit
                    ' versions take Math.Max of the signed values.
                    Return myRound(Math.Max(Math.Abs(vd_L1_per), Math.Max(Math.Abs(vd_L2_per), Math.Abs(vd_L3_per))), 2)
                End If
            ElseIf Me.Color = System.Drawing.Color.Sienna Then
                Return myRound(vd_L1_per, 2)
            ElseIf Me.Color = System.Drawing.Color.Black Then
                Return myRound(vd_L2_per, 2)
            ElseIf Me.Color = System.Drawing.Color.Gray Then
                Return myRound(vd_L3_per, 2)
            End If
        End Get
    End Property


    ''' <summary>
    ''' Uses the same choice as VD_TOTAL_REPORT, but the value is left unrounded. It also returns 0
    ''' when the colour matches none of the three cases.
    ''' </summary>
    Public ReadOnly Property VD_TOTAL_Calcs As Double

        Get
            If type <> 3 AndAlso Me.IsPhPh Then

                Return PhPhVoltDrop(vd_L1_per, vd_L2_per, vd_L3_per)
            ElseIf type = 3 Then
                Dim absL1 = Math.Abs(vd_L1_per)
                Dim absL2 = Math.Abs(vd_L2_per)
                Dim absL3 = Math.Abs(vd_L3_per)
                If absL1 >= absL2 AndAlso absL1 >= absL3 Then
                    Return vd_L1_per
                ElseIf absL2 >= absL1 AndAlso absL2 >= absL3 Then
                    Return vd_L2_per
                ElseIf absL3 >= absL1 AndAlso absL3 >= absL2 Then
                    Return vd_L3_per
                Else
                    Return Math.Max(vd_L1_per, Math.Max(vd_L2_per, vd_L3_per))
                End If
            ElseIf Me.Color = System.Drawing.Color.Sienna Then
                Return vd_L1_per
            ElseIf Me.Color = System.Drawing.Color.Black Then
                Return vd_L2_per
            ElseIf Me.Color = System.Drawing.Color.Gray Then
                Return vd_L3_per
            End If
        End Get

    End Property

    ''' <summary>
    ''' Gives a switchboard child its way as its 1-based position under the parent; for example,
    ''' Index 2 gives way 3. This applies when the switchboard is not treated as a board
    ''' (GlobalData.SwitchBoardWaysASDB off) or its kind is not "0". In all other cases, including
    ''' no parent or a parent that is not a db, the stored next_way is returned.
    ''' </summary>
    Public Function getEffectiveNextWay() As Integer
        If Me.Parent IsNot Nothing AndAlso TypeOf Me.Parent Is db AndAlso CType(Me.Parent, db).isSwitchboard AndAlso
           (Not GlobalData.SwitchBoardWaysASDB OrElse CType(Me.Parent, db).kind <> "0") Then
            Return Me.Index + 1
        End If
        Return next_way
    End Function

    ''' <summary>
    ''' Both currents are divided by 1000 and rounded to 2 places. Example: maxIsc 12500 and
    ''' LimitedFaults_IscMax 10000 give "12.5 (Limited:10)". When the calculated value does not
    ''' exceed the limited one, only the calculated number is returned, converted implicitly to
    ''' String.
    ''' </summary>
    Public Function MaxFautlAtBoardForReport() As String
        Dim ReportedMaxIsc As Double = myRound(Me.LimitedFaults_IscMax / 1000, 2)
        Dim CalculatedMaxIsc As Double = myRound(Me.maxIsc / 1000, 2)
        If CalculatedMaxIsc > ReportedMaxIsc Then
            Return CalculatedMaxIsc & " (Limited:" & ReportedMaxIsc & ")"
        End If
        Return CalculatedMaxIsc
    End Function

    ''' <summary>
    ''' Returns the L1 real load as apparent load times power factor, and 0 for kind "999" so those
    ''' nodes add nothing to real-power sums. The L2 and L3 versions below follow the same rule.
    ''' </summary>
    Public Function getkWattsL1VALVANIX() As Double
        If kind = "999" Then
            Return 0
        End If
        Return (LOAD_L1 * PF_L1)
    End Function

    Public Function getkWattsL2VALVANIX() As Double
        If kind = "999" Then
            Return 0
        End If
        Return (LOAD_L2 * PF_L2)
    End Function

    Public Function getkWattsL3VALVANIX() As Double
        If kind = "999" Then
            Return 0
        End If
        Return (LOAD_L3 * PF_L3)
    End Function

    ''' <summary>
    ''' Converts the stored L1 watts to kilowatts per parallel set; for example, 6000 W with
    ''' parallel 2 gives 3.
    ''' </summary>
    Public Function getTotalkWatts_Connected_L1(Optional parallel As Integer = 1) As Double
        Return LOAD_L1_W / parallel / 1000
    End Function

    Public Function getTotalkWatts_Connected_L2(Optional parallel As Integer = 1) As Double
        Return LOAD_L2_W / parallel / 1000
    End Function

    Public Function getTotalkWatts_Connected_L3(Optional parallel As Integer = 1) As Double
        Return LOAD_L3_W / parallel / 1000
    End Function

    ' Fraction of load power carried by the phase-first line on a 3P4W board.
    Public Shared Function LLWattsFirstShare(pf As Double, threePhase As Boolean, Optional leading As Boolean = False) As Double
        ' Returns an even split for single-phase boards, DC-like unity power factor, or a power
        ' factor outside (0,1). The guard also keeps Acos(0) from feeding a near-infinite tangent.
        ' Example, lagging pf 0.8: Acos gives 36.87°, whose tangent is 0.75, and 0.75/(2·√3) ≈
        ' 0.2165. The first line therefore carries about 0.7165 and the second about 0.2835. A
        ' leading power factor mirrors this.
        If Not threePhase OrElse pf <= 0 OrElse pf >= 1 Then Return 0.5
        Return 0.5 + (If(leading, -1.0, 1.0)) * Math.Tan(Math.Acos(pf)) / (2 * Math.Sqrt(3))
    End Function

    ' Line-to-line on a 3P4W board: real power splits unevenly between the two phases of the pair.
    Public Function LLOnThreePhaseBoard() As Boolean
        Dim b = TryCast(Me.Parent, db)
        ' Returns False when the parent is missing or is not a db, so such nodes fall back to the
        ' even split.
        Return Not b Is Nothing AndAlso b.type = 3 AndAlso Not b.IsSplitPhase()
    End Function

    ' Returns the watts assigned to a given output line for a single load share.
    Public Function LLWattsOnLine(watts As Double, line As Integer) As Double
        ' DC loads use power factor 1, which gives 0.5. The leading flag is not passed, so the
        ' lagging split always applies here.
        Dim w1 = LLWattsFirstShare(If(DC, 1.0, pf), LLOnThreePhaseBoard())
        Dim l1 = Math.Max(1, Math.Min(3, _PhPh))
        Dim l2 As Integer = If(l1 = 3, 1, l1 + 1)
        If line = l1 Then Return watts * w1
        If line = l2 Then Return watts * (1 - w1)
        Return 0
    End Function


    ''' <summary>
    ''' Sums the three apparent loads per parallel set with no rounding, unlike the totals below.
    ''' </summary>
    Public Function getTotalKVA_Connected(Optional parallel As Integer = 1) As Double
        Return (LOAD_L1 + LOAD_L2 + LOAD_L3) / parallel
    End Function

    ''' <summary>
    ''' Uses the _df load fields times each phase's power factor, then divides by parallel and
    ''' rounds to 2 places. Math.Round defaults to round-half-to-even.
    ''' </summary>
    Public Function getTotalkWatts_DF(Optional parallel As Integer = 1) As Double

        Dim b, l_bl, g, wattsL1, wattsL2, wattsL3 As Double
        b = load_br_df
        l_bl = load_bl_df
        g = load_gr_df

        wattsL1 = (b * PF_L1)
        wattsL2 = (l_bl * PF_L2)
        wattsL3 = (g * PF_L3)


        Return Math.Round((wattsL1 + wattsL2 + wattsL3) / parallel, 2)

    End Function

    ''' <summary>
    ''' Does the same as getTotalkWatts_DF but over load_br, load_bl and load_gr.
    ''' </summary>
    Public Function getTotalkWatts(Optional parallel As Integer = 1) As Double

        Dim b, l_bl, g, wattsL1, wattsL2, wattsL3 As Double
        b = load_br
        l_bl = load_bl
        g = load_gr

        wattsL1 = (b * PF_L1)
        wattsL2 = (l_bl * PF_L2)
        wattsL3 = (g * PF_L3)


        Return Math.Round((wattsL1 + wattsL2 + wattsL3) / parallel, 2)

    End Function


    ''' <summary>
    ''' Divides each LOAD_L value by parallel before applying the power factor. The result equals
    ''' dividing the sum afterwards, apart from floating-point rounding.
    ''' </summary>
    Public Function getTotalkWatts_Connected(Optional parallel As Integer = 1) As Double

        Dim b, l_bl, g, wattsL1, wattsL2, wattsL3 As Double
        b = LOAD_L1 / parallel
        l_bl = LOAD_L2 / parallel
        g = LOAD_L3 / parallel

        wattsL1 = (b * PF_L1)
        wattsL2 = (l_bl * PF_L2)
        wattsL3 = (g * PF_L3)


        Return Math.Round((wattsL1 + wattsL2 + wattsL3), 2)

    End Function

    ''' <summary>
    ''' Sums the _df apparent loads, divides by parallel and rounds to 2 places.
    ''' </summary>
    Public Function getTotalkVA_df(Optional parallel As Integer = 1) As Double
        Dim b, l_bl, g, kVA As Double
        b = load_br_df
        l_bl = load_bl_df
        g = load_gr_df
        kVA = b + l_bl + g

        Return Math.Round(kVA / parallel, 2)
    End Function
    ''' <summary>
    ''' Does the same as getTotalkVA_df over the undivided load fields.
    ''' </summary>
    Public Function getTotalkVA(Optional parallel As Integer = 1) As Double

        Dim b, l_bl, g, kVA As Double
        b = load_br
        l_bl = load_bl
        g = load_gr
        kVA = b + l_bl + g
        Return Math.Round(kVA / parallel, 2)


    End Function


    ''' <summary>
    ''' Derives reactive power per phase as √(S² − P²), where P = S × PF. Example: S = 10 and PF =
    ''' 0.8 give P = 8 and Q = 6.
    ''' </summary>
    Public Function getTotalkVAR(Optional parallel As Integer = 1) As Double

        Dim b, l_bl, g, kVA As Double
        b = load_br
        l_bl = load_bl
        g = load_gr

        Dim wattsL1 As Double = (b * PF_L1)
        Dim wattsL2 As Double = (l_bl * PF_L2)
        Dim wattsL3 As Double = (g * PF_L3)

        Dim Var_L1 As Double
        Dim Var_L2 As Double
        Dim Var_L3 As Double

        ' A zero or negative difference (PF of 1 or more, or floating error) is clamped to 0 so
        ' Math.Sqrt never returns NaN into the sum.
        If b * b - wattsL1 * wattsL1 > 0 Then
            Var_L1 = Math.Sqrt((b * b - wattsL1 * wattsL1))
        Else
            Var_L1 = 0
        End If


        If l_bl * l_bl - wattsL2 * wattsL2 > 0 Then
            Var_L2 = Math.Sqrt((l_bl * l_bl - wattsL2 * wattsL2))
        Else
            Var_L2 = 0
        End If


        If g * g - wattsL3 * wattsL3 > 0 Then
            Var_L3 = Math.Sqrt((g * g - wattsL3 * wattsL3))
        Else
            Var_L3 = 0
        End If

        Return Math.Round((Var_L1 + Var_L2 + Var_L3) / parallel, 2)

    End Function

    ''' <summary>
    ''' An unchanged value exits without adding an undo entry; otherwise the old value is recorded
    ''' before the field changes.
    ''' </summary>
    Public Property TotalCircuitLoad As Boolean
        Get
            Return _TotalCircuitLoad
        End Get
        Set(ByVal value As Boolean)
            If value = _TotalCircuitLoad Then Exit Property
            _add_undo_item(New ProperyUndoAction(Me, NameOf(TotalCircuitLoad), _TotalCircuitLoad))
            _TotalCircuitLoad = value
        End Set
    End Property

    ''' <summary>
    ''' Handles undo and storage only, with no editor, recalculation or redraw side effects;
    ''' IsActiveSavedProperty builds those on top of it.
    ''' </summary>
    Public Overridable Property IsActiveSaved As Boolean
        Get
            Return _IsActiveSaved
        End Get
        Set(ByVal _val As Boolean)
            If _IsActiveSaved <> _val Then
                _add_undo_item(New ProperyUndoAction(Me, NameOf(IsActiveSaved), _IsActiveSaved))
                _IsActiveSaved = _val
            End If
        End Set
    End Property

    Public Overridable Property IsStandBy As Boolean
        Get
            Return _IsStandBy
        End Get
        Set(ByVal _val As Boolean)
            If _IsStandBy <> _val Then
                _add_undo_item(New ProperyUndoAction(Me, NameOf(IsStandBy), _IsStandBy))
                _IsStandBy = _val
            End If
        End Set
    End Property

    ''' <summary>
    ''' The property-grid entry for the active flag. When no main form is available it exits before
    ''' changing anything. Otherwise it opens an undo group, stores the value through IsActiveSaved
    ''' and mirrors it into the matching editor's checkbox. It then closes the group, recalculates,
    ''' redraws, refreshes the node text and marks the project as changed.
    ''' </summary>
    <Browsable(True)>
    <TypeConverter(GetType(YesNoConverter))>
    <Category("Circuit")>
    <DefaultValue("")>
    <Description("Set if the circuit is active in the network")>
    <DisplayName("Active")>
    Public Overridable Property IsActiveSavedProperty As Boolean

        Get
            Return _IsActiveSaved
        End Get
        Set(ByVal _val As Boolean)

            If _IsActiveSaved <> _val Then
                Dim old_updated As Boolean = False
                Dim TreeView1 As Tree.TreeView = DirectCast(Me.TreeView, Tree.TreeView)
                Dim mainForm As Object = ___main
                If mainForm Is Nothing Then Exit Property
                Dim undo_id As Integer
                If TreeView1 IsNot Nothing Then
                    TreeView1._RaiseNeedsBeginUndo("Circuit Active", True, undo_id)
                End If

                If _IsActiveSaved <> _val Then
                    old_updated = True
                End If

                IsActiveSaved = _val
                Try
                    ' A db node uses the DB editor and any other node uses the final-circuit
                    ' editor. flag_load is set to 0 around the checkbox write and restored
                    ' afterwards.
                    If TypeOf Me Is ElectricalOMCommon.db Then
                        Dim savedFlagLoad As Integer = mainForm.DBCircuitEditor1.flag_load
                        mainForm.DBCircuitEditor1.flag_load = 0
                        mainForm.DBCircuitEditor1.CheckBoxIsActive.Checked = _IsActiveSaved
                        mainForm.DBCircuitEditor1.flag_load = savedFlagLoad
                    Else
                        Dim savedFlagLoad As Integer = mainForm.FinalCircuitEditor1.flag_load
                        mainForm.FinalCircuitEditor1.flag_load = 0
                        mainForm.FinalCircuitEditor1.CheckBoxIsActive.Checked = _IsActiveSaved
                        mainForm.FinalCircuitEditor1.flag_load = savedFlagLoad
                    End If
                Catch ex As Exception

                End Try

                If TreeView1 IsNot Nothing Then
                    TreeView1._RaiseNeedsEndUndo(undo_id)
                End If

                ' mainForm is Object, so these calls are late-bound and are checked only at run
                ' time.
                mainForm.updatecalcs()
                mainForm.RedrawSchematic()
                If old_updated Then
                    Call Me._set_node_text(Me, False)
                    mainForm.is_save()
                End If

            End If

        End Set
    End Property

    ''' <summary>
    ''' Reads as 1 whenever UseParallelCPC is off, whatever is stored. The setter stores without an
    ''' undo entry or change check.
    ''' </summary>
    Public Property ParallelCPC As Integer
        Get
            If UseParallelCPC = False Then Return 1
            Return _ParallelCPC
        End Get
        Set(ByVal value As Integer)
            _ParallelCPC = value
        End Set
    End Property
    ''' <summary>
    ''' Follows the ParallelCPC rule, gated by UseParallelCPCCores.
    ''' </summary>
    Public Property ParallelCPCCores As Integer
        Get
            If UseParallelCPCCores = False Then Return 1
            Return _ParallelCPCCores
        End Get
        Set(ByVal value As Integer)
            _ParallelCPCCores = value
        End Set
    End Property

    ''' <summary>
    ''' Records undo and then calls RaiseCPD only for a node that has a Tag, sits in a TreeView and
    ''' has events enabled. While StopRaiseCPD is set, the call is replaced by setting
    ''' RaiseCPDRequired so it can be done later.
    ''' </summary>
    Public Property CPDPoles As Integer
        Get
            Return _CPDPoles
        End Get
        Set(ByVal value As Integer)
            If value = _CPDPoles Then Return

            Me._add_property_undo_action(NameOf(CPDPoles), _CPDPoles)

            _CPDPoles = value

            If Me.Tag IsNot Nothing AndAlso Not Me.TreeView Is Nothing And Not Me._no_events Then
                If StopRaiseCPD Then
                    RaiseCPDRequired = True
                Else
                    Me.RaiseCPD()
                End If
            End If

        End Set
    End Property


    ''' <summary>
    ''' Wraps VoltDropSetting so that a change adds an undo entry; setting the same value does
    ''' nothing.
    ''' </summary>
    Public Property VoltDropSettingProperty As Integer
        Get
            Return VoltDropSetting
        End Get

        Set(value As Integer)
            If VoltDropSetting <> value Then

                _add_property_undo_action(NameOf(VoltDropSettingProperty), VoltDropSetting)
                VoltDropSetting = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The getter also requires AllowLSF for the current cable, so a cable change can make this
    ''' read False while _IsLSF stays True. The setter compares against the raw field. Symbolization
    ''' runs under the same attachment conditions as CPDPoles and is deferred through
    ''' RaiseCableSymbolizatioRequired while DisableCableSymbolizationRaise is set.
    ''' </summary>
    Public Overridable Property IsLSF As Boolean
        Get
            Return _IsLSF AndAlso AllowLSF()
        End Get

        Set(ByVal value As Boolean)
            If Not _IsLSF = value Then
                _add_property_undo_action(NameOf(IsLSF), _IsLSF)
                _IsLSF = value


                If Me.Tag IsNot Nothing AndAlso Not Me.TreeView Is Nothing And Not Me._no_events Then
                    If DisableCableSymbolizationRaise Then
                        RaiseCableSymbolizatioRequired = True
                    Else
                        Me.Tag.CableSymbolization()
                    End If

                End If

            End If
        End Set
    End Property


    ''' <summary>
    ''' Follows the IsLSF pattern, filtered by AllowLSZH.
    ''' </summary>
    Public Overridable Property IsLSZH As Boolean
        Get
            Return _IsLSZH AndAlso AllowLSZH()
        End Get

        Set(ByVal value As Boolean)
            If Not _IsLSZH = value Then
                _add_property_undo_action(NameOf(IsLSZH), _IsLSZH)
                _IsLSZH = value


                If Me.Tag IsNot Nothing AndAlso Not Me.TreeView Is Nothing And Not Me._no_events Then

                    If DisableCableSymbolizationRaise Then
                        RaiseCableSymbolizatioRequired = True
                    Else
                        Me.Tag.CableSymbolization()
                    End If

                End If

            End If
        End Set
    End Property

    ''' <summary>
    ''' Follows the IsLSF pattern, filtered by AllowFP.
    ''' </summary>
    Public Overridable Property IsFP As Boolean
        Get

            Return _IsFP AndAlso AllowFP()
        End Get
        Set(ByVal value As Boolean)
            If _IsFP <> value Then
                _add_property_undo_action(NameOf(IsFP), _IsFP)
                _IsFP = value

                If Me.Tag IsNot Nothing AndAlso Not Me.TreeView Is Nothing And Not Me._no_events Then

                    If DisableCableSymbolizationRaise Then
                        RaiseCableSymbolizatioRequired = True
                    Else
                        Me.Tag.CableSymbolization()
                    End If
                End If


            End If
        End Set
    End Property


    ''' <summary>
    ''' True if the cable entry has LSF_PVC. It is also true if the entry has Run70 and lacks
    ''' flexible_cable, hide_fr_lsf and hide_lsf_lszh.
    ''' </summary>
    Public Function AllowLSF() As Boolean
        Return (AllowLSF_PVC() OrElse
                (cables(CType(Me.cable, Object)).ContainsKey("Run70") AndAlso
                      Not cables(CType(Me.cable, Object)).ContainsKey("flexible_cable") AndAlso
              Not cables(CType(Me.cable, Object)).ContainsKey("hide_fr_lsf") AndAlso
              Not cables(CType(Me.cable, Object)).ContainsKey("hide_lsf_lszh")))
    End Function

    ''' <summary>
    ''' show_LSZH always allows it. Otherwise it needs the same Run70 conditions as AllowLSF, but
    ''' only when LSF_PVC is absent. So an LSF_PVC cable offers LSZH only through show_LSZH, while a
    ''' qualifying Run70 cable without LSF_PVC offers both.
    ''' </summary>
    Public Function AllowLSZH() As Boolean
        Return ((cables(CType(Me.cable, Object)).ContainsKey("show_LSZH")) OrElse
                (Not AllowLSF_PVC() AndAlso
                (cables(CType(Me.cable, Object)).ContainsKey("Run70") AndAlso
                      Not cables(CType(Me.cable, Object)).ContainsKey("flexible_cable") AndAlso
              Not cables(CType(Me.cable, Object)).ContainsKey("hide_fr_lsf") AndAlso
              Not cables(CType(Me.cable, Object)).ContainsKey("hide_lsf_lszh"))))

    End Function

    Public Function AllowLSF_PVC() As Boolean
        Return cables(CType(Me.cable, Object)).ContainsKey("LSF_PVC")
    End Function

    ''' <summary>
    ''' Needs both the FP key and the hide_fr_lsf key to be absent.
    ''' </summary>
    Public Function AllowFP() As Boolean
        ' Remove the "FP" key to support fire proof for this type of cable.
        Return (Not cables(CType(Me.cable, Object)).ContainsKey("FP") AndAlso Not cables(CType(Me.cable, Object)).ContainsKey("hide_fr_lsf"))
    End Function


    Public Function AllowRun70() As Boolean
        Return cables(CType(Me.cable, Object)).ContainsKey("Run70")
    End Function

    ''' <summary>
    ''' Unlike IsLSF, IsLSZH and IsFP, the getter does not filter by AllowRun70. The setter follows
    ''' their undo and symbolization pattern.
    ''' </summary>
    Public Property IsRunTo70 As Boolean
        Get
            Return _IsRunTo70
        End Get
        Set(ByVal value As Boolean)
            If Not _IsRunTo70 = value Then
                _add_property_undo_action(NameOf(IsRunTo70), _IsRunTo70)
                _IsRunTo70 = value


                If Me.Tag IsNot Nothing AndAlso Not Me.TreeView Is Nothing And Not Me._no_events Then

                    If DisableCableSymbolizationRaise Then
                        RaiseCableSymbolizatioRequired = True
                    Else
                        Me.Tag.CableSymbolization()
                    End If

                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Adds an undo entry on every assignment, even when the value is unchanged.
    ''' </summary>
    Public Property Harmonic As Double
        Get
            Return _Harmonic
        End Get
        Set(ByVal value As Double)
            _add_undo_item(New ProperyUndoAction(Me, "Harmonic", _Harmonic))
            _Harmonic = value
        End Set
    End Property


    ''' <summary>
    ''' Adds an undo entry on every assignment, like Harmonic, and stores into Notes.
    ''' </summary>
    Public Property NotesProperty As String
        Get
            Return Notes
        End Get
        Set(ByVal value As String)
            _add_undo_item(New ProperyUndoAction(Me, "NotesProperty", Notes))
            Notes = value
        End Set
    End Property

    ''' <summary>
    ''' The checks are applied in order. Under NEC_USA the result is always False. Otherwise,
    ''' grouping parallel cables with more than one cable gives True. A tray description containing
    ''' "space" (case-insensitive) also gives True. Only after these does the stored Spaced2De flag
    ''' decide.
    ''' </summary>
    Public Function IsSpacedArrangment() As Boolean
        If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NEC_USA Then Return False
        If UseCgForParallel AndAlso ParallelCables > 1 Then Return True
        If CgCablesPerTray IsNot Nothing AndAlso CgCablesPerTray.ToLower.Contains("space") Then Return True

        Return Spaced2De
    End Function

    ''' <summary>
    ''' Sets UseRCDNotRequired and adds an undo entry only when the value changes.
    ''' </summary>
    Public Property UseRCDNotRequiredProp As Boolean
        Get
            Return UseRCDNotRequired
        End Get
        Set(ByVal value As Boolean)
            If value <> UseRCDNotRequired Then
                _add_undo_item(New ProperyUndoAction(Me, NameOf(UseRCDNotRequiredProp), UseRCDNotRequired))
                UseRCDNotRequired = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns 0 with no actual parent and Ib for an inverter load. Otherwise it uses the parent
    ''' board's LimitedFaults_Ief. That value is replaced by TransformerFault × 1000 for a
    ''' transformer, a UPS with transformer details, a rectifier or a junction box on an unknown
    ''' network. For example, TransformerFault 16 gives 16000.
    ''' </summary>
    Public Overridable ReadOnly Property LimitedIefStartingPoint As Double
        Get
            If ActualParent Is Nothing Then
                Return 0
            End If
            If InverterLoad Then
                Return Ib
            End If
            Dim b As db = ActualParent
            Dim _limited As Double = b.LimitedFaults_Ief
            If b.IsTransformer OrElse (b.IsUPS AndAlso b._TransformerDetails) Then
                _limited = b.TransformerFault * 1000
            ElseIf b.IsRectifier Then
                _limited = b.TransformerFault * 1000
            ElseIf b.UnknownNet AndAlso b.IsJunctionBox() Then
                _limited = b.TransformerFault * 1000
            End If

            Return _limited
        End Get
    End Property

    ''' <summary>
    ''' For a type 1 way fed from a split-phase source, a line-neutral way uses SplitPhaseFaultLN
    ''' when that is positive. A split-phase way takes the smaller or larger of TransformerFault and
    ''' the line-neutral fault, as smallest requests. For example, 20 and 30 give 20 when smallest
    ''' is set. All other cases return TransformerFault.
    ''' </summary>
    Protected Function TransformerFaultForWay(t As db, Optional smallest As Boolean = False) As Double
        If type = 1 AndAlso Not IsPhPh() AndAlso t.IsSplitPhase() Then
            Dim ln = t.SplitPhaseFaultLN()
            If ln > 0 Then Return ln
        End If
        If type = 1 AndAlso IsSplitPhase() AndAlso t.IsSplitPhase() AndAlso t.SplitPhaseFaultLN() > 0 Then
            Return If(smallest, Math.Min(t.TransformerFault, t.SplitPhaseFaultLN()), Math.Max(t.TransformerFault, t.SplitPhaseFaultLN()))
        End If
        Return t.TransformerFault
    End Function

End Class
