' Shows every distribution board held by a DB_TestResults object in one editable grid of DBTest
' rows. init must run first: it fills the status and result drop-down lists, binds columns to
' DBTest properties and calls setData, which binds the grid to a fresh list of the boards. Each
' toolbar action commits the open cell edit, runs a bulk fill on DB_TestResults and rebinds.
' Locked boards are shaded grey, cannot be edited in place and are skipped by copy-down. The grid
' can also be printed in landscape, exported to Excel, or opened per board in a detail dialog.
Imports ElectricalOMCommon
Imports System.ComponentModel

Public Class AllDBDetails
    ''' <summary>
    ''' Every handler reads this field, but only init sets it, so init must run before any button is
    ''' used.
    ''' </summary>
    Friend DB_TestResults1 As DB_TestResults
    Sub init(dbt As DB_TestResults)
        Me.DB_TestResults1 = dbt
        Me.RepositoryItemComboBox1.Items.Clear()
        Me.RepositoryItemComboBox1.Items.Add("-Status-")
        Me.RepositoryItemComboBox1.Items.Add("Draft")
        Me.RepositoryItemComboBox1.Items.Add("Under review")
        Me.RepositoryItemComboBox1.Items.Add("Completed")


        ' Both result lists offer the same four choices in the same order, with the tick and cross
        ' symbols taken from Functions.
        Me.RepositoryItemComboBox2.Items.Add(Functions.TickSymbol)
        Me.RepositoryItemComboBox2.Items.Add(Functions.XSymbol)
        Me.RepositoryItemComboBox2.Items.Add("N/A")
        Me.RepositoryItemComboBox2.Items.Add("LIM")

        Me.RepositoryItemComboBox3.Items.Add(Functions.TickSymbol)
        Me.RepositoryItemComboBox3.Items.Add(Functions.XSymbol)
        Me.RepositoryItemComboBox3.Items.Add("N/A")
        Me.RepositoryItemComboBox3.Items.Add("LIM")


        ' Each FieldName must match a DBTest property name for the column to show and write that
        ' value.
        Me.DBDescription.FieldName = "Description"
        Me.SupplyFrom.FieldName = "SupplyFrom"
        Me.Location.FieldName = "Location"
        Me.Zs.FieldName = "Zs"
        Me.Ipf.FieldName = "Ipf"
        Me.Status.FieldName = "StatusTxt"
        Me.Polarity.FieldName = "Supply_Polarity"
        Me.RCDIDn.FieldName = "RCD_5iDn"
        Me.PhaseSequence.FieldName = "Phase_Sequence"
        Me.GridColumnOtherCableType.FieldName = "OtherCableType"
        Me.setData()
    End Sub
    Sub setData()


        ' The list wraps an array copy of DBTestsNonSorted, so boards added to or removed from the
        ' collection later appear only after setData runs again.
        Me.GridControl1.DataSource = New BindingList(Of DBTest)(Me.DB_TestResults1.DBTestsNonSorted.ToArray)
        Me.GridControl1.RefreshDataSource()

    End Sub

    Private Sub ToolStripButtontFillAllTestDetailsInDBDetails_Click(sender As Object, e As EventArgs) Handles ToolStripButtontFillAllTestDetailsInDBDetails.Click
        Me.Cursor = Cursors.WaitCursor
        ' Committing the cell first keeps a value still being typed from being lost when the fill
        ' runs and the grid is rebound.
        Me.GridView1.CloseEditor()
        Me.DB_TestResults1.FillAllDBsTestDetails()
        Me.setData()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Me.Cursor = Cursors.WaitCursor
        Me.GridView1.CloseEditor()
        Me.DB_TestResults1.FillMobileEOM(True, Nothing)
        Me.setData()
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub AllDBDetails_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        Me.GridView1.CloseEditor()

    End Sub

    Private Sub GridView1_CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles GridView1.CustomDrawCell

        If e.Column.VisibleIndex = 0 Then
            ' Clearing the button rectangle hides the editor button in whichever column is
            ' displayed first.
            CType(e.Cell, DevExpress.XtraGrid.Views.Grid.ViewInfo.GridCellInfo).CellButtonRect = Rectangle.Empty

        End If
        Dim DBT = CType(GridView1.GetRow(e.RowHandle), DBTest)
        If Not DBT Is Nothing Then
            ' This is the same Islocked check that ShowingEditor uses to refuse in-place edits, so
            ' grey marks exactly the rows that cannot be edited.
            If DBT.Islocked Then
                e.Appearance.BackColor = Color.LightGray
            End If

        End If
    End Sub

    Private Sub ButtonDetails_Click(sender As Object, e As EventArgs) Handles ButtonDetails.Click
        Me.GridView1.CloseEditor()
        Dim DBT = CType(GridView1.GetFocusedRow, DBTest)
        If Not DBT Is Nothing Then
            Dim D As New DBDetails
            D.BoardCharacteristics1.init(DBT)
            If D.ShowDialog(Me) = DialogResult.OK Then
                ' The refresh happens only when the dialog returns OK and the board is unlocked.
                If DBT.Islocked = False Then
                    GridView1.RefreshData()
                End If

            End If
        End If
    End Sub

    Private Sub GridView1_ShowingEditor(sender As Object, e As CancelEventArgs) Handles GridView1.ShowingEditor

        Dim DBT = CType(GridView1.GetFocusedRow, DBTest)
        If Not DBT Is Nothing Then
            If DBT.Islocked Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub ToolStripButtonPrint_Click(sender As Object, e As EventArgs) Handles ToolStripButtonPrint.Click
        Me.GridView1.CloseEditor()
        Me.GridControl1.ShowPrintPreview()
    End Sub

    Private Sub GridView1_PrintInitialize(sender As Object, e As DevExpress.XtraGrid.Views.Base.PrintInitializeEventArgs) Handles GridView1.PrintInitialize

        ' Landscape A4 with narrow margins leaves room for the wide set of columns.
        Dim PS As DevExpress.XtraPrinting.PrintingSystemBase = CType(e.PrintingSystem, DevExpress.XtraPrinting.PrintingSystemBase)
        PS.PageSettings.Landscape = True
        PS.PageSettings.PaperKind = DevExpress.Drawing.Printing.DXPaperKind.A4
        PS.PageSettings.BottomMargin = 10
        PS.PageSettings.TopMargin = 10
        PS.PageSettings.LeftMargin = 10
        PS.PageSettings.RightMargin = 10


    End Sub

    Private Sub CopyBelowToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyBelowToolStripMenuItem.Click
        Try


            Me.GridView1.CloseEditor()
            Dim Col = Me.GridView1.FocusedColumn
            If Col Is Nothing Then Exit Sub
            Dim Val = Me.GridView1.FocusedValue

            ' A negative handle means no data row has focus, so nothing is copied.
            If Me.GridView1.FocusedRowHandle < 0 Then Exit Sub
            ' Row handles follow the current sort and filter, so the value goes to the focused row
            ' and every visible row below it that is not locked, not to hidden rows.
            For i = Me.GridView1.FocusedRowHandle To GridView1.RowCount - 1
                Dim RowDBT = CType(Me.GridView1.GetRow(i), DBTest)
                ' With focus on handle 3, RowCount 6 and the row at handle 4 locked, the value is
                ' written to handles 3 and 5 only. Rows with no DBTest behind them still receive
                ' the value.
                If RowDBT Is Nothing OrElse Not RowDBT.Islocked Then
                    Me.GridView1.SetRowCellValue(i, Col, Val)
                End If
            Next
        Catch ex As Exception
            ' When a write fails partway, rows written before the failure keep the new value.
            MessageBox.Show("Error:" + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        Me.GridView1.CloseEditor()
        Dim SFD As New SaveFileDialog
        SFD.Filter = "Excel file|*.xlsx"
        SFD.FileName = "All DB Details.xlsx"
        If SFD.ShowDialog(Me) = DialogResult.OK Then

            Me.GridControl1.ExportToXlsx(SFD.FileName)

            If MessageBox.Show("Open file?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                ' The file is opened only after it has been written and the user answers Yes.
                Functions.OpenFileWebSiteProccess(SFD.FileName)

            End If
        End If

    End Sub
End Class
