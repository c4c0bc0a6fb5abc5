' Builds the checklist rows for three 2025 emergency-lighting forms and one fire-alarm inspection
' form, and appends them in display order to a list supplied by the caller. The two completion
' forms share one private builder, which adds a few rows and changes some clause numbers according
' to an existing flag. The routine emergency-lighting inspection form is a single category of
' rows. Each public emergency-lighting method hands the filled list to _el_reference as its last
' step. The fire-alarm form builds its two- and three-level hierarchy by hand and links each row
' to its parent through Category. A separate pair of functions reduces a check description to a
' canonical lower-case key, so that reworded items can be matched.
Imports System.Text.RegularExpressions

Partial Public Class UKFormsShares

    ''' <summary>
    ''' BS 5266-8 "Off-checks" - list 1 (2025). The completion checklist, shared by new and
    ''' existing installations. Existing installations get a few extra checks and different
    ''' clause numbers for some items. Batch / mains / 3-hour checks are not part of this list.
    ''' </summary>
    Private Shared Sub _el_completion_checklist_2025(l As List(Of InsepctionItemBase), existing As Boolean)

        ' Each _el_category result becomes the parent passed to the _el_item calls after it, so
        ' reassigning cat is what moves later rows into the next section. The list ends up in
        ' exactly this call order: documentation, design, components and installation, test
        ' facilities, then final acceptance.
        Dim cat = _el_category(l, " ", "Check of categories and documentation", Nothing)
        ' The last argument is one of a few letter combinations ("D, V", "D, I, V", "I, V") chosen
        ' for each row. The routine inspection list passes Nothing in this position instead.
        _el_item(l, cat, "4.2", "Are plans of the system available and correct?", "D, V")
        _el_item(l, cat, "6.7", "Has the system been designed for the correct mode of operation category?", "D, V")
        _el_item(l, cat, "6.7", "Has the system been designed for the correct emergency duration period?", "D, V")
        _el_item(l, cat, "Clause 11", "Is a completion certificate available with photometric design data?", "D, V")
        _el_item(l, cat, "Clause 11", "Is a test logbook available and are the entries up to date?", "D, I, V")

        cat = _el_category(l, " ", "Check of design", Nothing)
        _el_item(l, cat, "4.1; 5.2.8", "Are the correct areas of the premises covered to meet the risk assessment?", "D, I, V")
        _el_item(l, cat, "5.2.8", "Are all hazards identified by the risk assessment covered?", "D, I, V")
        _el_item(l, cat, "5.2.8", "Are there luminaires sited at the ""points of emphasis""?", "D, I, V")
        _el_item(l, cat, "5.2.2", "Is the spacing between luminaires compliant with authenticated spacing or design data?", "D, I, V")
        ' Only existing installations get this row, which sits between the spacing row and the
        ' signs row, so the rows both variants share stay in the same relative order. Not counting
        ' category rows, the new-installation list has 27 rows and the existing one has 30.
        If existing Then _el_item(l, cat, "10.3", "If authenticated spacing data is not available for existing installations, are estimates attached and acceptable?", "D, I, V")
        _el_item(l, cat, "5.2.9", "Are the emergency exit signs and escape route direction signs correct and the locations of other safety signs to be illuminated under emergency conditions identified?", "D, I, V")
        _el_item(l, cat, "6.1", "Do all non-maintained luminaires operate on local final circuit failure?", "D, I, V")
        _el_item(l, cat, "6.3", "Is there illumination from at least two luminaires in each section of the escape route?", "D, V")
        _el_item(l, cat, "6.4", "Are luminaires at least 2 m above floor and avoiding smoke reservoirs?", "I, V")
        _el_item(l, cat, "5.2.8.5; 5.2.8.6", "Are additional luminaires located to cover toilets facilities, lifts, plant rooms, etc.?", "D, V")

        cat = _el_category(l, " ", "Check of the quality of the system components and installation", Nothing)
        _el_item(l, cat, "6.7", "Do the luminaires conform to BS EN 60598-2-22?", "D, I, V")
        _el_item(l, cat, "6.7", "Do any converted luminaires conform to BS EN 60598-2-22?", "D, I, V")
        _el_item(l, cat, "6.7", "Do luminaires have a suitable degree of protection for their location?", "D, I, V")
        ' Existing installations get four rows here against two for new ones. The BS 7671 row is
        ' reworded, the plugs-and-sockets row moves from 8.2.11 to 8.2.12, and rows for
        ' fire-resistant wiring and for BS EN 50171 are added.
        If existing Then
            _el_item(l, cat, "Clause 8", "Does the installation conform to the recommendations in BS 7671?", "I, V")
            _el_item(l, cat, "8.2.12", "For centrally powered systems, is the wiring fire-resistant?", "D, I, V")
            _el_item(l, cat, "8.2.12", "Are any plugs or sockets protected against unauthorized use?", "D, I, V")
            _el_item(l, cat, "7.2", "If a central power supply unit is used, does it conform to BS EN 50171?", "D, I, V")
        Else
            _el_item(l, cat, "Clause 8", "Does the installation conform to the good practice defined in BS 7671?", "I, V")
            _el_item(l, cat, "8.2.11", "Are any plugs or sockets protected against unauthorized use?", "D, I, V")
        End If

        ' One clause string feeds the first four test-facility rows, so the variant switch lives
        ' in this single line. With existing=True all four rows read "8.3.3"; with existing=False
        ' they read "8.3.2".
        Dim testRow = If(existing, "8.3.3", "8.3.2")
        cat = _el_category(l, " ", "Test facilities", Nothing)
        _el_item(l, cat, testRow, "Are the test facilities suitable to test function and duration?", "D, I, V")
        _el_item(l, cat, testRow, "Are the test facilities safe to operate and do not isolate a required service?", "D, I, V")
        _el_item(l, cat, testRow, "Are the test facilities clearly marked with their function?", "D, I, V")
        _el_item(l, cat, testRow, "If an automatic test system is installed, does it conform to BS EN 62034?", "D, I, V")
        ' This row keeps clause 10.7 in both variants rather than using testRow.
        _el_item(l, cat, "10.7", "Is the responsible person trained and able to operate the test facilities and record the test results correctly?", "D, V")

        cat = _el_category(l, " ", "Final acceptance to be conducted at completion", Nothing)
        _el_item(l, cat, "Clause 12", "Does the system operate correctly when tested?", "D, I, V")
        _el_item(l, cat, "10.7", "Has adequate documentation been provided to the user?", "D, I, V")
        _el_item(l, cat, "10.7", "Is the user aware of action they should take in the event of a test failure?", "D, I, V")

    End Sub

    ''' <summary>
    ''' BS 5266-8:2025 - Emergency lighting systems. "Off-checks" - list 1: the completion
    ''' checklist for new installations (Small) and existing installations (Existing).
    ''' </summary>
    Public Shared Sub InitComplianceItems_EmergencyLightingSmall_2025(ByRef _InspectionItems As List(Of InsepctionItemBase), Certificate As Boolean, Optional reference As Object = Nothing)
        ' The builder only appends, so any rows already in the list stay ahead of the checklist.
        ' The list variable is never reassigned here or in the builder.
        _el_completion_checklist_2025(_InspectionItems, existing:=False)
        ' _el_reference is called only after every checklist row has been appended, so it receives
        ' the list with the new rows already in it. reference is Nothing when the caller omits it.
        _el_reference(_InspectionItems, reference)
    End Sub

    ''' <summary>
    ''' Differs from the Small form only by passing existing:=True. That adds three rows, moves the
    ''' plugs-and-sockets row to 8.2.12 and the test-facility rows to 8.3.3, and rewords the BS 7671
    ''' row.
    ''' </summary>
    Public Shared Sub InitComplianceItems_EmergencyLightingExisting_2025(ByRef _InspectionItems As List(Of InsepctionItemBase), Certificate As Boolean, Optional reference As Object = Nothing)
        _el_completion_checklist_2025(_InspectionItems, existing:=True)
        _el_reference(_InspectionItems, reference)
    End Sub

    ''' <summary>
    ''' BS 5266-8:2025 - Emergency lighting systems. The routine inspection checklist,
    ''' distinct from the completion checklists.
    ''' </summary>
    Public Shared Sub InitComplianceItems_EmergencyLightingInspection_2025(ByRef _InspectionItems As List(Of InsepctionItemBase), Certificate As Boolean, Optional reference As Object = Nothing)
        Dim cat As InsepctionItemBase

        ' All 24 rows of this form go under this one General category, and cat is not reassigned
        ' afterwards.
        cat = _el_category(_InspectionItems, " ", "General", Nothing)
        ' Every row here passes Nothing as the last argument, where the completion lists pass
        ' letter combinations such as "D, I, V".
        _el_item(_InspectionItems, cat, "4.2", "Plans are available and correct", Nothing)
        ' Environment.NewLine puts the bracketed guidance on its own line within the one
        ' description. _el_wording later drops that line break along with every other
        ' non-alphanumeric character, so the break has no effect on the matching key.
        _el_item(_InspectionItems, cat, "5.2.5; 5.2.6", "Adequate illumination is provided under test conditions, for safe movement on escape routes and open areas" & Environment.NewLine & "(This can be checked by visual inspection and checking that the illumination from the luminaires is not obscured and that minimum design spacings have been met)", Nothing)
        _el_item(_InspectionItems, cat, "Clause 5", "Luminaires correctly positioned and oriented as shown on the plans", Nothing)
        _el_item(_InspectionItems, cat, "Clause 6", "Original design still valid", Nothing)
        _el_item(_InspectionItems, cat, "5.2.9", "All escape route safety signs and other safety signs, such as fire-fighting equipment location signs, visible with the normal lighting extinguished", Nothing)
        _el_item(_InspectionItems, cat, "5.2.8", "Correct application and siting of emergency escape lighting", Nothing)
        _el_item(_InspectionItems, cat, "6.7.1", "Luminaires conform to BS EN 60598-2-22", Nothing)
        _el_item(_InspectionItems, cat, "6.7.1", "Luminaires have an appropriate Ingress Protection rating for their location", Nothing)
        _el_item(_InspectionItems, cat, "Clause 8", "Wiring systems comply with the requirements of BS 7671", Nothing)
        _el_item(_InspectionItems, cat, "8.2", "Fire protection of central wiring systems satisfactory (including cable supports)", Nothing)
        _el_item(_InspectionItems, cat, "8.2.6", "Emergency escape lighting circuits correctly segregated from other supplies", Nothing)
        _el_item(_InspectionItems, cat, "8.2.11", "Wiring to emergency lighting supply power sources in a fixed installation, where a specialist plug and socket arrangement is used, is protected against unauthorised interference", Nothing)
        _el_item(_InspectionItems, cat, "8.3.3", "A sufficient number of suitably located test facilities are provided", Nothing)
        _el_item(_InspectionItems, cat, "8.2.12", "Central power system output voltage range is compatible with the supply voltage range of the luminaires, taking into account supply cable voltage drop", Nothing)
        _el_item(_InspectionItems, cat, "10.6", "Instructions for operation and maintenance are available", Nothing)
        _el_item(_InspectionItems, cat, "Clause 11", "Test records in the logbook complete and satisfactory", Nothing)
        ' Several rows cite more than one clause as a single semicolon-separated string, such as
        ' "10.6; 10.7; Clause 11", in the same way as the completion lists.
        _el_item(_InspectionItems, cat, "10.6; 10.7; Clause 11", "Instructions together with a suitable logbook showing a satisfactory commissioning test available for use by the building occupier", Nothing)
        _el_item(_InspectionItems, cat, "Clause 12", "Luminaires tested and found to operate for their full rated duration", Nothing)
        _el_item(_InspectionItems, cat, "Clause 12", "Luminaires clean and undamaged with lamps in good condition", Nothing)
        _el_item(_InspectionItems, cat, "10.7; Clause 11", "Building occupier and their staff trained on suitable maintenance, testing and operating procedures, or a current maintenance contract is in place", Nothing)
        _el_item(_InspectionItems, cat, "13.3.2", "Evidence of servicing of Central Battery System (in line with manufacturer's procedures); in-house or current maintenance contract is in place", Nothing)
        _el_item(_InspectionItems, cat, "13.3.3", "Evidence of servicing of Standby Generator System (in line with manufacturer's procedures); in-house or current maintenance contract is in place", Nothing)
        _el_item(_InspectionItems, cat, "Clause 12", "After test, each luminaire charging indicator operates correctly", Nothing)
        _el_item(_InspectionItems, cat, "11.2; Clause 12", "Photometric verification carried out within the last 5 years", Nothing)

        ' As in the completion forms, the reference step runs last, after every row is in the
        ' list.
        _el_reference(_InspectionItems, reference)
    End Sub

    ''' <summary>
    ''' Canonical wording for matching: a leading item identifier ("D1", "IN1", "V1",
    ''' "a." to "n.") is stripped, and only the letters and digits are kept, in lower case.
    ''' </summary>
    Private Shared Function _el_wording(description As String) As String
        ' A Nothing description yields an empty key instead of throwing, so callers can pass a
        ' missing description straight through.
        If description Is Nothing Then Return ""
        ' The pattern strips at most one prefix, only at the very start, and only when whitespace
        ' follows it. It allows optional leading spaces, then either D, IN or V followed by one or
        ' more digits, or a single lower-case letter a to n followed by a dot or a closing
        ' parenthesis. Matching is case-sensitive, so "d1 " and "A. " are kept. "D1Are" is kept
        ' because no space follows, and "Do all" is untouched because D needs a digit. "b) Check"
        ' becomes "Check".
        Dim s = Regex.Replace(description, "^\s*(?:(?:D|IN|V)\d+|[a-n][.)])\s+", "")
        ' Keeping only Char.IsLetterOrDigit characters removes spaces, punctuation, quotes and
        ' line breaks, and ToLowerInvariant then gives a culture-independent lower case. Example:
        ' "D1  Are plans of the system available and correct?" loses "D1  " and becomes
        ' "areplansofthesystemavailableandcorrect". That is the same key as "are plans of the
        ' system available, and correct".
        Return New String(s.Where(Function(ch) Char.IsLetterOrDigit(ch)).ToArray()).ToLowerInvariant()
    End Function

    ''' <summary>
    ''' Key for a 2025 emergency-lighting check description: its canonical wording, where a
    ''' reworded item listed in _el_reworded_2025 takes the canonical wording of its counterpart.
    ''' </summary>
    Public Shared Function EmergencyLightingCheckKey(description As String) As String
        ' Both sides of every comparison pass through _el_wording. A match therefore ignores case,
        ' punctuation, spacing and a leading item identifier, whether they appear in the input or
        ' in the table.
        Dim stem = _el_wording(description)
        ' _el_reworded_2025 is read as a two-column array. Column 0 holds a wording to recognise
        ' and column 1 holds the wording whose key is returned instead. Rows are scanned in order
        ' and the first row whose column 0 key equals stem wins. The column 1 key is returned as
        ' is and not looked up again, so a rewording is followed one step only.
        For i = 0 To _el_reworded_2025.GetLength(0) - 1
            If _el_wording(_el_reworded_2025(i, 0)) = stem Then Return _el_wording(_el_reworded_2025(i, 1))
        Next
        ' When no table row matches, the description's own canonical wording is the key, so
        ' unchanged items map to themselves.
        Return stem
    End Function

    ''' <summary>
    ''' 5839-1-2025
    ''' 11.0 QUARTERLY INSPECTION Of VENTED BATTERIES
    ''' 12.0 SCHEDULE Of ITEMS INSPECTED
    ''' 12.1 Premises (Note that structural Or occupancy changes may have affected compliance With BS 5839-1:2017):
    ''' 12.2 Documentation:
    ''' 12.3 False Alarms:
    ''' 13.0 SCHEDULE OF ITEMS TESTED
    ''' 14.0 ARRANGEMENTS IN PLACE FOR REPAIR OF FAULTS OR DAMAGE
    ''' 15.0 OVER A 12 MONTH PERIOD - SCHEDULE OF ITEMS INSPECTED
    ''' 15.1 Premises:
    ''' 15.2 Documentation:
    ''' 16.0 OVER A 12 MONTH PERIOD - SCHEDULE OF ITEMS TESTED
    ''' 17.0 ADDITIONAL CHECKS UPON CHANGE OF SERVICING ORGANISATION
    ''' </summary>
    ''' <param name="_InspectionItems"></param>
    Public Shared Sub InitInspectionItemsFireAlarm_Inspection(ByRef _InspectionItems As List(Of InsepctionItemBase), Certificate As Boolean, Optional reference As Object = Nothing)
        ' Rows are built in three levels: Cat is a top-level section, SubCat is a section nested
        ' under a Cat, and SI is a checklist row whose Category points at either one. Every header
        ' gets IsCategoryItem = True, and only nested headers and rows get a Category assigned.
        Dim Cat As InsepctionItemBase
        Dim SubCat As InsepctionItemBase
        Dim SI As InsepctionItemBase

        ' SI and SubCat are created here ahead of use. The first SI becomes row 11.1 and the first
        ' SubCat becomes section 12.1, so every later row or section needs its own New before it
        ' is filled in.
        Cat = New InsepctionItemBase
        SI = New InsepctionItemBase
        SubCat = New InsepctionItemBase

        ' Each object is added to the list before its fields are set. This works because the list
        ' holds a reference to the same object, so the assignments that follow show up in the list
        ' entry.
        _InspectionItems.Add(Cat)
        Cat.No = "11.0"
        Cat.Description = "QUARTERLY INSPECTION Of VENTED BATTERIES"
        Cat.IsCategoryItem = True

        _InspectionItems.Add(SI)
        SI.Category = Cat
        SI.No = "11.1"
        SI.Description = "Batteries checked"
        ' A fresh SI is created right after each row is filled in. Without it, the next block
        ' would overwrite the fields of the row just added and the list would hold the same object
        ' twice.
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = Cat
        SI.No = "11.2"
        SI.Description = "Battery connections checked"
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = Cat
        SI.No = "11.3"
        SI.Description = "Electrolyte levels checked And topped up As necessary"
        ' Cat is replaced only after the last 11.0 row has taken its reference, so rows 11.1 to
        ' 11.3 keep pointing at the 11.0 header.
        Cat = New InsepctionItemBase

        _InspectionItems.Add(Cat)
        Cat.No = "12.0"
        Cat.Description = "SCHEDULE Of ITEMS INSPECTED"
        Cat.IsCategoryItem = True

        ' The 12.0 header has no rows attached directly to it. Its content is split into three
        ' nested sections, 12.1, 12.2 and 12.3, each with Category set to the 12.0 Cat.
        _InspectionItems.Add(SubCat)
        SubCat.No = "12.1"
        SubCat.Description = "Premises (Note that structural Or occupancy changes may have affected compliance With BS 5839-1:2017):"
        SubCat.IsCategoryItem = True
        SubCat.Category = Cat

        ' Rows of 12.1 point at SubCat rather than Cat, which places them one level below the 12.0
        ' header.
        SI = New InsepctionItemBase
        _InspectionItems.Add(SI)
        SI.Category = SubCat
        SI.No = "12.1.1"
        SI.Description = "Manual call points suitably suited"
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = SubCat
        SI.No = "12.1.2"
        SI.Description = "Manual call points are unobstructed"
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = SubCat
        SI.No = "12.1.3"
        SI.Description = "Manual call points are conspicuous"
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = SubCat
        SI.No = "12.1.4"
        SI.Description = "All exits, including any new exits, have manual call points"
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = SubCat
        SI.No = "12.1.5"
        SI.Description = "Automatic fire detectors suitable for building use or occpuancy"
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = SubCat
        SI.No = "12.1.6"
        SI.Description = "Automatic fire detectors suitably sited"
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = SubCat
        SI.No = "12.1.7"
        SI.Description = "Fire alarm devices suitably sited"
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = SubCat
        SI.No = "12.1.8"
        SI.Description = "No partitions within 500 mm horizontally of any automatic fire detector (Clause 22.3g)"
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = SubCat
        SI.No = "12.1.9"
        SI.Description = "No storage within 300 mm of ceilings (Clause 22.3i)"
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = SubCat
        SI.No = "12.1.10"
        SI.Description = "Clear space of 500 mm exists below each automatic fire detector (Clause 22.3n)"
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = SubCat
        SI.No = "12.1.11"
        SI.Description = "Each automatic fire detector's ability to receive the stimulus it is designed to detect has not been impeded by any other means"
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = SubCat
        SI.No = "12.1.12"
        SI.Description = "Building use or occupancy does not make existing types of automatic fire detector unsuitable for detection of fire or prone to unwanted alarms"
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = SubCat
        SI.No = "12.1.13"
        SI.Description = "Additional fire detection and alarm equipment provided in any extensions or alterations to the building"

        ' SubCat is recreated before section 12.2 so that the 12.1 header keeps its own text. Rows
        ' 12.1.1 to 12.1.13 still reference the old object.
        SubCat = New InsepctionItemBase

        _InspectionItems.Add(SubCat)
        SubCat.No = "12.2"
        SubCat.Description = "Documentation:"
        SubCat.IsCategoryItem = True
        SubCat.Category = Cat

        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = SubCat
        SI.No = "12.2.1"
        SI.Description = "System log book examined"
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = SubCat
        SI.No = "12.2.2"
        SI.Description = "Any faults recorded have been attended to"

        SubCat = New InsepctionItemBase

        _InspectionItems.Add(SubCat)
        SubCat.No = "12.3"
        SubCat.Description = "False Alarms:"
        SubCat.IsCategoryItem = True
        SubCat.Category = Cat

        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = SubCat
        SI.No = "12.3.1"
        SI.Description = "Record of false alarms checked in accordance with Clause 30.2i"
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = SubCat
        SI.No = "12.3.2"
        SI.Description = "Action taken in respect to false alarms complies with the recommendations of Clause 30.2j:"
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = SubCat
        ' This row follows 12.3.2 and has a non-numeric No and an empty Description flagged
        ' DescriptionEditable. It gives a free-text line, inside the same 12.3 section, for the
        ' action taken on false alarms.
        SI.No = "12.3.2.Action"
        SI.Description = ""
        SI.DescriptionEditable = True
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = SubCat
        SI.No = "12.3.3"
        SI.Description = "Rate of false alarms during the previous 12 montsh recorded (Clause 30.2i)"
        ' The 13.0 section has no nested sections, so its sixteen rows attach straight to Cat.
        Cat = New InsepctionItemBase

        _InspectionItems.Add(Cat)
        Cat.No = "13.0"
        Cat.Description = "SCHEDULE OF ITEMS TESTED"
        Cat.IsCategoryItem = True

        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = Cat
        SI.No = "13.1"
        SI.Description = "Fire alarm functions of CIE checked by operation of at least one detector or manual call point in each circuit and entry made in log book indicating which initiating devices used for these tests"
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = Cat
        SI.No = "13.2"
        SI.Description = "Operation of fire alarm devices"
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = Cat
        SI.No = "13.3"
        SI.Description = "Controls and visual indicators at CIE checked for correct operation"
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = Cat
        SI.No = "13.4"
        SI.Description = "Ancillary functions of CIE tested"
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = Cat
        SI.No = "13.5"
        SI.Description = "For CIE, manufacturer's checks and tests performed"
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = Cat
        SI.No = "13.6"
        SI.Description = "Fault indicators and their circuits checked by simulation of fault conditions"
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = Cat
        SI.No = "13.7"
        SI.Description = "Automatic transmission of alarm signal to receiving centre"
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = Cat
        SI.No = "13.8"
        SI.Description = "Automatic transmission of other signals, such as fault signals, to receiving centre"
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = Cat
        SI.No = "13.9"
        SI.Description = "Radio systems serviced in accordance with manufacturer's recommendations"
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = Cat
        SI.No = "13.10"
        SI.Description = "For other equipment, manufacturer's checks and tests performed"
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = Cat
        SI.No = "13.11"
        SI.Description = "Printers checked for correct operation"
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = Cat
        SI.No = "13.12"
        SI.Description = "Printers checked that characters are legible"
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = Cat
        SI.No = "13.13"
        SI.Description = "Print consumables available in sufficient quantity to ensure operation until next service visit"
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = Cat
        SI.No = "13.14"
        SI.Description = "Standby battery disconnected and full load alarm simulated"
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = Cat
        SI.No = "13.15"
        SI.Description = "Specific gravity of each cell of vented batteries checked"
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = Cat
        SI.No = "13.16"
        SI.Description = "Mains disconnected and batteries momentarily load tested (other than those within devices such as manual call points, detectors and fire alarm sounders of a radio linked system)"
        ' Each top-level header follows the same steps: new object, add to the list, set No and
        ' Description, and set IsCategoryItem; Category is left unassigned.
        Cat = New InsepctionItemBase

        _InspectionItems.Add(Cat)
        Cat.No = "14.0"
        Cat.Description = "ARRANGEMENTS IN PLACE FOR REPAIR OF FAULTS OR DAMAGE"
        Cat.IsCategoryItem = True

        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = Cat
        SI.No = "14.1"
        SI.Description = "Emergency call out arrangement in place where maintenance carried out by a third party"
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = Cat
        SI.No = "14.2"
        SI.Description = "Name and telephone number of any third party responsible for maintenance prominently displayed at main CIE"
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = Cat
        SI.No = "14.3"
        SI.Description = "Records and documentation give information on maintenance arrangements. See Clause 40"
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = Cat
        SI.No = "14.4"
        SI.Description = "User records faults or damage in log book"
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = Cat
        SI.No = "14.5"
        SI.Description = "User arranges for repairs to be carried out as soon as possible"
        Cat = New InsepctionItemBase

        _InspectionItems.Add(Cat)
        Cat.No = "15.0"
        Cat.Description = "OVER A 12 MONTH PERIOD - SCHEDULE OF ITEMS INSPECTED"
        Cat.IsCategoryItem = True

        ' The 15.0 section repeats the nested layout of 12.0, with Premises and Documentation as
        ' sub-sections under the 15.0 Cat.
        SubCat = New InsepctionItemBase

        _InspectionItems.Add(SubCat)
        SubCat.No = "15.1"
        SubCat.Description = "Premises:"
        SubCat.IsCategoryItem = True
        SubCat.Category = Cat

        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = SubCat
        SI.No = "15.1.1"
        SI.Description = "Automatic fire detectors unpainted"
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = SubCat
        SI.No = "15.1.2"
        SI.Description = "Automatic fire detectors undamaged"
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = SubCat
        SI.No = "15.1.3"
        SI.Description = "Visual fire alarm devices not obstructed"
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = SubCat
        SI.No = "15.1.4"
        SI.Description = "Readily-accessible cable fixings secure"
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = SubCat
        SI.No = "15.1.5"
        SI.Description = "Readily-accessible cable fixings undamaged"

        SubCat = New InsepctionItemBase

        _InspectionItems.Add(SubCat)
        SubCat.No = "15.2"
        SubCat.Description = "Documentation:"
        SubCat.IsCategoryItem = True
        SubCat.Category = Cat
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = SubCat
        SI.No = "15.2.1"
        SI.Description = "Cause and effect programme confirmed as being correct"
        Cat = New InsepctionItemBase

        _InspectionItems.Add(Cat)
        Cat.No = "16.0"
        Cat.Description = "OVER A 12 MONTH PERIOD - SCHEDULE OF ITEMS TESTED"
        Cat.IsCategoryItem = True

        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = Cat
        SI.No = "16.1"
        SI.Description = "Switch mechanism of every manual call point"
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = Cat
        SI.No = "16.2"
        SI.Description = "Fire alarm devices checked for correct operation"
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = Cat
        SI.No = "16.3"
        SI.Description = "Automatic fire detectors functionally tested, including heat detectors, point smoke detectors, optical beam smoke detectors, aspirating fire detection systems, carbon monoxide fire detectors, flame detectors and multi-sensor detectors"
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = Cat
        SI.No = "16.4"
        SI.Description = "All unmonitored, permanently-illuminated filament lamp indicators at CIE replaced"
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = Cat
        SI.No = "16.5"
        SI.Description = "CIE manufacturer's annual checks and tests carried out"
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = Cat
        SI.No = "16.6"
        SI.Description = "Radio signal strengths checked for adequacy"
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = Cat
        SI.No = "16.7"
        SI.Description = "For fire detection systems that enable analogue values to be determined it should be confirmed that each analogue value is within the range specified by the manufacturer"
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = Cat
        SI.No = "16.8"
        SI.Description = "Standby power supply capacity checked"
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = Cat
        SI.No = "16.9"
        SI.Description = "Checks recommended by manufacturers of other components of system carried out"
        Cat = New InsepctionItemBase

        ' The 17.0 section is the last one built; its thirteen rows attach directly to Cat.
        _InspectionItems.Add(Cat)
        Cat.No = "17.0"
        Cat.Description = "ADDITIONAL CHECKS UPON CHANGE OF SERVICING ORGANISATION"
        Cat.IsCategoryItem = True

        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = Cat
        SI.No = "17.1"
        SI.Description = "Adequate number of call points (Clause 20.2)"
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = Cat
        SI.No = "17.2"
        SI.Description = "Adequate provision of fire detection for the category of system"
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = Cat
        SI.No = "17.3"
        SI.Description = "Sound pressure levels comply with Clause 16.2"
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = Cat
        SI.No = "17.4"
        SI.Description = "Changes in use, layout or construction of the premises have not reduced system effectiveness"
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = Cat
        SI.No = "17.5"
        SI.Description = "Cabling has fire resistance complying with Clause 26.2"
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = Cat
        SI.No = "17.6"
        SI.Description = "Circuits monitored in compliance with Clause 12.2"
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = Cat
        SI.No = "17.7"
        SI.Description = "Requirements of BS 7671 are met (Clause 29)"
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = Cat
        SI.No = "17.8"
        SI.Description = "Standby power supplies provided"
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = Cat
        SI.No = "17.9"
        SI.Description = "Standby power supplies comply with Clause 25.4"
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = Cat
        SI.No = "17.10"
        SI.Description = "Exposure to false alarms is not excessive (See Section 3)"
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = Cat
        SI.No = "17.11"
        SI.Description = "Experience to false alarms is not excessive (See Section 3)"
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = Cat
        SI.No = "17.12"
        SI.Description = "Existing records checked"
        SI = New InsepctionItemBase

        _InspectionItems.Add(SI)
        SI.Category = Cat
        SI.No = "17.13"
        SI.Description = "Log book available. (If not available, a suitable log book should be provided by the servicing organisation). (See Clause 48.2)"

        ' When a reference is given, every item in the list receives it, including items that were
        ' already in the list before this call, because the loop walks the whole list and not just
        ' the rows added here. When reference is Nothing, each item keeps whatever Ref it already
        ' had.
        If reference IsNot Nothing Then
            For Each _item In _InspectionItems
                _item.Ref = reference
            Next
        End If

    End Sub

End Class
