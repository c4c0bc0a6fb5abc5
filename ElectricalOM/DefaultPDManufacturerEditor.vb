' Lets the user pick default AC and DC manufacturers and extra allowed manufacturers, stored in
' the project data reached through _main. On load it fills two combo boxes and two checked lists
' from the manufacturer indexes of InitVariables.ProdectiveDeviceSelector, puts "Any" at index 0
' of each combo, then restores the saved choices. OK writes every choice back, and Cancel leaves
' the project data unchanged. The caller must set _main before showing the form, because Load and
' OK both read it.
Imports System.ComponentModel

Public Class DefaultPDManufacturerEditor
    ''' <summary>
    ''' Cleared when the form closes, so the form stops holding this reference.
    ''' </summary>
    Friend _main As main

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        _main.ProjectData.UseDefaultPDManufacture = CheckBoxUse.Checked
        ' Created here when the project has none yet, so the assignments below never run against
        ' Nothing.
        If _main.ProjectData.DefaultPDManufacture Is Nothing Then _main.ProjectData.DefaultPDManufacture = New ElectricalOMCommon.DefaultPDManufacture
        _main.ProjectData.DefaultPDManufacture.Warning = CheckBoxWarning.Checked
        _main.ProjectData.DefaultPDManufacture.MainAC = CStr(ComboBoxMain.SelectedItem)
        _main.ProjectData.DefaultPDManufacture.MainDC = CStr(ComboBoxMainDC.SelectedItem)

        ' Index 0 is the "Any" entry added in Load. It is stored as Nothing rather than the text
        ' "Any", so the next Load keeps index 0 selected.
        If ComboBoxMain.SelectedIndex = 0 Then _main.ProjectData.DefaultPDManufacture.MainAC = Nothing
        If ComboBoxMainDC.SelectedIndex = 0 Then _main.ProjectData.DefaultPDManufacture.MainDC = Nothing


        ' Replaces the saved list with the currently checked items. Items stay checked, and are
        ' saved, even while the list is disabled because "Any" is selected.
        Dim List As New List(Of String)
        For Each item As String In CheckedListBox1.CheckedItems
            List.Add(item)
        Next
        _main.ProjectData.DefaultPDManufacture.OtherManufacturersAC = List
        Dim ListDC As New List(Of String)
        For Each item As String In CheckedListBox2.CheckedItems
            ListDC.Add(item)
        Next
        _main.ProjectData.DefaultPDManufacture.OtherManufacturersDC = ListDC

        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub DefaultPDManufacturerEditor_Load(sender As Object, e As EventArgs) Handles Me.Load
        CheckBoxUse.Checked = _main.ProjectData.UseDefaultPDManufacture
        ' Must run before the manufacturer indexes below are read.
        InitVariables.ProdectiveDeviceSelector.Init()
        ' Stops redrawing while items are added. The matching EndUpdate calls come at the end of
        ' this method.
        ComboBoxMain.BeginUpdate()
        ComboBoxMainDC.BeginUpdate()
        CheckedListBox1.BeginUpdate()
        CheckedListBox2.BeginUpdate()
        ComboBoxMain.Items.Add("Any")
        ComboBoxMainDC.Items.Add("Any")
        ' Each element's "N" attribute is the displayed name. It is added to the combo box after
        ' "Any", so it sits one index higher there than in the checked list.
        For Each XElement As XElement In InitVariables.ProdectiveDeviceSelector.manufactureIndex
            ComboBoxMain.Items.Add(XElement.Attribute("N").Value)
            CheckedListBox1.Items.Add(XElement.Attribute("N").Value)
        Next
        For Each XElement As XElement In InitVariables.ProdectiveDeviceSelector.manufactureIndex_dc
            ComboBoxMainDC.Items.Add(XElement.Attribute("N").Value)
            CheckedListBox2.Items.Add(XElement.Attribute("N").Value)
        Next
        ' Firing SelectedIndexChanged at index 0 disables the checked lists until a saved
        ' manufacturer is restored.
        ComboBoxMain.SelectedIndex = 0
        ComboBoxMainDC.SelectedIndex = 0
        If _main.ProjectData.DefaultPDManufacture Is Nothing = False Then
            If _main.ProjectData.DefaultPDManufacture.MainAC Is Nothing = False Then
                ' A saved name that is no longer in the index is skipped silently, so the combo
                ' box stays on "Any".
                If ComboBoxMain.Items.Contains(_main.ProjectData.DefaultPDManufacture.MainAC) Then ComboBoxMain.SelectedItem = _main.ProjectData.DefaultPDManufacture.MainAC
            End If
            If _main.ProjectData.DefaultPDManufacture.MainDC Is Nothing = False Then
                If ComboBoxMainDC.Items.Contains(_main.ProjectData.DefaultPDManufacture.MainDC) Then ComboBoxMainDC.SelectedItem = _main.ProjectData.DefaultPDManufacture.MainDC
            End If
            If _main.ProjectData.DefaultPDManufacture.OtherManufacturersAC Is Nothing = False Then
                For Each item As String In _main.ProjectData.DefaultPDManufacture.OtherManufacturersAC
                    ' Matches by name text. IndexOf returns the first item with that name.
                    If CheckedListBox1.Items.Contains(item) Then CheckedListBox1.SetItemChecked(CheckedListBox1.Items.IndexOf(item), True)
                Next
            End If
            If _main.ProjectData.DefaultPDManufacture.OtherManufacturersDC Is Nothing = False Then
                For Each item As String In _main.ProjectData.DefaultPDManufacture.OtherManufacturersDC
                    If CheckedListBox2.Items.Contains(item) Then CheckedListBox2.SetItemChecked(CheckedListBox2.Items.IndexOf(item), True)
                Next
            End If
        End If
        ComboBoxMain.EndUpdate()
        ComboBoxMainDC.EndUpdate()
        CheckedListBox1.EndUpdate()
        CheckedListBox2.EndUpdate()
    End Sub

    Private Sub DefaultPDManufacturerEditor_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        _main = Nothing
    End Sub

    Private Sub CheckBoxUse_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxUse.CheckedChanged
        GroupBox1.Enabled = CheckBoxUse.Checked
    End Sub

    Private Sub ComboBoxMain_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxMain.SelectedIndexChanged
        ' The extra manufacturers can only be edited when a specific main manufacturer is chosen.
        ' At index 0 ("Any") the list is disabled.
        CheckedListBox1.Enabled = ComboBoxMain.SelectedIndex > 0
    End Sub

    Private Sub ComboBoxMainDC_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxMainDC.SelectedIndexChanged
        CheckedListBox2.Enabled = ComboBoxMainDC.SelectedIndex > 0
    End Sub
End Class
