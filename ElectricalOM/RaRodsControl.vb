''' <summary>
''' Edits the rod-electrode settings of an EarthResistance object through numeric boxes, an
''' "encased" checkbox, an arrangement combo box and a list view of arrangement pictures.
''' UpdateControls copies the object into the controls, and CommitData copies the controls back
''' before ValuesChanged is raised. The chosen arrangement is kept as the 1-based _arrIndex, which
''' the combo box and the list view both mirror and which is assigned directly to the arrangement
''' enums, so enum value n belongs to list item n-1. _suspendEvents stops handlers from committing
''' while values are loaded, and _suspendListViewCheckEvents stops the combo box and the list view
''' from re-triggering each other.
''' </summary>
Public Class RaRodsControl

    ''' <summary>
    ''' The object being edited; it may be Nothing, and then every method leaves it alone.
    ''' </summary>
    Private _earthresistance As ElectricalOMCommon.EarthResistance
    Private _suspendEvents As Boolean = False

    Public Event ValuesChanged As EventHandler

    Public ReadOnly Property EarthResistance As ElectricalOMCommon.EarthResistance
        Get
            Return _earthresistance
        End Get
    End Property

    Public Sub New(earthresistance As ElectricalOMCommon.EarthResistance)
        InitializeComponent()
        _earthresistance = earthresistance
        If _earthresistance IsNot Nothing Then
            ' Seeds the object from the designer defaults of the boxes; UpdateControls then writes
            ' the object's values back into them.
            _earthresistance.RodLength = nudLength.Value
            _earthresistance.RodDiameter = nudDiameter.Value
            _earthresistance.RodsSpacing = nudSpacing.Value
            _earthresistance.RodsBackfillResistivity = nudRodsBackfillResistivity.Value
            _earthresistance.RodsConcreteThickness = nudRodsConcreteThickness.Value
        End If
        _suspendEvents = True
        UpdateControls()
        _suspendEvents = False
    End Sub

    ''' <summary>
    ''' Commits every control into the object first, so listeners read current values; does nothing
    ''' while a load is in progress.
    ''' </summary>
    Protected Overridable Sub OnValuesChanged(ByVal e As EventArgs)
        If _suspendEvents Then
            Return
        End If
        CommitData()
        RaiseEvent ValuesChanged(Me, e)
    End Sub

    ''' <summary>
    ''' A Nothing argument keeps the current object and only refreshes the controls from it.
    ''' </summary>
    Public Sub LoadData(Optional _er As ElectricalOMCommon.EarthResistance = Nothing)
        If _er IsNot Nothing Then
            _earthresistance = _er
        End If
        UpdateControls()
    End Sub

    ''' <summary>
    ''' A field changes only when its box text parses (current culture), so unparsable text leaves
    ''' the previous value in the object.
    ''' </summary>
    Public Sub CommitData()
        If _earthresistance IsNot Nothing Then
            Dim value_dbl As Double
            If Double.TryParse(nudLength.Text, value_dbl) Then _earthresistance.RodLength = value_dbl
            If Double.TryParse(nudDiameter.Text, value_dbl) Then _earthresistance.RodDiameter = value_dbl
            Dim value_int As Integer
            If Int32.TryParse(nudNumber.Text, value_int) Then _earthresistance.RodsNumber = value_int
            If Double.TryParse(nudSpacing.Text, value_dbl) Then _earthresistance.RodsSpacing = value_dbl
            If Double.TryParse(nudRodsBackfillResistivity.Text, value_dbl) Then _earthresistance.RodsBackfillResistivity = value_dbl
            If Double.TryParse(nudRodsConcreteThickness.Text, value_dbl) Then _earthresistance.RodsConcreteThickness = value_dbl
            _earthresistance.RodEncased = cbxEncased.Checked
            ' Only the active family stores _arrIndex and the other is set to NA; for example,
            ' encased with _arrIndex 2 gives RodsEncasedArrangement 2 and RodsArrangement NA.
            If cbxEncased.Checked Then
                _earthresistance.RodsArrangement = ElectricalOMCommon.EarthResistance.RodClusterArrangement.NA
                _earthresistance.RodsEncasedArrangement = _arrIndex
            Else
                _earthresistance.RodsArrangement = _arrIndex
                _earthresistance.RodsEncasedArrangement = ElectricalOMCommon.EarthResistance.RodEncasedArrangement.NA
            End If

        End If
    End Sub

    ''' <summary>
    ''' cbxEncased must be set before InitCbxArrangement and InitArrangement, because both build
    ''' their items for the family that the checkbox selects.
    ''' </summary>
    Public Sub UpdateControls()
        If _earthresistance Is Nothing Then
            Return
        End If
        _suspendEvents = True
        nudLength.Text = _earthresistance.RodLength
        nudDiameter.Text = _earthresistance.RodDiameter
        nudNumber.Text = _earthresistance.RodsNumber
        nudSpacing.Text = _earthresistance.RodsSpacing
        nudRodsBackfillResistivity.Text = _earthresistance.RodsBackfillResistivity
        nudRodsConcreteThickness.Text = _earthresistance.RodsConcreteThickness
        cbxEncased.Checked = _earthresistance.RodEncased
        ' Reads the index from whichever arrangement property matches the encased flag, mirroring
        ' CommitData.
        If _earthresistance.RodEncased Then
            _arrIndex = _earthresistance.RodsEncasedArrangement
        Else
            _arrIndex = _earthresistance.RodsArrangement
        End If
        InitCbxArrangement()
        InitArrangement()
        ApplyArrangementIndex()
        _suspendEvents = False

    End Sub

    Private _suspendListViewCheckEvents As Boolean = False
    ''' <summary>
    ''' 1-based arrangement number; 1 is the first list item and the first combo entry.
    ''' </summary>
    Private _arrIndex = 1

    Private Sub ApplyArrangementIndex()
        If lvRodsArrangement Is Nothing OrElse lvRodsArrangement.Items.Count = 0 Then Return

        ' Out-of-range indexes fall back to 1; for example, index 5 left over from the encased
        ' family becomes 1 when only three plain items exist.
        If _arrIndex < 1 OrElse _arrIndex > lvRodsArrangement.Items.Count Then
            _arrIndex = 1
        End If

        ' When a list-view handler already holds the flag, only the clamping above takes effect.
        If _suspendListViewCheckEvents Then Return
        _suspendListViewCheckEvents = True
        Try
            ' Setting SelectedIndex raises cbxArrangement_SelectedIndexChanged, which returns at
            ' once because the flag is set.
            cbxArrangement.SelectedIndex = _arrIndex - 1
            For i As Integer = 0 To lvRodsArrangement.Items.Count - 1
                Dim itm As ListViewItem = lvRodsArrangement.Items(i)
                Dim shouldBeChecked As Boolean = (i = _arrIndex - 1)
                If itm.Checked <> shouldBeChecked Then
                    itm.Checked = shouldBeChecked
                End If
                itm.Selected = shouldBeChecked
            Next
            lvRodsArrangement.EnsureVisible(_arrIndex - 1)
        Finally
            _suspendListViewCheckEvents = False
        End Try
    End Sub

#Region "UserControls"

    ''' <summary>
    ''' Lists the enum descriptions in Enum.GetValues order and skips NA, so combo position p holds
    ''' enum value p+1 if the members are numbered from 1.
    ''' </summary>
    Private Sub InitCbxArrangement()
        cbxArrangement.Items.Clear()
        If cbxEncased.Checked Then
            For Each arr As ElectricalOMCommon.EarthResistance.RodEncasedArrangement In [Enum].GetValues(GetType(ElectricalOMCommon.EarthResistance.RodEncasedArrangement))
                If arr = ElectricalOMCommon.EarthResistance.RodEncasedArrangement.NA Then Continue For
                cbxArrangement.Items.Add(RaCalculationFunctions.GetDescription(arr))
            Next
            Return
        End If
        For Each arr As ElectricalOMCommon.EarthResistance.RodClusterArrangement In [Enum].GetValues(GetType(ElectricalOMCommon.EarthResistance.RodClusterArrangement))
            If arr = ElectricalOMCommon.EarthResistance.RodClusterArrangement.NA Then Continue For
            cbxArrangement.Items.Add(RaCalculationFunctions.GetDescription(arr))
        Next
    End Sub

    ''' <summary>
    ''' Plain rods show three pictures and encased rods show six; items 3 to 5 are added or removed
    ''' to switch between them.
    ''' </summary>
    Private Sub InitArrangement()
        If cbxEncased.Checked = False Then
            If lvRodsArrangement.Items.Count > 5 Then
                ' Each RemoveAt(3) shifts the later items down, so three calls drop items 3, 4 and
                ' 5.
                lvRodsArrangement.Items.RemoveAt(3)
                lvRodsArrangement.Items.RemoveAt(3)
                lvRodsArrangement.Items.RemoveAt(3)
            End If
        Else
            If lvRodsArrangement.Items.Count < 5 Then
                lvRodsArrangement.Items.Add("")
                lvRodsArrangement.Items.Add("")
                lvRodsArrangement.Items.Add("")
                lvRodsArrangement.Items(3).ImageIndex = 3
                lvRodsArrangement.Items(4).ImageIndex = 4
                lvRodsArrangement.Items(5).ImageIndex = 5
            End If
        End If
        ' Backfill resistivity and concrete thickness apply only to encased rods, so their inputs
        ' are hidden otherwise.
        nudRodsBackfillResistivity.Visible = cbxEncased.Checked
        nudRodsConcreteThickness.Visible = cbxEncased.Checked
        lblRodsBackfillResistivity.Visible = cbxEncased.Checked
        lblRodsConcreteThickness.Visible = cbxEncased.Checked
        InitArrangementTooltip()
    End Sub

    Private Sub InitArrangementTooltip()
        If cbxEncased.Checked Then
            For Each lvi In lvRodsArrangement.Items
                ' Item i gets the description of enum value i+1; in the plain family only the
                ' first three items get one.
                Dim arr As ElectricalOMCommon.EarthResistance.RodEncasedArrangement = lvi.Index + 1
                lvi.ToolTipText = RaCalculationFunctions.GetDescription(arr)
            Next
            Return
        End If
        For Each lvi In lvRodsArrangement.Items
            If lvi.Index < 3 Then
                Dim arr As ElectricalOMCommon.EarthResistance.RodClusterArrangement = lvi.Index + 1
                lvi.ToolTipText = RaCalculationFunctions.GetDescription(arr)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Handles every numeric box; any edit is committed and announced through OnValuesChanged
    ''' unless a load is in progress.
    ''' </summary>
    Private Sub txt_TextChanged(sender As Object, e As EventArgs) Handles nudNumber.TextChanged, nudLength.TextChanged, nudSpacing.TextChanged, nudDiameter.TextChanged, nudRodsBackfillResistivity.TextChanged, nudRodsConcreteThickness.TextChanged
        If _suspendEvents Then
            Return
        End If
        If sender Is nudNumber Then
            ' In the third plain arrangement, the count n is accepted only when n/4+1 is 1 to 10
            ' or an even number from 12 to 20, which gives 0, 4, ..., 36, 44, 52, 60, 68 or 76.
            If Not cbxEncased.Checked AndAlso _arrIndex = 3 Then
                Dim a As Decimal = ((nudNumber.Value / 4) + 1)
                Select Case a
                    Case 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 12, 14, 16, 18, 20
                        _prevNumberValue = nudNumber.Value
                    Case Else
                        If (nudNumber.Value > 76) Then
                            nudNumber.Value = 76
                        ElseIf (nudNumber.Value < 4) Then
                            nudNumber.Value = 4
                        ElseIf (nudNumber.Value > _prevNumberValue) Then
                            nudNumber.Value += 1
                        ElseIf (nudNumber.Value < _prevNumberValue) Then
                            nudNumber.Value -= 1
                        End If
                        _prevNumberValue = nudNumber.Value
                End Select
            End If
        End If
        OnValuesChanged(EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' The last accepted rod count; it decides which way a rejected count steps.
    ''' </summary>
    Private _prevNumberValue As Decimal

    ''' <summary>
    ''' A check makes its item the only checked one, syncs _arrIndex and the combo box, and commits;
    ''' the rod-count block below runs for unchecks as well.
    ''' </summary>
    Private Sub lvRodsArrangement_ItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles lvRodsArrangement.ItemChecked
        If _suspendListViewCheckEvents Then Return
        If e.Item.Checked Then
            e.Item.Selected = True
            _suspendListViewCheckEvents = True
            _arrIndex = e.Item.Index + 1
            For Each item As ListViewItem In lvRodsArrangement.Items
                If item Is Nothing OrElse item Is e.Item Then Continue For
                If item.Checked Then item.Checked = False
            Next
            cbxArrangement.SelectedIndex = e.Item.Index
            _suspendListViewCheckEvents = False
            OnValuesChanged(EventArgs.Empty)
        End If
        ' Sets the fixed rod count for the picture: 3, 6 or 8 rods with the box disabled. The
        ' first and third pictures allow editing only for plain rods, and encased rods start at 2.
        ' Changing the text raises txt_TextChanged, which commits again.
        Select Case e.Item.Index
            Case 0
                nudNumber.Enabled = Not cbxEncased.Checked
                nudNumber.Text = If(cbxEncased.Checked, "2", "1")
            Case 1
                nudNumber.Enabled = False
                nudNumber.Text = "3"
            Case 2
                nudNumber.Enabled = Not cbxEncased.Checked
                nudNumber.Text = "4"
            Case 3
                nudNumber.Enabled = False
                nudNumber.Text = "6"
            Case 4, 5
                nudNumber.Enabled = False
                nudNumber.Text = "8"
        End Select
    End Sub

    ''' <summary>
    ''' Selecting a picture checks it, so the selection goes through the ItemChecked logic.
    ''' </summary>
    Private Sub lvRodsArrangement_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvRodsArrangement.SelectedIndexChanged
        If _suspendListViewCheckEvents OrElse lvRodsArrangement.SelectedItems.Count = 0 Then Return
        lvRodsArrangement.SelectedItems(0).Checked = True
    End Sub

    ''' <summary>
    ''' Switching between plain and encased rebuilds both lists for the other family and resets to
    ''' the first arrangement. Nothing is raised here directly; the rod-count text change below
    ''' commits through txt_TextChanged when the text actually changes.
    ''' </summary>
    Private Sub cbxEncased_CheckedChanged(sender As Object, e As EventArgs) Handles cbxEncased.CheckedChanged
        If _suspendEvents Then
            Return
        End If
        If _earthresistance IsNot Nothing Then _earthresistance.RodEncased = cbxEncased.Checked
        InitCbxArrangement()
        InitArrangement()
        _arrIndex = 1
        ApplyArrangementIndex()
        Select Case cbxArrangement.SelectedIndex
            Case 0
                nudNumber.Enabled = Not cbxEncased.Checked
                nudNumber.Text = If(cbxEncased.Checked, "2", "1")
            Case 1
                nudNumber.Enabled = False
                nudNumber.Text = "3"
            Case 2
                nudNumber.Enabled = Not cbxEncased.Checked
                nudNumber.Text = "4"
            Case 3
                nudNumber.Enabled = False
                nudNumber.Text = "6"
            Case 4, 5
                nudNumber.Enabled = False
                nudNumber.Text = "8"
        End Select
    End Sub

    ''' <summary>
    ''' Ignored when the change comes from ApplyArrangementIndex or the ItemChecked handler;
    ''' otherwise a user pick moves the index, checks the matching picture and sets the rod count as
    ''' ItemChecked does.
    ''' </summary>
    Private Sub cbxArrangement_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxArrangement.SelectedIndexChanged
        If _suspendListViewCheckEvents Then Return
        _arrIndex = cbxArrangement.SelectedIndex + 1
        ApplyArrangementIndex()
        Select Case cbxArrangement.SelectedIndex
            Case 0
                nudNumber.Enabled = Not cbxEncased.Checked
                nudNumber.Text = If(cbxEncased.Checked, "2", "1")
            Case 1
                nudNumber.Enabled = False
                nudNumber.Text = "3"
            Case 2
                nudNumber.Enabled = Not cbxEncased.Checked
                nudNumber.Text = "4"
            Case 3
                nudNumber.Enabled = False
                nudNumber.Text = "6"
            Case 4, 5
                nudNumber.Enabled = False
                nudNumber.Text = "8"
        End Select
        OnValuesChanged(EventArgs.Empty)
    End Sub

#End Region

End Class
