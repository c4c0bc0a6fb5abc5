' A user control that edits the strip-conductor part of an EarthResistance record through a type
' combo box, five numeric fields and an arrangement picker shown twice, as a combo box and as a
' checked list view. UpdateControls copies the record into the controls, and CommitData copies the
' controls back into it. OnValuesChanged calls CommitData before raising ValuesChanged, so
' listeners always see a record that is already updated. Two flags keep events from looping:
' _suspendEvents stops edits from being committed while the record is loaded, and
' _suspendListViewCheckEvents stops the combo box and the list view from re-entering each other
' while they are kept in step.
Imports System.ComponentModel
Imports ElectricalOMCommon

Public Class RaStripsControl
    Private _earthresistance As EarthResistance
    Public Event ValuesChanged As EventHandler
    Private _suspendEvents As Boolean = False
    Private _suspendListViewCheckEvents As Boolean = False
    ''' <summary>
    ''' One-based arrangement choice shared by both pickers: list row i and combo index i both stand
    ''' for value i+1. It is declared without a type, so it is an Object holding an Integer.
    ''' </summary>
    Private _arrIndex = 1

    Public ReadOnly Property EarthResistance As EarthResistance
        Get
            Return _earthresistance
        End Get
    End Property

    Public Sub New(earthresistance As EarthResistance)
        ' This call is required by the designer.
        InitializeComponent()

        _earthresistance = earthresistance
        ' Add any initialization after the InitializeComponent() call.
        ' Callers pass a fresh record. Choosing the first conductor type commits it and the
        ' designer defaults into the record, before any ValuesChanged handler is attached.
        InitCbxType()
        cbxType.SelectedIndex = 0
    End Sub

    Private Sub RaRodsControl_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Runs after the constructor, so the record is loaded into the controls again once the
        ' control is shown, this time with commits suspended.
        LoadData()
    End Sub

    Private Sub InitCbxType()
        cbxType.Items.Clear()
        ' The combo holds every conductor type except NA, in enum order; CommitData and
        ' UpdateControls convert between entry and value by adding or subtracting 1.
        For Each type As EarthResistance.ConductorType In [Enum].GetValues(GetType(EarthResistance.ConductorType))
            If type <> EarthResistance.ConductorType.NA Then
                cbxType.Items.Add(type.ToString)
            End If
        Next
    End Sub

    Private Sub InitArrangementTooltip()
        For Each item In lvStripsArrangement.Items
            ' Row i is given the description of arrangement value i+1, the same offset that
            ' _arrIndex uses.
            Dim type As EarthResistance.StripsArrangementType = item.Index + 1
            item.ToolTipText = type.GetDescription()
        Next
    End Sub

    ''' <summary>
    ''' With no argument the current record is kept. The type combo is rebuilt and reset first, and
    ''' UpdateControls then selects the record's own type, so a record whose type is out of range is
    ''' shown as the first type without that choice being committed.
    ''' </summary>
    Public Sub LoadData(Optional _er As EarthResistance = Nothing)
        ' This raises SelectedIndexChanged; events are suspended so nothing is committed here.
        _suspendEvents = True
        InitCbxType()
        cbxType.SelectedIndex = 0
        _suspendEvents = False

        If _er IsNot Nothing Then _earthresistance = _er

        UpdateControls()
    End Sub

    Public Sub CommitData()
        If _earthresistance Is Nothing Then Return

        ' Only the first two entries are written, as type 1 or 2; any other selection leaves the
        ' record's conductor type as it was.
        If (cbxType.SelectedIndex > -1 AndAlso cbxType.SelectedIndex < 2) Then _earthresistance.StripConductorType = cbxType.SelectedIndex + 1

        _earthresistance.StripsArrangement = _arrIndex
        ' VB copies a property passed ByRef back after the call, and TryParse yields 0 on failure,
        ' so text that does not parse, such as "1.5" for the run count, stores 0 rather than
        ' keeping the old value.
        Integer.TryParse(nudNumber.Text, _earthresistance.StripsRunsNumber)
        Double.TryParse(nudLength.Text, _earthresistance.StripLength)
        Double.TryParse(nudDepth.Text, _earthresistance.StripsDepth)
        Double.TryParse(nudWidth.Text, _earthresistance.StripWidth)
        Double.TryParse(nudSpacing.Text, _earthresistance.StripsRunsSpacing)


    End Sub


    Private Sub UpdateControls()
        If _earthresistance Is Nothing Then Return

        _suspendEvents = True

        Dim typeIndex As Integer = CInt(_earthresistance.StripConductorType) - 1
        ' A value whose index falls outside the list leaves the current selection in place.
        If typeIndex >= 0 AndAlso typeIndex < cbxType.Items.Count Then cbxType.SelectedIndex = typeIndex
        nudNumber.Text = _earthresistance.StripsRunsNumber.ToString()
        nudLength.Text = _earthresistance.StripLength.ToString()
        nudDepth.Text = _earthresistance.StripsDepth.ToString()
        nudWidth.Text = _earthresistance.StripWidth.ToString()
        nudSpacing.Text = _earthresistance.StripsRunsSpacing.ToString()
        _arrIndex = _earthresistance.StripsArrangement

        InitCbxArrangement()
        ' ApplyArrangementIndex pushes _arrIndex into both pickers. Because _suspendEvents is
        ' still set, the arrangement handler keeps the loaded run count for index 1, and its text
        ' changes are not committed.
        ApplyArrangementIndex()
        InitArrangementTooltip()
        _suspendEvents = False

    End Sub


    Protected Overridable Sub OnValuesChanged(e As System.EventArgs)
        ' The commit comes first so that handlers read the record with the new values.
        CommitData()
        RaiseEvent ValuesChanged(Me, e)
    End Sub

    Private Sub txt_TextChanged(sender As Object, e As EventArgs) Handles nudNumber.TextChanged, nudLength.TextChanged, nudWidth.TextChanged, nudDepth.TextChanged, nudSpacing.TextChanged
        If _suspendEvents Then Return
        OnValuesChanged(EventArgs.Empty)
    End Sub

    Private Sub cbxType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxType.SelectedIndexChanged
        If _suspendEvents Then Return
        OnValuesChanged(EventArgs.Empty)
    End Sub

    Private Sub InitCbxArrangement()
        cbxArrangement.Items.Clear()
        For Each type As EarthResistance.StripsArrangementType In [Enum].GetValues(GetType(EarthResistance.StripsArrangementType))
            If type <> EarthResistance.StripsArrangementType.NA Then
                cbxArrangement.Items.Add(type.GetDescription)
            End If
        Next
    End Sub

    'sincronizza comboboxconlistview: ovvero il check item e la cbxarrangement aggiornano e resettano i propri environments in 
    'base agli indici aggiornati
    Private Sub lvStripsArrangement_ItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles lvStripsArrangement.ItemChecked
        ' This flag is set while the pickers are synced in code; checks made then skip both the
        ' commit and the field updates below.
        If _suspendListViewCheckEvents Then Return
        If e.Item.Checked Then
            ' Selecting the item, unchecking the others and setting the combo all raise events
            ' that would come back here, and the flag makes them return. The combo handler still
            ' runs its field updates, and their text changes may commit before the commit below.
            _suspendListViewCheckEvents = True
            e.Item.Selected = True
            _arrIndex = e.Item.Index + 1
            For Each item As ListViewItem In lvStripsArrangement.Items
                If item IsNot Nothing AndAlso item IsNot e.Item AndAlso item.Checked Then
                    item.Checked = False
                End If
            Next
            cbxArrangement.SelectedIndex = e.Item.Index
            _suspendListViewCheckEvents = False
            OnValuesChanged(EventArgs.Empty)
        End If
        ' Unchecking an item changes nothing, so the user can leave no row checked while _arrIndex
        ' keeps the last choice.
        If Not e.Item.Checked Then Return
        ' Row 1 lets the user edit the run count and shows spacing; rows 0, 2, 3 and 4 fix the
        ' count at 1, 2, 3 and 4 and hide spacing.
        Select Case e.Item.Index
            Case 0
                nudNumber.Enabled = False
                nudNumber.Text = "1"
                nudSpacing.Visible = False
                lblSpacing.Visible = False

            Case 1
                nudNumber.Enabled = True
                nudNumber.Text = "1"
                nudSpacing.Visible = True
                lblSpacing.Visible = True

            Case 2
                nudNumber.Enabled = False
                nudNumber.Text = "2"
                nudSpacing.Visible = False
                lblSpacing.Visible = False

            Case 3
                nudNumber.Enabled = False
                nudNumber.Text = "3"
                nudSpacing.Visible = False
                lblSpacing.Visible = False

            Case 4
                nudNumber.Enabled = False
                nudNumber.Text = "4"
                nudSpacing.Visible = False
                lblSpacing.Visible = False

        End Select
    End Sub

    Private Sub lvStripsArrangement_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvStripsArrangement.SelectedIndexChanged
        If _suspendListViewCheckEvents Then Return

        ' Count is converted to a Boolean, so any selection checks the first selected row and
        ' hands over to the ItemChecked handler.
        If lvStripsArrangement.SelectedItems.Count Then
            lvStripsArrangement.SelectedItems(0).Checked = True
        End If
    End Sub

    Private Sub ApplyArrangementIndex()
        If lvStripsArrangement Is Nothing OrElse
           lvStripsArrangement.Items.Count = 0 Then Return

        ' With a list of five rows, a stored 0 or 9 becomes 1.
        If _arrIndex < 1 OrElse _arrIndex > lvStripsArrangement.Items.Count Then
            _arrIndex = 1
        End If

        ' When this call comes back through the combo handler during a sync, only the clamp above
        ' applies and the syncing is skipped.
        If _suspendListViewCheckEvents Then Exit Sub

        _suspendListViewCheckEvents = True

        Try
            cbxArrangement.SelectedIndex = _arrIndex - 1

            For i As Integer = 0 To lvStripsArrangement.Items.Count - 1
                Dim item As ListViewItem = lvStripsArrangement.Items(i)
                Dim shouldBeChecked As Boolean = (i = _arrIndex - 1)
                If item.Checked <> shouldBeChecked Then
                    ' Setting Checked and Selected raises the list view's events, which return
                    ' early while the flag is set.
                    item.Checked = shouldBeChecked
                End If
                item.Selected = shouldBeChecked
            Next
            lvStripsArrangement.EnsureVisible(_arrIndex - 1)
        Finally
            _suspendListViewCheckEvents = False
        End Try
    End Sub

    ''' <summary>
    ''' Runs both on a user choice and whenever code sets the combo index, since it has no suspend
    ''' check of its own.
    ''' </summary>
    Private Sub cbxArrangement_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxArrangement.SelectedIndexChanged
        _arrIndex = cbxArrangement.SelectedIndex + 1

        ApplyArrangementIndex()


        ' Only index 1 leaves the run count editable and shows spacing. It resets the count to 1
        ' except while _suspendEvents is set, so a loaded count survives. The fixed counts for the
        ' other indexes are written even then, but not committed.
        Select Case cbxArrangement.SelectedIndex
            Case 0
                nudNumber.Enabled = False
                nudNumber.Text = "1"
                nudSpacing.Visible = False
                lblSpacing.Visible = False

            Case 1
                nudNumber.Enabled = True
                If Not _suspendEvents Then nudNumber.Text = "1"
                nudSpacing.Visible = True
                lblSpacing.Visible = True

            Case 2
                nudNumber.Enabled = False
                nudNumber.Text = "2"
                nudSpacing.Visible = False
                lblSpacing.Visible = False

            Case 3
                nudNumber.Enabled = False
                nudNumber.Text = "3"
                nudSpacing.Visible = False
                lblSpacing.Visible = False

            Case 4
                nudNumber.Enabled = False
                nudNumber.Text = "4"
                nudSpacing.Visible = False
                lblSpacing.Visible = False
        End Select
    End Sub
End Class
