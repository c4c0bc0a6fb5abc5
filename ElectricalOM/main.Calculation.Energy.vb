Partial Public Class main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The energy-based selectivity of the element's device against the first device upstream,
    ''' while selectivity is calculated and the options' "Energy-based selectivity checks" are not
    ''' disabled: the verdict the selectivity report's "Energy based" column reads ("OK - ...",
    ''' "Fail - ...", "N/A"), and the energy function's failure text as a selectivity warning.
    ''' </summary>
    Private Sub _check_energy_selectivity(element As element, Warnings As Hashtable)
        element.DiscriminationEnergyTxt = "N/A"
        If element.ExcludeFromChecks OrElse Not element.IsActive OrElse Not element.useCPD OrElse element.DeviceInSC Is Nothing Then Exit Sub
        If Not (ΔιάκρυσηΛειτουργίαςToolStripMenuItem.Checked OrElse ForceCalcDiscrimination) OrElse Options.CheckBoxNoEnergyBasedSelectivity.Checked Then Exit Sub
        ' The device the energy function reads as the downstream one.
        element._DeviceInSCTmp = element.DeviceInSC
        ' Between breakers only with the option "Include selectivity checks based on the energy
        ' let-through curves between circuit breakers"; the missing tables text with "Warning when
        ' the manufacturer's selectivity tables are not presented".
        Dim res As Hashtable = pdFunctions.energyDiscrimination(CType(element, ElectricalOMCommon.Tree.TreeNode).Parent, element, Options.CheckBoxSelectivityLetThroughEnergy.Checked,
                                                                Options.RadioButtonUseMaxIsc.Checked, False, Options.CheckBoxSelectivityTables.Checked)
        If res Is Nothing Then Exit Sub
        element.DiscriminationEnergyTxt = CStr(res("COMMENT_REPORT_SIMPLE"))
        If Not CBool(res("RESULT")) Then
            Dim en As Boolean = (lang = "_en")
            _add_warning(Warnings, element, If(en, "Energy-based selectivity is not achieved", "Η επιλεκτική λειτουργία βάσει ενέργειας δεν επιτυγχάνεται"),
                         If(en OrElse CStr(res("COMMENT")) = "", CStr(res("COMMENT_REPORT")), CStr(res("COMMENT"))), ImportantErrorTxt, EnumWarningCategories.Discrimination)
        End If
    End Sub

End Class
