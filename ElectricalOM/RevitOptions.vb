' Edits the Revit synchronisation settings held in _main.ProjectData through check boxes and a
' folder path in a dialog. On Load each control is filled from ProjectData. On OK every control is
' written back, _main.isSave is set to "*", and the dialog closes with DialogResult.OK. Cancel
' closes without writing anything. The owner must assign _main before the form loads, because Load
' reads through it. The ways/slots choice is also passed to ValitadeRegistry, and Load reads it
' back from there as a fallback.
Imports ElectricalOMCommon

Public Class RevitOptions

    ''' <summary>
    ''' Owner form that supplies ProjectData and the isSave marker. The caller sets it before
    ''' showing the dialog, and Closing clears it.
    ''' </summary>
    Friend _main As main

    ''' <summary>
    ''' Copies each control back to the same ProjectData member that Load read it from. A new
    ''' setting needs a matching line in both handlers, or it will not round-trip.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        _main.ProjectData.Revit_EmptyToSpaces = CheckBoxEmptyToSpaces.Checked
        _main.ProjectData.Revit_CompactedMode = CheckBoxCompacted.Checked
        _main.ProjectData.Revit_ExcludeDescription = CheckBoxDescription.Checked
        _main.ProjectData.Revit_ExcludePoints = CheckBoxPoints.Checked
        _main.ProjectData.Revit_ExcludePrefix = CheckBoxPrefix.Checked
        _main.ProjectData.Revit_ExcludeLoad = CheckBoxLoad.Checked
        _main.ProjectData.Revit_ExcludeRating = CheckBoxRating.Checked
        _main.ProjectData.Revit_ExcludeWiring = CheckBoxExcludeWiring.Checked
        _main.ProjectData.Revit_ExcludeLength = CheckBoxLength.Checked
        _main.ProjectData.Revit_ExcludeLoadKind = CheckBoxFinalCircuitKind.Checked
        _main.ProjectData.Revit_ExcludePf = CheckBoxPf.Checked
        _main.ProjectData.Revit_LinkPath = TextBoxSyncDir.Text
        _main.ProjectData.Revit_ExcludeSyncStructure = CheckBoxExcludeSyncStructure.Checked
        _main.ProjectData.Revit_IncludeLoadDensities = CheckBoxIncludeLoadDensities.Checked
        _main.ProjectData.Revit_LoadDensitiesAsOne = CheckBoxLoadDensitiesAsOne.Checked
        _main.ProjectData.Revit_LoadDensityTypeToSpaceName = CheckBoxLoadDensityTypeToSpaceName.Checked
        _main.ProjectData.Revit_ExcludeLocation = CheckBoxExcludeLocation.Checked
        _main.ProjectData.Revit_SyncUsingCommonPlanPrefix = CheckBoxUseBoardsPrefix.Checked
        _main.ProjectData.Revit_Ways_Slots = CheckBoxWays.Checked
        _main.ProjectData.Revit_DisableUndo = CheckBoxDisableUndo.Checked

        ' Stored under the key revit_ways_slots in addition to the project. This lets Load fall
        ' back to it when the project flag is False.
        ElectricalOMCommon.Functions.ValitadeRegistry.SetValue("revit_ways_slots", CheckBoxWays.Checked)

        ' Marks the project as modified on every OK, even when no value actually changed.
        _main.isSave = "*"
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' ProjectData is untouched here because edits live only in the controls until OK copies them.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The path is replaced only when the user confirms the folder dialog; cancelling it keeps the
    ''' existing text.
    ''' </summary>
    Private Sub ButtonBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBrowse.Click
        Dim FBD As New FolderBrowserDialog
        If (FBD.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            TextBoxSyncDir.Text = FBD.SelectedPath
        End If
    End Sub

    Private Sub RevitOptions_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CheckBoxEmptyToSpaces.Checked = _main.ProjectData.Revit_EmptyToSpaces
        CheckBoxCompacted.Checked = _main.ProjectData.Revit_CompactedMode
        CheckBoxDescription.Checked = _main.ProjectData.Revit_ExcludeDescription
        CheckBoxPoints.Checked = _main.ProjectData.Revit_ExcludePoints
        CheckBoxPrefix.Checked = _main.ProjectData.Revit_ExcludePrefix
        CheckBoxLoad.Checked = _main.ProjectData.Revit_ExcludeLoad
        CheckBoxRating.Checked = _main.ProjectData.Revit_ExcludeRating
        CheckBoxExcludeWiring.Checked = _main.ProjectData.Revit_ExcludeWiring
        CheckBoxLength.Checked = _main.ProjectData.Revit_ExcludeLength
        CheckBoxFinalCircuitKind.Checked = _main.ProjectData.Revit_ExcludeLoadKind
        CheckBoxPf.Checked = _main.ProjectData.Revit_ExcludePf
        TextBoxSyncDir.Text = _main.ProjectData.Revit_LinkPath
        CheckBoxExcludeSyncStructure.Checked = _main.ProjectData.Revit_ExcludeSyncStructure
        CheckBoxIncludeLoadDensities.Checked = _main.ProjectData.Revit_IncludeLoadDensities
        CheckBoxLoadDensitiesAsOne.Checked = _main.ProjectData.Revit_LoadDensitiesAsOne
        CheckBoxLoadDensityTypeToSpaceName.Checked = _main.ProjectData.Revit_LoadDensityTypeToSpaceName
        CheckBoxExcludeLocation.Checked = _main.ProjectData.Revit_ExcludeLocation
        CheckBoxUseBoardsPrefix.Checked = _main.ProjectData.Revit_SyncUsingCommonPlanPrefix
        CheckBoxDisableUndo.Checked = _main.ProjectData.Revit_DisableUndo
        CheckBoxWays.Checked = _main.ProjectData.Revit_Ways_Slots

        ' A project value of False is not final here: a registry value, when present, overrides
        ' it. For example, a project value of False with a registry value of True shows the box
        ' checked, and pressing OK then saves True into the project. A project value of True is
        ' never overridden.
        If Not CheckBoxWays.Checked Then
            Dim value

            value = ElectricalOMCommon.Functions.ValitadeRegistry.GetValue("revit_ways_slots")

            If value IsNot Nothing Then
                CheckBoxWays.Checked = CBool(value)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking unlocks the path box for typing, and it stays editable for the rest of this
    ''' dialog's life.
    ''' </summary>
    Private Sub TextBoxSyncDir_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBoxSyncDir.MouseDoubleClick
        TextBoxSyncDir.ReadOnly = False
    End Sub

    ''' <summary>
    ''' Shows a fixed information message about when an option should be used. It changes no
    ''' settings.
    ''' </summary>
    Private Sub PictureBox6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox6.Click
        MessageBox.Show("Use this option only to avoid duplicates when syncing from different Revit models or when Revit IDs are not presented in the ElectricalOM boards.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' After this runs, any later Load or OK on this instance would fail on _main until it is
    ''' assigned again.
    ''' </summary>
    Private Sub RevitOptions_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        _main = Nothing
    End Sub
End Class
