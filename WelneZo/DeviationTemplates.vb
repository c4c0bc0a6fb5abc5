' A grid form for keeping a list of deviation templates, each with a declaration, a clause number
' and details, saved as XML. Deviations is the master list. The grid is never bound to it
' directly: after every change it is rebound to a new BindingList, built either from the whole
' list or from the subset whose Details match the search box. Load reads the XML file named by
' GlobalData and binds it; adding, importing and closing the form write the list back. The insert
' and update buttons close the form with OK, and the update button also sets Update.
Imports System.ComponentModel
Imports System.IO
Imports ElectricalOMCommon
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.Utils.Drawing
Imports DevExpress.XtraEditors.Repository

Public Class DeviationTemplates
    ''' <summary>
    ''' The master list, in its saved order. The bound BindingList holds the same objects, so cell
    ''' edits in the grid change these items directly.
    ''' </summary>
    Friend Deviations As New List(Of EmergencyLightingDeviation)
    ''' <summary>
    ''' When this is Nothing at load time, the Details column is hidden.
    ''' </summary>
    Friend _certficate As CertificateBase
    ''' <summary>
    ''' Stays False until Load has bound the data, so search-box changes made during setup do not
    ''' run Filter.
    ''' </summary>
    Private IsLoad As Boolean = False
    ''' <summary>
    ''' The last editor handed to the spell checker, so a full check runs only when a different
    ''' editor instance is shown.
    ''' </summary>
    Private checkedEditor As BaseEdit

    ''' <summary>
    ''' Set only by the update button, letting the caller tell an update close from an insert close,
    ''' since both return OK.
    ''' </summary>
    Friend Update As Boolean = False

    Private Sub Button1_Click(sender As Object, e As EventArgs)
        TextBoxExSearch.Text = ""
        Dim deviation As New EmergencyLightingDeviation
        deviation.Declaration = ""
        deviation.ClauseNo = ""
        deviation.Details = ""
        Deviations.Add(deviation)
        GridControl1.RefreshDataSource()
        GridControl1.DataSource = New BindingList(Of EmergencyLightingDeviation)(Deviations.ToArray)
        GridView1.FocusedRowHandle = Deviations.Count - 1
        SaveDeviations()
    End Sub

    ''' <summary>
    ''' Clearing the button rectangle for the leftmost visible column stops a cell button from being
    ''' drawn there.
    ''' </summary>
    Private Sub GridView1_CustomDrawCell(sender As Object, e As RowCellCustomDrawEventArgs) Handles GridView1.CustomDrawCell
        If e.Column.VisibleIndex = 0 Then
            CType(e.Cell, DevExpress.XtraGrid.Views.Grid.ViewInfo.GridCellInfo).CellButtonRect = Rectangle.Empty
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs)
        If MessageBox.Show("Continue remove item?", "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) <> DialogResult.Cancel Then
            Try
                If Deviations.Count > 0 AndAlso GridView1.FocusedRowHandle >= 0 Then
                    Deviations.RemoveAt(GridView1.FocusedRowHandle)
                    GridControl1.RefreshDataSource()
                    GridControl1.DataSource = New BindingList(Of EmergencyLightingDeviation)(Deviations.ToArray)
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub
    Private Sub Button3_Click(sender As Object, e As EventArgs)
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub ObservationTemplates_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        SaveDeviations()
    End Sub

    Private Sub ObservationTemplates_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Sorting, moving and filtering are turned off on every column, so a row's position in the
        ' grid matches its position in the bound list.
        For Each _col As GridColumn In GridView1.Columns
            _col.AppearanceCell.TextOptions.HAlignment = HorzAlignment.Center
            _col.AppearanceCell.TextOptions.VAlignment = VertAlignment.Center
            _col.AppearanceCell.TextOptions.Trimming = Trimming.EllipsisCharacter
            _col.AppearanceCell.TextOptions.WordWrap = WordWrap.NoWrap
            _col.AllowSummaryMenu = False
            _col.OptionsFilter.AllowFilter = False
            _col.OptionsColumn.AllowIncrementalSearch = False
            _col.OptionsColumn.AllowMove = False
            _col.OptionsColumn.AllowSort = DefaultBoolean.False
            _col.OptionsColumn.AllowSize = False
        Next

        ClauseNumberColumn.FieldName = "ClauseNo"
        DeclarationColumn.FieldName = "Declaration"
        DetailsColumn.FieldName = "Details"

        ' The Details column is hidden, yet the search box still matches on Details.
        If _certficate Is Nothing Then
            DetailsColumn.Visible = False
        End If
        LoadDeviations()
        GridControl1.DataSource = New BindingList(Of EmergencyLightingDeviation)(Deviations.ToArray)

        IsLoad = True
    End Sub


    ''' <summary>
    ''' A missing file leaves an empty list. A missing attribute loads as "". If parsing fails
    ''' part-way, the items read before the error stay in the list.
    ''' </summary>
    Sub LoadDeviations()
        Deviations = New List(Of EmergencyLightingDeviation)
        If File.Exists(GlobalData.UKFroms_DeviationsFile) = True Then
            Try
                Dim xmlDoc As XDocument = XDocument.Load(GlobalData.UKFroms_DeviationsFile)
                For Each xmlElement1 As XElement In xmlDoc.Root.Elements
                    Dim item As New EmergencyLightingDeviation
                    item.Declaration = If(CStr(xmlElement1.Attribute("Declaration")), "")
                    item.ClauseNo = If(CStr(xmlElement1.Attribute("ClauseNo")), "")
                    item.Details = If(CStr(xmlElement1.Attribute("Details")), "")
                    Deviations.Add(item)
                Next
            Catch ex As Exception
                MessageBox.Show("Error:" & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' CloseEditor commits any cell still being edited into its object before the objects are
    ''' written out. With no argument, the list goes to the default templates file; export passes a
    ''' path instead. Comment is not written, so it is lost on reload.
    ''' </summary>
    Sub SaveDeviations(Optional file As String = Nothing)
        GridView1.CloseEditor()
        Dim xmlRoot = New XElement("Deviations")
        For Each item As EmergencyLightingDeviation In Deviations
            ' XAttribute rejects a Nothing value, so every field must hold at least "". The add
            ' and load paths make sure of this by setting empty strings.
            xmlRoot.Add(New XElement("Deviation",
                                     New XAttribute("Declaration", item.Declaration),
                                     New XAttribute("ClauseNo", item.ClauseNo),
                                     New XAttribute("Details", item.Details)
                                     ))
        Next
        If Not file Is Nothing Then
            xmlRoot.Save(file)
        Else
            xmlRoot.Save(GlobalData.UKFroms_DeviationsFile)
        End If
    End Sub


    Private Sub TextBoxExSearch_TextChanged(sender As Object, e As EventArgs) Handles TextBoxExSearch.TextChanged
        If IsLoad = True Then
            Filter()
        End If
    End Sub


    Private Sub GridView1_RowCellClick(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs)
        If (CType(e, MouseEventArgs).Clicks = 2 AndAlso GridView1.FocusedRowHandle >= 0) Then
            DialogResult = DialogResult.OK
            Close()
        End If
    End Sub

    ''' <summary>
    ''' Matching is a case-insensitive substring test on Details only. For example, searching "EXIT"
    ''' keeps an item whose Details are "No exit sign". An empty search box rebinds the full list.
    ''' </summary>
    Sub Filter()
        If TextBoxExSearch.Text.Length > 0 Then
            Dim result As New List(Of EmergencyLightingDeviation)
            For Each item As EmergencyLightingDeviation In Deviations
                If TextBoxExSearch.Text.Length = 0 OrElse (TextBoxExSearch.Text.Length > 0 AndAlso item.Details.ToLower.Contains(TextBoxExSearch.Text.ToLower)) Then
                    result.Add(item)
                End If
            Next
            GridControl1.DataSource = New BindingList(Of EmergencyLightingDeviation)(result.ToArray)
        Else
            GridControl1.DataSource = New BindingList(Of EmergencyLightingDeviation)(Deviations.ToArray)
        End If
    End Sub

    Private Sub ComboBoxFilterCode_SelectedIndexChanged(sender As Object, e As EventArgs)
        If IsLoad = True Then
            Filter()
        End If
    End Sub

    Private Sub ToolStripButtonAdd_Click(sender As Object, e As EventArgs) Handles ToolStripButtonAdd.Click
        ' Clearing the search box first makes TextChanged rebind the full list. That way the new
        ' last item sits at the last row handle when focus moves to it.
        TextBoxExSearch.Text = ""
        Dim deviation As New EmergencyLightingDeviation
        deviation.Declaration = ""
        deviation.ClauseNo = ""
        deviation.Details = ""
        deviation.Comment = ""
        Deviations.Add(deviation)
        GridControl1.RefreshDataSource()
        GridControl1.DataSource = New BindingList(Of EmergencyLightingDeviation)(Deviations.ToArray)
        ' Adding saves straight away. Removing and editing are saved only when the form closes or
        ' another save runs.
        SaveDeviations()
        GridView1.FocusedRowHandle = Deviations.Count - 1
    End Sub

    Private Sub ToolStripButtonRemove_Click(sender As Object, e As EventArgs) Handles ToolStripButtonRemove.Click
        If MessageBox.Show("Continue remove item?", "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) <> DialogResult.Cancel Then
            Try
                If Deviations.Count > 0 AndAlso GridView1.FocusedRowHandle >= 0 Then
                    ' The item is removed by its object, not by its row handle, so the right
                    ' template is removed even while the grid shows a filtered subset. Any
                    ' exception is swallowed and the list is left as it was.
                    Deviations.Remove(CType(GridView1.GetFocusedRow(), EmergencyLightingDeviation))
                    GridControl1.RefreshDataSource()
                    GridControl1.DataSource = New BindingList(Of EmergencyLightingDeviation)(Deviations.ToArray)
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub gridView1_ShownEditor(sender As Object, e As EventArgs) Handles GridView1.ShownEditor
        ' Spell checking runs only while UKForms.DisableSpellCheck is off, and only for editors
        ' the checker reports it can check.
        If Not UKForms.DisableSpellCheck Then
            Dim edit As BaseEdit = GridView1.ActiveEditor
            If edit IsNot Nothing AndAlso General.SpellChecker1.CanCheck(edit) Then
                General.SpellChecker1.SetShowSpellCheckMenu(GridView1.ActiveEditor, True)
                If Not Object.ReferenceEquals(checkedEditor, GridView1.ActiveEditor) Then
                    General.SpellChecker1.Check(edit)
                    checkedEditor = GridView1.ActiveEditor
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Closes with OK and leaves Update False. The caller reads the chosen row from the form.
    ''' </summary>
    Private Sub ToolStripButtonReload_Click(sender As Object, e As EventArgs) Handles ToolStripButtonInsert.Click
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub ToolStripButtonUpdate_Click(sender As Object, e As EventArgs) Handles ToolStripButtonUpdate.Click
        Update = True
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub ToolStripButtonExport_Click(sender As Object, e As EventArgs) Handles ToolStripButtonExport.Click
        Dim dialog As New SaveFileDialog
        ' Export writes the current list, all items and not only the filtered ones, through
        ' SaveDeviations to the chosen path.
        dialog.FileName = "UKForms Deviations templates.ukformsdeviations"
        dialog.Filter = "UK Froms Deviations|*.ukformsdeviations"
        If dialog.ShowDialog(Me) = DialogResult.OK Then
            Try
                SaveDeviations(dialog.FileName)
                MessageBox.Show("Export successful!", "Message", MessageBoxButtons.OK)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Private Sub ToolStripButtonImport_Click(sender As Object, e As EventArgs) Handles ToolStripButtonImport.Click
        Dim dialog As New OpenFileDialog
        dialog.Filter = "UK Froms Deviations|*.ukformsdeviations"
        If dialog.ShowDialog(Me) = DialogResult.OK Then
            Try
                Dim xmlDoc As XDocument = XDocument.Load(dialog.FileName)
                ' Imported items are appended after the existing ones, and duplicates are not
                ' checked. If parsing fails part-way, the items read so far stay in Deviations but
                ' are not saved, and the grid is not rebound.
                For Each xmlElement1 As XElement In xmlDoc.Root.Elements
                    Dim item As New EmergencyLightingDeviation
                    item.Declaration = If(CStr(xmlElement1.Attribute("Declaration")), "")
                    item.ClauseNo = If(CStr(xmlElement1.Attribute("ClauseNo")), "")
                    item.Details = If(CStr(xmlElement1.Attribute("Details")), "")
                    Deviations.Add(item)
                Next
                ' The merged list is saved to the default file before rebinding.
                SaveDeviations()
                GridControl1.DataSource = New BindingList(Of EmergencyLightingDeviation)(Deviations.ToArray)
                MessageBox.Show("Import successful!", "Message", MessageBoxButtons.OK)
            Catch ex As Exception
                MessageBox.Show("Error:" & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Private Sub ToolStripButtonMoveUp_Click(sender As Object, e As EventArgs) Handles ToolStripButtonMoveUp.Click
        GridView1.CloseEditor()
        ' The bound list may be a filtered copy, so the focused template is looked up in
        ' Deviations by reference.
        Dim ActualRowHandle As Integer = Deviations.IndexOf(CType(GridView1.GetFocusedRow(), EmergencyLightingDeviation))
        ' IndexOf returns -1 when no row is focused, so nothing moves. It returns 0 for the first
        ' item, which has no place above it.
        If ActualRowHandle > 0 Then
            Dim item = Deviations(ActualRowHandle)
            Deviations.Remove(item)
            ' The move happens within the full list, so under a filter the item swaps with its
            ' neighbour even if that neighbour is hidden. For example, with [A, B, C] and a filter
            ' showing A and C, moving C up gives [A, C, B], and the view still shows A and C.
            Deviations.Insert(ActualRowHandle - 1, item)
            GridControl1.RefreshDataSource()
            ' Filter rebuilds the bound list, so focus is found again by locating the item in the
            ' new BindingList and turning that index into a row handle.
            Filter()
            GridView1.FocusedRowHandle = GridView1.GetRowHandle(CType(GridControl1.DataSource, BindingList(Of EmergencyLightingDeviation)).IndexOf(item))
        End If
    End Sub

    Private Sub ToolStripButtonDown_Click(sender As Object, e As EventArgs) Handles ToolStripButtonDown.Click
        GridView1.CloseEditor()
        Dim ActualRowHandle As Integer = Deviations.IndexOf(CType(GridView1.GetFocusedRow(), EmergencyLightingDeviation))
        ' The last item, at index Count - 1, cannot move down.
        If ActualRowHandle < Deviations.Count - 1 Then
            Dim item = Deviations(ActualRowHandle)
            Deviations.Remove(item)
            ' After Remove the list is one shorter, so inserting at ActualRowHandle + 1 puts the
            ' item one place after its old neighbour. For example, B in [A, B, C] goes from index
            ' 1 to index 2, giving [A, C, B].
            Deviations.Insert(ActualRowHandle + 1, item)
            GridControl1.RefreshDataSource()
            Filter()
            GridView1.FocusedRowHandle = GridView1.GetRowHandle(CType(GridControl1.DataSource, BindingList(Of EmergencyLightingDeviation)).IndexOf(item))
        End If
    End Sub
End Class
