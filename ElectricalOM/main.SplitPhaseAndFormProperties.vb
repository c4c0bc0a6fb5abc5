' Shared helpers for split-phase boards, along with the main form's lazily built editors and its
' active-supply accessors. The split-phase helpers turn a board's phase selection or way colour
' into a slot number from 0 to 5. Slots 0 to 2 are single legs L1 to L3, and slots 3, 4 and 5 are
' the L1-L2, L2-L3 and L1-L3 pairs. SplitPhaseSourceDropPer, SplitPhaseCollapse,
' SplitPhaseCollapseWatts and SplitPhaseCollapseNec all use this slot to pick or merge per-leg
' quantities. The 3-wire fault and drop routines write their results back onto the board. The form
' members build each circuit editor on first access and keep the active supply on the schematics
' root.
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraGauges.Core.Model
Imports SchematicsVDF
Imports System.Runtime.InteropServices
Imports System.Windows.Forms.VisualStyles

Partial Public Class main
    Inherits System.Windows.Forms.Form
    Implements ElectricalOMCommon.Undo.IUndoRedo, ElectricalOMCommon.Undo.IUndoHistoryOwner

    ''' <summary>
    ''' Scans the parent's nodes from last to first, and the first non-spare element of type 1
    ''' decides the result. If that element is not phase-to-phase and is Sienna, the new way gets
    ''' Black; in every other case it gets Sienna. Successive single-leg ways therefore alternate
    ''' Sienna, Black, Sienna. A parent with no such element also yields Sienna.
    ''' </summary>
    Friend Shared Function SplitPhaseNewWayColor(ByVal parent As ElectricalOMCommon.db) As System.Drawing.Color
        For i As Integer = parent.Nodes.Count - 1 To 0 Step -1
            Dim e As ElectricalOMCommon.element = TryCast(parent.Nodes(i), ElectricalOMCommon.element)
            If e IsNot Nothing AndAlso Not TypeOf e Is ElectricalOMCommon.spare AndAlso e.type = 1 Then
                'if e's phase is neutre or ph/n,and is sienna,then set black
                If (Not e.IsPhPh()) AndAlso e._color = Color.Sienna Then
                    Return Color.Black
                Else
                    Return Color.Sienna
                End If

            End If
        Next
        Return Color.Sienna
    End Function

    ''' <summary>
    ''' For example, a split-phase board with VoltsPhase 240 that is not a transformer gives 120
    ''' volts per way. Transformers and all other boards get VoltsPhase unchanged.
    ''' </summary>
    Friend Shared Function SplitPhaseWayVolts(ByVal d As ElectricalOMCommon.db) As Double
        If (d.IsSplitPhase() AndAlso (Not d.IsTransformer)) Then
            Return d.VoltsPhase / 2
        End If
        Return d.VoltsPhase
    End Function


    Friend Shared Function IsSplitPhaseBoard3W(ByVal d As ElectricalOMCommon.db) As Boolean
        Return d IsNot Nothing AndAlso d.IsSplitPhase3W()
    End Function

    ''' <summary>
    ''' This must run after the element's maxIsc and minIsc already hold the phase-to-phase results,
    ''' because those are first saved as MaxIscPhPh and MinIscPhPh. Each loop impedance adds the
    ''' upstream 1-phase Re and Xe to the line-plus-neutral conductor values divided by the parallel
    ''' count. Only the reactance sum is multiplied by freqX. The voltage is half of vLL, so with
    ''' vLL 240 and maxH 0.1 ohm, MaxIsc1Ph is 120 / 0.1 = 1200.
    ''' </summary>
    Friend Shared Sub SplitPhase3WBoardFaults(ByVal d As ElectricalOMCommon.db, ByVal vLL As Double,
                                    ByVal rLineMax As Double, ByVal rLineMin As Double, ByVal rNMax As Double, ByVal rNMin As Double,
                                    ByVal xLine As Double, ByVal xLineMin As Double, ByVal xN As Double, ByVal xNMin As Double,
                                    ByVal parallel As Integer, ByVal freqX As Double)
        d.MaxIscPhPh = CType(d, ElectricalOMCommon.element).maxIsc
        d.MinIscPhPh = CType(d, ElectricalOMCommon.element).minIsc
        Dim vLN As Double = vLL / 2
        Dim maxH As Double = Math.Sqrt((d.Re_circuit_1ph_max + (rLineMax + rNMax) / parallel) ^ 2 +
                                       ((d.Xe_circuit_1ph_max + (xLine + xN) / parallel) * freqX) ^ 2)
        Dim minH As Double = Math.Sqrt((d.Re_circuit_1ph_min + (rLineMin + rNMin) / parallel) ^ 2 +
                                       ((d.Xe_circuit_1ph_min + (xLineMin + xNMin) / parallel) * freqX) ^ 2)
        ' A zero loop impedance gives 0 instead of dividing by zero.
        d.MaxIsc1Ph = If(maxH > 0, vLN / maxH, 0)
        d.MinIsc1Ph = If(minH > 0, vLN / minH, 0)
        ' The overall maximum takes the larger of the two cases. The minimum is only lowered when
        ' a positive 1-phase minimum exists, so a 0 here leaves minIsc at the phase-to-phase
        ' value.
        CType(d, ElectricalOMCommon.element).maxIsc = Math.Max(d.MaxIscPhPh, d.MaxIsc1Ph)
        If d.MinIsc1Ph > 0 Then CType(d, ElectricalOMCommon.element).minIsc = Math.Min(d.MinIscPhPh, d.MinIsc1Ph)
    End Sub

    ''' <summary>
    ''' Each PointF holds an (X, Y) pair read from the first two entries of a load array; X is
    ''' multiplied by the resistance and Y by the reactance. For a leg, its own side counts twice,
    ''' the second point is added, and the opposite side is subtracted. Example: a = (10, 0), b = c
    ''' = 0 and rL1 = rL2 = 0.1 give l1 = 2 and vd1 = 4, but l2 = -1 and vd2 = -2. A load on one
    ''' side therefore lowers, and can make negative, the drop on the other.
    ''' </summary>
    Friend Shared Sub SplitPhase3WDrops(ByVal d As ElectricalOMCommon.db,
                                    ByVal rL1 As Double, ByVal rL2 As Double,
                                    ByVal xL1 As Double, ByVal xL2 As Double,
                                    ByRef vd1 As Double, ByRef vd2 As Double)
        Dim a As PointF = New PointF(d._P_load_br_sp(0), d._P_load_br_sp(1))
        Dim b As PointF = New PointF(d._P_load_bl_sp(0), d._P_load_bl_sp(1))
        Dim c As PointF = New PointF(d._P_load_brbl_sp(0), d._P_load_brbl_sp(1))
        Dim l1 As Double = rL1 * (2 * a.X + c.X - b.X) + xL1 * (2 * a.Y + c.Y - b.Y)
        Dim l2 As Double = rL2 * (2 * b.X + c.X - a.X) + xL2 * (2 * b.Y + c.Y - a.Y)
        ' Results are doubled, then rounded to two decimals.
        vd1 = ElectricalOMCommon.Electrical2OMeditionFunctions.myRound(2 * l1, 2)
        vd2 = ElectricalOMCommon.Electrical2OMeditionFunctions.myRound(2 * l2, 2)
    End Sub


    ''' <summary>
    ''' Adds two (X, Y) pairs component by component.
    ''' </summary>
    Friend Shared Function SplitAdd(ByVal a As PointF, ByVal b As PointF) As PointF
        Return New PointF(a.X + b.X, a.Y + b.Y)
    End Function

    ''' <summary>
    ''' Widens each component to Double before squaring, so the result keeps Double precision rather
    ''' than Single.
    ''' </summary>
    Friend Shared Function SplitMag(ByVal a As PointF) As Double
        Return Math.Sqrt(CDbl(a.X) * CDbl(a.X) + CDbl(a.Y) * CDbl(a.Y))
    End Function

    ''' <summary>
    ''' True only for a phase-to-phase parent that is not split-phase and has at least one
    ''' phase-to-phase way.
    ''' </summary>
    Friend Shared Function NewWayTwoPoleOnLL(ByVal parent As ElectricalOMCommon.db) As Boolean
        Return parent.IsPhPh AndAlso (Not parent.IsSplitPhase()) AndAlso parent.WaysPhPh() > 0
    End Function

    ''' <summary>
    ''' Phase-to-phase boards map _PhPh, clamped to 1..3, onto slots 3..5. So _PhPh 1 gives 3, 2
    ''' gives 4, and 0 or 7 clamp to 3 and 5. Other boards are chosen by colour: Black is slot 1,
    ''' Gray is slot 2, and any other colour is slot 0.
    ''' </summary>
    Friend Shared Function SplitPhasePrimarySlot(ByVal d As ElectricalOMCommon.db) As Integer
        If d.IsPhPh Then
            Return 2 + Math.Max(1, Math.Min(3, d._PhPh))
        ElseIf d._color = Color.Black Then
            Return 1
        ElseIf d._color = Color.Gray Then
            Return 2
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Each leg's percentage is its own drop VD over vtx, plus the drop already carried from the
    ''' source. For example, VD_L1 = 2 with vtx = 200 gives 1% plus FromSource_vold_drop_L1_per.
    ''' Pair slots average their two legs, and slot 5 or any other value averages L1 and L3. A vtx
    ''' of 0 or less returns 0 before any division.
    ''' </summary>
    Friend Shared Function SplitPhaseSourceDropPer(ByVal tx As ElectricalOMCommon.db, ByVal vtx As Double) As Double
        If vtx <= 0 Then Return 0
        Dim sourceL1 As Double = 100 * tx.VD_L1 / vtx + tx.FromSource_vold_drop_L1_per
        Dim sourceL2 As Double = 100 * tx.VD_L2 / vtx + tx.FromSource_vold_drop_L2_per
        Dim sourceL3 As Double = 100 * tx.VD_L3 / vtx + tx.FromSource_vold_drop_L3_per
        Select Case SplitPhasePrimarySlot(tx)
            Case 0
                Return sourceL1
            Case 1
                Return sourceL2
            Case 2
                Return sourceL3
            Case 3
                Return (sourceL1 + sourceL2) / 2
            Case 4
                Return (sourceL2 + sourceL3) / 2
            Case Else
                Return (sourceL1 + sourceL3) / 2
        End Select
    End Function

    ''' <summary>
    ''' The six values are added as vectors, so components pointing opposite ways cancel. All six
    ''' are then cleared and the total is placed in the slot's variable, with Case Else catching 5
    ''' and any out-of-range slot. Afterwards only one of the ByRef arguments is non-empty.
    ''' </summary>
    Friend Shared Sub SplitPhaseCollapse(ByVal slot As Integer,
                                             ByRef p1 As PointF, ByRef p2 As PointF, ByRef p3 As PointF,
                                             ByRef p12 As PointF, ByRef p23 As PointF, ByRef p13 As PointF)
        Dim total As PointF = New PointF(p1.X + p2.X + p3.X + p12.X + p23.X + p13.X, p1.Y + p2.Y + p3.Y + p12.Y + p23.Y + p13.Y)
        p1 = PointF.Empty
        p2 = PointF.Empty
        p3 = PointF.Empty
        p12 = PointF.Empty
        p23 = PointF.Empty
        p13 = PointF.Empty
        Select Case slot
            Case 0 : p1 = total
            Case 1 : p2 = total
            Case 2 : p3 = total
            Case 3 : p12 = total
            Case 4 : p23 = total
            Case Else : p13 = total
        End Select
    End Sub

    ''' <summary>
    ''' The three results are reset first, so a board with no positive phase or line-to-line voltage
    ''' keeps zeros. For transformers, line-neutral currents are scaled by vL/(vLL/2) and L1-L2
    ''' current by vL/vLL; with vL 230 and vLL 240 these are about 1.917 and 0.958. Other boards use
    ''' factor 1 for both.
    ''' </summary>
    Private Shared Sub SplitPhaseLegs(ByVal d As ElectricalOMCommon.db, ByVal l1n As PointF, ByVal l2n As PointF, ByVal l12 As PointF)
        d.SplitI_L1 = 0
        d.SplitI_L2 = 0
        d.SplitI_N = 0
        Dim vL As Double = d.VoltsPhase
        Dim vLL As Double = d.SplitPhaseVoltsLL
        If vL <= 0 OrElse vLL <= 0 Then Exit Sub
        Dim kNew As Double = vL / (vLL / 2)
        Dim kOld As Double = vL / vLL
        If Not d.IsTransformer Then
            kNew = 1 : kOld = 1
        End If
        ' The L1-L2 current is added with the same sign to both legs.
        d.SplitI_L1 = Math.Sqrt((l1n.X * kNew + l12.X * kOld) ^ 2 + (l1n.Y * kNew + l12.Y * kOld) ^ 2)
        d.SplitI_L2 = Math.Sqrt((l2n.X * kNew + l12.X * kOld) ^ 2 + (l2n.Y * kNew + l12.Y * kOld) ^ 2)
        ' The neutral carries only the difference of the two line-neutral phasors, so equal loads
        ' on L1-N and L2-N give zero.
        d.SplitI_N = Math.Sqrt(((l1n.X - l2n.X) * kNew) ^ 2 + ((l1n.Y - l2n.Y) * kNew) ^ 2)
    End Sub

    ''' <summary>
    ''' Sums the three leg watt values, with and without diversity, and puts the sum back on the
    ''' slot's leg or pair. Single-leg slots take the full sum and pair slots split it in halves.
    ''' Example: 1000, 500 and 0 with slot 3 become 750, 750 and 0. The factors array starts at
    ''' zero, so legs outside the slot end at 0.
    ''' </summary>
    Private Shared Sub SplitPhaseCollapseWatts(d As ElectricalOMCommon.db, ByVal slot As Integer)
        Dim w As Double = d.LOAD_L1_W + d.LOAD_L2_W + d.LOAD_L3_W
        Dim wDF As Double = d.LOAD_L1_W_DF + d.LOAD_L2_W_DF + d.LOAD_L3_W_DF
        Dim factors As Double() = New Double(2) {}
        Select Case slot
            Case 0, 1, 2
                factors(slot) = 1
            Case 3
                factors(0) = 0.5 : factors(1) = 0.5
            Case 4
                factors(1) = 0.5 : factors(2) = 0.5
            Case Else
                factors(0) = 0.5 : factors(2) = 0.5
        End Select
        d.LOAD_L1_W = w * factors(0)
        d.LOAD_L2_W = w * factors(1)
        d.LOAD_L3_W = w * factors(2)
        d.LOAD_L1_W_DF = wDF * factors(0)
        d.LOAD_L2_W_DF = wDF * factors(1)
        d.LOAD_L3_W_DF = wDF * factors(2)
    End Sub

    ''' <summary>
    ''' Scales the values in place: resistance by 1.5/4 and reactance by 1.2/4. For example, rTx
    ''' 0.04 becomes 0.015.
    ''' </summary>
    Friend Shared Sub SplitPhaseHalfWindingTx(ByRef rTx As Double, ByRef xTx As Double)
        rTx = 1.5 * rTx / 4
        xTx = 1.2 * xTx / 4
    End Sub

    ''' <summary>
    ''' Works on a copy of image 95 and overwrites its left columns with image 122 up to that
    ''' image's bar width. Columns between the two bar widths are cleared to transparent. The new
    ''' image is appended, and its index is stored on supply.SplitPhaseImageIndex. At least 123
    ''' images must be present. Any exception is swallowed, which leaves the index unset.
    ''' </summary>
    Private Sub _addSplitPhaseSupplyIcon()
        Try
            ' The count before the Add is the index the new image will get.
            Dim lastIdx As Integer = ImageList1.Images.Count
            If lastIdx <= 122 Then Return
            Dim l2Bmp As New Bitmap(ImageList1.Images(95))
            Using l3Bmp As New Bitmap(ImageList1.Images(122))
                Dim w2 As Integer = _barWidth(l2Bmp)
                Dim w3 As Integer = _barWidth(l3Bmp)
                For x As Integer = 0 To Math.Max(w2, w3) - 1
                    For y As Integer = 0 To l2Bmp.Height - 1
                        l2Bmp.SetPixel(x, y, If(x < w3, l3Bmp.GetPixel(x, y), Color.Transparent))
                    Next
                Next
            End Using
            ImageList1.Images.Add("split_phase_supply.png", l2Bmp)
            ImageList1.Images.SetKeyName(lastIdx, "split_phase_supply.png")
            ElectricalOMCommon.supply.SplitPhaseImageIndex = lastIdx
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Returns the first column, scanning columns 0 through Width \ 3, whose pixels all have zero
    ''' alpha. For example, a 16-pixel image whose first empty column is 4 returns 4. If every
    ''' scanned column has content, it returns Width \ 3.
    ''' </summary>
    Private Shared Function _barWidth(ByVal b As Bitmap) As Integer
        For x As Integer = 0 To b.Width \ 3
            Dim empty As Boolean = True
            For y As Integer = 0 To b.Height - 1
                If b.GetPixel(x, y).A > 0 Then
                    empty = False
                    Exit For
                End If
            Next
            If empty Then Return x
        Next
        Return b.Width \ 3
    End Function

    ''' <summary>
    ''' True only for a type 1 AC transformer that is not an inverter, not DC, not split-phase, and
    ''' is phase-to-phase.
    ''' </summary>
    Friend Shared Function TransformerFoldsToPrimary(ByVal d As ElectricalOMCommon.db) As Boolean
        Return d IsNot Nothing AndAlso d.IsTransformerAC AndAlso Not d._TransformerInverter AndAlso d.type = 1 AndAlso
            Not d.DC AndAlso Not d.IsSplitPhase() AndAlso d.IsPhPh()
    End Function

    ''' <summary>
    ''' f is _PhPh clamped to 1..3, and s is the next leg in cyclic order (1 to 2, 2 to 3, 3 to 1).
    ''' The active legs are L1-L2, L2-L3 or L3-L1, the same pairs as slots 3 to 5. Currents take the
    ''' largest of the three values on both active legs. Powers and ratings take half the three-leg
    ''' sum on each active leg. Inactive legs become 0.
    ''' </summary>
    Friend Shared Sub TransformerFoldToPrimary(ByVal d As ElectricalOMCommon.db)
        Dim f As Integer = Math.Max(1, Math.Min(3, d._PhPh))
        Dim s As Integer = (f Mod 3) + 1
        Dim f1 As Boolean = f = 1 OrElse s = 1
        Dim f2 As Boolean = f = 2 OrElse s = 2
        Dim f3 As Boolean = f = 3 OrElse s = 3
        _foldCurrent(d.FCExportCurrents_L1, d.FCExportCurrents_L2, d.FCExportCurrents_L3, f1, f2, f3)
        _foldCurrent(d.BESSExportCurrents_L1, d.BESSExportCurrents_L2, d.BESSExportCurrents_L3, f1, f2, f3)
        _foldCurrent(d.BESSChargeX_L1, d.BESSChargeX_L2, d.BESSChargeX_L3, f1, f2, f3)
        _foldCurrent(d.BESSChargeY_L1, d.BESSChargeY_L2, d.BESSChargeY_L3, f1, f2, f3)
        _foldCurrent(CType(d, ElectricalOMCommon.element).RENEW_L1_Isc_STC, CType(d, ElectricalOMCommon.element).RENEW_L2_Isc_STC, CType(d, ElectricalOMCommon.element).RENEW_L3_Isc_STC, f1, f2, f3)
        _foldCurrent(CType(d, ElectricalOMCommon.element).RENEW_L1_Isc_STC_MAX, CType(d, ElectricalOMCommon.element).RENEW_L2_Isc_STC_MAX, CType(d, ElectricalOMCommon.element).RENEW_L3_Isc_STC_MAX, f1, f2, f3)
        _foldHalves(d.BESSRatingKVA_L1, d.BESSRatingKVA_L2, d.BESSRatingKVA_L3, f1, f2, f3)
        _foldHalves(CType(d, ElectricalOMCommon.element).RENEW_L1_W, CType(d, ElectricalOMCommon.element).RENEW_L2_W, CType(d, ElectricalOMCommon.element).RENEW_L3_W, f1, f2, f3)
        _foldHalves(CType(d, ElectricalOMCommon.element).RENEW_L1_W_DF, CType(d, ElectricalOMCommon.element).RENEW_L2_W_DF, CType(d, ElectricalOMCommon.element).RENEW_L3_W_DF, f1, f2, f3)
        ' VAx mirrors the folded W on active legs and is zero elsewhere, so it has to follow the
        ' RENEW W fold above.
        CType(d, ElectricalOMCommon.element).RENEW_L1_VAx = If(f1, CType(d, ElectricalOMCommon.element).RENEW_L1_W, 0)
        CType(d, ElectricalOMCommon.element).RENEW_L2_VAx = If(f2, CType(d, ElectricalOMCommon.element).RENEW_L2_W, 0)
        CType(d, ElectricalOMCommon.element).RENEW_L3_VAx = If(f3, CType(d, ElectricalOMCommon.element).RENEW_L3_W, 0)
    End Sub

    ''' <summary>
    ''' Example: 5, 3 and 0 with legs 1 and 2 active become 5, 5 and 0.
    ''' </summary>
    Private Shared Sub _foldCurrent(ByRef a As Double, ByRef b As Double, ByRef c As Double, ByVal on1 As Boolean, ByVal on2 As Boolean, ByVal on3 As Boolean)
        Dim m As Double = Math.Max(a, Math.Max(b, c))
        a = If(on1, m, 0)
        b = If(on2, m, 0)
        c = If(on3, m, 0)
    End Sub

    ''' <summary>
    ''' Example: 600, 200 and 200 with legs 2 and 3 active become 0, 500 and 500. The three-leg sum
    ''' is kept across the two active legs.
    ''' </summary>
    Private Shared Sub _foldHalves(ByRef a As Double, ByRef b As Double, ByRef c As Double, ByVal on1 As Boolean, ByVal on2 As Boolean, ByVal on3 As Boolean)
        Dim [each] As Double = (a + b + c) / 2
        a = If(on1, [each], 0)
        b = If(on2, [each], 0)
        c = If(on3, [each], 0)
    End Sub

    ''' <summary>
    ''' Applies CollapseTo with the board's slot to each of the six NEC load sets and skips any that
    ''' are Nothing.
    ''' </summary>
    Private Shared Sub SplitPhaseCollapseNec(ByVal d As ElectricalOMCommon.db)
        Dim slot As Integer = SplitPhasePrimarySlot(d)
        For Each ln As ElectricalOMCommon.db.nec_loads In New ElectricalOMCommon.db.nec_loads() {
            d.nec_load_cont,
            d.nec_load_noncont,
            d.nec_load_cont_spaces,
            d.nec_load_noncont_spaces,
            d.nec_load_cont_from_downstream,
            d.nec_load_noncont_from_downstream}
            If ln IsNot Nothing Then ln.CollapseTo(slot)
        Next
    End Sub

    Public Sub _clear_undo_history() Implements ElectricalOMCommon.Undo.IUndoHistoryOwner._clear_undo_history
        Me.UndoHistory.ClearAll()
    End Sub

    ''' <summary>
    ''' Does nothing without an active supply. Any open instance is closed first, so only one
    ''' configuration form exists at a time. The new form is built from the schematics root, kept on
    ''' top, and owned by this form.
    ''' </summary>
    Public Sub OnSwitchesConfigurationClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles SwitchesConfigurationToolStripMenuItem.Click
        If Me.ActiveSupply Is Nothing Then Exit Sub
        If _switches_configuration_form IsNot Nothing Then
            _switches_configuration_form.Close()
        End If
        _switches_configuration_form = New PelmeRa.SwitchesConfigurationForm(Me.__schematics_control._ptr_root)
        _switches_configuration_form._main = Me
        _switches_configuration_form.TopMost = True
        _switches_configuration_form.Show(Me)
    End Sub

    Public Function getLangReport() As EnumLangReport
        ' The combo's item order must match the EnumLangReport values. With nothing selected, the
        ' index -1 is cast as it is.
        Return CType(Me.Options.ComboBoxLanguage.SelectedIndex, EnumLangReport)
    End Function

    Public Function UserL1Txt() As String
        ' An empty option box falls back to the default leg label.
        If Options.TextBoxL1txt.Text.Length > 0 Then
            UserL1Txt = Options.TextBoxL1txt.Text
        Else
            UserL1Txt = "L1"
        End If
    End Function

    Public Function UserL2Txt() As String
        If Options.TextBoxL2txt.Text.Length > 0 Then
            UserL2Txt = Options.TextBoxL2txt.Text
        Else
            UserL2Txt = "L2"
        End If
    End Function

    Public Function UserL3Txt() As String
        If Options.TextBoxL3txt.Text.Length > 0 Then
            UserL3Txt = Options.TextBoxL3txt.Text
        Else
            UserL3Txt = "L3"
        End If
    End Function

    ''' <summary>
    ''' With the defaults this gives "L1,L2,L3".
    ''' </summary>
    Public Function UserL1L2L3Txt() As String
        Return UserL1Txt() + "," + UserL2Txt() + "," + UserL3Txt()
    End Function

    Public ReadOnly Property TreeView1 As ElectricalOMCommon.Tree.TreeView
        Get
            Return _TreeView1
        End Get
    End Property

    Public ReadOnly Property _schematics_control As PelmeRa.SchematicsControl
        Get
            Return Me.__schematics_control
        End Get
    End Property

    ''' <summary>
    ''' Walks the whole control tree and collects every Label and PictureBox at any depth.
    ''' Collecting instead of removing lets the caller remove them after enumeration, so no Controls
    ''' collection changes while it is being iterated.
    ''' </summary>
    Public Sub clean_fc_controls(ByVal c As Control, ByRef torem As System.Collections.Generic.List(Of Control))
        If TypeOf c Is Label OrElse TypeOf c Is PictureBox Then torem.Add(c)
        For Each k As Control In c.Controls
            clean_fc_controls(k, torem)
        Next
    End Sub

    ''' <summary>
    ''' The grid editor is built once, with its EAC group hidden, and then stripped of all labels
    ''' and picture boxes. Later accesses return the same instance.
    ''' </summary>
    Public ReadOnly Property FinalCircuitEditorForGrid() As FinalCircuitEditor
        Get
            If _FinalCircuitEditorForGrid Is Nothing Then
                _FinalCircuitEditorForGrid = New FinalCircuitEditor(Me)
                _FinalCircuitEditorForGrid.SuspendLayout()
                _FinalCircuitEditorForGrid.GroupBoxEAC.Visible = False
                _FinalCircuitEditorForGrid.setLang()
                _FinalCircuitEditorForGrid.FromCableChange = True

                Dim torem As New System.Collections.Generic.List(Of System.Windows.Forms.Control)
                For Each c As Control In _FinalCircuitEditorForGrid.Controls
                    clean_fc_controls(c, torem)
                Next
                ' Each collected control is removed from its own parent and then disposed.
                For Each c As Control In torem
                    c.Parent.Controls.Remove(c)
                    c.Dispose()
                Next
            End If
            Return _FinalCircuitEditorForGrid
        End Get
    End Property

    ''' <summary>
    ''' Built once, on first access, behind a wait form. Any visible wait form is closed first so
    ''' that ShowWaitForm does not start a second one. The power factor and motor tabs are removed.
    ''' The editor is docked to fill the second panel of SplitEditorCircuits.
    ''' </summary>
    Public ReadOnly Property FinalCircuitEditor1() As FinalCircuitEditor
        Get
            If _FinalCircuitEditor1 Is Nothing Then
                Me.SplitEditorCircuits.Panel2.SuspendLayout()
                If Functions._MainForm.SplashScreenManager1.IsSplashFormVisible Then Functions._MainForm.SplashScreenManager1.CloseWaitForm()
                Functions._MainForm.SplashScreenManager1.ShowWaitForm()
                Functions._MainForm.SplashScreenManager1.SetWaitFormDescription("")
                _FinalCircuitEditor1 = New FinalCircuitEditor(Me)
                _FinalCircuitEditor1.SuspendLayout()
                _FinalCircuitEditor1.setLang()

                _FinalCircuitEditor1.TabPagePowerFactor.Hide()
                _FinalCircuitEditor1.motorTab.Hide()
                _FinalCircuitEditor1.TabControl1.TabPages.Remove(_FinalCircuitEditor1.TabPagePowerFactor)
                _FinalCircuitEditor1.TabControl1.TabPages.Remove(_FinalCircuitEditor1.motorTab)

                ' Without EAC, the EAC group is hidden and the mobile group is moved up to take
                ' its place.
                If EAC Is Nothing Then
                    _FinalCircuitEditor1.GroupBoxEAC.Visible = False
                    _FinalCircuitEditor1.GroupBoxMobileEOM.Top = 10
                End If
                Me.SplitEditorCircuits.Panel2.Controls.Add(_FinalCircuitEditor1)
                _FinalCircuitEditor1.Dock = DockStyle.Fill
                _FinalCircuitEditor1.ResumeLayout()
                Me.SplitEditorCircuits.Panel2.ResumeLayout()

                If Functions._MainForm.SplashScreenManager1.IsSplashFormVisible Then Functions._MainForm.SplashScreenManager1.CloseWaitForm()
            End If
            Return _FinalCircuitEditor1
        End Get
    End Property

    Public ReadOnly Property DBCircuitEditorForGrid() As DBCircuitEditor
        Get
            If _DBCircuitEditorForGrid Is Nothing Then
                _DBCircuitEditorForGrid = New DBCircuitEditor(Me)
                _DBCircuitEditorForGrid.setLang()
                _DBCircuitEditorForGrid.SuspendLayout()
                _DBCircuitEditorForGrid.BtsSelection1.Visible = False
                _DBCircuitEditorForGrid.GroupBoxEAC.Visible = False
            End If
            ' Visibility is reset to False on every access, not only when the editor is created.
            _DBCircuitEditorForGrid.Visible = False
            Return _DBCircuitEditorForGrid
        End Get
    End Property

    ''' <summary>
    ''' Follows the same first-access pattern as FinalCircuitEditor1 but docks into the first panel
    ''' and hides the BTS selection.
    ''' </summary>
    Public ReadOnly Property DBCircuitEditor1() As DBCircuitEditor
        Get
            If _DBCircuitEditor1 Is Nothing Then
                Me.SplitEditorCircuits.Panel1.SuspendLayout()
                If Functions._MainForm.SplashScreenManager1.IsSplashFormVisible Then Functions._MainForm.SplashScreenManager1.CloseWaitForm()
                Functions._MainForm.SplashScreenManager1.ShowWaitForm()
                Functions._MainForm.SplashScreenManager1.SetWaitFormDescription("")

                _DBCircuitEditor1 = New DBCircuitEditor(Me)
                _DBCircuitEditor1.SuspendLayout()
                _DBCircuitEditor1.setLang()
                _DBCircuitEditor1.BtsSelection1.Visible = False
                If EAC Is Nothing Then
                    _DBCircuitEditor1.GroupBoxEAC.Visible = False
                    _DBCircuitEditor1.GroupBoxMobileEOM.Top = 10
                End If
                Me.SplitEditorCircuits.Panel1.Controls.Add(_DBCircuitEditor1)
                _DBCircuitEditor1.Dock = DockStyle.Fill
                _DBCircuitEditor1.ResumeLayout()
                Me.SplitEditorCircuits.Panel1.ResumeLayout()

                If Functions._MainForm.SplashScreenManager1.IsSplashFormVisible Then Functions._MainForm.SplashScreenManager1.CloseWaitForm()
            End If
            Return _DBCircuitEditor1
        End Get
    End Property

    ''' <summary>
    ''' The cached calculation supply is always cleared. The current undo step is only marked as
    ''' recalculating all supplies when a history exists and no undo or redo is in progress.
    ''' </summary>
    Public Sub RecalculateAllSupplies()
        _LocalActiveSupplyForCalcs = Nothing
        If UndoObjectsHistory Is Nothing OrElse mainUnderUndoRedo Then Exit Sub
        Me.UndoObjectsHistory._mark_step_recalculates_all_supplies()
    End Sub

    ''' <summary>
    ''' Acts only when s differs from the current active supply node. It then updates the node and
    ''' the calculation cache, and refreshes the status strip unless updateStrip is False.
    ''' </summary>
    Public Sub SetActiveSupplyInternal(ByVal s As ElectricalOMCommon.supply, Optional ByVal updateStrip As Boolean = True)
        If _schematics_control._ptr_root._active_supply_node IsNot s Then
            _schematics_control._ptr_root._active_supply_node = s
            _LocalActiveSupplyForCalcs = s
            If updateStrip Then UpdateStatusStrip()
        End If
    End Sub

    ''' <summary>
    ''' The End statement stops the process at once, so closing handlers and Dispose are not run.
    ''' </summary>
    Public Sub ForceTerminate()
        End
    End Sub

    Public Property ActiveSupply() As ElectricalOMCommon.supply
        Get
            ' Returns Nothing while the schematics control or its root is not yet available.
            If _schematics_control Is Nothing OrElse _schematics_control._ptr_root Is Nothing Then Return Nothing
            Return _schematics_control._ptr_root._active_supply
        End Get
        Set(ByVal s As ElectricalOMCommon.supply)
            ' The EAC source label is updated even when the root is missing, and it shows "-" when
            ' no supply is set.
            If _schematics_control IsNot Nothing AndAlso _schematics_control._ptr_root IsNot Nothing Then
                _schematics_control._ptr_root._active_supply = s
            End If
            If EAC IsNot Nothing Then
                If s Is Nothing Then
                    EAC.LabelEAC_Source.Text = "-"
                Else
                    EAC.LabelEAC_Source.Text = s.Text
                End If
            End If
        End Set
    End Property


End Class
