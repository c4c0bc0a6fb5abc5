' Edits the circuit rows of the board selected in this control, held in _dbtest, through
' context-menu and toolbar handlers on a DevExpress banded grid. Each handler reads the grid's
' focused row handle, uses it directly as an index into _dbtest.DBRows, changes the DBRow objects,
' and then pushes the result back with FillDb or SetRowCellValue. After a full refill the focused
' row handle saved beforehand is set again. Handlers that edit one row first refuse rows marked
' IsLocked. The draw handler only changes how cells look and never writes to the rows.
Imports System.ComponentModel
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports ElectricalOMCommon

Partial Public Class DB_TestResults
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Renumbers every row of the board in list order, so the circuit numbers run without gaps.
    ''' FixCircuitNo renumbers from the start of the phase cycle, while the L1, L2 and L3 items
    ''' choose the phase the cycle starts from. On a three-phase board, single-phase rows share one
    ''' number across L1, L2 and L3, and each three-phase row takes a number of its own. On a
    ''' single-phase board, every row gets the next number with the same phase label.
    ''' </summary>
    Private Sub FixCircuitNoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FixCircuitNoToolStripMenuItem.Click, L1ToolStripMenuItem.Click, L2ToolStripMenuItem.Click, L3ToolStripMenuItem.Click
        If _dbtest Is Nothing Then Exit Sub


        ' lphase holds the phase handed out most recently, not the next one. On a three-phase
        ' board the cycle moves forward before each single-phase row is numbered.
        Dim lphase As String = "L1"
        ' Renumbering a single-phase board with the plain FixCircuitNo item changes nothing, so
        ' the handler returns before touching any row.
        If sender Is FixCircuitNoToolStripMenuItem AndAlso _dbtest.Phase = 1 Then
            'Nothing to do
            Exit Sub
        ElseIf sender Is FixCircuitNoToolStripMenuItem AndAlso _dbtest.Phase = 3 Then
            ' Starting from L3 makes the first single-phase row wrap round to L1 and open a new
            ' number. For example, four single-phase rows become 1.L1, 1.L2, 1.L3 and 2.L1.
            lphase = "L3"
        End If
        ' The focused handle is captured here because FillDb at the end rebuilds the grid, and the
        ' same row is focused again afterwards.
        Dim iSelectedRow As Integer = BandedGridView1.FocusedRowHandle
        Dim iPhase As Integer = _dbtest.Phase
        ' The L2 and L3 items override the starting phase chosen above, for either board type.
        If sender Is L2ToolStripMenuItem Then
            lphase = "L2"
        ElseIf sender Is L3ToolStripMenuItem Then
            lphase = "L3"
        End If
        ' One counter is shared by all rows and is raised before it is used, so the first number
        ' handed out is 1.
        Dim iNr As Integer = 0
        For Each row As DBRow In _dbtest.DBRows
            If iPhase = 3 Then
                ' A single-phase row on a three-phase board takes the next phase in the cycle L1,
                ' L2, L3. Only the wrap from L3 back to L1 raises the circuit number.
                If row.Phase = 1 Then
                    'L1
                    If lphase = "L1" Then
                        lphase = "L2"
                    ElseIf lphase = "L2" Then
                        lphase = "L3"
                    Else
                        lphase = "L1"
                        iNr += 1
                    End If
                    Dim parts As String = ""
                    If Not row.CircuitNo Is Nothing AndAlso row.CircuitNo.Length > 0 AndAlso IsNumeric(row.CircuitNo(0)) Then
                        row.CircuitNo.Split(".")
                        If parts.Length > 1 Then
                            row.CircuitNo = iNr & "." & parts(1)
                        Else
                            row.CircuitNo = iNr & "." & lphase
                        End If
                    Else
                        row.CircuitNo = iNr & "." & lphase
                    End If
                Else
                    'TP
                    iNr += 1
                    ' A three-phase row always gets a fresh number. Its phase text is kept when it
                    ' ends in TP or L1,L2,L3 and otherwise falls back to TP.
                    If Not row.CircuitNo Is Nothing AndAlso row.CircuitNo.Length > 0 Then
                        If row.CircuitNo.EndsWith("TP") Then
                            row.CircuitNo = iNr & "." & "TP"
                        ElseIf row.CircuitNo.EndsWith("L1,L2,L3") Then
                            row.CircuitNo = iNr & "." & "L1,L2,L3"
                        Else
                            ' Only the segment straight after the first dot is kept. For example,
                            ' "3.A.B" renumbered as circuit 5 becomes "5.A".
                            Dim parts As String() = row.CircuitNo.Split(".")
                            If parts.Length > 1 Then
                                row.CircuitNo = iNr & "." & parts(1)
                            Else
                                row.CircuitNo = iNr & "." & "TP"
                            End If
                        End If
                    Else
                        row.CircuitNo = iNr & "." & "TP"
                    End If
                End If
            Else
                'SP
                iNr += 1
                ' On a single-phase board every row starts a new circuit with the same label.
                ' Starting from L2, three rows become 1.L2, 2.L2 and 3.L2.
                row.CircuitNo = iNr & "." & lphase
            End If
        Next
        ' The rows were changed in place, so the grid is refilled from _dbtest before focus is
        ' restored.
        FillDb(_dbtest, False)
        BandedGridView1.FocusedRowHandle = iSelectedRow
    End Sub

    ''' <summary>
    ''' Changes the phase of the focused row to TP or to L1, L2 or L3, and rewrites only the label
    ''' part of its circuit number. The split item turns a three-phase row into L1, L2 and L3 rows.
    ''' Choosing TP on an L1 row that is followed by L2 and L3 rows offers to merge them back into
    ''' one row.
    ''' </summary>
    Private Sub TPToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TPToolStripMenuItem.Click, L1ToolStripMenuItem1.Click, L2ToolStripMenuItem1.Click, L3ToolStripMenuItem1.Click, TPSPL1L2L3ToolStripMenuItem.Click
        ' The grid's row handle is used as a list index, so handles outside 0 to Count-1 are
        ' ignored.
        If Not _dbtest Is Nothing AndAlso BandedGridView1.FocusedRowHandle >= 0 AndAlso BandedGridView1.FocusedRowHandle <= _dbtest.DBRows.Count - 1 Then
            Dim iSelectedRow As Integer = BandedGridView1.FocusedRowHandle
            If _dbtest.DBRows(iSelectedRow).IsLocked Then
                MessageBox.Show("The row is locked. Please unlock the row to allow editing...", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            ' Every item except TP sets the row to phase 1. The split item keeps the defaults of
            ' phase 1 and L1, because the focused row becomes the L1 part.
            Dim iPhase As Integer = 1
            Dim lphase As String = "L1"
            If sender Is TPToolStripMenuItem Then
                iPhase = 3
                lphase = "TP"
            ElseIf sender Is L2ToolStripMenuItem1 Then
                lphase = "L2"
            ElseIf sender Is L3ToolStripMenuItem1 Then
                lphase = "L3"
            ElseIf sender Is TPSPL1L2L3ToolStripMenuItem AndAlso _dbtest.DBRows(iSelectedRow).Phase = 1 Then
                MessageBox.Show("Please select a 3 Phase row", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            ' Giving a row the TP phase forces the whole board to three phase, but only after the
            ' user confirms. Cancelling leaves both the row and the board unchanged.
            If iPhase = 3 AndAlso _dbtest.Phase = 1 Then
                If MessageBox.Show("This is a single phase board. If you continue it will be converted to three phase?", "Message", MessageBoxButtons.OKCancel) = System.Windows.Forms.DialogResult.OK Then
                    _dbtest.Phase = 3
                Else
                    Exit Sub
                End If
            End If
            ' The row's phase is stored even when the circuit number below cannot be parsed and
            ' stays as it was.
            _dbtest.DBRows(iSelectedRow).Phase = iPhase
            Try
                Dim circuitnobefore As String = _dbtest.DBRows(iSelectedRow).CircuitNo
                Dim circuitNo As String = ""
                ' On a single-phase board the number is rebuilt from the row position. For
                ' example, the fifth row (index 4) given L2 becomes "5.L2".
                If _dbtest.Phase = 1 Then
                    _dbtest.DBRows(iSelectedRow).CircuitNo = (iSelectedRow + 1) & "." & lphase
                    ' circuitNo keeps only the numeric part. The split and merge steps below use
                    ' it to build the names of the companion rows.
                    circuitNo = iSelectedRow + 1
                ElseIf _dbtest.DBRows(iSelectedRow).CircuitNo IsNot Nothing Then
                    If _dbtest.DBRows(iSelectedRow).CircuitNo.Contains(".") Then
                        Dim xbuf As String() = _dbtest.DBRows(iSelectedRow).CircuitNo.Split(".")
                        If xbuf.Length > 0 Then
                            If IsNumeric(xbuf(0)) Then
                                circuitNo = xbuf(0)
                                _dbtest.DBRows(iSelectedRow).CircuitNo = xbuf(0) & "." & lphase
                            End If
                        End If
                    ElseIf _dbtest.DBRows(iSelectedRow).CircuitNo.Contains("\") Then
                        Dim xbuf As String() = _dbtest.DBRows(iSelectedRow).CircuitNo.Split("\")
                        If xbuf.Length > 0 Then
                            If IsNumeric(xbuf(0)) Then
                                circuitNo = xbuf(0)
                                _dbtest.DBRows(iSelectedRow).CircuitNo = xbuf(0) & "\" & lphase
                            End If
                        End If
                    ElseIf _dbtest.DBRows(iSelectedRow).CircuitNo.Contains("/") Then
                        Dim xbuf As String() = _dbtest.DBRows(iSelectedRow).CircuitNo.Split("/")
                        If xbuf.Length > 0 Then
                            If IsNumeric(xbuf(0)) Then
                                circuitNo = xbuf(0)
                                _dbtest.DBRows(iSelectedRow).CircuitNo = xbuf(0) & "/" & lphase
                            End If
                        End If
                    ElseIf _dbtest.DBRows(iSelectedRow).CircuitNo.Contains("-") Then
                        Dim xbuf As String() = _dbtest.DBRows(iSelectedRow).CircuitNo.Split("-")
                        If xbuf.Length > 0 Then
                            If IsNumeric(xbuf(0)) Then
                                circuitNo = xbuf(0)
                                _dbtest.DBRows(iSelectedRow).CircuitNo = xbuf(0) & "-" & lphase
                            End If
                        End If
                    End If
                End If
                ' The split only happens once the board is three phase. The two clones always use
                ' a dot separator, whatever separator the focused row has.
                If sender Is TPSPL1L2L3ToolStripMenuItem AndAlso iPhase = 1 AndAlso _dbtest.Phase = 3 Then
                    Dim l2 As DBRow = _dbtest.DBRows(iSelectedRow).Clone(Nothing, _dbtest, True)
                    l2.CircuitNo = circuitNo & ".L2"
                    Dim l3 As DBRow = _dbtest.DBRows(iSelectedRow).Clone(Nothing, _dbtest, True)
                    l3.CircuitNo = circuitNo & ".L3"
                    ' The clones go directly below the focused row, so "4.TP" becomes the
                    ' consecutive rows 4.L1, 4.L2 and 4.L3.
                    _dbtest.DBRows.Insert(iSelectedRow + 1, l2)
                    _dbtest.DBRows.Insert(iSelectedRow + 2, l3)
                End If
                Dim remData As New List(Of DBRow)
                ' The merge offer only applies when TP was chosen on a three-phase board and a
                ' numeric circuit number was found above.
                If sender Is TPToolStripMenuItem AndAlso _dbtest.Phase <> 1 AndAlso iPhase = 3 AndAlso circuitNo.Length > 0 AndAlso IsNumeric(circuitNo) Then
                    ' Only the suffixes of the two following rows are compared, not their numbers.
                    ' For example, "4.L1" set to TP, followed by rows ending .L2 and .L3, collects
                    ' those two rows for removal.
                    If circuitnobefore.EndsWith(".L1") AndAlso _dbtest.DBRows.Count > iSelectedRow + 2 AndAlso _dbtest.DBRows(iSelectedRow + 1).CircuitNo.EndsWith(".L2") AndAlso _dbtest.DBRows(iSelectedRow + 2).CircuitNo.EndsWith(".L3") Then
                        remData.Add(_dbtest.DBRows(iSelectedRow + 1))
                        remData.Add(_dbtest.DBRows(iSelectedRow + 2))
                    End If
                    If remData.Count > 0 Then
                        ' Nothing is removed unless the user answers Yes. Otherwise the L2 and L3
                        ' rows stay below the new TP row.
                        If MessageBox.Show("Remove L2,L3 rows?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                            For Each row As DBRow In remData
                                _dbtest.DBRows.Remove(row)
                            Next
                        End If
                    End If
                End If

                ' Only the number cell of the focused row is written back to the grid, instead of
                ' refilling it with FillDb.
                BandedGridView1.SetRowCellValue(iSelectedRow, No, _dbtest.DBRows(iSelectedRow).CircuitNo)
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Adds a new observation to the focused row and opens the observations dialog on it, so it can
    ''' be completed straight away.
    ''' </summary>
    Private Sub AddObservationToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddObservationToolStripMenuItem.Click
        If Not _dbtest Is Nothing AndAlso BandedGridView1.FocusedRowHandle >= 0 AndAlso BandedGridView1.FocusedRowHandle <= _dbtest.DBRows.Count - 1 Then
            Dim selRow As Integer = BandedGridView1.FocusedRowHandle
            Dim row As DBRow = _dbtest.DBRows(selRow)
            Dim observation As New DBObservation
            ' New observations start with classification C1, which the user can change in the
            ' dialog.
            observation.ClassificationCode = "C1"
            ' The back reference to the row is set before the dialog opens, so the observation is
            ' already linked to its circuit.
            observation._Ref = row
            ' The observation is added to the row before the dialog is initialised, so init lists
            ' it together with the row's existing entries.
            row.Observations.Add(observation)

            Dim df As New DBObservations
            df._certificate = _cert
            df._main = _main
            ' The dialog gets the row's lock state, so a locked row's observations are opened in
            ' the matching locked or unlocked mode.
            df.LockUnlock(row.IsLocked)
            df.Observations1.init(row, _main)
            ' The new observation was appended last, so the last index focuses it.
            df.Observations1.GridView1.FocusedRowHandle = row.Observations.Count - 1

            ' The dialog is modal and owned by this control, and it is disposed as soon as it
            ' closes.
            df.ShowDialog(Me)
            df.Dispose()
            ' The certificate is marked as needing a save whatever the dialog returned, because
            ' the observation was already added to the row before the dialog opened.
            _certificate_form.SetNeedsSave(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Writes a fill text into the focused row, starting at the focused column and moving to every
    ''' visible column to its right. The plain items fill only cells that are Nothing or empty,
    ''' while the "All" items overwrite every cell in that range.
    ''' </summary>
    Private Sub FillEmptyWithNAToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FillNA.Click, FillAllNA.Click, FillLIM.Click, FillAllLim.Click, FillDot.Click, FillAllDot.Click
        If Not _dbtest Is Nothing AndAlso BandedGridView1.FocusedRowHandle >= 0 AndAlso BandedGridView1.FocusedRowHandle <= _dbtest.DBRows.Count - 1 Then
            ' Closing the editor first commits any value being typed, so the checks below see it
            ' and the refill does not drop it.
            BandedGridView1.CloseEditor()
            Dim iSelectedRow As Integer = BandedGridView1.FocusedRowHandle
            Dim row As DBRow = _dbtest.DBRows(iSelectedRow)
            If row.IsLocked Then
                MessageBox.Show("The row is locked. Please unlock the row to allow editing...", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            Dim bAll As Boolean = False
            ' The fill text comes from the clicked item's Tag. The Tag "def" stands for the
            ' configured default empty-field text in GlobalData.
            Dim fillContent As String = sender.Tag
            If fillContent = "def" Then
                fillContent = GlobalData.UKFormsEmptyFileds
            End If
            ' The FillAll items overwrite cells that already hold values.
            If sender Is FillAllLim OrElse sender Is FillAllDot OrElse sender Is FillAllNA OrElse sender Is FillAllWithDefaultEmptyTextToolStripMenuItem Then
                bAll = True
            End If
            Dim bRequiresUpdate As Boolean = False
            ' Columns are compared by visible index, so only columns shown at or right of the
            ' focused one are filled. Hidden columns have a visible index of -1 and are never
            ' reached. For example, with the focus on Zs, the fill covers Zs and the RCD, AFDD and
            ' later columns to its right.
            Dim iVisibleIndex As Integer = BandedGridView1.FocusedColumn.VisibleIndex
            For Each col As GridColumn In BandedGridView1.Columns
                ' The columns from No through MaxZs are design data and are skipped when the
                ' board's design is locked. Filling one of them also sets that field's AllowEdit
                ' flag.
                If col.VisibleIndex >= iVisibleIndex AndAlso col Is No AndAlso Not _dbtest.LockedDesign Then
                    If bAll OrElse row.CircuitNo Is Nothing OrElse (Not row.CircuitNo Is Nothing AndAlso row.CircuitNo.Length = 0) Then
                        row.CircuitNo = fillContent
                        row.CircuitNoAllowEdit = True
                        bRequiresUpdate = True
                    End If
                ElseIf col.VisibleIndex >= iVisibleIndex AndAlso col Is Description AndAlso Not _dbtest.LockedDesign Then
                    If bAll OrElse row.Description Is Nothing OrElse (Not row.Description Is Nothing AndAlso row.Description.Length = 0) Then
                        row.Description = fillContent
                        row.DescriptionAllowEdit = True
                        bRequiresUpdate = True
                    End If
                ElseIf col.VisibleIndex >= iVisibleIndex AndAlso col Is TypeOfWiring AndAlso Not _dbtest.LockedDesign Then
                    If bAll OrElse row.TypeOfWiring Is Nothing OrElse (Not row.TypeOfWiring Is Nothing AndAlso row.TypeOfWiring.Length = 0) Then
                        row.TypeOfWiring = fillContent
                        row.TypeOfWiringAllowEdit = True
                        bRequiresUpdate = True
                    End If
                ElseIf col.VisibleIndex >= iVisibleIndex AndAlso col Is ReferenceMethod AndAlso Not _dbtest.LockedDesign Then
                    If bAll OrElse row.ReferenceMethod Is Nothing OrElse (Not row.ReferenceMethod Is Nothing AndAlso row.ReferenceMethod.Length = 0) Then
                        row.ReferenceMethod = fillContent
                        row.ReferenceMethodAllowEdit = True
                        bRequiresUpdate = True
                    End If
                ElseIf col.VisibleIndex >= iVisibleIndex AndAlso col Is PointsServed AndAlso Not _dbtest.LockedDesign Then
                    If bAll OrElse row.NoOfPointsServed Is Nothing OrElse (Not row.NoOfPointsServed Is Nothing AndAlso row.NoOfPointsServed.Length = 0) Then
                        row.NoOfPointsServed = fillContent
                        row.NoOfPointsServedAllowEdit = True
                        bRequiresUpdate = True
                    End If
                ElseIf col.VisibleIndex >= iVisibleIndex AndAlso col Is Live AndAlso Not _dbtest.LockedDesign Then
                    If bAll OrElse row.Live Is Nothing OrElse (Not row.Live Is Nothing AndAlso row.Live.Length = 0) Then
                        row.Live = fillContent
                        row.CircuitNoAllowEdit = True
                        bRequiresUpdate = True
                    End If
                ElseIf col.VisibleIndex >= iVisibleIndex AndAlso col Is cpc AndAlso Not _dbtest.LockedDesign Then
                    If bAll OrElse row.cpc Is Nothing OrElse (Not row.cpc Is Nothing AndAlso row.cpc.Length = 0) Then
                        row.cpc = fillContent
                        row.cpcAllowEdit = True
                        bRequiresUpdate = True
                    End If
                ElseIf col.VisibleIndex >= iVisibleIndex AndAlso col Is MaxTime AndAlso Not _dbtest.LockedDesign Then
                    If bAll OrElse row.maxTime Is Nothing OrElse (Not row.maxTime Is Nothing AndAlso row.maxTime.Length = 0) Then
                        row.maxTime = fillContent
                        row.maxTimeAllowEdit = True
                        bRequiresUpdate = True
                    End If
                ElseIf col.VisibleIndex >= iVisibleIndex AndAlso col Is OPD_BSEN AndAlso Not _dbtest.LockedDesign Then
                    If bAll OrElse row.OPD_BSEN Is Nothing OrElse (Not row.OPD_BSEN Is Nothing AndAlso row.OPD_BSEN.Length = 0) Then
                        row.OPD_BSEN = fillContent
                        row.OPD_AllowEdit = True
                        bRequiresUpdate = True
                    End If
                ElseIf col.VisibleIndex >= iVisibleIndex AndAlso col Is OPD_Type AndAlso Not _dbtest.LockedDesign Then
                    If bAll OrElse row.OPD_Type Is Nothing OrElse (Not row.OPD_Type Is Nothing AndAlso row.OPD_Type.Length = 0) Then
                        row.OPD_Type = fillContent
                        row.OPD_AllowEdit = True
                        bRequiresUpdate = True
                    End If
                ElseIf col.VisibleIndex >= iVisibleIndex AndAlso col Is OPD_RATING AndAlso Not _dbtest.LockedDesign Then
                    If bAll OrElse row.OPD_Rating Is Nothing OrElse (Not row.OPD_Rating Is Nothing AndAlso row.OPD_Rating.Length = 0) Then
                        row.OPD_Rating = fillContent
                        row.OPD_AllowEdit = True
                        bRequiresUpdate = True
                    End If
                ElseIf col.VisibleIndex >= iVisibleIndex AndAlso col Is OPD_Capacity AndAlso Not _dbtest.LockedDesign Then
                    If bAll OrElse row.OPD_Capacity Is Nothing OrElse (Not row.OPD_Capacity Is Nothing AndAlso row.OPD_Capacity.Length = 0) Then
                        row.OPD_Capacity = fillContent
                        row.OPD_AllowEdit = True
                        bRequiresUpdate = True
                    End If
                ElseIf col.VisibleIndex >= iVisibleIndex AndAlso col Is RCD_mA AndAlso Not _dbtest.LockedDesign Then
                    If bAll OrElse row.RCD_mA Is Nothing OrElse (Not row.RCD_mA Is Nothing AndAlso row.RCD_mA.Length = 0) Then
                        row.RCD_mA = fillContent
                        row.RCD_mAAllowEdit = True
                        bRequiresUpdate = True
                    End If
                ElseIf col.VisibleIndex >= iVisibleIndex AndAlso col Is RCD_BSEN AndAlso Not _dbtest.LockedDesign Then
                    If bAll OrElse row.RCD_BSEN Is Nothing OrElse (Not row.RCD_BSEN Is Nothing AndAlso row.RCD_BSEN.Length = 0) Then
                        row.RCD_BSEN = fillContent
                        row.RCD_mAAllowEdit = True
                        bRequiresUpdate = True
                    End If
                ElseIf col.VisibleIndex >= iVisibleIndex AndAlso col Is RCD_Type AndAlso Not _dbtest.LockedDesign Then
                    If bAll OrElse row.RCD_Type Is Nothing OrElse (Not row.RCD_Type Is Nothing AndAlso row.RCD_Type.Length = 0) Then
                        row.RCD_Type = fillContent
                        row.RCD_mAAllowEdit = True
                        bRequiresUpdate = True
                    End If
                ElseIf col.VisibleIndex >= iVisibleIndex AndAlso col Is RCD_Rating AndAlso Not _dbtest.LockedDesign Then
                    If bAll OrElse row.RCD_A Is Nothing OrElse (Not row.RCD_A Is Nothing AndAlso row.RCD_A.Length = 0) Then
                        row.RCD_A = fillContent
                        row.RCD_mAAllowEdit = True
                        bRequiresUpdate = True
                    End If
                ElseIf col.VisibleIndex >= iVisibleIndex AndAlso col Is MaxZs AndAlso Not _dbtest.LockedDesign Then
                    If bAll OrElse row.MaxZs Is Nothing OrElse (Not row.MaxZs Is Nothing AndAlso row.MaxZs.Length = 0) Then
                        row.MaxZs = fillContent
                        row.MaxZsAllowEdit = True
                        bRequiresUpdate = True
                    End If
                ElseIf col.VisibleIndex >= iVisibleIndex AndAlso col Is RingR1 Then
                    If bAll OrElse row.RingR1 Is Nothing OrElse (Not row.RingR1 Is Nothing AndAlso row.RingR1.Length = 0) Then
                        row.RingR1 = fillContent
                        bRequiresUpdate = True
                    End If
                ElseIf col.VisibleIndex >= iVisibleIndex AndAlso col Is RingR2 Then
                    If bAll OrElse row.RingR2 Is Nothing OrElse (Not row.RingR2 Is Nothing AndAlso row.RingR2.Length = 0) Then
                        row.RingR2 = fillContent
                        bRequiresUpdate = True
                    End If
                ElseIf col.VisibleIndex >= iVisibleIndex AndAlso col Is RingRN Then
                    If bAll OrElse row.RingRN Is Nothing OrElse (Not row.RingRN Is Nothing AndAlso row.RingRN.Length = 0) Then
                        row.RingRN = fillContent
                        bRequiresUpdate = True
                    End If
                ElseIf col.VisibleIndex >= iVisibleIndex AndAlso col Is ALL_R1R2 Then
                    If bAll OrElse row.ALL_R1R2 Is Nothing OrElse (Not row.ALL_R1R2 Is Nothing AndAlso row.ALL_R1R2.Length = 0) Then
                        row.ALL_R1R2 = fillContent
                        bRequiresUpdate = True
                    End If
                ElseIf col.VisibleIndex >= iVisibleIndex AndAlso col Is ALL_R2 Then
                    If bAll OrElse row.ALL_R2 Is Nothing OrElse (Not row.ALL_R2 Is Nothing AndAlso row.ALL_R2.Length = 0) Then
                        row.ALL_R2 = fillContent
                        bRequiresUpdate = True
                    End If
                ElseIf col.VisibleIndex >= iVisibleIndex AndAlso col Is TestVoltage Then
                    If bAll OrElse row.InsulationVoltage Is Nothing OrElse (Not row.InsulationVoltage Is Nothing AndAlso row.InsulationVoltage.Length = 0) Then
                        row.InsulationVoltage = fillContent
                        bRequiresUpdate = True
                    End If
                ElseIf col.VisibleIndex >= iVisibleIndex AndAlso col Is Polarity Then
                    If bAll OrElse row.Polarity Is Nothing OrElse (Not row.Polarity Is Nothing AndAlso row.Polarity.Length = 0) Then
                        row.Polarity = fillContent
                        bRequiresUpdate = True
                    End If
                ElseIf col.VisibleIndex >= iVisibleIndex AndAlso col Is MOhms_LL Then
                    If bAll OrElse row.MOhms_LL Is Nothing OrElse (Not row.MOhms_LL Is Nothing AndAlso row.MOhms_LL.Length = 0) Then
                        row.MOhms_LL = fillContent
                        bRequiresUpdate = True
                    End If
                ElseIf col.VisibleIndex >= iVisibleIndex AndAlso col Is MOhms_LE Then
                    If bAll OrElse row.MOhms_LE Is Nothing OrElse (Not row.MOhms_LE Is Nothing AndAlso row.MOhms_LE.Length = 0) Then
                        row.MOhms_LE = fillContent
                        bRequiresUpdate = True
                    End If
                ElseIf col.VisibleIndex >= iVisibleIndex AndAlso col Is Zs Then
                    If bAll OrElse row.Zs Is Nothing OrElse (Not row.Zs Is Nothing AndAlso row.Zs.Length = 0) Then
                        row.Zs = fillContent
                        bRequiresUpdate = True
                    End If
                ElseIf col.VisibleIndex >= iVisibleIndex AndAlso col Is RCD_IDn Then
                    If bAll OrElse row.RCD_t_IDn Is Nothing OrElse (Not row.RCD_t_IDn Is Nothing AndAlso row.RCD_t_IDn.Length = 0) Then
                        row.RCD_t_IDn = fillContent
                        bRequiresUpdate = True
                    End If
                ElseIf col.VisibleIndex >= iVisibleIndex AndAlso col Is RCD_5IDn Then
                    If bAll OrElse row.RCD_t_5IDn Is Nothing OrElse (Not row.RCD_t_5IDn Is Nothing AndAlso row.RCD_t_5IDn.Length = 0) Then
                        row.RCD_t_5IDn = fillContent
                        bRequiresUpdate = True
                    End If
                ElseIf col.VisibleIndex >= iVisibleIndex AndAlso col Is RCD_Test Then
                    If bAll OrElse row.RCD_test Is Nothing OrElse (Not row.RCD_test Is Nothing AndAlso row.RCD_test.Length = 0) Then
                        row.RCD_test = fillContent
                        bRequiresUpdate = True
                    End If
                ElseIf col.VisibleIndex >= iVisibleIndex AndAlso col Is AFDD Then
                    If bAll OrElse row.AFDD Is Nothing OrElse (Not row.AFDD Is Nothing AndAlso row.AFDD.Length = 0) Then
                        row.AFDD = fillContent
                        bRequiresUpdate = True
                    End If
                ElseIf col.VisibleIndex >= iVisibleIndex AndAlso col Is Final_Circuit Then
                    If bAll OrElse row.Final_Circuit Is Nothing OrElse (Not row.Final_Circuit Is Nothing AndAlso row.Final_Circuit.Length = 0) Then
                        row.Final_Circuit = fillContent
                        bRequiresUpdate = True
                    End If
                ElseIf col.VisibleIndex >= iVisibleIndex AndAlso col Is Remarks Then
                    If bAll OrElse row.Remarks Is Nothing OrElse (Not row.Remarks Is Nothing AndAlso row.Remarks.Length = 0) Then
                        row.Remarks = fillContent
                        bRequiresUpdate = True
                    End If
                ElseIf col.VisibleIndex >= iVisibleIndex AndAlso col Is Fixed Then
                    If bAll OrElse row.Fixed_Adjust_FA Is Nothing OrElse (Not row.Fixed_Adjust_FA Is Nothing AndAlso row.Fixed_Adjust_FA.Length = 0) Then
                        row.Fixed_Adjust_FA = fillContent
                        bRequiresUpdate = True
                    End If
                ElseIf col.VisibleIndex >= iVisibleIndex AndAlso col Is Adjust Then
                    If bAll OrElse row.Adjust_delays Is Nothing OrElse (Not row.Adjust_delays Is Nothing AndAlso row.Adjust_delays.Length = 0) Then
                        row.Adjust_delays = fillContent
                        bRequiresUpdate = True
                    End If
                ElseIf col.VisibleIndex >= iVisibleIndex AndAlso col Is EFLI Then
                    If bAll OrElse row.EFLI_Zs Is Nothing OrElse (Not row.EFLI_Zs Is Nothing AndAlso row.EFLI_Zs.Length = 0) Then
                        row.EFLI_Zs = fillContent
                        bRequiresUpdate = True
                    End If
                ElseIf col.VisibleIndex >= iVisibleIndex AndAlso col Is PSCC Then
                    If bAll OrElse row.PSCC_kA Is Nothing OrElse (Not row.PSCC_kA Is Nothing AndAlso row.PSCC_kA.Length = 0) Then
                        row.PSCC_kA = fillContent
                        bRequiresUpdate = True
                    End If
                ElseIf col.VisibleIndex >= iVisibleIndex AndAlso col Is Phase Then
                    If bAll OrElse row.Phase_Rotation Is Nothing OrElse (Not row.Phase_Rotation Is Nothing AndAlso row.Phase_Rotation.Length = 0) Then
                        row.Phase_Rotation = fillContent
                        bRequiresUpdate = True
                    End If
                ElseIf col.VisibleIndex >= iVisibleIndex AndAlso col Is MinP Then
                    If bAll OrElse row.Min_PSCC_kA Is Nothing OrElse (Not row.Min_PSCC_kA Is Nothing AndAlso row.Min_PSCC_kA.Length = 0) Then
                        row.Min_PSCC_kA = fillContent
                        bRequiresUpdate = True
                    End If
                End If
            Next
            ' The grid is refilled only when at least one cell changed, and the focus is put back
            ' on the edited row afterwards.
            If bRequiresUpdate Then
                FillDb(_dbtest, False)
                BandedGridView1.FocusedRowHandle = iSelectedRow
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adjusts how cells are drawn without changing any row data.
    ''' </summary>
    Private Sub BandedGridView1_CustomDrawCell(sender As Object, e As RowCellCustomDrawEventArgs) Handles BandedGridView1.CustomDrawCell
        ' Clearing the button rectangle of the first visible column stops a cell button from being
        ' drawn in it.
        If e.Column.VisibleIndex = 0 Then
            DirectCast(e.Cell, GridCellInfo).CellButtonRect = Rectangle.Empty
        End If
        ' The number and description cells of the focused row are tinted, so the current circuit
        ' stands out.
        If e.RowHandle = BandedGridView1.FocusedRowHandle Then
            If e.Column Is No OrElse e.Column Is Description Then
                e.Appearance.BackColor = Color.LightCyan
            End If
        End If
        If e.Column Is ALL_R1R2 Then
            'show calced values in italic as to warn that these are calculated and not original values
            Dim x As Integer = e.RowHandle
            ' Negative or out-of-range handles have no matching DBRow and keep the default look.
            If x >= 0 AndAlso _dbtest.DBRows.Count > x Then
                If _dbtest.DBRows(x).IsR1R2Calced Then
                    Dim f As New Font(e.Appearance.Font, FontStyle.Italic)
                    e.Appearance.Font = f
                End If
            End If
        ElseIf e.Column Is Zs Then
            'show calced values in italic as to warn that these are calculated and not original values
            Dim x As Integer = e.RowHandle
            If x >= 0 AndAlso _dbtest.DBRows.Count > x Then
                If _dbtest.DBRows(x).IsZsCalced Then
                    Dim f As New Font(e.Appearance.Font, FontStyle.Italic)
                    e.Appearance.Font = f
                End If
            End If
        End If

        ' On the two solar PV certificate categories, the test-result columns of rows flagged
        ' NotTested show N/A instead of their value. The stored value is not changed.
        If Not _cert Is Nothing AndAlso (_cert.Category = CertificateBase.EnumCertificateCategory.Part_P_Solar_PV_Grid_Connected_System Or _cert.Category = CertificateBase.EnumCertificateCategory.Part_P_Solar_PV_Standalone_System) AndAlso (e.Column Is RingR1 Or e.Column Is RingR2 Or e.Column Is RingRN Or e.Column Is ALL_R1R2 Or e.Column Is ALL_R2 Or e.Column Is TestVoltage Or e.Column Is Polarity Or e.Column Is MOhms_LL Or e.Column Is MOhms_LE Or e.Column Is Zs Or e.Column Is RCD_5IDn Or e.Column Is RCD_IDn Or e.Column Is RCD_Test Or e.Column Is AFDD) Then
            Dim x As Integer = e.RowHandle
            If x >= 0 AndAlso _dbtest.DBRows.Count > x Then
                If _dbtest.DBRows(x).NotTested Then
                    Dim rc As Rectangle = e.Bounds
                    Using drawFormat As New StringFormat
                        drawFormat.FormatFlags = StringFormatFlags.NoWrap
                        drawFormat.Trimming = StringTrimming.EllipsisPath
                        drawFormat.Alignment = StringAlignment.Center
                        ' The text is centred on one line and trimmed with an ellipsis when the
                        ' cell is too narrow.
                        e.Appearance.DrawString(e.Cache, "N/A", rc, drawFormat)
                    End Using
                    ' Marking the event handled stops the grid from drawing the stored value
                    ' underneath the N/A text.
                    e.Handled = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the board-ordering dialog. When it is confirmed, the board list and the selector are
    ''' rebuilt from the certificate.
    ''' </summary>
    Private Sub ToolStripButtonOrder_Click(sender As Object, e As EventArgs) Handles ToolStripButtonOrder.Click
        Dim d As New OrderDBs
        ' The dialog gets the certificate's own board list and works on it there, so only the
        ' reload below runs after OK.
        d.DBs = _cert.getDBTests()
        d._main = _main

        If d.ShowDialog(Me) = DialogResult.OK Then
            ' UnderRefreshDbs is raised while the combo box is emptied and refilled, and it is
            ' lowered before the previous selection is restored.
            UnderRefreshDbs = True
            ' The current board is remembered so that it can be selected again after the rebuild.
            Dim selDb As DBTest = CType(ComboboxDBs.SelectedItem, DBTest)
            ' DBTestsNonSorted is rebuilt with every board in the order getDBTests now returns.
            DBTestsNonSorted.Clear()

            ComboboxDBs.Items.Clear()
            For Each test As DBTest In _cert.getDBTests
                DBTestsNonSorted.Add(test)
                ' Only boards that have at least one row are offered in the selector.
                If test.DBRows.Count > 0 Then
                    ComboboxDBs.Items.Add(test)
                End If
            Next
            UnderRefreshDbs = False

            If ComboboxDBs.Items.Count > 0 Then
                ' If the remembered board is not in the new list, the selection stays at -1 and
                ' falls back to the first entry.
                If Not selDb Is Nothing Then ComboboxDBs.SelectedItem = selDb
                If ComboboxDBs.SelectedIndex < 0 Then
                    ComboboxDBs.SelectedIndex = 0
                End If
            End If
            ' The dialog's references to the boards and its list items are cleared before it is
            ' disposed.
            d.DBs = Nothing
            d.ListBox1.Items.Clear()
            d.Dispose()
            ' The new order is part of the certificate, so the certificate is marked as needing a
            ' save.
            _certificate_form.SetNeedsSave(Nothing, Nothing)
        Else
            ' When the dialog is cancelled, it is only disposed and the board list is left
            ' unchanged.
            d.Dispose()
        End If
    End Sub
End Class
