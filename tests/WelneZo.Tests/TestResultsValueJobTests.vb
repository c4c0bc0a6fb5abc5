Imports System.Reflection
Imports DevExpress.XtraGrid.Columns
Imports ElectricalOMCommon
Imports WelneZo
Imports Xunit

''' <summary>The values of a board's schedule of test results, in the certificate's editor.</summary>
<Collection("UKFormsDatabase")>
Public Class TestResultsValueJobTests

    Public Sub New()
        ProgramData.Prepare()
    End Sub

    ''' <summary>Stands in for the main window with an empty project: no boards, and its unsaved mark.</summary>
    Public Class TestMain
        Public isSave As String
        Public Function getAllDBsForUKForms(ByRef map As Dictionary(Of String, element)) As List(Of db)
            Return New List(Of db)
        End Function
    End Class

    ''' <summary>An installation certificate with boards added by hand (a row each for the given results).</summary>
    Private Shared Function NewCertificate(ParamArray boards As String()()) As CertificateBase
        Dim c = UKForms.NewCertificate(CreateCertificate.EnumStandard.BS7671_2026, CertificateBase.EnumCertificateType.ElectricalInstallation, False)
        For Each rows In boards
            Dim t As New DBTest(Nothing, c, False, 1) With {.Zs = "0.35"}
            For Each r In rows
                Dim parts = r.Split("|"c)
                t.AddDBRow(New DBRow(Nothing, t, 1) With {.CircuitNo = parts(0), .Description = "Circuit " & parts(0), .ALL_R1R2 = parts(1), .Zs = parts(2)})
            Next
            c.AddDBTest(t)
        Next
        Return c
    End Function

    ''' <summary>Opens the certificate in the editor as the module does; gives its test results page.</summary>
    Private Shared Function Open(c As CertificateBase, frm As CertificateForm) As DB_TestResults
        Dim uk As New UKForms With {._main = New TestMain}
        uk.GridControl1.DataSource = New List(Of CertificateBase)
        Dim ctrl = CType(UKForms.GetCertificateControl(c), EIC_TabPages_26)
        frm.Init(ctrl, c, uk)
        Return M(Of DB_TestResults)(ctrl, "DB_TestResults1")
    End Function

    ''' <summary>A control or column of the program, as the program reaches it.</summary>
    Private Shared Function M(Of T)(owner As Object, name As String) As T
        Dim flags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
        Dim p = owner.GetType().GetProperty(name, flags)
        Return CType(If(p IsNot Nothing, p.GetValue(owner), owner.GetType().GetField(name, flags).GetValue(owner)), T)
    End Function

    Private Shared Function Column(results As DB_TestResults, name As String) As GridColumn
        Return M(Of GridColumn)(results, name)
    End Function

    Private Shared Sub Click(results As DB_TestResults, item As String)
        M(Of ToolStripItem)(results, item).PerformClick()
    End Sub

    Private Shared Function View(results As DB_TestResults) As DevExpress.XtraGrid.Views.BandedGrid.BandedGridView
        Return M(Of DevExpress.XtraGrid.Views.BandedGrid.BandedGridView)(results, "BandedGridView1")
    End Function

    Private Shared Function Grid(results As DB_TestResults) As DataGridView
        Return M(Of Control)(results, "GridControl1").Controls.OfType(Of DataGridView)().Single()
    End Function

    ''' <summary>The style the grid gives a cell when it formats it.</summary>
    Private Shared Function CellStyle(results As DB_TestResults, row As Integer, column As GridColumn) As DataGridViewCellStyle
        Dim g = Grid(results)
        Dim index = g.Columns.Cast(Of DataGridViewColumn)().Single(Function(c) c.Tag Is column).Index
        Dim seen As DataGridViewCellStyle = Nothing
        Dim look As DataGridViewCellFormattingEventHandler = Sub(s, e) If e.RowIndex = row AndAlso e.ColumnIndex = index Then seen = e.CellStyle.Clone()
        AddHandler g.CellFormatting, look
        Dim shown = g.Rows(row).Cells(index).FormattedValue
        RemoveHandler g.CellFormatting, look
        Return seen
    End Function

    ''' <summary>Types a value into a cell as the user does.</summary>
    Private Shared Sub Type(results As DB_TestResults, row As Integer, column As GridColumn, value As String)
        Dim gridView = View(results)
        gridView.FocusedRowHandle = row
        gridView.FocusedColumn = column
        gridView.ShowEditor()
        gridView.ActiveEditor.EditValue = value
        gridView.CloseEditor()
    End Sub

    Private Shared Sub Press(results As DB_TestResults, key As Keys)
        Dim g = Grid(results)
        GetType(DataGridView).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(g, {New KeyEventArgs(key)})
    End Sub

    ''' <summary>Runs the action answering the first shown form of type T.</summary>
    Private Shared Sub Answering(Of T As Form)(action As Action, answer As Action(Of T))
        Dim answered As Boolean
        Dim idle As EventHandler =
            Sub(s, e)
                For Each f In Application.OpenForms.OfType(Of T)().Where(Function(x) x.Visible).ToList()
                    If Not answered Then
                        answered = True
                        answer(f)
                    End If
                Next
            End Sub
        AddHandler Application.Idle, idle
        Try
            action()
        Finally
            RemoveHandler Application.Idle, idle
        End Try
        Assert.True(answered)
    End Sub

    ''' <summary>
    ''' Calc Zs fills a blank Zs with the board's Zs plus the row's R1+R2, and Calc R1+R2 a blank
    ''' R1+R2 with the row's Zs less the board's; measured values stay, and the results count as calculated.
    ''' </summary>
    <Fact>
    Public Sub CalcZsAndCalcR1R2FillTheBlankResults()
        Using db As New TempDatabase, frm As New CertificateForm
            Dim c = NewCertificate({"1|0.45|", "2|0.2|0.9", "3||1.05"})
            Dim results = Open(c, frm)
            Dim rows = c.getDBTests(0).DBRows

            Click(results, "ToolStripButtonCalcZs")
            Assert.Equal({"0.8", "0.9", "1.05"}, rows.Select(Function(r) r.Zs).ToArray())
            Assert.Equal({True, False, False}, rows.Select(Function(r) r.IsZsCalced).ToArray())
            Assert.EndsWith(" *", frm.Text)

            Click(results, "ToolStripButtonR1R2")
            Assert.Equal({"0.45", "0.2", "0.7"}, rows.Select(Function(r) r.ALL_R1R2).ToArray())
            Assert.Equal({False, False, True}, rows.Select(Function(r) r.IsR1R2Calced).ToArray())
            Assert.Equal("0.7*", rows(2).R1R2Report)
        End Using
    End Sub

    ''' <summary>
    ''' A Zs typed over a calculated one is measured: the next Calc Zs keeps it while it recalculates
    ''' the others; a typed design value stands as an override of the design.
    ''' </summary>
    <Fact>
    Public Sub TypedZsIsMeasuredAndKeptByCalcZs()
        Using db As New TempDatabase, frm As New CertificateForm
            Dim c = NewCertificate({"1|0.45|", "2|0.2|"})
            Dim results = Open(c, frm)
            Dim t = c.getDBTests(0)
            Click(results, "ToolStripButtonCalcZs")

            Type(results, 0, Column(results, "Zs"), "0.95")
            Type(results, 1, Column(results, "Description"), "Cooker")
            Assert.False(t.DBRows(0).IsZsCalced)
            Assert.True(t.DBRows(1).DescriptionAllowEdit)
            Assert.Equal("Cooker", t.DBRows(1).Description)
            t.Zs = "0.4"
            Click(results, "ToolStripButtonCalcZs")
            Assert.Equal({"0.95", "0.6"}, t.DBRows.Select(Function(r) r.Zs).ToArray())
        End Using
    End Sub

    ''' <summary>Delete clears the focused result; Ctrl+C and Ctrl+V copy the focused row below it.</summary>
    <Fact>
    Public Sub KeysClearACellAndCopyARow()
        Using db As New TempDatabase, frm As New CertificateForm
            Dim c = NewCertificate({"1|0.45|0.8", "2|0.2|0.6"})
            Dim results = Open(c, frm)
            Dim rows = c.getDBTests(0).DBRows
            View(results).FocusedRowHandle = 1
            View(results).FocusedColumn = Column(results, "Zs")
            Press(results, Keys.Delete)
            Assert.Equal("", rows(1).Zs)

            View(results).FocusedRowHandle = 0
            Press(results, Keys.Control Or Keys.C)
            Press(results, Keys.Control Or Keys.V)
            Assert.Equal(3, rows.Count)
            Assert.Equal("Circuit 1", rows(1).Description)
            Assert.Equal("0.8", rows(1).Zs)
        End Using
    End Sub

    ''' <summary>Paste and replace refuses a locked row, as cut and remove do: the row stays as it was.</summary>
    <Fact>
    Public Sub PasteAndReplaceKeepsALockedRow()
        Using db As New TempDatabase, frm As New CertificateForm
            Dim c = NewCertificate({"1|0.45|0.8", "2|0.2|0.6"})
            Dim results = Open(c, frm)
            Dim rows = c.getDBTests(0).DBRows
            Dim locked = rows(1)
            locked.IsLocked = True
            View(results).FocusedRowHandle = 0
            Click(results, "CopyToolStripMenuItem")
            View(results).FocusedRowHandle = 1
            Dim texts = Dialogs.Answering(Of Form)(Sub() Click(results, "ToolStripMenuItemPasteReplace"), Nothing)

            Assert.Same(locked, rows(1))
            Assert.Equal("0.6", rows(1).Zs)
            Assert.Equal({"Message: The row is locked. Please unlock the row to allow editing..."}, texts.ToArray())
        End Using
    End Sub

    ''' <summary>Clear test results of all rows clears the unlocked rows and leaves the locked ones as they were.</summary>
    <Fact>
    Public Sub ClearAllRowsKeepsTheLockedRowsResults()
        Using db As New TempDatabase, frm As New CertificateForm
            Dim c = NewCertificate({"1|0.45|0.8", "2|0.2|0.6"})
            Dim results = Open(c, frm)
            Dim rows = c.getDBTests(0).DBRows
            rows(1).IsLocked = True
            View(results).FocusedRowHandle = 0
            Answering(Of Form)(Sub() Click(results, "AllRowsToolStripMenuItem"),
                               Sub(f) f.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick())

            Assert.Equal({"", "0.6"}, rows.Select(Function(r) r.Zs).ToArray())
            Assert.Equal({"", "0.2"}, rows.Select(Function(r) r.ALL_R1R2).ToArray())
        End Using
    End Sub

    ''' <summary>Hide row leaves the row out of the printed schedule and greys it in the grid.</summary>
    <Fact>
    Public Sub HideRowLeavesTheRowOutOfTheSchedule()
        Using db As New TempDatabase, frm As New CertificateForm
            Dim c = NewCertificate({"1|0.45|0.8", "2|0.2|0.6"})
            Dim results = Open(c, frm)
            Dim t = c.getDBTests(0)
            View(results).FocusedRowHandle = 1
            Click(results, "HideRowToolStripMenuItem")

            Assert.True(t.DBRows(1).HideRow)
            Dim data As DBCircuitResultsDataSet = DB_TestResults.getReport(c, t, True, False, False).DataSource
            Assert.Equal({"Circuit 1"}, data.Result.Select(Function(r) r.Description).ToArray())
            Assert.Equal(Color.Gray, CellStyle(results, 1, Column(results, "Zs")).ForeColor)
        End Using
    End Sub

    ''' <summary>
    ''' With the certificate's check on, the empty results are red, and the cell an entry of the
    ''' validation list shows is yellow.
    ''' </summary>
    <Fact>
    Public Sub CheckColoursEmptyResultsAndTheShownEntry()
        Using db As New TempDatabase, frm As New CertificateForm
            Dim c = NewCertificate({"1|0.45|0.8", "2||0.6"})
            Dim results = Open(c, frm)
            results.CheckEmpty = True
            Dim entry = results.getValidations().First(Function(v) v.Field(1) = 1 AndAlso v.Field(2) Is Column(results, "ALL_R1R2"))
            entry.HighLight()

            Assert.Equal(Color.Yellow, CellStyle(results, 1, Column(results, "ALL_R1R2")).BackColor)
            Assert.Equal(Color.Red, CellStyle(results, 0, Column(results, "MOhms_LE")).BackColor)
            Assert.NotEqual(Color.Red, CellStyle(results, 0, Column(results, "ALL_R1R2")).BackColor)
            entry.ResetColor()
            Assert.Equal(Color.Red, CellStyle(results, 1, Column(results, "ALL_R1R2")).BackColor)
        End Using
    End Sub

    ''' <summary>Exclude Selected lists the boards and excludes the ones left checked.</summary>
    <Fact>
    Public Sub ExcludeSelectedExcludesTheCheckedBoards()
        Using db As New TempDatabase, frm As New CertificateForm
            Dim c = NewCertificate({"1|0.45|0.8"}, {"1|0.2|0.6"})
            Dim results = Open(c, frm)
            Answering(Of DB_ExcludeSelection)(
                Sub() Click(results, "ToolStripExcludeSelected"),
                Sub(f)
                    M(Of CheckedListBox)(f, "CheckedListBoxBoards").SetItemChecked(1, True)
                    M(Of Button)(f, "Button1").PerformClick()
                End Sub)

            Assert.Equal({False, True}, c.getDBTests.Select(Function(t) t.Exclude).ToArray())
            Assert.Contains("(Exc)", M(Of ToolStripComboBox)(results, "ComboboxDBs").Items(1).ToString())
            Assert.EndsWith(" *", frm.Text)
        End Using
    End Sub

End Class
