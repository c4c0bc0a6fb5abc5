' Builds the later part of a fire alarm service checklist as one flat list of rows. The nesting
' exists only through each row's Category reference to another row in the same list. The method
' walks the sections in display order, creating each row, adding it to the list at once and then
' setting its No, Description and flags. Three local variables track the current parent: one for
' section 11, one for the current later top-level heading and one for the current subheading. Each
' row copies whichever of them is current when it is built, and an optional last pass writes one
' reference to every row.
Partial Public Class UKFormsShares

    ''' <summary>
    ''' Appends the BS 5839-1:2025 service-visit checklist, sections 11.0 to 17.0, to the end of
    ''' _InspectionItems in display order. Rows already in the list are kept, and the list must
    ''' exist before the call because Add is used on it at once. When reference is supplied, it is
    ''' written to Ref on every row in the list once all rows are added.
    ''' </summary>
    Public Shared Sub InitInspectionItemsFireAlarm_Inspection_2025(ByRef _InspectionItems As List(Of InsepctionItemBase), Certificate As Boolean, Optional reference As Object = Nothing)
        ' Holds the row being built. It is pointed at a fresh object for each row. Each object is
        ' added to the list before its fields are set, and the later assignments still reach that
        ' row because the list and this variable refer to the same object.
        Dim NewItem As InsepctionItemBase
        ' Parent for the three section 11 items only. Once 12.0 exists the method switches to
        ' Category2, so this variable keeps pointing at 11.0 for the rest of the method and is not
        ' read again.
        Dim Category As InsepctionItemBase

        ' Top-level headings such as 11.0 get no Category. They are the roots, and every other row
        ' hangs off one of them, either directly or through a subheading.
        NewItem = New InsepctionItemBase
        ' Adding comes first throughout this method, so a row's place in the list is fixed by when
        ' its Add runs, and each heading lands just before its items. With N rows already in the
        ' list, 11.0 ends up at index N and 11.3 at index N + 3.
        _InspectionItems.Add(NewItem)

        ' No is text. Top-level headings use a trailing .0, but subheadings such as 12.1 and items
        ' such as 11.1 share the same two-part form. A row's role is therefore read from
        ' IsCategoryItem and Category, not from the shape of its number.
        NewItem.No = "11.0"
        'CATEGORY
        NewItem.Description = "QUARTERLY INSPECTION Of VENTED BATTERIES"
        ' Only headings and subheadings set this flag. Across the method twelve rows are marked
        ' this way: the seven top-level headings 11.0 to 17.0 and the five subheadings 12.1, 12.2,
        ' 12.3, 15.1 and 15.2.
        NewItem.IsCategoryItem = True

        ' A row takes whatever heading the variable holds at the moment Category is assigned. A
        ' row added after the next reassignment therefore lands under the next heading. Category
        ' serves only section 11; later sections use Category2 and SubCategory1.
        Category = NewItem
        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)
        NewItem.Category = Category
        NewItem.No = "11.1"
        NewItem.Description = "Batteries checked"

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)
        NewItem.Category = Category
        NewItem.No = "11.2"
        NewItem.Description = "Battery connections checked"

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)
        NewItem.Category = Category
        NewItem.No = "11.3"
        NewItem.Description = "Electrolyte levels checked And topped up As necessary"

        NewItem = New InsepctionItemBase
        ' The 12.0 heading is built like 11.0. It is added first, then given a No and the flag,
        ' and never a Category, so it becomes a second root beside 11.0 rather than a child of it.
        _InspectionItems.Add(NewItem)

        NewItem.No = "12.0"
        'CATEGORY
        NewItem.Description = "SCHEDULE Of ITEMS INSPECTED"
        NewItem.IsCategoryItem = True

        ' Category2 is reused for each top-level heading from 12.0 to 17.0, and SubCategory1 for
        ' each subheading beneath it.
        Dim Category2 As InsepctionItemBase = NewItem


        ' Sections 12 and 15 have three levels. The heading comes first, then a subheading such as
        ' 12.1 that is itself a category row pointing at the heading, then items pointing at the
        ' subheading. Sections 11, 13, 14, 16 and 17 put their items directly under the heading.
        Dim SubCategory1 As InsepctionItemBase = New InsepctionItemBase
        ' The subheading is added straight after 12.0, so in the list it sits between its heading
        ' and the first 12.1 item. That is the same order a reader sees on the form.
        _InspectionItems.Add(SubCategory1)

        ' The subheading's number is also the prefix of its items' numbers, but the items are
        ' linked through the Category reference, not through that text. Changing this No would not
        ' move or detach any item.
        SubCategory1.No = "12.1"
        'CATEGORY
        SubCategory1.Description = "Premises (Note that structural Or occupancy changes may have affected compliance With BS 5839-1:2025):"
        SubCategory1.IsCategoryItem = True
        ' Setting both the flag and a Category is what makes a middle level. 12.1 is a heading for
        ' the items below it and at the same time a child of 12.0, which Category2 still names
        ' here.
        SubCategory1.Category = Category2

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        ' Worked chain: 12.1.1 points at 12.1, 12.1 points at 12.0, and 12.0 has no Category. This
        ' row therefore sits three levels deep, while 11.1 sits two levels deep under 11.0.
        NewItem.Category = SubCategory1
        NewItem.No = "12.1.1"
        NewItem.Description = "Manual call points suitably suited"

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        NewItem.Category = SubCategory1
        NewItem.No = "12.1.2"
        NewItem.Description = "Manual call points are unobstructed"

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        NewItem.Category = SubCategory1
        NewItem.No = "12.1.3"
        NewItem.Description = "Manual call points are conspicuous"

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        NewItem.Category = SubCategory1
        NewItem.No = "12.1.4"
        NewItem.Description = "All exits, including any new exits, have manual call points"

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        NewItem.Category = SubCategory1
        NewItem.No = "12.1.5"
        NewItem.Description = "Automatic fire detectors suitable for building use or occpuancy"

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        NewItem.Category = SubCategory1
        NewItem.No = "12.1.6"
        NewItem.Description = "Automatic fire detectors suitably sited"

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        NewItem.Category = SubCategory1
        NewItem.No = "12.1.7"
        NewItem.Description = "Fire alarm devices suitably sited"
        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        NewItem.Category = SubCategory1
        NewItem.No = "12.1.8"
        NewItem.Description = "No partitions within 500 mm horizontally of any automatic fire detector (Clause 22.3g)"

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)
        NewItem.Category = SubCategory1
        NewItem.No = "12.1.9"
        NewItem.Description = "No storage within 300 mm of ceilings (Clause 22.3i)"

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)
        NewItem.Category = SubCategory1
        ' Row order comes from insertion, not from No. Sorted as text, "12.1.10" would come before
        ' "12.1.2". A new item therefore has to be added at the right point in this sequence, not
        ' left to its number.
        NewItem.No = "12.1.10"
        NewItem.Description = "Clear space of 500 mm exists below each automatic fire detector (Clause 22.3n)"

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)
        NewItem.Category = SubCategory1
        NewItem.No = "12.1.11"
        NewItem.Description = "Each automatic fire detector's ability to receive the stimulus it is designed to detect has not been impeded by any other means"

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)
        NewItem.Category = SubCategory1
        NewItem.No = "12.1.12"
        NewItem.Description = "Building use or occupancy does not make existing types of automatic fire detector unsuitable for detection of fire or prone to unwanted alarms"
        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        NewItem.Category = SubCategory1
        NewItem.No = "12.1.13"
        NewItem.Description = "Additional fire detection and alarm equipment provided in any extensions or alterations to the building"


        'CATEGORY
        SubCategory1 = New InsepctionItemBase
        ' The 12.1 object stays in the list and keeps all its fields. Only the variable now names
        ' a new object, which is added here before its fields are filled, as with every other row.
        _InspectionItems.Add(SubCategory1)
        ' Replacing SubCategory1 closes the 12.1 group. Rows assigned after this point attach to
        ' 12.2 instead, while rows already assigned keep 12.1.
        SubCategory1.No = "12.2"
        SubCategory1.Description = "Documentation:"
        SubCategory1.IsCategoryItem = True
        ' The text "Documentation:" also appears at 15.2, and "Premises:" appears at 15.1. A
        ' subheading is told apart by its No and its parent, not by its description.
        SubCategory1.Category = Category2


        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        ' SubCategory1 was replaced just above, so this item and 12.2.2 attach to 12.2. The
        ' thirteen 12.1 items already hold the earlier object and are not affected.
        NewItem.Category = SubCategory1
        NewItem.No = "12.2.1"
        NewItem.Description = "System log book examined"

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        NewItem.Category = SubCategory1
        NewItem.No = "12.2.2"
        NewItem.Description = "Any faults recorded have been attended to"


        'CATEGORY
        SubCategory1 = New InsepctionItemBase
        ' Third and last subheading of section 12. It is built in the same order as 12.1 and 12.2
        ' and parented to 12.0 through Category2, which has not moved yet.
        _InspectionItems.Add(SubCategory1)
        SubCategory1.No = "12.3"
        SubCategory1.Description = "False Alarms:"
        SubCategory1.IsCategoryItem = True
        SubCategory1.Category = Category2


        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        NewItem.Category = SubCategory1
        NewItem.No = "12.3.1"
        NewItem.Description = "Record of false alarms checked in accordance with Clause 30.2i"

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        NewItem.Category = SubCategory1
        NewItem.No = "12.3.2"
        ' This description ends in a colon because the editable row that follows holds the answer.
        NewItem.Description = "Action taken in respect to false alarms complies with the recommendations of Clause 30.2j:"

        NewItem = New InsepctionItemBase
        ' The answer row is added right after 12.3.2 so that it shows beneath that question.
        ' Moving either Add would separate the question from its answer box in the list.
        _InspectionItems.Add(NewItem)

        NewItem.Category = SubCategory1
        ' Blank, editable row in the 12.3 group where the inspector writes the false-alarm action
        ' for 12.3.2. Its No ends in a word, so No is not always made of digits and dots.
        NewItem.No = "12.3.2.Action"
        NewItem.Description = ""
        ' DescriptionEditable is set only on this row in the whole method. Every other row leaves
        ' it as the object starts.
        NewItem.DescriptionEditable = True

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        NewItem.Category = SubCategory1
        ' The editable row therefore sits between 12.3.2 and 12.3.3, and the 12.3 group ends with
        ' four rows under one subheading.
        NewItem.No = "12.3.3"
        NewItem.Description = "Rate of false alarms during the previous 12 montsh recorded (Clause 30.2i)"


        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        ' The 13.0 heading is filled in before Category2 moves, yet it never reads Category2, so
        ' it does not become a child of 12.0.
        NewItem.No = "13.0"
        'CATEGORY
        NewItem.Description = "SCHEDULE OF ITEMS TESTED"
        NewItem.IsCategoryItem = True


        ' From here Category2 means 13.0. The 12.1, 12.2 and 12.3 subheadings keep 12.0 as their
        ' parent, because their Category was set before this reassignment.
        Category2 = NewItem


        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        ' Section 13 items point straight at Category2. SubCategory1 still names 12.3 at this
        ' point, but nothing reads it again until the 15.1 subheading replaces it.
        NewItem.Category = Category2
        NewItem.No = "13.1"
        NewItem.Description = "Fire alarm functions of CIE checked by operation of at least one detector or manual call point in each circuit and entry made in log book indicating which initiating devices used for these tests"

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        NewItem.Category = Category2
        NewItem.No = "13.2"
        NewItem.Description = "Operation of fire alarm devices"

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        NewItem.Category = Category2
        NewItem.No = "13.3"
        NewItem.Description = "Controls and visual indicators at CIE checked for correct operation"

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        NewItem.Category = Category2
        NewItem.No = "13.4"
        NewItem.Description = "Ancillary functions of CIE tested"

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        NewItem.Category = Category2
        NewItem.No = "13.5"
        NewItem.Description = "For CIE, manufacturer's checks and tests performed"

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        NewItem.Category = Category2
        NewItem.No = "13.6"
        NewItem.Description = "Fault indicators and their circuits checked by simulation of fault conditions"

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        NewItem.Category = Category2
        NewItem.No = "13.7"
        NewItem.Description = "Automatic transmission of alarm signal to receiving centre"

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        NewItem.Category = Category2
        NewItem.No = "13.8"
        NewItem.Description = "Automatic transmission of other signals, such as fault signals, to receiving centre"

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        NewItem.Category = Category2
        NewItem.No = "13.9"
        NewItem.Description = "Radio systems serviced in accordance with manufacturer's recommendations"

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        NewItem.Category = Category2
        NewItem.No = "13.10"
        NewItem.Description = "For other equipment, manufacturer's checks and tests performed"

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        NewItem.Category = Category2
        NewItem.No = "13.11"
        NewItem.Description = "Printers checked for correct operation"

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        NewItem.Category = Category2
        NewItem.No = "13.12"
        NewItem.Description = "Printers checked that characters are legible"

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        NewItem.Category = Category2
        NewItem.No = "13.13"
        NewItem.Description = "Print consumables available in sufficient quantity to ensure operation until next service visit"

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        NewItem.Category = Category2
        NewItem.No = "13.14"
        NewItem.Description = "Standby battery disconnected and full load alarm simulated"

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        NewItem.Category = Category2
        NewItem.No = "13.15"
        NewItem.Description = "Specific gravity of each cell of vented batteries checked"

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        NewItem.Category = Category2
        NewItem.No = "13.16"
        NewItem.Description = "Mains disconnected and batteries momentarily load tested (other than those within devices such as manual call points, detectors and fire alarm sounders of a radio linked system)"

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        ' 14.0 is the fourth root row. Like the headings before it, it is added, numbered and
        ' flagged before Category2 is pointed at it.
        NewItem.No = "14.0"
        'CATEGORY
        NewItem.Description = "ARRANGEMENTS IN PLACE FOR REPAIR OF FAULTS OR DAMAGE"
        NewItem.IsCategoryItem = True


        ' Section 14 has no subheadings, so each row below points straight at the 14.0 heading.
        Category2 = NewItem


        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        ' All five 14.x items attach here. There is no subheading, so each sits two levels deep.
        NewItem.Category = Category2
        NewItem.No = "14.1"
        NewItem.Description = "Emergency call out arrangement in place where maintenance carried out by a third party"

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        NewItem.Category = Category2
        NewItem.No = "14.2"
        NewItem.Description = "Name and telephone number of any third party responsible for maintenance prominently displayed at main CIE"

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        NewItem.Category = Category2
        NewItem.No = "14.3"
        NewItem.Description = "Records and documentation give information on maintenance arrangements. See Clause 40"

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        NewItem.Category = Category2
        NewItem.No = "14.4"
        NewItem.Description = "User records faults or damage in log book"

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        NewItem.Category = Category2
        NewItem.No = "14.5"
        NewItem.Description = "User arranges for repairs to be carried out as soon as possible"

        NewItem = New InsepctionItemBase
        ' 15.0 is added right after 14.5 with no Category. It starts a new root, even though its
        ' wording continues the inspection theme of 12.0.
        _InspectionItems.Add(NewItem)

        NewItem.No = "15.0"
        'CATEGORY
        NewItem.Description = "OVER A 12 MONTH PERIOD - SCHEDULE OF ITEMS INSPECTED"
        NewItem.IsCategoryItem = True


        ' Category2 has to move to 15.0 before the 15.1 subheading below is built, because that
        ' subheading reads Category2 for its parent. Built earlier, 15.1 would hang under 14.0.
        Category2 = NewItem


        'CATEGORY
        SubCategory1 = New InsepctionItemBase
        ' A new subheading object replaces the 12.3 one held in SubCategory1. The 12.3 row and its
        ' four rows stay as they were.
        _InspectionItems.Add(SubCategory1)
        SubCategory1.No = "15.1"
        SubCategory1.Description = "Premises:"
        SubCategory1.IsCategoryItem = True
        ' The parent is 15.0, not 12.0, because Category2 was reassigned above.
        SubCategory1.Category = Category2


        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        ' Chain: 15.1.1 points to 15.1, which points to 15.0. That gives three levels, matching
        ' the section 12 items.
        NewItem.Category = SubCategory1
        NewItem.No = "15.1.1"
        NewItem.Description = "Automatic fire detectors unpainted"

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        NewItem.Category = SubCategory1
        NewItem.No = "15.1.2"
        NewItem.Description = "Automatic fire detectors undamaged"

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        NewItem.Category = SubCategory1
        NewItem.No = "15.1.3"
        NewItem.Description = "Visual fire alarm devices not obstructed"

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        NewItem.Category = SubCategory1
        NewItem.No = "15.1.4"
        NewItem.Description = "Readily-accessible cable fixings secure"

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        NewItem.Category = SubCategory1
        NewItem.No = "15.1.5"
        NewItem.Description = "Readily-accessible cable fixings undamaged"


        'CATEGORY
        SubCategory1 = New InsepctionItemBase
        _InspectionItems.Add(SubCategory1)
        SubCategory1.No = "15.2"
        SubCategory1.Description = "Documentation:"
        SubCategory1.IsCategoryItem = True

        SubCategory1.Category = Category2


        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        ' 15.2.1 is the only item under 15.2, so this subheading has a single child.
        NewItem.Category = SubCategory1
        NewItem.No = "15.2.1"
        NewItem.Description = "Cause and effect programme confirmed as being correct"

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        NewItem.No = "16.0"
        'CATEGORY
        NewItem.Description = "OVER A 12 MONTH PERIOD - SCHEDULE OF ITEMS TESTED"
        NewItem.IsCategoryItem = True

        ' From here to 16.9 the parent is 16.0. SubCategory1 still names 15.2 but is not read
        ' again in this method.
        Category2 = NewItem


        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        NewItem.Category = Category2
        NewItem.No = "16.1"
        NewItem.Description = "Switch mechanism of every manual call point"

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        NewItem.Category = Category2
        NewItem.No = "16.2"
        NewItem.Description = "Fire alarm devices checked for correct operation"

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        NewItem.Category = Category2
        NewItem.No = "16.3"
        NewItem.Description = "Automatic fire detectors functionally tested, including heat detectors, point smoke detectors, optical beam smoke detectors, aspirating fire detection systems, carbon monoxide fire detectors, flame detectors and multi-sensor detectors"

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        NewItem.Category = Category2
        NewItem.No = "16.4"
        NewItem.Description = "All unmonitored, permanently-illuminated filament lamp indicators at CIE replaced"

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        NewItem.Category = Category2
        NewItem.No = "16.5"
        NewItem.Description = "CIE manufacturer's annual checks and tests carried out"

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        NewItem.Category = Category2
        NewItem.No = "16.6"
        NewItem.Description = "Radio signal strengths checked for adequacy"

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        NewItem.Category = Category2
        NewItem.No = "16.7"
        NewItem.Description = "For fire detection systems that enable analogue values to be determined it should be confirmed that each analogue value is within the range specified by the manufacturer"

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        NewItem.Category = Category2
        NewItem.No = "16.8"
        NewItem.Description = "Standby power supply capacity checked"

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        NewItem.Category = Category2
        NewItem.No = "16.9"
        NewItem.Description = "Checks recommended by manufacturers of other components of system carried out"

        NewItem = New InsepctionItemBase
        ' 17.0 is the seventh and last root row, added after 16.9 with no Category.
        _InspectionItems.Add(NewItem)

        NewItem.No = "17.0"
        'CATEGORY
        NewItem.Description = "ADDITIONAL CHECKS UPON CHANGE OF SERVICING ORGANISATION"
        NewItem.IsCategoryItem = True
        ' Like every section here, this one is added on every call. No parameter of this method
        ' leaves any section out.
        Category2 = NewItem


        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        ' Section 17 items follow the section 13 pattern and attach directly to 17.0, two levels
        ' deep.
        NewItem.Category = Category2
        NewItem.No = "17.1"
        NewItem.Description = "Adequate number of call points (Clause 20.2)"

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        NewItem.Category = Category2
        NewItem.No = "17.2"
        NewItem.Description = "Adequate provision of fire detection for the category of system"

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        NewItem.Category = Category2
        NewItem.No = "17.3"
        NewItem.Description = "Sound pressure levels comply with Clause 16.2"

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        NewItem.Category = Category2
        NewItem.No = "17.4"
        NewItem.Description = "Changes in use, layout or construction of the premises have not reduced system effectiveness"

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        NewItem.Category = Category2
        NewItem.No = "17.5"
        NewItem.Description = "Cabling has fire resistance complying with Clause 26.2"

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        NewItem.Category = Category2
        NewItem.No = "17.6"
        NewItem.Description = "Circuits monitored in compliance with Clause 12.2"

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        NewItem.Category = Category2
        NewItem.No = "17.7"
        NewItem.Description = "Requirements of BS 7671 are met (Clause 29)"
        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        NewItem.Category = Category2
        NewItem.No = "17.8"
        NewItem.Description = "Standby power supplies provided"

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        NewItem.Category = Category2
        NewItem.No = "17.9"
        NewItem.Description = "Standby power supplies comply with Clause 25.4"

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        NewItem.Category = Category2
        NewItem.No = "17.10"
        NewItem.Description = "Exposure to false alarms is not excessive (See Section 3)"

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        NewItem.Category = Category2
        NewItem.No = "17.11"
        NewItem.Description = "Experience to false alarms is not excessive (See Section 3)"

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        NewItem.Category = Category2
        NewItem.No = "17.12"
        NewItem.Description = "Existing records checked"

        NewItem = New InsepctionItemBase
        _InspectionItems.Add(NewItem)

        NewItem.Category = Category2
        NewItem.No = "17.13"
        ' Last row added. By this point each call has added 83 rows: 4 in section 11, 23 in 12, 17
        ' in 13, 6 in 14, 9 in 15, 10 in 16 and 14 in 17.
        NewItem.Description = "Log book available. (If not available, a suitable log book should be provided by the servicing organisation). (See Clause 48.2)"

        ' The loop covers the whole list, not only the rows added above. Rows that were in
        ' _InspectionItems before the call also get their Ref replaced. Every row receives the
        ' same reference value. When reference is Nothing, no Ref is touched, so earlier values
        ' remain.
        If reference IsNot Nothing Then
            ' Worked count: a list holding 5 rows before the call ends with 88, and all 88 get
            ' Ref. A second call on the same list appends another 83 rows with the same No values,
            ' because nothing here checks for numbers already present.
            For Each item As InsepctionItemBase In _InspectionItems
                item.Ref = reference
            Next
        End If

    End Sub


End Class
