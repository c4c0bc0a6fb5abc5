' Lets the user assign a schedule and an off-peak flag to loads on a board chosen from
' Functions._ActiveMain.MultiThreadDbs. Loading sets up the drawing control BC, fills ComboBox1
' with the boards and selects the first one, which fills ListBox1 with that board's loads. Picking
' a load shows its off-peak flag and schedule name, then draws the schedule in ActDoc or clears
' the drawing. ButtonSelect and CheckBox1 write to every selected load, not only the one shown.
Imports MiviTro.Render
Imports MiviTro.Professional.Control
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Serialize
Imports MiviTro.Geometry
Imports ElectricalOMCommon

Public Class LoadSchedules

    ''' <summary>
    ''' Keeps ComboBox1_SelectedIndexChanged from running until the boards are added; it is set just
    ''' before the first board is selected, so that selection fills the list.
    ''' </summary>
    Dim IsLoad As Boolean = False

    Dim ActDoc As vdDocument
    Dim UnderList As Boolean = False
  
    Private Sub LoadSchedules_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With BC
            .BorderStyle = BorderStyle.FixedSingle
        End With
        ActDoc = BC.ActiveDocument
        With ActDoc
            .ShowUCSAxis = False
            .UndoHistory.PushEnable(False)
            .Palette.Background = Color.White
            .RenderMode = CType(101, vdRender.Mode)
            .GlobalRenderProperties.RenderingQuality = vdRender.RenderingQualityMode.HighQuality
            .SketchDistance = 1.0
            .ActionRemoveAll(False)
        End With
        BC.Cursor = Cursors.Default

        For Each d As db In Functions._ActiveMain.MultiThreadDbs
            ComboBox1.Items.Add(d)
        Next

        IsLoad = True

        ' With no boards, nothing is selected and ListBox1 stays empty.
        If ComboBox1.Items.Count > 0 Then
            ComboBox1.SelectedItem = ComboBox1.Items(0)
        End If

    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        If IsLoad = False Then Exit Sub

        Dim board As db = ComboBox1.SelectedItem

        If board Is Nothing Then Exit Sub

        UnderList = True
        ListBox1.Items.Clear()
        For Each el As element In board.Nodes
            ' Only nodes whose Name begins with "ELEMENT" count as loads; StartsWith here is
            ' case-sensitive.
            If el.Name.StartsWith("ELEMENT") Then
                ListBox1.Items.Add(el)
            End If
        Next

        UnderList = False
    End Sub

    Private Sub ButtonSelect_Click(sender As System.Object, e As System.EventArgs) Handles ButtonSelect.Click
        If ListBox1.SelectedItems.Count > 0 Then
            Dim frm As New EditSchedules
            frm.MustSelect = True
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                TextBox1.Text = frm.Selected.Name
                ' The chosen schedule's Guid goes to all selected loads at once.
                For Each el As element In ListBox1.SelectedItems
                    el.EEO_Schedule_Guid = frm.Selected.Guid
                Next
            End If

        Else
            MessageBox.Show("Select a load first", "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Sub

    Private Sub ListBox1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        If Not ListBox1.SelectedItem Is Nothing Then
            ' With several loads selected, SelectedItem is the first of them, so only its data is
            ' shown.
            Dim el As element = ListBox1.SelectedItem
            CheckBox1.Checked = el.EEO_off_peak
            Dim s As Schedule = Schedule.getByGuid(el.EEO_Schedule_Guid)
            If Not s Is Nothing Then
                TextBox1.Text = s.Name
                EditSchedules.BuildScheduleLine(ActDoc, s)
            Else
                TextBox1.Text = ""
                ' Clears any schedule drawn for the previously shown load.
                ActDoc.Model.Entities.RemoveAll()
                ActDoc.Redraw(True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' This also runs when ListBox1_SelectedIndexChanged sets Checked, and it then copies that
    ''' value to every selected load.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox1.CheckedChanged
        For Each el As element In ListBox1.SelectedItems
            el.EEO_off_peak = CheckBox1.Checked
        Next
    End Sub
End Class
