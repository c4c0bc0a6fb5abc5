' Lets the user edit the board label settings held in _main.ProjectData.BoardLabelSettings. On
' load it uses reflection to list every readable and writable property of that object in
' CheckedListBox1, with each property's value as the initial check state. Each property's
' abbreviation is shown in ComboboxNoScroll1 and copied into a working dictionary. Edits stay in
' the form until OK writes them back, refreshes the board labels, redraws the active schematic and
' saves the settings as default.
Imports System.Reflection
Imports ElectricalOMCommon

Public Class BoardsLabelSettings
    Friend _main As main

    ''' <summary>
    ''' Maps each listed property to its CheckedListBox1 index, so OK can read its checked state
    ''' back.
    ''' </summary>
    Private DicPropertyInfoValue As Dictionary(Of PropertyInfo, Integer)
    ''' <summary>
    ''' Working copy of the abbreviations, keyed by property name, which is assigned to the settings
    ''' only on OK.
    ''' </summary>
    Private DicAbbreviations As Dictionary(Of String, String)
    ''' <summary>
    ''' Maps a combo item index to its property name.
    ''' </summary>
    Private DicIndexPname As Dictionary(Of Integer, String)
    ''' <summary>
    ''' Keeps the combo and text box handlers idle while Load clears and refills the controls.
    ''' </summary>
    Private IsLoad As Boolean = False


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        For Each pinfo As PropertyInfo In DicPropertyInfoValue.Keys


            ' A property becomes True only when its list entry is checked, and it is found by name
            ' on the settings object in place now.
            _main.ProjectData.BoardLabelSettings.GetType().GetProperty(pinfo.Name).SetValue(_main.ProjectData.BoardLabelSettings, CheckedListBox1.CheckedIndices.Contains(DicPropertyInfoValue(pinfo)))
        Next
        _main.ProjectData.BoardLabelSettings.UseInPlaceholders = CheckBox1.Checked
        _main.ProjectData.BoardLabelSettings.Abbreviations = DicAbbreviations
        _main.RefreshBoardLabels(False)
        _main._schematics_control.ActiveDoc.Redraw(True)
        _main.ProjectData.BoardLabelSettings.SaveAsDefault()

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub BoardsLabelSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Load also reruns after a reset, so the flag and all three dictionaries are rebuilt from
        ' scratch.
        IsLoad = False
        DicPropertyInfoValue = New Dictionary(Of PropertyInfo, Integer)
        DicAbbreviations = New Dictionary(Of String, String)
        DicIndexPname = New Dictionary(Of Integer, String)
        CheckedListBox1.Items.Clear()
        ComboboxNoScroll1.Items.Clear()
        TextBoxEx1.Text = ""
        If _main.ProjectData.BoardLabelSettings Is Nothing Then _main.ProjectData.BoardLabelSettings = BoardLabelInfo.Init()
        _main.ProjectData.BoardLabelSettings.FixAbbreviations()
        For Each pinfo As PropertyInfo In _main.ProjectData.BoardLabelSettings.GetType().GetProperties()
            If pinfo.CanRead Then
                If pinfo.CanWrite Then
                    Dim itemIndex = CheckedListBox1.Items.Add(BoardLabelInfo.ProperyName(pinfo.Name), pinfo.GetValue(_main.ProjectData.BoardLabelSettings))
                    DicPropertyInfoValue.Add(pinfo, itemIndex)
                    ' Abbreviations must hold an entry for every such property name, and
                    ' FixAbbreviations runs just before this loop.
                    DicAbbreviations.Add(pinfo.Name, _main.ProjectData.BoardLabelSettings.Abbreviations(pinfo.Name))
                    ' Both lists are filled in the same order, so the index returned by Add is the
                    ' key used when that combo item is selected.
                    DicIndexPname.Add(ComboboxNoScroll1.Items.Add(BoardLabelInfo.ProperyName(pinfo.Name)), pinfo.Name)
                End If
            End If
        Next
        CheckBox1.Checked = _main.ProjectData.BoardLabelSettings.UseInPlaceholders
        IsLoad = True
    End Sub

    Private Sub ComboboxNoScroll1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboboxNoScroll1.SelectedIndexChanged
        If IsLoad Then
            If ComboboxNoScroll1.SelectedIndex >= 0 Then
                TextBoxEx1.Text = DicAbbreviations.Item(DicIndexPname.Item(ComboboxNoScroll1.SelectedIndex))
                TextBoxEx1.Enabled = True
            Else
                TextBoxEx1.Text = ""
                TextBoxEx1.Enabled = False
            End If
        End If
    End Sub

    Private Sub TextBoxEx1_TextChanged(sender As Object, e As EventArgs) Handles TextBoxEx1.TextChanged
        If IsLoad Then
            If ComboboxNoScroll1.SelectedIndex >= 0 Then
                ' A typed abbreviation goes into the working copy for the selected property and is
                ' discarded if the dialog is cancelled.
                DicAbbreviations.Item(DicIndexPname.Item(ComboboxNoScroll1.SelectedIndex)) = TextBoxEx1.Text
            End If
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If MessageBox.Show("Please confirm reset!", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.OK Then
            _main.ProjectData.BoardLabelSettings = BoardLabelInfo.Defaut
            ' Reloading discards every unsaved edit and shows the default values.
            BoardsLabelSettings_Load(sender, e)
        End If
    End Sub

    Private Sub BoardsLabelSettings_Closing(sender As Object, e As ComponentModel.CancelEventArgs) Handles Me.Closing
        _main = Nothing
    End Sub
End Class
