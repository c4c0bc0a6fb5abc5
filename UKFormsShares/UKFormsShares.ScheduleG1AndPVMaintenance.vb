' Builds the checklist rows for two inspection forms by appending them, in display order, to a
' list the caller supplies. Each section gets one header row, numbered "N.0" and flagged as a
' category, followed by its child rows numbered "N.1", "N.2" and so on, each linked back to that
' header through Category. The Schedule G1 routine adds six headers and 30 child rows (36
' entries), and the PV maintenance routine adds one header and 26 child rows (27 entries). Neither
' routine clears the list first, so calling one twice on the same list repeats every row.
Imports System.Runtime.InteropServices
Partial Public Class UKFormsShares

    ''' <summary>
    ''' Fills the Schedule G1 checklist by repeating one header-then-rows pattern for sections 1 to
    ''' 6, so the list order is the on-screen order. The list must already exist, because only Add
    ''' is called on it and a Nothing list throws on the first Add.
    ''' </summary>
    Public Shared Sub InitInspectionItemsScheduleG1(ByRef _InspectionItems As List(Of InsepctionItemBase), Certificate As Boolean, Optional reference As Object = Nothing)
        Dim cat As New InsepctionItemBase
        Dim AllSandards As New InsepctionItemBase
        Dim i As InsepctionItemBase
        ' Section prefixes are held as strings so that they join directly into the "N.0" and "N.k"
        ' numbers.
        Dim n1 As String = "1"
        Dim n2 As String = "2"
        Dim n3 As String = "3"
        Dim n4 As String = "4"
        Dim n5 As String = "5"
        Dim n6 As String = "6"
        Dim ndx = 0
        Dim Line = 0

        ' The header goes into the list before its child rows, which keeps each header ahead of
        ' the rows that point to it.
        _InspectionItems.Add(cat)
        cat.No = n1 & ".0"
        cat.Description = "METHODS OF PROTECTION AGAINST ELECTRIC SHOCK"
        cat.IsCategoryItem = True
        '*************SECTION ONE************
        Dim n1items = {
            "SELV", 'section 2.1
            "Electrical separation for one item of current using equipment", 'section 2.2
            "Electrical separation for more than one item of current using equipment", 'section 2.2
            "Insulation of live parts", 'section 2.3
            "Barriers and enclosures", 'section 2.4
            "Double or reinforced insulation", 'section 2.5
            "Additional protection by RCDs with appropriate settings and operating times"} 'section 2.6

        ' The loop bound follows the array length, so adding or removing a description renumbers
        ' the rows after it with no other change needed.
        For ndx = 0 To n1items.Length - 1
            i = New InsepctionItemBase
            _InspectionItems.Add(i)
            i.Category = cat
            ' Numbers are one-based while the index is zero-based: ndx 0 gives "1.1" and ndx 6
            ' gives "1.7".
            i.No = n1 & "." & (ndx + 1).ToString
            i.Description = n1items(ndx)
        Next

        ' Reassigning cat starts the next section, and rows added from here link to the new header
        ' rather than the section 1 header.
        cat = New InsepctionItemBase
        _InspectionItems.Add(cat)
        cat.No = n2 & ".0"
        cat.Description = "AUTOMATIC DISCONNECTION OF SUPPLY"
        cat.IsCategoryItem = True
        '*************SECTION TWO
        Dim n2items = {
             "Presence of earthing conductor", 'section 3.2
             "Presence of circuit protective conductors", 'section 3.3
             "Presence of protective bonding conductors", 'section 3.4
             "Presence of supplementary bonding conductors", 'section 3.5
             "Presence of earthing arrangements for combined functional and protective purposes", 'section 3.6
             "Choice and setting of protective devices for both fault and overcurrent protection"} 'section 3.7

        ' The six descriptions become rows "2.1" to "2.6".
        For ndx = 0 To n2items.Length - 1
            i = New InsepctionItemBase
            _InspectionItems.Add(i)
            i.Category = cat
            i.No = n2 & "." & (ndx + 1).ToString
            i.Description = n2items(ndx)
        Next

        ' Section 3 holds only two rows, "3.1" and "3.2".
        cat = New InsepctionItemBase
        _InspectionItems.Add(cat)
        cat.No = n3 & ".0"
        cat.Description = "FIRE AND SAFETY"
        cat.IsCategoryItem = True
        '*************SECTION THREE
        Dim n3items = {
             "Presence of adequate safety services", 'section 4
             "Fire barriers and seals"} 'section 5.1

        For ndx = 0 To n3items.Length - 1
            i = New InsepctionItemBase
            _InspectionItems.Add(i)
            i.Category = cat
            i.No = n3 & "." & (ndx + 1).ToString
            i.Description = n3items(ndx)
        Next

        ' Section 4 is the largest, with eight rows.
        cat = New InsepctionItemBase
        _InspectionItems.Add(cat)
        cat.No = n4 & ".0"
        cat.Description = "GENERAL"
        cat.IsCategoryItem = True
        '*************SECTION FOR
        Dim n4items = {
             "Presence and correct location of appropriate devices for isolation and switching", 'section 5.2
             "Presence of barriers or enclosures to prevent unauthorised access", 'section 5.3
             "Presence of warning notices and labels for functional operating", 'section 5.4
             "Adequacy of access to switchgear and other equipment", 'section 5.5
             "Additional protective measures for special locations", 'section 5.6
             "Correct connection of equipment", 'section 5.7
             "Evidence of formal inspection and testing for equipment", 'section 5.7
             "Evidence of formal inspection and testing for mobile/transportable units and other facilities"} 'section 5.8

        For ndx = 0 To n4items.Length - 1
            i = New InsepctionItemBase
            _InspectionItems.Add(i)
            i.Category = cat
            ' The eighth description, at ndx 7, is numbered "4.8". Two rows share the same
            ' trailing section remark but still get separate numbers, 4.6 and 4.7.
            i.No = n4 & "." & (ndx + 1).ToString
            i.Description = n4items(ndx)
        Next

        cat = New InsepctionItemBase
        _InspectionItems.Add(cat)
        cat.No = n5 & ".0"
        cat.Description = "CABLES AND CONDUCTORS"
        cat.IsCategoryItem = True
        '*************SECTION FIVE
        Dim n5items = {
             "Selection of cables for current carrying capacity and voltage drop", 'section 6.1
             "Erection methods", 'section 6.2
             "Routing of cables", 'section 6.3
             "Mechanical protection provided where required", 'section 6.4
             "Segregation of Band I and Band II circuits or Band II insulation used"} 'section 6.5
        ' The five cable descriptions become rows "5.1" to "5.5".
        For ndx = 0 To n5items.Length - 1
            i = New InsepctionItemBase
            _InspectionItems.Add(i)
            i.Category = cat
            i.No = n5 & "." & (ndx + 1).ToString
            i.Description = n5items(ndx)
        Next

        ' The last header, "6.0", ends the G1 list, so no later header follows section 6.
        cat = New InsepctionItemBase
        _InspectionItems.Add(cat)
        cat.No = n6 & ".0"
        cat.Description = "ENVIRONMENTAL FACTORS"
        cat.IsCategoryItem = True
        '*************SECTION SIX
        Dim n6items = {
             "Prevailing and forecast weather considered in the design", 'section 7 Note 1
             "Equipment protected against prevailing conditions"} 'section 7 Note 2
        For ndx = 0 To n6items.Length - 1
            i = New InsepctionItemBase
            _InspectionItems.Add(i)
            i.Category = cat
            ' The final G1 rows are "6.1" and "6.2", after which the routine returns with the
            ' caller's list extended by 36 entries.
            i.No = n6 & "." & (ndx + 1).ToString
            i.Description = n6items(ndx)
        Next

    End Sub

    '''' <summary>
    '''' initializes the inspection items list for this type form
    '''' </summary>
    Public Shared Sub InitMaintainanceSchedulePV(ByRef _InspectionItems As List(Of InsepctionItemBase), Certificate As Boolean, Optional reference As Object = Nothing)
        ' Fills the PV maintenance checklist as a single section: one "1.0" header titled
        ' DESCRIPTION, then every task in the array below as its child row.
        Dim cat As New InsepctionItemBase
        Dim AllSandards As New InsepctionItemBase
        Dim i As InsepctionItemBase
        Dim n1 As String = "1"
        Dim ndx = 0
        Dim Line = 0

        ' As in the G1 routine, the header is appended first, so it comes before the tasks that
        ' reference it.
        _InspectionItems.Add(cat)
        cat.No = n1 & ".0"
        cat.Description = "DESCRIPTION"
        cat.IsCategoryItem = True
        '*************SECTION ONE************
        Dim n1items = {
            "Visual check of modules from ground level (check for slipped modules, damage, soiling etc).",
"Visual check of inverter where safe access (check for indication of fault or damage).",
"Recorded generation is increasing.",
"Visual check for signs of structural distress (Particularly after heavy winter snow).",
"Reduce shading from vegetation growth where possible.",
"AC & DC isolators (Functional check, damage and ingress).",
"DC junction boxes where present (Damage and ingress).",
"Integrity of fuses and surge protectors where present.",
"Generation in line with prediction.",
"Inverter(s) mounted securely.",
"Inverter(s) ventilated (Unobstructed airflow, fans operating etc).",
"Externally mounted inverters free of signs of water ingress.",
"Inverter fault log(s).",
"AC voltage at inverter(s) and assess risk of overvoltage.",
"DC connectors (Secure, free of damage, supported away from pulling water).",
"Clean modules (Particularly where shallow pitch and dusty environment).",
"Test DC circuits (Vsc, Isc, Earth leakage).",
"Cables adequately supported and free of damage.",
"All labelling & signage present and correct (Including system schematic).",
"Emergency shutdown procedure visible.",
"Module clamps secure (Check torque of random sample).",
"Mounting rails secure and free of distortion (Including fixing brackets).",
"String series resistance test.",
"String insulation resistance test (Riso).",
"Potential Induced Degradation test.",
"Thermographic survey for faulty components and module cells"}

        ' A single loop covers all 26 tasks, because this form has no further sections.
        For ndx = 0 To n1items.Length - 1
            i = New InsepctionItemBase
            _InspectionItems.Add(i)
            i.Category = cat
            ' Numbers run past nine as plain text, for example ndx 25 gives "1.26". A string
            ' comparison would therefore place "1.10" before "1.2".
            i.No = n1 & "." & (ndx + 1).ToString
            i.Description = n1items(ndx)
        Next

    End Sub

End Class
