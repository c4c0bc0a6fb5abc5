Partial Public Class main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The limited maximum fault at the origin of the element in kA, which the brief and analytical
    ''' reports compare with the device's breaking capacity ("maxIscVsIcu", "maxFaultAtStart"), and the
    ''' checks of the options' group "Protective device breaking capacity checks": the element's own
    ''' device breaks that fault (Icu, or the reinforced Icr when one is given, as the report compares
    ''' them), and its service breaking capacity Ics holds the maximum fault at the origin or at the
    ''' end of the circuit, as the option's choice says. Critical like the supply's own DNO device
    ''' check (Icu); a rating of 0 is one not set.
    ''' </summary>
    Friend Sub CheckBreakingCapacity(element As element, Warnings As Hashtable)
        element.LimitedIscMaxStartingPointKA = element.LimitedIscMaxStartingPoint / 1000
        If element.ExcludeFromChecks OrElse Not element.IsActive OrElse element.IsSpareLocal OrElse Not element.useCPD OrElse element.InverterLoad Then Exit Sub
        Dim en As Boolean = (lang = "_en")
        Dim isc As Double = element.LimitedIscMaxStartingPointKA
        Dim icu As Double = If(element.reinforced_KA > 0, element.reinforced_KA, element.protection_KA)
        Dim icuName As String = If(element.reinforced_KA > 0, "Icr", "Icu")
        If icu > 0 AndAlso isc > icu Then
            _add_warning(Warnings, element,
                         If(en, "Ultimate Breaking Capacity (Icu) Check", "Μέγιστη διακοπτική ικανότητα (Icu) του μέσου προστασίας"),
                         If(en, "The Ultimate Breaking Capacity (" & icuName & " = " & icu & " kA) of the protective device is lower than the maximum fault current at the origin of the circuit (Isc_max = " & Math.Round(isc, 2) & " kA)",
                                "Η μέγιστη διακοπτική ικανότητα του μέσου προστασίας (" & icuName & " = " & icu & " kA) είναι μικρότερη από το μέγιστο ρεύμα βλάβης στην αφετηρία του κυκλώματος (Isc_max = " & Math.Round(isc, 2) & " kA)"),
                         criticalErrorTxt, EnumWarningCategories.Calculation)
            Exit Sub
        End If
        ' The option's common case is the fault at the end of the circuit.
        Dim atStart As Boolean = GlobalData.IcsChecksMaxIscAtStartPoint
        If Not atStart Then isc = element.LimitedFaults_IscMax / 1000
        If element.protectionService_KA > 0 AndAlso isc > element.protectionService_KA Then
            _add_warning(Warnings, element,
                         If(en, "Service Breaking Capacity (Ics) Check", "Διακοπτική ικανότητα λειτουργίας (Ics) του μέσου προστασίας"),
                         If(en, "The Service Breaking Capacity (Ics = " & element.protectionService_KA & " kA) of the protective device is lower than the maximum fault current at the " & If(atStart, "origin", "end") & " of the circuit (Isc_max = " & Math.Round(isc, 2) & " kA)",
                                "Η διακοπτική ικανότητα λειτουργίας του μέσου προστασίας (Ics = " & element.protectionService_KA & " kA) είναι μικρότερη από το μέγιστο ρεύμα βλάβης " & If(atStart, "στην αφετηρία", "στο τέρμα") & " του κυκλώματος (Isc_max = " & Math.Round(isc, 2) & " kA)"),
                         ImportantErrorTxt, EnumWarningCategories.Calculation)
        End If
    End Sub

End Class
