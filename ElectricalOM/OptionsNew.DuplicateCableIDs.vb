' Adds an option check box for warning about cable IDs shared by several circuits to the options
' form's other-checks tab, creating it on first need rather than at form construction. Loading or
' saving the option and showing the form both go through EnsureDuplicateCableIDsControls, so the
' control exists before it is read, written or relabelled. Toggling it outside a load sets
' updateCalcs.
Imports System.Xml.XPath
Imports ElectricalOMCommon.Electrical2OMeditionFunctions
Imports ElectricalOMCommon.ElectricalOMcommon
Imports ElectricalOMCommon.Enumerations

Partial Public Class OptionsNew
    Inherits System.Windows.Forms.Form

    Public WithEvents CheckBoxAdvancedCalcs As CheckBox
    Public WithEvents CheckBoxAdjRtemp As CheckBox
    Public WithEvents CheckBoxLengthAllowance As CheckBox
    Public WithEvents NumericUpDownLengthAllowance As NumericUpDown
    Public WithEvents CheckBoxAdvancedCalcsEarth As CheckBox
    Public WithEvents CheckBoxAdvancedCalcsMin As CheckBox
    Private WithEvents CheckBoxDisableNextSizeUp As CheckBox
    Public WithEvents CheckBoxSPDSelectivity As CheckBox
    Public WithEvents CheckBoxNonStandardSWA As CheckBox
    Public WithEvents RadioButton1 As RadioButton
    Public WithEvents RadioButtonIcsMaxStart As RadioButton
    Public WithEvents RadioButtonIcsMaxEnd As RadioButton
    Public WithEvents CheckBoxExcludeTolerances As CheckBox

    ''' <summary>
    ''' The Nothing check makes repeated calls harmless, so only one check box is ever added to
    ''' TabPageOtherChecks.
    ''' </summary>
    Private Sub EnsureDuplicateCableIDsControls()
        If CheckBoxDuplicateCableIDs Is Nothing Then
            CheckBoxDuplicateCableIDs = New CheckBox() With {
                .Name = "CheckBoxDuplicateCableIDs",
                .AutoSize = True,
                .FlatStyle = FlatStyle.[Popup],
                .Location = New Point(20, 126),
                .Margin = New Padding(4, 3, 4, 3),
                .UseVisualStyleBackColor = True
            }
            SetDuplicateCableIDsText()
            TabPageOtherChecks.Controls.Add(CheckBoxDuplicateCableIDs)
        End If
    End Sub

    Private Sub SetDuplicateCableIDsText()
        ' Any lang value other than "_en" gets the Greek label. It is reapplied on every show so
        ' the label follows the current language.
        CheckBoxDuplicateCableIDs.Text =
            If(lang = "_en",
               "Warn when the same cable ID is used by more than one circuit",
               "Προειδοποίηση όταν ο ίδιος αριθμός καλωδίου (Cable ID) χρησιμοποιείται σε περισσότερα από ένα κυκλώματα")
    End Sub

    Private Sub LoadSetDuplicateCableIDs(ByVal isLoad As Boolean)
        ' Runs first so the check box handed to LoadSetCheckboxValue is never Nothing, even if the
        ' form has not been shown yet.
        EnsureDuplicateCableIDsControls()
        LoadSetCheckboxValue(CheckBoxDuplicateCableIDs, isLoad, False)
    End Sub

    Private Sub OptionsNew_VisibleChangedDuplicateCableIDs(ByVal sender As Object, ByVal e As EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            EnsureDuplicateCableIDsControls()
            SetDuplicateCableIDsText()
        End If
    End Sub

    Private Sub CheckBoxDuplicateCableIDs_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBoxDuplicateCableIDs.CheckedChanged
        ' Changes made while UnderLoad is True leave updateCalcs alone, so only user toggles flag
        ' a recalculation.
        If UnderLoad = False Then updateCalcs = True
    End Sub

End Class
