' Lets the user maintain reusable observation templates and accept one by closing the form with
' OK. Each template has text, a classification code and an optional linked inspection item. Load
' fills the Observations list from the XML file at GlobalData.UKFroms_ObservationsFile through
' LoadObservations. Edit handlers change that list, keep ItemNo in step with position where they
' renumber, and rebind the grid to a fresh BindingList built from it. SaveObservations writes the
' whole list back as XML, and closing the form saves again. Filter only narrows what is shown and
' never changes Observations.
Imports ElectricalOMCommon
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.Utils
Imports System.Xml.Linq
Imports ElectricalOMCommon.App_Classes
Imports System.Runtime.CompilerServices
Public Class ObservationTemplates
    Inherits Form

    ''' <summary>
    ''' Holds every template in display order. Handlers other than Filter bind the grid to copies of
    ''' it. DBObservation is a reference type (TryCast is used on it), so edits made in grid rows
    ''' change these same objects.
    ''' </summary>
    Friend Observations As New List(Of DBObservation)
    ''' <summary>
    ''' When Nothing, Load hides the InspectionItem column. Otherwise it is the fallback certificate
    ''' whose inspection items are offered for observations without a test or row reference.
    ''' </summary>
    Friend _certficate As CertificateBase
    ''' <summary>
    ''' Stays False until Load has bound the grid, so change events raised during Load, such as
    ''' setting the combo index, do not run Filter early.
    ''' </summary>
    Dim IsLoad As Boolean = False
    ''' <summary>
    ''' Clearing the search text runs Filter first. The full list is then bound, so row handle Count
    ''' - 1 lands on the new item even when a code filter is still selected.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs)

        TextBoxExSearch.Text = ""
        Dim o As New DBObservation
        o.ItemNo = Observations.Count + 1
        o.Observation = "Observation"
        o.ClassificationCode = "C1"
        Observations.Add(o)
        GridControl1.RefreshDataSource()
        GridControl1.DataSource = New System.ComponentModel.BindingList(Of DBObservation)(Observations.ToArray())
        GridView1.FocusedRowHandle = Observations.Count - 1
        SaveObservations()
    End Sub

    Private Sub GridView1_CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles GridView1.CustomDrawCell
        ' Clearing CellButtonRect removes the button area from cells in the leftmost visible
        ' column when they are drawn.
        If e.Column.VisibleIndex = 0 Then
            CType(e.Cell, DevExpress.XtraGrid.Views.Grid.ViewInfo.GridCellInfo).CellButtonRect = Rectangle.Empty
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs)
        If MessageBox.Show("Continue remove item?",
                            "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = System.Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If
        Try

            If Observations.Count > 0 AndAlso GridView1.FocusedRowHandle >= 0 Then
                Observations.RemoveAt(GridView1.FocusedRowHandle)
                GridControl1.RefreshDataSource()
                GridControl1.DataSource = New System.ComponentModel.BindingList(Of DBObservation)(Observations.ToArray())
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs)
        ' Returns OK without setting Update, so the caller sees Update as False.
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

    ''' <summary>
    ''' Runs on every close, including Cancel, so edits are kept whatever result the caller gets.
    ''' </summary>
    Private Sub ObservationTemplates_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        SaveObservations()
    End Sub

    Private Sub ObservationTemplates_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Index 0 means "any code" in Filter. The change event this raises is ignored because
        ' IsLoad is still False.
        ComboBoxFilterCode.SelectedIndex = 0
        For Each clm As GridColumn In GridView1.Columns

            clm.AppearanceCell.TextOptions.HAlignment = HorzAlignment.Center
            clm.AppearanceCell.TextOptions.VAlignment = VertAlignment.Center
            clm.AppearanceCell.TextOptions.Trimming = Trimming.EllipsisCharacter
            clm.AppearanceCell.TextOptions.WordWrap = WordWrap.Wrap
            clm.AllowSummaryMenu = False
            clm.OptionsFilter.AllowFilter = False
            clm.OptionsColumn.AllowIncrementalSearch = False

            clm.OptionsColumn.AllowMove = False
            clm.OptionsColumn.AllowSort = DefaultBoolean.False
            clm.OptionsColumn.AllowSize = False
        Next


        ' Binds each column to the DBObservation property of the same name.
        ItemNoColumn.FieldName = "ItemNo"
        ObservationColumn.FieldName = "Observation"
        CodeColumn.FieldName = "ClassificationCode"
        If _certficate Is Nothing Then
            InspectionItem.Visible = False
        End If

        ' The list must be loaded before binding. IsLoad is set last so that filtering only starts
        ' once data is shown.
        LoadObservations()
        GridControl1.DataSource = New System.ComponentModel.BindingList(Of DBObservation)(Observations.ToArray())
        IsLoad = True

    End Sub

    ''' <summary>
    ''' Replaces the list and numbers entries 1, 2, 3 in file order. A missing file leaves the list
    ''' empty. A read error shows a message and keeps the entries read before it.
    ''' </summary>
    Public Sub LoadObservations()
        Observations = New List(Of DBObservation)()
        If System.IO.File.Exists(GlobalData.UKFroms_ObservationsFile) Then
            Try
                Dim xml As XDocument = XDocument.Load(GlobalData.UKFroms_ObservationsFile)
                For Each elem As XElement In xml.Root.Elements()

                    Dim o As New DBObservation
                    o.ItemNo = Observations.Count + 1
                    ' XAttribute's string conversion gives Nothing for a missing attribute, so
                    ' absent text or code stays Nothing.
                    o.Observation = elem.Attribute("Observation")
                    o.ClassificationCode = elem.Attribute("ClassificationCode")
                    If elem.Attribute("InspectionItemNo") IsNot Nothing Then o._InspectionRefItemNo = elem.Attribute("InspectionItemNo").Value
                    If elem.Attribute("InspectionItemDescription") IsNot Nothing Then o._InspectionRefDescr = elem.Attribute("InspectionItemDescription").Value


                    Observations.Add(o)
                Next
            Catch ex As Exception

                MessageBox.Show("Error:" + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub


    ''' <summary>
    ''' Writes every entry of Observations, whatever the current filter. ItemNo is not stored,
    ''' because file order alone sets the numbering on the next load. Pass a path to write a copy
    ''' there; otherwise the default file is overwritten.
    ''' </summary>
    Public Sub SaveObservations(Optional file As String = Nothing)
        ' Commits a cell edit still in progress, so text being typed is saved too.
        GridView1.CloseEditor()
        Dim schedule = <Observations>
                       </Observations>
        For Each o As DBObservation In Observations
            ' The inspection attributes are written only when both the item number and the
            ' description are set, which matches how Import reads them.
            If o._InspectionRefDescr Is Nothing OrElse o._InspectionRefItemNo Is Nothing Then
                schedule.Add(<Observation Observation=<%= o.Observation %>
                                 ClassificationCode=<%= o.ClassificationCode %>>
                             </Observation>)
            Else
                schedule.Add(<Observation Observation=<%= o.Observation %>
                                 ClassificationCode=<%= o.ClassificationCode %> InspectionItemNo=<%= o._InspectionRefItemNo %> InspectionItemDescription=<%= o._InspectionRefDescr %>>
                             </Observation>)
            End If

        Next
        If file IsNot Nothing Then
            schedule.Save(file)
        Else
            schedule.Save(GlobalData.UKFroms_ObservationsFile)
        End If
    End Sub

    Private Sub TextBoxExSearch_TextChanged(sender As Object, e As EventArgs) Handles TextBoxExSearch.TextChanged
        If IsLoad Then
            Filter()
        End If

    End Sub

    ''' <summary>
    ''' A double click on a data row accepts the form with OK. Negative handles, such as group or
    ''' filter rows, are ignored.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As RowCellClickEventArgs)
        If e.Clicks = 2 AndAlso GridView1.FocusedRowHandle >= 0 Then
            DialogResult = System.Windows.Forms.DialogResult.OK
            Close()
        End If
    End Sub

    ''' <summary>
    ''' Matching is case-insensitive on the text and exact on the code. Example: search "earth" with
    ''' the combo set to "C2" keeps "No earthing" coded C2 and drops it when coded C1. While
    ''' searching, entries with no text are excluded. With no text and index 0, the full list is
    ''' bound.
    ''' </summary>
    Public Sub Filter()
        If TextBoxExSearch.Text.Length > 0 OrElse ComboBoxFilterCode.SelectedIndex > 0 Then
            Dim res As New List(Of DBObservation)
            For Each o As DBObservation In Observations
                If (TextBoxExSearch.Text.Length = 0 OrElse (TextBoxExSearch.Text.Length > 0 AndAlso o.Observation IsNot Nothing AndAlso o.Observation.ToLower.Contains(TextBoxExSearch.Text.ToLower))) Then
                    If (ComboBoxFilterCode.SelectedIndex = 0 OrElse (ComboBoxFilterCode.SelectedIndex > 0 AndAlso o.ClassificationCode = ComboBoxFilterCode.SelectedItem.ToString)) Then
                        res.Add(o)
                    End If
                End If
            Next
            GridControl1.DataSource = New System.ComponentModel.BindingList(Of DBObservation)(res.ToArray())
        Else
            GridControl1.DataSource = New System.ComponentModel.BindingList(Of DBObservation)(Observations.ToArray())
        End If
    End Sub

    Private Sub ComboBoxFilterCode_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxFilterCode.SelectedIndexChanged
        If IsLoad Then Filter()


    End Sub

    ''' <summary>
    ''' Same as Button1_Click, but the new template text is "Description".
    ''' </summary>
    Private Sub ToolStripButtonAdd_Click(sender As Object, e As EventArgs) Handles ToolStripButtonAdd.Click
        TextBoxExSearch.Text = ""
        Dim o As New DBObservation
        o.ItemNo = Observations.Count + 1
        o.Observation = "Description"
        o.ClassificationCode = "C1"
        Observations.Add(o)
        GridControl1.RefreshDataSource()
        GridControl1.DataSource = New System.ComponentModel.BindingList(Of DBObservation)(Observations.ToArray())
        GridView1.FocusedRowHandle = Observations.Count - 1
        SaveObservations()
    End Sub

    ''' <summary>
    ''' Removes the object shown in the focused row, so the right entry goes even while filtered.
    ''' All ItemNo values are then renumbered; removing item 2 of 4 leaves 1, 2, 3. The file is not
    ''' written here, only later on close.
    ''' </summary>
    Private Sub ToolStripButtonRemove_Click(sender As Object, e As EventArgs) Handles ToolStripButtonRemove.Click

        If MessageBox.Show("Continue remove item?",
                           "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = System.Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If
        Try

            If Observations.Count > 0 AndAlso GridView1.FocusedRowHandle >= 0 Then
                ' GetRow returns the bound copy's element, which is the same object held in
                ' Observations.
                Dim ob As DBObservation = TryCast(GridView1.GetRow(GridView1.FocusedRowHandle), DBObservation)
                If ob IsNot Nothing Then Observations.Remove(ob)
                For i As Integer = 0 To Observations.Count - 1
                    Observations(i).ItemNo = i + 1
                Next
                GridControl1.RefreshDataSource()
                GridControl1.DataSource = New System.ComponentModel.BindingList(Of DBObservation)(Observations.ToArray())
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Remembers the last editor instance checked, so showing the same editor again only re-enables
    ''' the menu and does not rerun the check.
    ''' </summary>
    Private checkedEditor As BaseEdit
    Private Sub gridView1_ShownEditor(sender As Object, e As EventArgs) Handles GridView1.ShownEditor
        If Not DisableSpellCheck Then
            Dim ed As BaseEdit = GridView1.ActiveEditor
            If ed IsNot Nothing AndAlso General.SpellChecker1.CanCheck(ed) Then
                General.SpellChecker1.SetShowSpellCheckMenu(GridView1.ActiveEditor, True)

                If Not Object.ReferenceEquals(checkedEditor, GridView1.ActiveEditor) Then
                    General.SpellChecker1.Check(ed)

                    checkedEditor = GridView1.ActiveEditor
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Set True only by the update button. Both the insert and update buttons return OK, so callers
    ''' read this flag to tell them apart.
    ''' </summary>
    Friend Update As Boolean = False
    Private Sub ToolStripButtonReload_Click(sender As Object, e As EventArgs) Handles ToolStripButtonInsert.Click
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub ToolStripButtonUpdate_Click(sender As Object, e As EventArgs) Handles ToolStripButtonUpdate.Click
        Update = True
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub GridView1_RowCellClick2(sender As Object, e As RowCellClickEventArgs) Handles GridView1.RowCellClick
        If e.Column Is InspectionItem Then

            ' Maps the row handle to an index in the currently bound copy, so the right object is
            ' found under a filter.
            Dim _ob As DBObservation = GridControl1.DataSource(GridView1.GetDataSourceRowIndex(e.RowHandle))

            ' Observations already linked to an InspectedItem are left as they are. Others open
            ' the picker only when they reference a DBTest or DBRow, or when a certificate was
            ' given.
            If _ob IsNot Nothing AndAlso Not TypeOf _ob._Ref Is InspectedItem Then

                If TypeOf _ob._Ref Is DBTest OrElse TypeOf _ob._Ref Is DBRow OrElse _certficate IsNot Nothing Then
                    Dim f As New DBSchedules With {.Text = "Schedule of Inspection items", .ForSelection = True}
                    Dim x As New ScheduleOfInspectionItemsCondition
                    f.Ref = x
                    f.Controls.Add(x)
                    x.Dock = DockStyle.Fill

                    Dim cr As ElectricalInstallationConditionReport
                    ' The certificate comes from the reference itself, from the test or row's
                    ' Certificate, or else from _certficate.
                    If TypeOf _ob._Ref Is CertificateBase Then
                        cr = _ob._Ref
                    ElseIf TypeOf _ob._Ref Is DBTest OrElse TypeOf _ob._Ref Is DBRow Then
                        cr = _ob._Ref.Certificate
                    Else
                        cr = _certficate

                    End If
                    x.init(cr.InspectrionItems, cr, Nothing)
                    If f.ShowDialog(Me) = DialogResult.OK Then
                        ' Reads the focused row of the picker's grid. Category items are headings
                        ' and cannot be linked.
                        Dim _item As InspectedItem = x.GridControl1.DataSource(x.GridView1.GetDataSourceRowIndex(x.GridView1.FocusedRowHandle))
                        If _item IsNot Nothing AndAlso Not _item.IsCategoryItem Then
                            _ob.InspectionRef = _item
                            GridView1.RefreshData()
                        End If

                    End If
                    ' The dialog is disposed whether or not a selection was made.
                    f.Dispose()

                End If
            End If

        End If


    End Sub

    Private Sub ToolStripButtonExport_Click(sender As Object, e As EventArgs) Handles ToolStripButtonExport.Click
        ' Writes the full list to the chosen file through SaveObservations(file). The default file
        ' is left untouched.
        Dim sf As New SaveFileDialog With {.FileName = "UKForms Observation templates.ukformssobservations", .Filter = "UK Froms Observations|*.ukformssobservations"}
        If sf.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Try
                SaveObservations(sf.FileName)


                MessageBox.Show("Export successful!", "Message", MessageBoxButtons.OK)
            Catch ex As Exception

                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Appends to the existing list and does not replace it; numbering continues from the current
    ''' count. Files using "Description" and "Code" attributes are also accepted. An error part way
    ''' keeps the entries added before it, and closing the form saves them.
    ''' </summary>
    Private Sub ToolStripButtonImport_Click(sender As Object, e As EventArgs) Handles ToolStripButtonImport.Click
        Dim d As New OpenFileDialog() With {.Filter = "UK Froms Observations, xml|*.ukformssobservations;*.xml"}
        If d.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            Try

                Dim xml As XDocument = XDocument.Load(d.FileName)
                For Each elem As XElement In xml.Root.Elements()

                    Dim o As New DBObservation
                    o.ItemNo = Observations.Count + 1
                    If elem.Attribute("Observation") IsNot Nothing Then
                        o.Observation = elem.Attribute("Observation")
                    ElseIf elem.Attribute("Description") IsNot Nothing Then
                        o.Observation = elem.Attribute("Description")
                    End If
                    If elem.Attribute("ClassificationCode") IsNot Nothing Then
                        o.ClassificationCode = elem.Attribute("ClassificationCode")
                    ElseIf elem.Attribute("Code") IsNot Nothing Then
                        o.ClassificationCode = elem.Attribute("Code")

                    End If
                    ' The inspection reference is taken only when both attributes exist, so
                    ' half-filled references are dropped.
                    If elem.Attribute("InspectionItemNo") IsNot Nothing AndAlso elem.Attribute("InspectionItemDescription") IsNot Nothing Then
                        o._InspectionRefItemNo = elem.Attribute("InspectionItemNo").Value
                        o._InspectionRefDescr = elem.Attribute("InspectionItemDescription").Value
                    End If

                    Observations.Add(o)
                Next
                ' Saves to the default file and then binds the full list. Any search text stays in
                ' the box but is not applied until it changes.
                SaveObservations()

                GridControl1.DataSource = New System.ComponentModel.BindingList(Of DBObservation)(Observations.ToArray())

                MessageBox.Show("Import successful!", "Message", MessageBoxButtons.OK)
            Catch ex As Exception

                MessageBox.Show("Error:" + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        End If

    End Sub

    Private Sub ToolStripButtonMoveUp_Click(sender As Object, e As EventArgs) Handles ToolStripButtonMoveUp.Click
        GridView1.CloseEditor()
        ' The index is looked up in Observations from the focused row's object, so it is correct
        ' while a search text or code filter is applied.
        Dim index = Observations.IndexOf(TryCast(GridView1.GetRow(GridView1.FocusedRowHandle), DBObservation))
        ' Example: with index 2, the entry moves to position 1. ItemNo at positions 1 and 2
        ' becomes 2 and 3, and focus follows it because the full list is rebound.
        If index > 0 Then
            Dim ob = Observations(index)
            Observations.Remove(ob)
            Observations.Insert(index - 1, ob)
            Observations(index - 1).ItemNo = index - 1 + 1
            Observations(index).ItemNo = index + 1
            GridControl1.RefreshDataSource()
            GridControl1.DataSource = New System.ComponentModel.BindingList(Of DBObservation)(Observations.ToArray())
            GridView1.FocusedRowHandle = index - 1
        End If
    End Sub

    Private Sub ToolStripButtonDown_Click(sender As Object, e As EventArgs) Handles ToolStripButtonDown.Click
        GridView1.CloseEditor()
        Dim index = Observations.IndexOf(TryCast(GridView1.GetRow(GridView1.FocusedRowHandle), DBObservation))
        ' Example: with index 1 of 4, the entry moves to position 2. Positions 1 and 2 get ItemNo
        ' 2 and 3. The last entry cannot move further down.
        If index < Observations.Count - 1 Then
            Dim ob = Observations(index)
            Observations.Remove(ob)
            Observations.Insert(index + 1, ob)
            Observations(index + 1).ItemNo = index + 1 + 1
            Observations(index).ItemNo = index + 1
            GridControl1.RefreshDataSource()
            GridControl1.DataSource = New System.ComponentModel.BindingList(Of DBObservation)(Observations.ToArray())
            GridView1.FocusedRowHandle = index + 1
        End If
    End Sub
End Class
