' Edits the load-type settings of one circuit element: a combo box lists single-phase or
' three-phase load types, chosen by the element's type, and a grid holds a count and a wattage for
' each other load type. Init must run first, because every other method reads the element and the
' parent FinalCircuitEditor that it stores. Choosing a type rebuilds the grid and, when the
' parent's flag_load is nonzero, pushes the type, watts and power factor into the parent and marks
' it unsaved. The guard flags stop the handlers from reacting while the code itself changes the
' combo or the grid. Save builds a new row from the controls and puts it on the element.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Data.FinalCircuits

Public Class VALVANIX_CircuitEditor

    ''' <summary>
    ''' The element being edited; type 1 selects the single-phase lists, and any other value selects
    ''' the three-phase lists.
    ''' </summary>
    Private _element As element
    Private _FinalCircuiEditor As FinalCircuitEditor
    Private fcs As VALVANIXLoadTypes
    ''' <summary>
    ''' True while SetGrid adds rows, so CellEndEdit ignores any edits raised during the rebuild.
    ''' </summary>
    Private under_set_grid As Boolean = False
    ''' <summary>
    ''' True while InitLoadTypes rebuilds the combo, so selection changes neither rebuild the grid
    ''' nor touch the parent; InitLoadTypes calls SetGrid itself at the end.
    ''' </summary>
    Private under_init_types As Boolean = False
    ''' <summary>
    ''' Set true only around this control's own assignment of the parent's ComboBox10 selection.
    ''' </summary>
    Public SelfTypeSelect As Boolean
    ''' <summary>
    ''' True while MapEOMType selects a type, so the selection handler skips the grid rebuild and
    ''' the push to the parent.
    ''' </summary>
    Private under_map As Boolean = False

    ''' <summary>
    ''' The types must be loaded before InitLoadTypes, which reads fcs. The selections made after it
    ''' run with the guards off, so the selection handler fires normally.
    ''' </summary>
    Public Sub Init(ByVal element As element, ByVal FinalCircuiEditor As FinalCircuitEditor)
        fcs = GlobalData.getVALVANIXTypes()
        _FinalCircuiEditor = FinalCircuiEditor
        _element = element

        InitLoadTypes()

        If Not _element.valvanix_row Is Nothing Then
            TextBoxRemarks.Text = _element.valvanix_row.REMARKS
            TextBoxRoom.Text = _element.valvanix_row.ROOM

            If _element.valvanix_row.ID_Load Is Nothing Then
                If ComboBoxLoadType.Items.Count > 0 Then
                    ComboBoxLoadType.SelectedIndex = 0
                End If
            Else
                ' If no listed type has the stored ID, the combo keeps whatever InitLoadTypes
                ' chose.
                For Each l As VALVANIXLoadType In ComboBoxLoadType.Items
                    If l.ID = _element.valvanix_row.ID_Load Then
                        ComboBoxLoadType.SelectedItem = l
                        Exit For
                    End If
                Next
            End If
        ElseIf ComboBoxLoadType.Items.Count > 0 Then
            ComboBoxLoadType.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Replaces the element's row completely, so ExtraPoints keeps only the IDs currently in the
    ''' grid, each mapped to {count from column 2, watts from column 3}.
    ''' </summary>
    Public Sub Save(ByVal element As element)

        Dim row As New valvanix_row

        If Not ComboBoxLoadType.SelectedItem Is Nothing Then
            row.ID_Load = ComboBoxLoadType.SelectedItem.ID
        End If
        row.REMARKS = TextBoxRemarks.Text
        row.ROOM = TextBoxRoom.Text

        row.ExtraPoints.Clear()

        ' Commits a cell still being edited, so its typed value is included.
        DataGridView1.EndEdit()

        For Each dr As DataGridViewRow In DataGridView1.Rows
            If CType(dr, DataGridViewRow).Index >= 0 Then
                row.ExtraPoints.Add(CStr(CType(dr, DataGridViewRow).Cells(0).Value), New Double() {CDbl(CType(dr, DataGridViewRow).Cells(2).Value), CDbl(CType(dr, DataGridViewRow).Cells(3).Value)})
            End If
        Next

        element.valvanix_row = row

    End Sub

    Public Sub SetGrid()
        ' EndEdit runs before under_set_grid is set, so a pending edit is still validated by
        ' CellEndEdit.
        DataGridView1.EndEdit()
        under_set_grid = True
        DataGridView1.Rows.Clear()

        Dim _fcs As List(Of VALVANIXLoadType)
        ' Counts and watts come from the element's stored row, not from the current grid, so valid
        ' grid edits that were never saved are not carried over.
        If _element.type = 1 Then
            _fcs = fcs.SinglePhaseVALVANIXLoadTypes
        Else
            _fcs = fcs.ThreePhaseVALVANIXLoadTypes
        End If

        For Each fc As VALVANIXLoadType In _fcs
            ' Type 1 entries are left out here and type 2 entries are left out of the combo, so a
            ' type 1 entry can only be chosen in the combo and a type 2 entry appears only in the
            ' grid. The chosen type is skipped as well.
            If fc.Visible AndAlso Not fc.Type = 1 Then
                If ComboBoxLoadType.SelectedItem Is Nothing OrElse (Not ComboBoxLoadType.SelectedItem Is Nothing AndAlso Not fc.ID = ComboBoxLoadType.SelectedItem.ID) Then

                    Dim c As Integer = 0
                    ' Without a stored entry, a type with Watts 60 gets a row with count 0 and
                    ' watts 60. A stored {2, 75} gives count 2 and watts 75 instead.
                    Dim w As Integer = CInt(fc.Watts)

                    If Not _element.valvanix_row Is Nothing AndAlso _element.valvanix_row.ExtraPoints.ContainsKey(fc.ID) Then
                        c = CInt(_element.valvanix_row.ExtraPoints(fc.ID)(0))
                        w = CInt(_element.valvanix_row.ExtraPoints(fc.ID)(1))
                    End If

                    DataGridView1.Rows.Add(fc.ID, fc.TreeText, c, w)

                End If
            End If
        Next

        under_set_grid = False

    End Sub

    ''' <summary>
    ''' Picks the new selection in this order: the previous selection's ID, then the first type
    ''' whose EOM matches the element's TypeElement ID, then the first item.
    ''' </summary>
    Public Sub InitLoadTypes()

        under_init_types = True

        Dim s As String = ""
        If Not ComboBoxLoadType.SelectedItem Is Nothing Then
            s = ComboBoxLoadType.SelectedItem.ID
        End If

        ' Clearing the items also clears the selection, so SelectedItem stays Nothing unless it is
        ' restored below.
        ComboBoxLoadType.Items.Clear()

        Dim elt As String = ""

        If _element.type = 1 Then
            For Each t As VALVANIXLoadType In fcs.SinglePhaseVALVANIXLoadTypes
                If t.Visible AndAlso Not t.Type = 2 Then
                    ComboBoxLoadType.Items.Add(t)
                    ' elt is set only when a listed type maps to the element's TypeElement, so the
                    ' fallback loop below always finds a match.
                    If elt = "" AndAlso t.EOM = _element.TypeElement.ID Then
                        elt = _element.TypeElement.ID
                    End If
                End If
            Next
        Else
            For Each t As VALVANIXLoadType In fcs.ThreePhaseVALVANIXLoadTypes
                If t.Visible AndAlso Not t.Type = 2 Then
                    ComboBoxLoadType.Items.Add(t)
                    If elt = "" AndAlso t.EOM = _element.TypeElement.ID Then
                        elt = _element.TypeElement.ID
                    End If
                End If
            Next
        End If

        For Each ft As VALVANIXLoadType In ComboBoxLoadType.Items
            If ft.ID = s Then
                ComboBoxLoadType.SelectedItem = ft
                Exit For
            End If
        Next

        If ComboBoxLoadType.SelectedItem Is Nothing Then
            If elt = "" Then
                If ComboBoxLoadType.Items.Count > 0 Then
                    ComboBoxLoadType.SelectedIndex = 0
                End If
            Else
                For Each ft As VALVANIXLoadType In ComboBoxLoadType.Items
                    If ft.EOM = elt Then
                        ComboBoxLoadType.SelectedItem = ft
                        Exit For
                    End If
                Next
            End If
        End If

        SetGrid()

        under_init_types = False

    End Sub

    Private Sub ButtonEditTypes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEditTypes.Click
        Dim form As New VALVANIXLoadTypesEditor
        form.ShowDialog(Me)
        form.Dispose()
        ' Clearing the cached types makes getVALVANIXTypes reload what the dialog changed.
        GlobalData._valvanixTypes = Nothing
        fcs = GlobalData.getVALVANIXTypes()
        InitLoadTypes()
    End Sub

    ''' <summary>
    ''' Nothing reaches the parent while its flag_load is 0, but the grid is still rebuilt so the
    ''' newly chosen type drops out of it.
    ''' </summary>
    Private Sub ComboBoxLoadType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxLoadType.SelectedIndexChanged
        If Not under_map AndAlso Not under_init_types Then
            SetGrid()

            If Not _FinalCircuiEditor.flag_load = 0 Then
                If Not ComboBoxLoadType Is Nothing Then

                    ' Selects the parent's circuit type whose ID equals the load type's EOM. If no
                    ' type matches, the parent's selection is left unchanged.
                    For Each fct As FinalCircuitType In _FinalCircuiEditor.FinalCircuitTypes
                        If fct.ID = ComboBoxLoadType.SelectedItem.EOM Then
                            SelfTypeSelect = True
                            _FinalCircuiEditor.ComboBox10.SelectedIndex = _FinalCircuiEditor.FinalCircuitTypes.IndexOf(fct)
                            SelfTypeSelect = False
                            Exit For
                        End If
                    Next

                    ' When CheckBox14 is checked, the parent's watts and power factor are not
                    ' overwritten.
                    If _FinalCircuiEditor.CheckBox14.Checked = False Then
                        _FinalCircuiEditor.TextBox2.Text = ComboBoxLoadType.SelectedItem.Watts
                        _FinalCircuiEditor.NumericUpDown2.Text = ComboBoxLoadType.SelectedItem.PF
                    End If
                End If
                _FinalCircuiEditor.isSave = "*"
            End If
        End If
    End Sub

    ''' <summary>
    ''' A cell in column 2 or 3 keeps its entry only if it is numeric, at most Integer.MaxValue, and
    ''' still positive after CInt. "0.4" fails because CInt gives 0, and "abc" fails too; both are
    ''' reset to 0. The parent recalculates either way.
    ''' </summary>
    Private Sub DataGridView1_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit

        If Not under_set_grid AndAlso e.RowIndex >= 0 AndAlso (e.ColumnIndex = 2 Or e.ColumnIndex = 3) Then
            Dim _irv As Boolean = False
            Dim v = DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
            ' The order of the tests matters: IsNumeric guards CDbl, and the MaxValue test guards
            ' CInt against overflow.
            If Not v Is Nothing AndAlso v.ToString.Length > 0 AndAlso IsNumeric(v) AndAlso CDbl(v) > 0 AndAlso CDbl(v) <= Integer.MaxValue AndAlso CInt(v) > 0 Then
                _irv = True
            End If

            If Not _irv Then
                DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = 0
                ' Only a reset value is written back to valvanix_row here. Valid entries stay in the
                ' grid until Save.
                If Not _element.valvanix_row Is Nothing Then
                    ' The row ID in column 0 is the key; an existing entry is replaced, otherwise
                    ' a new one is added.
                    If Not _element.valvanix_row.ExtraPoints.ContainsKey(CStr(DataGridView1.Rows(e.RowIndex).Cells(0).Value)) Then
                        _element.valvanix_row.ExtraPoints.Add(CStr(DataGridView1.Rows(e.RowIndex).Cells(0).Value), New Double() {CDbl(DataGridView1.Rows(e.RowIndex).Cells(2).Value), CDbl(DataGridView1.Rows(e.RowIndex).Cells(3).Value)})
                    Else
                        _element.valvanix_row.ExtraPoints.Item(CStr(DataGridView1.Rows(e.RowIndex).Cells(0).Value)) = New Double() {CDbl(DataGridView1.Rows(e.RowIndex).Cells(2).Value), CDbl(DataGridView1.Rows(e.RowIndex).Cells(3).Value)}
                    End If
                End If

            End If
            _FinalCircuiEditor.calcs()
            _FinalCircuiEditor.isSave = "*"
        End If

    End Sub

    ''' <summary>
    ''' If no type has this EOM, the current selection is kept.
    ''' </summary>
    Public Sub MapEOMType(ByVal EOM_ID As String)
        under_map = True

        For Each ft As VALVANIXLoadType In ComboBoxLoadType.Items
            If ft.EOM = EOM_ID Then
                ComboBoxLoadType.SelectedItem = ft
                Exit For
            End If
        Next

        under_map = False
    End Sub

    ''' <summary>
    ''' Sums count times watts over all grid rows, skipping any row where either cell is not
    ''' numeric; rows {2, 75} and {0, 60} give 150.
    ''' </summary>
    Public Function getExtraWatts()
        Dim w As Double = 0
        For Each dr As DataGridViewRow In DataGridView1.Rows
            If CType(dr, DataGridViewRow).Index >= 0 Then
                If IsNumeric(CType(dr, DataGridViewRow).Cells(2).Value) AndAlso IsNumeric(CType(dr, DataGridViewRow).Cells(3).Value) Then
                    w += CType(dr, DataGridViewRow).Cells(2).Value * CType(dr, DataGridViewRow).Cells(3).Value
                End If
            End If
        Next
        Return w
    End Function

    ''' <summary>
    ''' Shared by both text boxes. The null check lets text changes that come before Init pass
    ''' without error.
    ''' </summary>
    Private Sub TextBoxRoom_TextChanged(sender As Object, e As EventArgs) Handles TextBoxRoom.TextChanged, TextBoxRemarks.TextChanged
        If Not _FinalCircuiEditor Is Nothing Then
            If Not _FinalCircuiEditor.flag_load = 0 Then
                _FinalCircuiEditor.isSave = "*"
            End If
        End If
    End Sub

End Class
