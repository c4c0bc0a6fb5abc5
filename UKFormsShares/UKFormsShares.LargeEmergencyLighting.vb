' Builds the checklists for large emergency lighting forms by appending rows to a caller-supplied
' List(Of InsepctionItemBase). There is one compliance inspection list, and design, installation
' and verification lists in two forms. Each row carries a clause-style No string and a
' Description, and its Category points at a header row flagged IsCategoryItem; a header can itself
' point at a parent header, which gives two levels of nesting. The older builders write every row
' out by hand and pad repeated No values with trailing spaces themselves, while the helper-based
' builders go through _el_category and _el_item, whose _el_unique_no pads No until it differs from
' every No already in the list. Every builder ends by copying the optional reference into Ref on
' each item in the list, including items that were there before the call.
Partial Public Class UKFormsShares


    ''' <summary>
    ''' Appends one "General" header followed by 23 rows that all point at it. The list is only
    ''' appended to, never cleared, so rows already in it stay ahead of these, and calling this
    ''' twice on one list repeats every row.
    ''' </summary>
    Public Shared Sub InitComplianceItems_EmergencyLightingInspection(ByRef _InspectionItems As List(Of InsepctionItemBase), ByVal Certificate As Boolean, Optional reference As Object = Nothing)

        ' This header gets No " " (a single space) and the title "General"; the rows below refer
        ' to this object through Category.
        Dim catgegory_A As InsepctionItemBase = New InsepctionItemBase
        Dim item1 As InsepctionItemBase = New InsepctionItemBase
        Dim item2 As InsepctionItemBase = New InsepctionItemBase
        ' The header is added before any of its rows, so the list order puts it directly ahead of
        ' them.
        _InspectionItems.Add(catgegory_A)
        catgegory_A.No = " "
        catgegory_A.Description = "General"
        catgegory_A.IsCategoryItem = True


        ' The instance created in the declaration of item1 becomes the first row; every later row
        ' first replaces item1 with a fresh instance, so each row is a separate object.
        _InspectionItems.Add(item1)
        item1.Category = catgegory_A
        item1.No = "4.2"
        item1.Description = "Plans are available and correct"

        ' Each row follows the same steps: new instance, append, then fill in Category, No and
        ' Description; the list order is therefore the order of these blocks.
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = catgegory_A
        item1.No = "5.2.5; 5.2.6"
        ' Environment.NewLine splits the text into the requirement and its bracketed note, so the
        ' Description spans two lines wherever it is shown.
        item1.Description = ("Adequate illumination is provided under test conditions, for safe movement on escape routes and open areas" & Environment.NewLine & "(This can be checked by visual inspection and checking that the illumination from the luminaires is not obscured and that minimum design spacings have been met)")

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = catgegory_A
        item1.No = "4.2; 5.2.8"
        item1.Description = "Luminaires correctly positioned and oriented as shown on the plans"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = catgegory_A
        ' Plain "11" here; the later row for the same clause uses "11 " with a trailing space, so
        ' the two No values stay distinct.
        item1.No = "11"
        item1.Description = "Original design still valid"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = catgegory_A
        item1.No = "5.3.3"
        item1.Description = "All escape route safety signs and other safety signs, such as fire fighting equipment location signs visible with the normal lighting extinguished"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = catgegory_A
        item1.No = "5.2.8"
        item1.Description = "Correct application and siting of emergency escape lighting"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = catgegory_A
        item1.No = "7.4"
        item1.Description = "Luminaires conform to BS EN 60598-2-22"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = catgegory_A
        item1.No = "6.7"
        item1.Description = "Luminaires have an appropriate Ingress Protection rating for their location"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = catgegory_A
        item1.No = "8"
        item1.Description = "Wiring systems comply with the requirements of BS 7671"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = catgegory_A
        item1.No = "8.2"
        item1.Description = "Fire protection of central wiring systems satisfactory (including cable supports)"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = catgegory_A
        item1.No = "8.2.6"
        item1.Description = "Emergency escape lighting circuits correctly segregated from other supplies"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = catgegory_A
        item1.No = "8.2.12"
        item1.Description = "Wiring to emergency lighting supply power sources in a fixed installation,where a specialist plug and socket arrangement is used, is protected against unauthorised interference"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = catgegory_A
        item1.No = "8.3.3"
        item1.Description = "A sufficient number of suitably located test facilities are provided"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = catgegory_A
        item1.No = "8.3.5"
        item1.Description = "Central power system output voltage range is compatible with the supply voltage range of the luminaires, taking into account supply cable voltage drop"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = catgegory_A
        item1.No = "10.6"
        item1.Description = "Instructions for operation and maintenance are available"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = catgegory_A
        ' The trailing space keeps this No different from the "11" at the "Original design still
        ' valid" row; compared as strings, "11 " and "11" are not equal.
        item1.No = "11 "
        item1.Description = "Test records in the log book complete and satisfactory"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = catgegory_A
        item1.No = "10.6; 10.7; 11"
        item1.Description = "Instructions together with a suitable log book showing a satisfactory commissioning test available for use by the building occupier"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = catgegory_A
        item1.No = "12"
        item1.Description = "Luminaires tested and found to operate for their full rated duration"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = catgegory_A
        ' "12 " (one space) sits beside "12" above and "12  " further down; each extra space gives
        ' the same clause number a No not used by any other row in this method.
        item1.No = "12 "
        item1.Description = "Luminaires clean and undamaged with lamps in good condition"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = catgegory_A
        item1.No = "10.7; 13"
        item1.Description = "Building occupier and their staff trained on suitable maintenance, testing and operating procedures, or a current maintenance contract is in place"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = catgegory_A
        item1.No = "13.3.2"
        item1.Description = "Evidence of servicing of Central Battery System (in line with manufacturer's procedures); in-house or current maintenance contract is in place"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = catgegory_A
        item1.No = "13.3.3"
        item1.Description = "Evidence of servicing of Standby Generator System (in line with manufacturer's procedures); in-house or current maintenance contract is in place"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = catgegory_A
        ' Two trailing spaces, the third variant of "12" in this method after "12" and "12 ".
        item1.No = "12  "
        item1.Description = "After test, each luminaire charging indicator operates correctly"


        ' Sets Ref on every item in the list, not only the rows added by this call. When reference
        ' is Nothing the loop is skipped and each item keeps whatever Ref it already had.
        If reference IsNot Nothing Then
            For Each c As InsepctionItemBase In _InspectionItems
                c.Ref = reference
            Next
        End If
    End Sub

    Public Shared Sub InitDesignItems_EmergencyLightingLarge(ByRef _InspectionItems As List(Of InsepctionItemBase), ByVal Certificate As Boolean, Optional reference As Object = Nothing)

        Dim category_D As InsepctionItemBase = New InsepctionItemBase
        Dim item1 As InsepctionItemBase = New InsepctionItemBase
        Dim item2 As InsepctionItemBase = New InsepctionItemBase

        ' Both No and Description of the top header are a single space, so it acts as a header
        ' with no visible title.
        _InspectionItems.Add(category_D)
        category_D.No = " "
        category_D.Description = " "
        category_D.IsCategoryItem = True

        _InspectionItems.Add(item1)
        item1.Category = category_D
        item1.No = "4.2"
        item1.Description = "Accurate plans available showing escape routes, fire alarm control panel, call points and fire extinguishers"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = category_D
        item1.No = "5.2.9"
        item1.Description = "Escape route signs in accordance with BS EN ISO 7010 and BS 5499-4 and other safety signs in accordance with BS EN ISO 7010 and BS 5499-10, clearly identifiable and adequately illuminated"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = category_D
        item1.No = "6.7"
        item1.Description = "The luminaires conform to BS EN 60598-2-22"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = category_D
        item1.No = "6.3"
        item1.Description = "Each room (open area) and escape route has visible light from at least two emergency luminaires"

        ' item2 becomes a nested header: IsCategoryItem marks it as a header, and its own Category
        ' links it to category_D, one level down.
        _InspectionItems.Add(item2)
        item2.No = "5.2.8.1"
        item2.Description = "Luminaires located at following positions: (Note: Near means within 2m horizontally)"
        item2.IsCategoryItem = True
        item2.Category = category_D

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        ' The lettered rows point at the sub-header item2 instead of category_D, which places them
        ' at the second level.
        item1.Category = item2
        ' The lettered rows have no clause number, so each one uses a run of spaces one longer
        ' than the row before. Row a has 2 spaces and row l has 13, which keeps them apart from
        ' each other and from the single-space top header.
        item1.No = "  "
        item1.Description = "a. At each exit door intended to be used in an emergency"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = item2
        item1.No = "   "
        item1.Description = "b. Near stairs so each tread receives direct light"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = item2
        item1.No = "    "
        item1.Description = "c. Near any other change in level"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = item2
        item1.No = "     "
        item1.Description = "d. Externally illuminated escape route signs, escape route direction signs and other safety signs needing to be illuminated under emergency lighting conditions"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = item2
        item1.No = "      "
        item1.Description = "e. At each change of direction"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = item2
        item1.No = "       "
        item1.Description = "f. At intersections of corridors"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = item2
        item1.No = "        "
        item1.Description = "g. Near to each final exit and outside the building to a place of safety"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = item2
        item1.No = "         "
        item1.Description = "h. Near each first aid post"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = item2
        item1.No = "          "
        item1.Description = "i. Near each piece of fire-fighting equipment and call point"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = item2
        item1.No = "           "
        item1.Description = "j. Near escape equipment provided for disabled people"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = item2
        item1.No = "            "
        item1.Description = "k. Near refuges and call points, including include two-way communication systems and disabled toilet alarm call position"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = item2
        item1.No = "             "
        item1.Description = "l. Near manual release controls provided to release electronically locked doors"

        ' Reassigning item2 starts a second sub-header. Rows a to l keep their reference to the
        ' first sub-header object, because changing the variable does not touch what was already
        ' stored in their Category.
        item2 = New InsepctionItemBase
        _InspectionItems.Add(item2)
        item2.No = "5.2.8"
        item2.Description = "Additional emergency lighting provided where needed to illuminate: "
        item2.IsCategoryItem = True
        item2.Category = category_D

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = item2
        item1.No = "5.2.8.3"
        item1.Description = "a. Evacuation lift cars"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = item2
        item1.No = "5.2.8.4"
        item1.Description = "b. Moving stairways and walkways"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = item2
        item1.No = "5.2.8.5"
        item1.Description = "c. Toilet facilities larger than 8m² floor area or without borrowed light, and those for use by disabled people"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = item2
        item1.No = "5.2.8.6"
        item1.Description = "d. Motor generator, control, plant and switch rooms"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = item2
        item1.No = "5.2.8.7"
        item1.Description = "e. Covered car parks"

        ' Category goes back to category_D, so these last three rows follow the second sub-list in
        ' list order but belong to the top header.
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = category_D
        item1.No = "6.7.3"
        item1.Description = "Design duration adequate for the application"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = category_D
        item1.No = "5.2.5; 5.2.6; 5.2.7"
        item1.Description = "At least the minimum illuminance provided for escape routes, open areas and high risk task areas"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = category_D
        item1.No = "5.3.2"
        item1.Description = "At least the minimum illuminance provided for emergency safety lighting"


        If reference IsNot Nothing Then
            For Each c As InsepctionItemBase In _InspectionItems
                c.Ref = reference
            Next
        End If
    End Sub

    ''' <summary>
    ''' Appends an untitled top header, then 4 rows, then a "5.2.9" sub-header with two rows, then 6
    ''' more rows under the top header.
    ''' </summary>
    Public Shared Sub InitInstallationItems_EmergencyLightingLarge(ByRef _InspectionItems As List(Of InsepctionItemBase), ByVal Certificate As Boolean, Optional reference As Object = Nothing)

        Dim category_I As InsepctionItemBase = New InsepctionItemBase
        Dim item1 As InsepctionItemBase = New InsepctionItemBase
        Dim item2 As InsepctionItemBase = New InsepctionItemBase

        _InspectionItems.Add(category_I)
        category_I.No = " "
        category_I.Description = " "
        category_I.IsCategoryItem = True

        _InspectionItems.Add(item1)
        item1.Category = category_I
        item1.No = "6"
        item1.Description = "The system installed conforms to the agreed design"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = category_I
        item1.No = "6.1"
        item1.Description = "All non-maintained luminaires fed or controlled by the final circuit supply of their local normal mains lighting"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = category_I
        item1.No = "6.4"
        item1.Description = "Luminaires mounted at least 2m above the floor"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = category_I
        ' "6.4 " with a trailing space keeps this second row for the same clause apart from the
        ' "6.4" row just above it.
        item1.No = "6.4 "
        item1.Description = "Luminaires mounted at a suitable height to avoid being located in smoke reservoirs or other likely area of smoke accumulation"

        ' item2 has not been used until here, so its initial instance becomes the sub-header;
        ' setting Category to category_I nests it one level down.
        _InspectionItems.Add(item2)
        item2.No = "5.2.9"
        item2.Description = "Safety signs provided as follows:"
        item2.IsCategoryItem = True
        item2.Category = category_I

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        ' Both sign rows point at the sub-header, not at category_I.
        item1.Category = item2
        item1.No = "5.2.9.1"
        item1.Description = "a. Escape route signs in accordance with BS EN ISO 7010 and BS 5499-4, adequately illuminated and identifiable"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = item2
        item1.No = "5.2.9.2"
        item1.Description = "b. Other safety signs in accordance with BS EN ISO 7010 and BS 5499-4, adequately illuminated and identifiable"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        ' Back to category_I for the remaining rows, which follow the sub-list in order.
        item1.Category = category_I
        item1.No = "8.2"
        item1.Description = "The wiring of central power systems has adequate fire protection and is appropriately sized"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = category_I
        item1.No = "8.3.5"
        item1.Description = "Output voltage range of the central power system is compatible with the supply voltage range of the luminaires, taking into account supply cable voltage drop"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = category_I
        item1.No = "8.2.12"
        item1.Description = "All plugs and sockets protected against unauthorized use"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = category_I
        item1.No = "8.3.3"
        item1.Description = "The system has suitable and appropriate testing facilities for the specific use"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = category_I
        item1.No = "11"
        item1.Description = "The equipment manufacturers installation and verification procedures satisfactorily completed"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = category_I
        item1.No = "8"
        item1.Description = "The system conforms to BS 7671"


        If reference IsNot Nothing Then
            For Each c As InsepctionItemBase In _InspectionItems
                c.Ref = reference
            Next
        End If
    End Sub

    ''' <summary>
    ''' Appends two top-level headers: "General" with 12 rows, then a header for existing
    ''' installations with 4 rows. Neither header has a parent.
    ''' </summary>
    Public Shared Sub InitVerificationItems_EmergencyLightingLarge(ByRef _InspectionItems As List(Of InsepctionItemBase), ByVal Certificate As Boolean, Optional reference As Object = Nothing)

        Dim category_A As InsepctionItemBase = New InsepctionItemBase
        Dim item1 As InsepctionItemBase = New InsepctionItemBase
        Dim item2 As InsepctionItemBase = New InsepctionItemBase

        _InspectionItems.Add(category_A)
        category_A.No = " "
        category_A.Description = "General"
        category_A.IsCategoryItem = True

        _InspectionItems.Add(item1)
        item1.Category = category_A
        item1.No = "4.2"
        item1.Description = "Plans available and correct"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = category_A
        item1.No = "8.3.3"
        item1.Description = "System has a suitable test facility for the application"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = category_A
        item1.No = "5.2.9"
        item1.Description = "All escape route safety signs and fire-fighting equipment location signs, and other safety signs identified from risk assessment, visible with the normal lighting extinguished"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = category_A
        item1.No = "5"
        item1.Description = "Luminaires correctly positioned and oriented as shown on the plans"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = category_A
        ' A No can be free text as well as a clause number; the value is only stored here, never
        ' parsed.
        item1.No = "6.7 and Annex C"
        item1.Description = "Luminaires conform to BS EN 60598-2-22"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = category_A
        item1.No = "6.7.1"
        item1.Description = "Luminaires have an appropriate category of protection against ingress of moisture or foreign bodies for their location as specified in the system design"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = category_A
        item1.No = "12"
        item1.Description = "Luminaires tested and found to operate for their full rated duration"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = category_A
        ' "12 " and the "12  " below keep the three rows for the same clause distinct from the
        ' plain "12" row above.
        item1.No = "12 "
        item1.Description = "Under test conditions, adequate illumination provided for safe movement on the escape route and the open areas, paths under emergency safety lighting, and operations within high risk task areas (Note: This can be checked by visual inspection and checking that the illumination from the luminaires is not obscured and that minimum design spacings have been met.)"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = category_A
        item1.No = "12  "
        item1.Description = "After test, the charging indicators operate correctly"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = category_A
        item1.No = "8.2"
        item1.Description = "Fire protection of central wiring systems satisfactory"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = category_A
        item1.No = "8.2.6"
        item1.Description = "Emergency circuits correctly segregated from other supplies"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = category_A
        item1.No = "10.6; 10.7; 11"
        item1.Description = "Operation and maintenance instructions together with a suitable log book showing a satisfactory verification test provided for retention and use by the building occupier"

        ' A new object replaces category_A, and the twelve rows above still point at the first
        ' "General" header.
        category_A = New InsepctionItemBase
        _InspectionItems.Add(category_A)
        ' Two spaces keep this header's No apart from the single-space No of the first header.
        category_A.No = "  "
        category_A.Description = "Additional recommendations for verification of an existing installation"
        category_A.IsCategoryItem = True

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = category_A
        item1.No = "10.7; 12"
        item1.Description = "Building occupier and their staff trained on suitable maintenance, testing and operating procedures, or a suitable maintenance contract agreed"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = category_A
        item1.No = "11"
        item1.Description = "Test records in the log book complete and satisfactory"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = category_A
        ' Three trailing spaces, because "12", "12 " and "12  " are already taken by rows under
        ' "General" in this method.
        item1.No = "12   "
        item1.Description = "Luminaires clean and undamaged with lamps in good condition"

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        item1.Category = category_A
        item1.No = "6"
        item1.Description = "Original design still valid (Note: If the original design is not available this needs to be recorded as a deviation.)"


        If reference IsNot Nothing Then
            For Each c As InsepctionItemBase In _InspectionItems
                c.Ref = reference
            Next
        End If
    End Sub


    ''' <summary>
    ''' Returns no unchanged when no item in the list has an equal No. Otherwise it appends one
    ''' space per pass until none matches. Each pass scans the whole list, including items added
    ''' before the calling builder started. For example, with "Clause 12" and "Clause 12 " already
    ''' present, "Clause 12" fails twice and comes back as "Clause 12  ". The loop ends because
    ''' every pass makes no one character longer, and the list holds only finitely many values.
    ''' </summary>
    Private Shared Function _el_unique_no(list As List(Of InsepctionItemBase), no As String) As String
        While (list.Any(Function(x) x.No = no))
            no = no & " "
        End While
        Return no
    End Function

    ''' <summary>
    ''' Creates a header row with a unique No, appends it and returns it so that later _el_item
    ''' calls can link rows to it. Leaving parent as Nothing makes a top-level header; passing
    ''' another header nests this one under it.
    ''' </summary>
    Private Shared Function _el_category(list As List(Of InsepctionItemBase), no As String, description As String, Optional parent As InsepctionItemBase = Nothing) As InsepctionItemBase
        Dim c As New InsepctionItemBase With {
            .No = _el_unique_no(list, no),
            .Description = description,
            .IsCategoryItem = True,
            .Category = parent
        }
        list.Add(c)
        Return c
    End Function

    ''' <summary>
    ''' Appends one row under category, with its No made unique against the list first. Engineer is
    ''' set from the optional argument; none of the builders in this class pass it, so their rows
    ''' get Engineer = Nothing.
    ''' </summary>
    Private Shared Sub _el_item(list As List(Of InsepctionItemBase), category As InsepctionItemBase, no As String, description As String, Optional engineer As String = Nothing)
        list.Add(New InsepctionItemBase With {
            .No = _el_unique_no(list, no),
            .Description = description,
            .Category = category,
            .Engineer = engineer
        })
    End Sub

    ''' <summary>
    ''' Sets the same Ref on every item in the list, matching the loops at the end of the
    ''' hand-written builders. Items added before this builder ran are included, and a Nothing
    ''' reference leaves every Ref unchanged.
    ''' </summary>
    Private Shared Sub _el_reference(list As List(Of InsepctionItemBase), reference As Object)
        If (reference IsNot Nothing) Then
            For Each c In list
                c.Ref = reference
            Next
        End If
    End Sub

    ''' <summary>
    ''' Builds the design list through the helpers: an untitled top header with rows D1 to D10, plus
    ''' two nested headers (D4 with 14 lettered rows and D6 with 5 rows). The D numbers are part of
    ''' the Description text, not of No.
    ''' </summary>
    Public Shared Sub InitDesignItems_EmergencyLightingLarge_2025(ByRef _InspectionItems As List(Of InsepctionItemBase), ByVal Certificate As Boolean, Optional reference As Object = Nothing)
        With _InspectionItems

            ' The header asks for No " ". If the list already holds an item with that No,
            ' _el_unique_no turns it into "  " or longer.
            Dim category As InsepctionItemBase = _el_category(_InspectionItems, " ", " ")
            _el_item(_InspectionItems, category, "4.2", "D1 Accurate plans available showing escape routes, fire alarm control panel, call points and fire extinguishers")
            _el_item(_InspectionItems, category, "5.2.9", "D2 Escape route signs in accordance with BS EN ISO 7010 and BS 5499-4 and other safety signs in accordance with BS EN ISO 7010 and BS 5499-10, clearly identifiable and adequately illuminated")
            _el_item(_InspectionItems, category, "6.7", "D3 The luminaires conform to BS EN 60598-2-22")

            ' Passing category as parent makes this a second-level header. Rows added after it
            ' stay in list order after the sub-list only because they are appended later.
            Dim category_5_2_8_1 As InsepctionItemBase = _el_category(_InspectionItems, "5.2.8.1", "D4 Luminaires located at following positions:", category)
            ' Every lettered row asks for No " ", and _el_unique_no lengthens each one. Row a)
            ' becomes two spaces because the top header has one, b) becomes three, and so on up to
            ' n) with fifteen spaces, the same scheme the older builders write by hand.
            _el_item(_InspectionItems, category_5_2_8_1, " ", "a) Externally illuminated escape route signs, escape route direction signs and other safety signs needing to be illuminated under emergency lighting conditions")
            _el_item(_InspectionItems, category_5_2_8_1, " ", "b) Near each exit door intended to be used in an emergency")
            _el_item(_InspectionItems, category_5_2_8_1, " ", "c) Near stairs so that each flight of stairs receives direct light")
            _el_item(_InspectionItems, category_5_2_8_1, " ", "d) Near any other change in level")
            _el_item(_InspectionItems, category_5_2_8_1, " ", "e) At each change of direction")
            _el_item(_InspectionItems, category_5_2_8_1, " ", "f) At intersection of corridors")
            _el_item(_InspectionItems, category_5_2_8_1, " ", "g) Near to each final exit and outside the building to a place of ultimate safety")
            _el_item(_InspectionItems, category_5_2_8_1, " ", "h) Near manual release controls provided to release electronically locked doors as recommended in BS 7273-4")
            _el_item(_InspectionItems, category_5_2_8_1, " ", "i) Near the call point where an alarm call is received from a passenger lift car and the associated lift winding facilities")
            _el_item(_InspectionItems, category_5_2_8_1, " ", "j) Corridors from all passenger lift doors to the nearest escape route")
            _el_item(_InspectionItems, category_5_2_8_1, " ", "k) Near each piece of fire-fighting equipment and call point so that at least 5 lx vertical illuminance is provided at the fire alarm call points, fire-fighting equipment, panel, also escape and rescue plans as defined in BS ISO 23601")
            _el_item(_InspectionItems, category_5_2_8_1, " ", "l) Near each first aid post so that at least 5 lx vertical illuminance is provided at the first aid box")
            _el_item(_InspectionItems, category_5_2_8_1, " ", "m) Near escape equipment provided for people with disabilities")
            _el_item(_InspectionItems, category_5_2_8_1, " ", "n) Near refuges and call points, including two-way communication systems and disabled toilet alarm call position")

            ' D5 goes back under the top header and comes after all fourteen lettered rows in the
            ' list.
            _el_item(_InspectionItems, category, "6.3", "D5 Each room (open area) and escape route has illumination from at least two emergency luminaires")

            Dim category_5_2_8 As InsepctionItemBase = _el_category(_InspectionItems, "5.2.8", "D6 Additional emergency lighting provided where needed to illuminate:", category)
            ' These sub-rows have distinct clause numbers, so _el_unique_no returns each No
            ' unchanged (unless the list already held the same value).
            _el_item(_InspectionItems, category_5_2_8, "5.2.8.3", "Evacuation lift cars")
            _el_item(_InspectionItems, category_5_2_8, "5.2.8.4", "Moving stairways and walkways")
            _el_item(_InspectionItems, category_5_2_8, "5.2.8.5", "Toilet facilities larger than 8 m² floor area or without borrowed light, and those for use by disabled people")
            _el_item(_InspectionItems, category_5_2_8, "5.2.8.6", "Motor generator, control, plant and switch rooms")
            _el_item(_InspectionItems, category_5_2_8, "5.2.8.7", "Covered car parks")

            _el_item(_InspectionItems, category, "6.7.3", "D7 Design duration adequate for the application")
            ' A No can mix numbers with the word "Clause"; uniqueness is a plain string
            ' comparison, so "10.6; 10.7; Clause 11" counts as different from any shorter "Clause
            ' 11".
            _el_item(_InspectionItems, category, "10.6; 10.7; Clause 11", "D8 Operation and maintenance instructions and a suitable logbook produced for retention and use by the building occupier")
            _el_item(_InspectionItems, category, "5.2.5; 5.2.6; 5.2.7", "D9 At least the minimum illuminance provided for defined escape routes, open areas and high risk task areas")
            _el_item(_InspectionItems, category, "5.3.2", "D10 At least the minimum illuminance provided for emergency local area lighting")

            ' The reference is applied only after every row exists, so the rows added above are
            ' all included.
            _el_reference(_InspectionItems, reference)

        End With
    End Sub

    ''' <summary>
    ''' Builds the installation list through the helpers: an untitled top header with rows IN1 to
    ''' IN11, and a nested "5.2.9" header holding the two sign rows under IN5.
    ''' </summary>
    Public Shared Sub InitInstallationItems_EmergencyLightingLarge_2025(ByRef _InspectionItems As List(Of InsepctionItemBase), ByVal Certificate As Boolean, Optional reference As Object = Nothing)
        With _InspectionItems

            Dim category As InsepctionItemBase = _el_category(_InspectionItems, " ", " ")
            _el_item(_InspectionItems, category, "Clause 6", "IN1 The system installed conforms to the agreed design")
            _el_item(_InspectionItems, category, "6.1", "IN2 All non-maintained luminaires fed or controlled by the final circuit supply of their local normal mains lighting")
            _el_item(_InspectionItems, category, "6.4", "IN3 Luminaires mounted at least 2 m above the floor")
            ' Asks for "6.4" again; since IN3 already holds it, _el_unique_no returns "6.4 ".
            _el_item(_InspectionItems, category, "6.4", "IN4 Luminaires mounted at a suitable height to avoid being located in the smoke reservoirs or other likely area of smoke accumulation")

            ' Nested under the top header, with the two following rows linked to it instead of to
            ' category.
            Dim category_5_2_9 As InsepctionItemBase = _el_category(_InspectionItems, "5.2.9", "IN5 Safety signs provided as follows:", category)
            _el_item(_InspectionItems, category_5_2_9, "5.2.9.1", "Escape route signs in accordance with BS EN ISO 7010 and BS 5499-4, adequately illuminated and identifiable")
            _el_item(_InspectionItems, category_5_2_9, "5.2.9.2", "Other safety signs in accordance with BS EN ISO 7010 and BS 5499-10, adequately illuminated and identifiable")

            ' Rows from IN6 onward return to the top header and follow the sub-list in order.
            _el_item(_InspectionItems, category, "8.2", "IN6 The wiring of central power systems has adequate fire protection and is appropriately sized")
            _el_item(_InspectionItems, category, "8.2.12", "IN7 Output voltage range of the central power system is compatible with the supply voltage range of the luminaires, taking into account supply cable voltage drop")
            _el_item(_InspectionItems, category, "8.2.11", "IN8 All plugs and sockets protected against unauthorized use")
            _el_item(_InspectionItems, category, "8.3.3", "IN9 The system has suitable and appropriate testing facilities for the specific site")
            _el_item(_InspectionItems, category, "Clause 11", "IN10 The equipment manufacturers' installation and verification procedures satisfactorily completed")
            _el_item(_InspectionItems, category, "Clause 8", "IN11 The system conforms to BS 7671")

            ' Runs last so the reference reaches every row added above.
            _el_reference(_InspectionItems, reference)

        End With
    End Sub

    ''' <summary>
    ''' Builds the verification list through the helpers: a "General" header with rows V1 to V12,
    ''' then a second top-level header for existing installations with rows V13 to V16.
    ''' </summary>
    Public Shared Sub InitVerificationItems_EmergencyLightingLarge_2025(ByRef _InspectionItems As List(Of InsepctionItemBase), ByVal Certificate As Boolean, Optional reference As Object = Nothing)
        With _InspectionItems

            Dim category As InsepctionItemBase = _el_category(_InspectionItems, " ", "General")
            _el_item(_InspectionItems, category, "4.2", "V1 Plans available and correct")
            _el_item(_InspectionItems, category, "8.3.3", "V2 System has a suitable test facility for the application")
            _el_item(_InspectionItems, category, "5.2.9", "V3 All escape route safety signs and fire-fighting equipment location signs, and other safety signs identified from risk assessment, visible with the normal lighting extinguished")
            _el_item(_InspectionItems, category, "Clause 5", "V4 Luminaires correctly positioned and oriented as shown on the plans")
            _el_item(_InspectionItems, category, "6.7.1", "V5 Luminaires conform to BS EN 60598-2-22")
            ' The second "6.7.1" in this list is stored as "6.7.1 ".
            _el_item(_InspectionItems, category, "6.7.1", "V6 Luminaires have an appropriate category of protection against ingress of moisture or foreign bodies for their location as specified in the system design")
            ' The three "Clause 12" requests in a row are stored as "Clause 12", "Clause 12 " and
            ' "Clause 12  ".
            _el_item(_InspectionItems, category, "Clause 12", "V7 Luminaires tested and found to operate for their full rated duration")
            _el_item(_InspectionItems, category, "Clause 12", "V8 Under test condition, adequate illumination provided for safe movement on the escape route and the open areas, paths under emergency local area lighting, and operations within high risk task areas (Note: This can be checked by visual inspection and checking that the illumination from the luminaires is not obscured and that minimum design spacing have been met.)")
            _el_item(_InspectionItems, category, "Clause 12", "V9 After test, the charging indicators operate correctly")
            _el_item(_InspectionItems, category, "8.2", "V10 Fire protection of central wiring systems satisfactory")
            _el_item(_InspectionItems, category, "8.2.6", "V11 Emergency circuits correctly segregated from other supplies")
            _el_item(_InspectionItems, category, "10.6; 10.7; Clause 11", "V12 Operation and maintenance instructions together with a suitable logbook showing a satisfactory verification test provided for retention and use by the building occupier")

            ' Reusing the variable does not move V1 to V12, which keep the first header. This
            ' header asks for " ", which "General" already holds, so it is stored as "  ". No
            ' parent is passed, so it is a second top-level header.
            category = _el_category(_InspectionItems, " ", "Additional recommendations for verification of an existing installation")
            _el_item(_InspectionItems, category, "10.7; Clause 11", "V13 Building occupier and their staff trained on suitable maintenance, testing and operating procedures, or a suitable maintenance contract agreed")
            _el_item(_InspectionItems, category, "Clause 11", "V14 Test records in the logbook complete and satisfactory")
            ' A fourth "Clause 12" request in this list, so it is stored with three trailing
            ' spaces; it is compared against rows under both headers.
            _el_item(_InspectionItems, category, "Clause 12", "V15 Luminaires clean and undamaged with lamps in good condition")
            _el_item(_InspectionItems, category, "Clause 6", "V16 Original design still valid (Note: If the original design is not available this needs to be recorded as a variation.)")

            ' Runs after both headers and all their rows exist, so each one gets the reference.
            _el_reference(_InspectionItems, reference)

        End With
    End Sub

End Class
