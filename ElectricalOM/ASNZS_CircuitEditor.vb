Imports ElectricalOMCommon
Imports ElectricalOMCommon.Data.FinalCircuits

Public Class ASNZS_CircuitEditor
    Private _element As element
    Private _FinalCircuiEditor As FinalCircuitEditor
    Private types As ASNZSLoadTypes
    Private under_init As Boolean
    Private under_map As Boolean
    Public SelfTypeSelect As Boolean
    ''' <summary>
    ''' Working copy of extra points keyed by load type ID, each value {points, watts per point}. It
    ''' outlives grid rebuilds, so counts stay put while a type is hidden as the selected one.
    ''' </summary>
    Private ReadOnly extras As New Dictionary(Of String, Double())
    Private under_set_grid As Boolean

    ''' <summary>
    ''' Initialises the editor to the circuit supplied from outside. Call
    ''' <see cref="Save"/> to put any edited values into the circuit.
    ''' </summary>
    Public Sub Init(ByVal element As element, ByVal FinalCircuiEditor As FinalCircuitEditor)
        types = GlobalData.getASNZSLoadTypes()
        _FinalCircuiEditor = FinalCircuiEditor
        _element = element

        ' Set before the checkbox and combo are filled so their change handlers don't mark the
        ' circuit as edited or push values into the circuit editor.
        under_init = True
        CheckBoxHeatedOrCooled.Checked = element.ASNZSHeatedOrCooledArea

        extras.Clear()
        If element.ASNZSExtraPoints IsNot Nothing Then
            For Each Point As ASNZSExtraPoint In element.ASNZSExtraPoints
                extras(Point.ID) = {Point.Points, Point.Watts}
            Next
        End If

        Dim starting As ASNZSLoadType = Nothing
        ' Phase and the starting choice both come from the circuit type. With no type, nothing is
        ' selected.
        Dim current_type = EditedType
        If current_type IsNot Nothing Then
            starting = types.GetCircuitLoadType(element.ASNZSLoadTypeID, current_type.ID, Phase)
        End If
        InitLoadTypes(starting)

        ' No harvest here: the grid still holds the previous circuit's rows and would overwrite
        ' the extras just loaded.
        SetGrid(harvest:=False)

        under_init = False
    End Sub

    Protected Overrides Sub OnLayout(ByVal e As LayoutEventArgs)
        MyBase.OnLayout(e)
        If DataGridViewExtras IsNot Nothing Then
            ' Anchoring is cleared on every layout because size is set by hand below. The
            ' designer's four-way anchor would fight it.
            DataGridViewExtras.Anchor = AnchorStyles.Left Or
                                        AnchorStyles.Top
            ColumnDescription.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            ColumnDescription.MinimumWidth = 150

            Dim Margin As Int32 = DataGridViewExtras.Left
            Dim AvailableWidth = ClientSize.Width - (2 * Margin)
            Dim AvailableHeight = ClientSize.Height - DataGridViewExtras.Top - Margin
            ' On a very small control the grid keeps its last size rather than shrinking to
            ' nothing.
            If AvailableWidth > 100 AndAlso AvailableHeight > 60 Then
                DataGridViewExtras.Size = New Drawing.Size(AvailableWidth, AvailableHeight)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads the extra-point counts the user has entered into the grid back
    ''' into the working copy.
    ''' </summary>
    Public Sub HarvestGrid()
        For Each row As DataGridViewRow In DataGridViewExtras.Rows
            ' Rows update entries by ID. Entries for types not in the grid, including the selected
            ' type, are left alone.
            extras(CStr(row.Cells(ColumnID.Index).Value)) = {
                NumberOf(row.Cells(ColumnPoints.Index).Value),
                NumberOf(row.Cells(ColumnWatts.Index).Value)}
        Next
    End Sub

    Private Shared Function NumberOf(ByVal v As Object) As Double
        Dim d As Double
        ' Nothing, non-numeric, zero and negative text all become 0. Parsing uses the current
        ' culture.
        If v IsNot Nothing AndAlso Double.TryParse(v.ToString(), d) AndAlso d > 0 Then
            Return d
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Rebuilds the grid from the working copy: one row per ASNZS load type
    ''' other than the type selected against the circuit. A working value is
    ''' used if there is one; otherwise the type is listed with 0 points if it
    ''' is visible (shown in Options), and left out if not.
    ''' </summary>
    ''' <param name="harvest">Reads the current grid into the working copy
    ''' first.</param>
    Public Sub SetGrid(ByVal harvest As Boolean)
        ' Commits an open cell edit so the harvest sees it.
        DataGridViewExtras.EndEdit()

        If harvest Then
            HarvestGrid()
        End If

        under_set_grid = True
        DataGridViewExtras.Rows.Clear()

        Dim selected = SelectedLoadType()
        For Each value In types.Types(Phase)
            ' The selected type is the main load, not an extra, and types with a negative Kind are
            ' not offered.
            If value Is selected OrElse value.Kind < 0 Then
                Continue For
            End If
            Dim point As Double() = Nothing
            ' A stored value is shown even for a hidden type, so saved extras never vanish from
            ' view.
            If Not extras.TryGetValue(value.ID, point) Then
                If Not value.Visible Then
                    Continue For
                End If
                point = {0, value.Watts}
            End If
            DataGridViewExtras.Rows.Add(value.ID,
                                        value.Description,
                                        point(0),
                                        point(1))
        Next

        under_set_grid = False
    End Sub

    ''' <summary>
    ''' Returns the working copy's extra points ready to be saved. The grid is
    ''' read first in case it carries a pending edit.
    ''' </summary>
    Public Function ExtraPointsToSave() As List(Of ASNZSExtraPoint)
        DataGridViewExtras.EndEdit()
        HarvestGrid()

        Dim selected = SelectedLoadType()
        Dim Result As New List(Of ASNZSExtraPoint)
        For Each pair In extras
            ' Rows left at 0 points are not saved.
            If pair.Value(0) <= 0 Then
                Continue For
            End If
            ' An entry for the now-selected type stays in the working copy but is not saved as an
            ' extra.
            If selected IsNot Nothing AndAlso pair.Key = selected.ID Then
                Continue For
            End If
            Result.Add(New ASNZSExtraPoint With {.ID = pair.Key,
                                                 .Points = pair.Value(0),
                                                 .Watts = pair.Value(1)})
        Next
        Return Result
    End Function

    ''' <summary>
    ''' Total Watts of the extra point loads.
    ''' </summary>
    Public Function getExtraWatts() As Double
        ' E.g. 3 points at 200 W plus 2 at 150 W gives 900 W.
        Return ExtraPointsToSave().Sum(Function(p As ASNZSExtraPoint) p.Points * p.Watts)
    End Function

    ''' <summary>
    ''' Returns the Appendix C load kind, socket rating and points of the
    ''' circuit's main load and of each of its extra points.
    ''' </summary>
    Public Function getTableC9Points(ByVal mainPoints As Double, ByVal typeElement As FinalCircuitType) As List(Of (Kind As Integer, Watts As Double, Points As Double))
        Dim Result As New List(Of (Kind As Integer, Watts As Double, Points As Double))
        Dim selectedType = SelectedLoadType()
        ' The Appendix C load picked on the circuit, at the circuit's own
        ' points count - or else the circuit type's diversity category.
        If selectedType IsNot Nothing Then
            If selectedType.Kind >= 0 Then
                ' The main load counts as at least one point: mainPoints 0 gives 1.
                Result.Add((selectedType.Kind, selectedType.SocketRating, Math.Max(mainPoints, 1)))
            End If
        ElseIf typeElement IsNot Nothing AndAlso typeElement.ASNZSLoadKindFromCategory() >= 0 Then
            ' Falls back to a 10 A rating when only the circuit type's category is known.
            Result.Add((typeElement.ASNZSLoadKindFromCategory(), 10, Math.Max(mainPoints, 1)))
        End If
        ' Add the circuit's own extra points.
        For Each extraPoint In ExtraPointsToSave()
            ' Extras whose type is no longer found, or has a negative Kind, add nothing.
            Dim type = types.GetLoadType(extraPoint.ID, Phase)
            If type IsNot Nothing AndAlso type.Kind >= 0 Then
                Result.Add((type.Kind, type.SocketRating, extraPoint.Points))
            End If
        Next
        Return Result
    End Function

    Public ReadOnly Property HeatedOrCooledArea As Boolean
        Get
            Return CheckBoxHeatedOrCooled.Checked
        End Get
    End Property

    Public Function IsFor(ByVal element As element) As Boolean
        Return element IsNot Nothing AndAlso element Is _element
    End Function

    Private Sub DataGridViewExtras_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles DataGridViewExtras.CellEndEdit
        If under_set_grid OrElse e.RowIndex < 0 Then
            Exit Sub
        End If

        ' Keep only valid numerals in the grid, and feed the grid back into the
        ' working copy.
        Dim cell = DataGridViewExtras.Rows(e.RowIndex).Cells(e.ColumnIndex)
        ' The cell is rewritten with the parsed value, so bad text shows as 0 in either numeric
        ' column.
        cell.Value = NumberOf(cell.Value)
        HarvestGrid()
        ' Recalculation and the unsaved mark happen only while flag_load is nonzero.
        If _FinalCircuiEditor IsNot Nothing AndAlso _FinalCircuiEditor.flag_load <> 0 Then
            _FinalCircuiEditor.calcs()
            _FinalCircuiEditor.isSave = "*"
        End If
    End Sub

    ''' <summary>
    ''' The final circuit type currently selected in the Details tab, or the
    ''' circuit as saved.
    ''' </summary>
    Private ReadOnly Property EditedType As FinalCircuitType
        Get
            If _FinalCircuiEditor IsNot Nothing AndAlso _FinalCircuiEditor.TypeElement IsNot Nothing Then
                Return _FinalCircuiEditor.TypeElement
            End If
            ' Init must have run, or _element is Nothing here.
            Return _element.TypeElement
        End Get
    End Property

    Private ReadOnly Property Phase As Integer
        Get
            Dim current_type = EditedType
            If current_type Is Nothing OrElse
               current_type.Phase <> 1 Then
                ' Anything other than single phase, including no type, uses the three-phase list.
                Return 3
            End If
            Return 1
        End Get
    End Property

    Public Sub InitLoadTypes(ByVal selected As ASNZSLoadType)
        ComboBoxLoadType.Items.Clear()
        For Each value In types.Types(Phase)
            ' The selected type is listed even if hidden, so a saved choice still shows.
            If value.Visible OrElse value Is selected Then
                ComboBoxLoadType.Items.Add(value)
            End If
        Next
        ComboBoxLoadType.SelectedItem = selected
        ShowGroup()
    End Sub

    Public Function SelectedLoadType() As ASNZSLoadType
        Return TryCast(ComboBoxLoadType.SelectedItem, ASNZSLoadType)
    End Function

    Public Sub ShowGroup()
        Dim selected = SelectedLoadType()
        If selected Is Nothing Then
            LabelGroup.Text = "Appendix C load: by the circuit type's diversity category"
            CheckBoxHeatedOrCooled.Enabled = False
        ElseIf selected.Kind < 0 Then
            LabelGroup.Text = "Appendix C load: none"
            CheckBoxHeatedOrCooled.Enabled = False
        Else
            LabelGroup.Text = "Appendix C load: " & ASNZS_MaxDemand.getASNZSLoadKindName(CType(selected.Kind, ASNZS_MaxDemand.EnumASNZSLoadKind)) &
                              If(selected.IsSocketOutlet, ", " & CStr(selected.SocketRating) & " A", "")
            CheckBoxHeatedOrCooled.Enabled = selected.IsSocketOutlet
        End If
    End Sub

    ''' <summary>
    ''' Save putting the ASNZS load category choice and extra points
    ''' into the circuit.
    ''' </summary>
    Public Sub Save(ByVal element As element)
        Dim selected = SelectedLoadType()
        ' No selection is stored as an empty ID.
        element.ASNZSLoadTypeID = If(selected Is Nothing, "", selected.ID)
        element.ASNZSHeatedOrCooledArea = CheckBoxHeatedOrCooled.Checked

        ' Extra points: write only if changed so no save is triggered with no change.
        Dim NewExtraPoints As List(Of ASNZSExtraPoint) = ExtraPointsToSave()
        ' Nothing and an empty array count as equal.
        Dim Unchanged = (element.ASNZSExtraPoints Is Nothing OrElse element.ASNZSExtraPoints.Length = 0) AndAlso
                        NewExtraPoints.Count = 0
        If Not Unchanged AndAlso element.ASNZSExtraPoints IsNot Nothing AndAlso
           element.ASNZSExtraPoints.Length = NewExtraPoints.Count Then
            ' The comparison is by position, so a reordering counts as a change.
            Unchanged = Enumerable.Range(0, NewExtraPoints.Count).
                               All(Function(i) element.ASNZSExtraPoints(i).ID = NewExtraPoints(i).ID AndAlso
                                               element.ASNZSExtraPoints(i).Points = NewExtraPoints(i).Points AndAlso
                                               element.ASNZSExtraPoints(i).Watts = NewExtraPoints(i).Watts)
        End If
        If Not Unchanged Then
            ' An empty result is stored as Nothing, not as an empty array.
            element.ASNZSExtraPoints = If(NewExtraPoints.Count = 0, Nothing, NewExtraPoints.ToArray())
        End If

    End Sub

    ''' <summary>
    ''' Selects the first listed ASNZS load type mapped to the given EOM load
    ''' type, or none if no listed type is mapped to it.
    ''' </summary>
    Public Sub MapEOMType(ByVal EOM_ID As String)
        Dim selected = SelectedLoadType()
        ' Keeps the current choice if it already maps to this ID, even when an earlier item also
        ' does.
        If selected IsNot Nothing AndAlso selected.EOM = EOM_ID Then
            Exit Sub
        End If

        ' Stops the selection handler from pushing values back into the circuit editor while this
        ' change comes from it.
        under_map = True
        Dim target As ASNZSLoadType = Nothing
        For Each item As ASNZSLoadType In ComboBoxLoadType.Items
            If item.EOM = EOM_ID Then
                target = item
                Exit For
            End If
        Next
        ComboBoxLoadType.SelectedItem = target
        If target Is Nothing Then
            ' Clears the selection explicitly when no listed type maps to the ID.
            ComboBoxLoadType.SelectedIndex = -1
        End If
        ShowGroup()
        SetGrid(harvest:=True)
        under_map = False
    End Sub

    Private Sub ComboBoxLoadType_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBoxLoadType.SelectedIndexChanged
        If under_map OrElse under_init Then
            Exit Sub
        End If
        ShowGroup()
        SetGrid(harvest:=True)
        ' The ASNZS load type maps to an EOM load type: select its mapped
        ' circuit type, and if the user hasn't changed the kW and PF from the
        ' default of the circuit type, move them to the mapped type's values.
        Dim selected = SelectedLoadType()
        If selected IsNot Nothing AndAlso
           _FinalCircuiEditor IsNot Nothing AndAlso
           _FinalCircuiEditor.flag_load <> 0 Then
            For Each final_type As FinalCircuitType In _FinalCircuiEditor.FinalCircuitTypes
                If final_type.ID = selected.EOM Then
                    ' SelfTypeSelect is true only while this assignment runs.
                    SelfTypeSelect = True
                    _FinalCircuiEditor.ComboBox10.SelectedIndex = _FinalCircuiEditor.FinalCircuitTypes.IndexOf(final_type)
                    SelfTypeSelect = False
                    Exit For
                End If
            Next
            ' kW and PF are overwritten only while CheckBox14 is unchecked.
            If _FinalCircuiEditor.CheckBox14.Checked = False Then
                _FinalCircuiEditor.TextBox2.Text = CStr(selected.Watts)
                _FinalCircuiEditor.NumericUpDown2.Text = CStr(selected.PF)
            End If
            _FinalCircuiEditor.isSave = "*"
        End If
    End Sub

    Private Sub CheckBoxHeatedOrCooled_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBoxHeatedOrCooled.CheckedChanged
        If under_init OrElse _FinalCircuiEditor Is Nothing OrElse _FinalCircuiEditor.flag_load = 0 Then
            Exit Sub
        End If

        _FinalCircuiEditor.isSave = "*"
    End Sub

    Private Sub ButtonEditTypes_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonEditTypes.Click
        Using types_editor As New ASNZSLoadTypesEditor()
            types_editor.ShowDialog(Me)
        End Using

        ' The ID is taken before reloading because the reloaded list holds new objects; the choice
        ' is found again by ID.
        Dim selected_ID = If(SelectedLoadType() Is Nothing, "", SelectedLoadType().ID)
        types = GlobalData.getASNZSLoadTypes()
        ' Suppresses the selection handler so rebuilding the list doesn't overwrite kW and PF.
        under_init = True
        InitLoadTypes(types.GetLoadType(selected_ID, Phase))
        ' Harvest keeps counts the user entered before opening the editor.
        SetGrid(harvest:=True)
        under_init = False
    End Sub
End Class
