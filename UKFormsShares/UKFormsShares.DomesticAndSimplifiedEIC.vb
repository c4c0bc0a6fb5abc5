' Builds the inspection checklist entries for an electrical installation certificate into a list
' supplied by the caller, in two layouts: a domestic schedule of numbered headings, sub-headings
' and items, and a simplified schedule of one heading over fourteen lines. Both shared methods
' append to the list they are given without clearing it. For each entry they create it, add it,
' and then set its number, text and parent link. The parent links form the tree: a heading has
' IsCategoryItem set and no Category, a sub-heading has IsCategoryItem set and a heading as its
' Category, and an ordinary item points at either a heading or a sub-heading. After building, an
' optional reference object is written to every entry in the list, including entries that were
' already there before the call.
Imports UKFormsShares.CommonClasses

Partial Public Class UKFormsShares
    ''' <summary>
    ''' Appends the domestic schedule in printed order. When Certificate is True, sections 1.0 to
    ''' 6.0 (supply intake, alternative sources, automatic disconnection, basic, additional and
    ''' other protection) come first. Sections 7.0 to 12.0 are appended whatever Certificate is, so
    ''' with Certificate False the first entry this call adds is the 7.0 heading. No is text rather
    ''' than a number, and the only sequence the entries carry is the order of the Add calls.
    ''' </summary>
    Public Shared Sub InitInspectionItemsEIC_Domestic(ByRef _InspectionItems As List(Of InsepctionItemBase), ByVal Certificate As Boolean, Optional ByVal reference As Object = Nothing)
        ' In a multi-variable Dim with As New, each variable gets its own new instance. The first
        ' heading (1.0) and its first item (1.1) are therefore separate objects even though
        ' neither is reassigned before being added. GroupItem's first instance becomes the 3.1
        ' sub-heading.
        Dim CatItem, Item As New InsepctionItemBase, GroupItem As New InsepctionItemBase
        If (Certificate) Then
            ' Each entry is added before its fields are filled in. This relies on
            ' InsepctionItemBase being a reference type, so that the assignments that follow reach
            ' the object already held by the list.
            _InspectionItems.Add(CatItem)
            ' Headings set IsCategoryItem and leave Category unset. Items below a heading point at
            ' it through Category, which is how the top level of the tree can be told apart.
            CatItem.No = "1.0" : CatItem.Description = "DISTRIBUTOR'S / SUPPLY INTAKE EQUIPMENT" : CatItem.IsCategoryItem = True
            _InspectionItems.Add(Item)
            Item.Category = CatItem : Item.No = "1.1" : Item.Description = "Condition of service cable"
            ' Item must be given a fresh instance before every Add. Without the New, the same
            ' object would be added twice, and the next number and text would overwrite the entry
            ' just listed.
            Item = New InsepctionItemBase
            _InspectionItems.Add(Item)
            Item.Category = CatItem : Item.No = "1.2" : Item.Description = "Condition of service head"
            Item = New InsepctionItemBase
            _InspectionItems.Add(Item)
            Item.Category = CatItem : Item.No = "1.3" : Item.Description = "Condition of distributor’s earthing arrangement"
            Item = New InsepctionItemBase
            _InspectionItems.Add(Item)
            Item.Category = CatItem : Item.No = "1.4" : Item.Description = "Condition of meter tails - Distributor/Consumer"
            Item = New InsepctionItemBase
            _InspectionItems.Add(Item)
            Item.Category = CatItem : Item.No = "1.5" : Item.Description = "Condition of metering equipment"
            Item = New InsepctionItemBase
            _InspectionItems.Add(Item)
            Item.Category = CatItem : Item.No = "1.6" : Item.Description = "Condition of isolator (where present)"

            ' Each section starts with a new heading object. The items that follow take whatever
            ' CatItem holds when they are assigned, so a heading has to be created before its
            ' items for them to attach to the right section.
            CatItem = New InsepctionItemBase
            _InspectionItems.Add(CatItem)
            CatItem.No = "2.0" : CatItem.Description = "PARALLEL OR SWITCHED ALTERNATIVE SOURCES OF SUPPLY" : CatItem.IsCategoryItem = True
            Item = New InsepctionItemBase
            _InspectionItems.Add(Item)
            Item.Category = CatItem : Item.No = "2.1" : Item.Description = "Adequate arrangements where a generating set operates as a switched alternative to the public supply (551.6)"
            Item = New InsepctionItemBase
            _InspectionItems.Add(Item)
            Item.Category = CatItem : Item.No = "2.2" : Item.Description = "Adequate arrangements where a generating set operates in parallel with the public supply (551.7)"

            CatItem = New InsepctionItemBase
            _InspectionItems.Add(CatItem)
            CatItem.No = "3.0" : CatItem.Description = "AUTOMATIC DISCONNECTION OF SUPPLY" : CatItem.IsCategoryItem = True
            ' This is the first use of GroupItem, and it takes the instance made by the Dim line
            ' without calling New. A sub-heading is flagged like a heading but also has a
            ' Category, giving three levels: 3.0 above 3.1 above 3.1.1.
            _InspectionItems.Add(GroupItem)
            GroupItem.No = "3.1" : GroupItem.Description = "Presence and adequacy of earthing and protective bonding arrangements:" : GroupItem.IsCategoryItem = True
            GroupItem.Category = CatItem

            Item = New InsepctionItemBase
            _InspectionItems.Add(Item)
            ' Items in a grouped section point at the sub-heading rather than the heading, so they
            ' reach 3.0 only by way of 3.1.
            Item.Category = GroupItem : Item.No = "3.1.1"
            Item.Description = "Installation earth electrode (where applicable) (542.1.2.3)"
            Item = New InsepctionItemBase
            _InspectionItems.Add(Item)
            Item.Category = GroupItem : Item.No = "3.1.2"
            Item.Description = "Earthing conductor and connections, including accessibility (542.3; 543.3.2)"
            Item = New InsepctionItemBase
            _InspectionItems.Add(Item)
            Item.Category = GroupItem : Item.No = "3.1.3"
            Item.Description = "Main protective bonding conductors and connections, including accessibility (411.3.1.2; 543.3.2)"
            Item = New InsepctionItemBase
            _InspectionItems.Add(Item)
            Item.Category = GroupItem : Item.No = "3.1.4"
            Item.Description = "Provision of safety electrical earthing / bonding labels at all appropriate locations (514.13)"
            Item = New InsepctionItemBase
            _InspectionItems.Add(Item)
            Item.Category = GroupItem : Item.No = "3.1.5"
            Item.Description = "RCD(s) provided for fault protection (411.4.9; 411.5.3)"

            CatItem = New InsepctionItemBase
            _InspectionItems.Add(CatItem)
            CatItem.No = "4.0" : CatItem.Description = "BASIC PROTECTION" : CatItem.IsCategoryItem = True
            ' A new GroupItem is needed for each later sub-heading, because the instance from the
            ' Dim line is already in the list as 3.1. Reusing it would rename 3.1 to 4.1 and move
            ' it under 4.0.
            GroupItem = New InsepctionItemBase
            _InspectionItems.Add(GroupItem)
            GroupItem.No = "4.1" : GroupItem.Description = "Presence and adequacy of measures to provide basic protection (prevention of contact with live parts) within the installation:" : GroupItem.IsCategoryItem = True
            GroupItem.Category = CatItem

            Item = New InsepctionItemBase
            _InspectionItems.Add(Item)
            Item.Category = GroupItem : Item.No = "4.1.1"
            Item.Description = "Insulation of live parts e.g. conductors completely covered with durable insulating material (416.1)"
            Item = New InsepctionItemBase
            _InspectionItems.Add(Item)
            Item.Category = GroupItem : Item.No = "4.1.2"
            Item.Description = "Barriers or enclosures e.g. correct IP rating (416.2)"

            CatItem = New InsepctionItemBase
            _InspectionItems.Add(CatItem)
            CatItem.No = "5.0" : CatItem.Description = "ADDITIONAL PROTECTION" : CatItem.IsCategoryItem = True
            GroupItem = New InsepctionItemBase
            _InspectionItems.Add(GroupItem)
            GroupItem.No = "5.1" : GroupItem.Description = "Presence and effectiveness of additional protection methods:" : GroupItem.IsCategoryItem = True
            GroupItem.Category = CatItem

            Item = New InsepctionItemBase
            _InspectionItems.Add(Item)
            Item.Category = GroupItem : Item.No = "5.1.1"
            ' This item's text refers to 8.14, which is added in the unconditional part below. The
            ' referenced entry therefore exists whenever 5.1.1 does.
            Item.Description = "RCD(s) not exceeding 30 mA operating current (415.1; Part 7), see Item 8.14 of this schedule"
            Item = New InsepctionItemBase
            _InspectionItems.Add(Item)
            Item.Category = GroupItem : Item.No = "5.1.2"
            Item.Description = "Supplementary bonding (415.2; Part 7)"

            CatItem = New InsepctionItemBase
            _InspectionItems.Add(CatItem)
            CatItem.No = "6.0" : CatItem.Description = "OTHER METHODS OF PROTECTION" : CatItem.IsCategoryItem = True
            GroupItem = New InsepctionItemBase
            _InspectionItems.Add(GroupItem)
            GroupItem.No = "6.1" : GroupItem.Description = "Presence and effectiveness of methods which give both basic and fault protection:" : GroupItem.IsCategoryItem = True
            GroupItem.Category = CatItem

            Item = New InsepctionItemBase
            _InspectionItems.Add(Item)
            Item.Category = GroupItem : Item.No = "6.1.1"
            Item.Description = "SELV system, including the source and associated circuits (Section 414)"
            Item = New InsepctionItemBase
            _InspectionItems.Add(Item)
            Item.Category = GroupItem : Item.No = "6.1.2"
            Item.Description = "PELV system, including the source and associated circuits (Section 414)"
            Item = New InsepctionItemBase
            _InspectionItems.Add(Item)
            Item.Category = GroupItem : Item.No = "6.1.3"
            Item.Description = "Double or reinforced insulation i.e. Class II or equivalent equipment and associated circuits (Section 412)"
            Item = New InsepctionItemBase
            _InspectionItems.Add(Item)
            Item.Category = GroupItem : Item.No = "6.1.4"
            Item.Description = "Electrical separation for one item of equipment e.g. shaver supply unit (Section 413)"


        End If

        ' Everything from here runs regardless of Certificate. With Certificate False, CatItem is
        ' replaced at this point, so the instance created by the Dim line is never added, and
        ' neither are the first Item or GroupItem instances.
        CatItem = New InsepctionItemBase
        _InspectionItems.Add(CatItem)
        CatItem.No = "7.0" : CatItem.Description = "CONSUMER UNIT(S) / DISTRIBUTION BOARD(S)" : CatItem.IsCategoryItem = True
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = CatItem : Item.No = "7.1"
        Item.Description = "Adequacy of access and working space for items of electrical equipment including switchgear (132.12)"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = CatItem : Item.No = "7.2"
        Item.Description = "Presence of linked main switch(s) (537.1.4; 537.1.5; 537.1.6)"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = CatItem : Item.No = "7.3"
        Item.Description = "Isolators, for every circuit or group of circuits and all items of equipment (537.2)"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = CatItem : Item.No = "7.4"
        Item.Description = "Suitability of enclosure(s) for IP and fire ratings (416.2; 421.1.6; 421.1.201)"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = CatItem : Item.No = "7.5"
        Item.Description = "Protection against mechanical damage where cables enter equipment (522.8.1; 522.8.11)"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = CatItem : Item.No = "7.6"
        Item.Description = "Confirmation that ALL conductor connections are correctly located in terminals and are tight and secure (526.1)"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = CatItem : Item.No = "7.7"
        Item.Description = "Avoidance of heating effects where cables enter ferromagnetic enclosures e.g. steel (521.5)"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = CatItem : Item.No = "7.8"
        Item.Description = "Selection of correct type and ratings of circuit protective devices for overcurrent and fault protection (411.3.2; 411.4, .5, .6 Sections 432, 433)"
        ' 7.9 is a sub-heading in a section whose other entries hang directly off the heading. Its
        ' five children, 7.9.1 to 7.9.5, point at it.
        GroupItem = New InsepctionItemBase
        _InspectionItems.Add(GroupItem)
        GroupItem.Category = CatItem : GroupItem.No = "7.9" : GroupItem.Description = "Presence of appropriate circuit charts, warning and other notices:" : GroupItem.IsCategoryItem = True
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = GroupItem : Item.No = "7.9.1"
        Item.Description = "Provision of circuit charts/schedules or equivalent forms of information (514.9)"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = GroupItem : Item.No = "7.9.2"
        Item.Description = "Warning notice of method of isolation where live parts not capable of being isolated by a single device (514.11)"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = GroupItem : Item.No = "7.9.3"
        Item.Description = "Periodic inspection and testing notice (514.12.1)"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = GroupItem : Item.No = "7.9.4"
        Item.Description = "RCD six-monthly test notice; where required (514.12.2)"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = GroupItem : Item.No = "7.9.5"
        Item.Description = "Warning notice of non-standard (mixed) colours of conductors present (514.14)"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        ' The parent switches back to CatItem here. If it stayed on GroupItem, 7.10 to 7.13 would
        ' be nested under 7.9. Compared as text, "7.10" sorts before "7.2", so only the Add order
        ' keeps these items after 7.9.5.
        Item.Category = CatItem : Item.No = "7.10"
        Item.Description = "Presence of labels to indicate the purpose of switchgear and protective devices (514.1.1; 514.8)"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = CatItem : Item.No = "7.11"
        Item.Description = "Confirmation overvoltage protection (SPDs) provided where specified (534.2.1; 534.4.1.1)"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = CatItem : Item.No = "7.12"
        Item.Description = "Confirmation of indication that SPD is functional"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = CatItem : Item.No = "7.13"
        Item.Description = "AFDD six-monthly test notice; where required"

        CatItem = New InsepctionItemBase
        _InspectionItems.Add(CatItem)
        ' Section 8.0 has thirteen plain items directly under the heading, then two sub-headings,
        ' 8.14 and 8.15, each with its own children.
        CatItem.No = "8.0" : CatItem.Description = "CIRCUITS" : CatItem.IsCategoryItem = True
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = CatItem : Item.No = "8.1"
        Item.Description = "Adequacy of conductors for current-carrying capacity with regard to type and nature of the installation (Section 523)"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = CatItem : Item.No = "8.2"
        Item.Description = "Cable installation methods suitable for the location(s) and external influences (Section 522)"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = CatItem : Item.No = "8.3"
        Item.Description = "Segregation/separation of Band I (ELV) and Band II (LV) circuits, and electrical and non-electrical services (528)"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = CatItem : Item.No = "8.4"
        Item.Description = "Cables correctly erected and supported throughout including escape routes, with protection against abrasion (Sections 521, 522)"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = CatItem : Item.No = "8.5"
        Item.Description = "Provision of fire barriers, sealing arrangements where necessary (527.2)"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = CatItem : Item.No = "8.6"
        Item.Description = "Non-sheathed cables enclosed throughout in conduit, ducting or trunking (521.10.1; 526.8)"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = CatItem : Item.No = "8.7"
        Item.Description = "Cables concealed under floors, above ceilings or in walls/partitions, adequately protected against damage (522.6.201, .202, .204)"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = CatItem : Item.No = "8.8"
        Item.Description = "Conductors correctly identified by colour, lettering or numbering (Section 514)"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = CatItem : Item.No = "8.9"
        Item.Description = "Presence, adequacy and correct termination of protective conductors (411.3.1.1; 543.1)"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = CatItem : Item.No = "8.10"
        Item.Description = "Cables and conductors correctly connected, enclosed and with no undue mechanical strain (Section 526)"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = CatItem : Item.No = "8.11"
        Item.Description = "No basic insulation of a conductor visible outside enclosure (526.8)"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = CatItem : Item.No = "8.12"
        Item.Description = "Single-pole devices for switching or protection in line conductors only (132.14.1; 530.3.2)"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = CatItem : Item.No = "8.13"
        Item.Description = "Accessories not damaged, securely fixed, correctly connected, suitable for external influences (134.1.1; 512.2; Section 526)"
        ' 8.14 is a sub-heading that item 5.1.1 refers to. It gets a new GroupItem so that its
        ' five children do not share a parent with the 8.15 group below.
        GroupItem = New InsepctionItemBase
        _InspectionItems.Add(GroupItem)
        GroupItem.Category = CatItem : GroupItem.No = "8.14" : GroupItem.Description = "Provision of additional protection by RCD not exceeding 30mA:" : GroupItem.IsCategoryItem = True
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = GroupItem : Item.No = "8.14.1"
        Item.Description = "Socket-outlets rated at 32 A or less, unless exempt (411.3.3)"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = GroupItem : Item.No = "8.14.2"
        Item.Description = "Supplies for mobile equipment with a current rating not exceeding 32 A for use outdoors (411.3.3)"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = GroupItem : Item.No = "8.14.3"
        Item.Description = "Cables concealed in walls at a depth of less than 50 mm (522.6.202, Table 52.1)"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = GroupItem : Item.No = "8.14.4"
        Item.Description = "Cables concealed in walls/partitions containing metal parts regardless of depth (Table 52.1)"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = GroupItem : Item.No = "8.14.5"
        Item.Description = "Final circuits supplying luminaires within domestic (household) premises (411.3.4)"
        ' A second new GroupItem is created for 8.15. Without the New, setting its number and text
        ' would rewrite 8.14 in place, and 8.15.1 to 8.15.4 would join 8.14's children.
        GroupItem = New InsepctionItemBase
        _InspectionItems.Add(GroupItem)
        GroupItem.Category = CatItem : GroupItem.No = "8.15" : GroupItem.Description = "Presence of appropriate devices for isolation and switching correctly located including:" : GroupItem.IsCategoryItem = True
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = GroupItem : Item.No = "8.15.1"
        Item.Description = "Means of switching off for mechanical maintenance (464; 537.3.2)"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = GroupItem : Item.No = "8.15.2"
        Item.Description = "Emergency switching (465.1; 537.3.3)"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = GroupItem : Item.No = "8.15.3"
        Item.Description = "Functional switching, for control of parts of the installation and current-using equipment (463.1; 537.3.1)"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = GroupItem : Item.No = "8.15.4"
        Item.Description = "Firefighter’s switches (537.4)"

        CatItem = New InsepctionItemBase
        _InspectionItems.Add(CatItem)
        ' Section 9.0 has only plain items, all parented directly to the heading.
        CatItem.No = "9.0" : CatItem.Description = "CURRENT-USING EQUIPMENT (PERMANENTLY CONNECTED)" : CatItem.IsCategoryItem = True
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = CatItem : Item.No = "9.1"
        Item.Description = "Equipment not damaged, securely fixed and suitable for external influences (134.1.1; 416.2; 512.2)"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = CatItem : Item.No = "9.2"
        Item.Description = "Provision of overload and/or undervoltage protection e.g. for rotating machines, if required (Sections 445, 552)"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = CatItem : Item.No = "9.3"
        Item.Description = "Installed to minimize the build-up of heat and restrict the spread of fire (421.1.4; 559.4.1)"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = CatItem : Item.No = "9.4"
        Item.Description = "Adequacy of working space. Accessibility to equipment (132.12; 513.1)"

        CatItem = New InsepctionItemBase
        _InspectionItems.Add(CatItem)
        ' This heading follows the same pattern as the others, with its fields set on separate
        ' lines. Its single item, 10.1, points straight at it.
        CatItem.No = "10.0"
        CatItem.Description = "LOCATION(S) CONTAINING A BATH OR SHOWER (SECTION 701)"
        CatItem.IsCategoryItem = True
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = CatItem : Item.No = "10.1"
        Item.Description = "30 mA RCD protection for all LV circuits, equipment suitable for the zones, supplementary bonding (where required) etc."

        CatItem = New InsepctionItemBase
        _InspectionItems.Add(CatItem)
        ' In this section the heading is numbered "11" and its only sub-heading is "11.0", one
        ' level below it rather than a sibling. Items 11.1 to 11.5 hang off that sub-heading.
        CatItem.No = "11" : CatItem.Description = "OTHER PART 7 SPECIAL INSTALLATIONS OR LOCATIONS" : CatItem.IsCategoryItem = True
        GroupItem = New InsepctionItemBase
        _InspectionItems.Add(GroupItem)
        ' The sub-heading's text runs onto the next line through an implicit line continuation
        ' after the equals sign.
        GroupItem.Category = CatItem : GroupItem.No = "11.0" : GroupItem.Description =
            "List all other special installations or locations present, if any. (Record separately the results of particular inspections applied)" : GroupItem.IsCategoryItem = True
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        ' These five entries set DescriptionEditable instead of a Description, so their text
        ' starts unset. The schedule gives exactly five such slots, 11.1 to 11.5.
        Item.Category = GroupItem : Item.No = "11.1" : Item.DescriptionEditable = True
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = GroupItem : Item.No = "11.2" : Item.DescriptionEditable = True
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = GroupItem : Item.No = "11.3" : Item.DescriptionEditable = True
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = GroupItem : Item.No = "11.4" : Item.DescriptionEditable = True
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = GroupItem : Item.No = "11.5" : Item.DescriptionEditable = True

        CatItem = New InsepctionItemBase
        _InspectionItems.Add(CatItem)
        ' Section 12.0 lists tests rather than inspections. The entries use the same item type and
        ' parent link as the inspection sections, with twelve items numbered 12.1 to 12.12.
        CatItem.No = "12.0" : CatItem.Description = "SCHEDULE OF ITEMS TESTED" : CatItem.IsCategoryItem = True
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = CatItem : Item.No = "12.1"
        Item.Description = "External earth fault loop impedance, Ze"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = CatItem : Item.No = "12.2"
        Item.Description = "Installation earth electrode resistance, Ra"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = CatItem : Item.No = "12.3"
        Item.Description = "Continuity of protective conductors"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = CatItem : Item.No = "12.4"
        Item.Description = "Continuity of ring final circuit conductors"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = CatItem : Item.No = "12.5"
        Item.Description = "Insulation resistance between live conductors"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = CatItem : Item.No = "12.6"
        Item.Description = "Insulation resistance between live conductors and earth"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = CatItem : Item.No = "12.7"
        Item.Description = "Polarity"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = CatItem : Item.No = "12.8"
        Item.Description = "Earth fault loop impedance, Zs"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = CatItem : Item.No = "12.9"
        Item.Description = "Verification of phase sequence"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = CatItem : Item.No = "12.10"
        Item.Description = "Operation of residual current device(s)"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = CatItem : Item.No = "12.11"
        Item.Description = "Functional testing of assemblies"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = CatItem : Item.No = "12.12"
        Item.Description = "Verification of voltage drop"

        ' This loop walks the whole list, not only the entries added by this call, so entries left
        ' by earlier calls on the same list also get the new Ref. When reference is Nothing,
        ' existing Ref values stay as they were. For example, calling with reference A and then
        ' calling again on the same list with reference B leaves every entry from both calls with
        ' Ref B.
        If (reference IsNot Nothing) Then
            For Each _item In _InspectionItems
                _item.Ref = reference
            Next
        End If
    End Sub

    ''' <summary>
    ''' Appends the simplified schedule: one heading followed by fourteen items numbered "1" to
    ''' "14", each pointing directly at that heading, with no sub-headings. The reference handling
    ''' at the end works the same way as in the domestic method.
    ''' </summary>
    Public Shared Sub InitSimplifiedItemsEIC(ByRef _InspectionItems As List(Of InsepctionItemBase), ByVal Certificate As Boolean, Optional ByVal reference As Object = Nothing)
        Dim CatItem, Item As New InsepctionItemBase

        CatItem = New InsepctionItemBase
        _InspectionItems.Add(CatItem)
        ' The heading's number is a single space rather than a section number like "1.0". Its text
        ' matches the domestic 12.0 heading, but here it heads the only level under which all
        ' fourteen items sit.
        CatItem.No = " " : CatItem.Description = "SCHEDULE OF ITEMS TESTED" : CatItem.IsCategoryItem = True
        ' As in the domestic method, each item needs its own New before it is added, or the next
        ' assignments would overwrite the previous entry.
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        ' Every item in this schedule uses the same CatItem as its Category. Numbers are plain
        ' integers as text, so "10" to "14" would sort before "2" if ordered as strings, and the
        ' Add order is what keeps them in sequence.
        Item.Category = CatItem : Item.No = "1"
        Item.Description = "Condition of consumer’s intake equipment (Visual inspection only)"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = CatItem : Item.No = "2"
        Item.Description = "Parallel or switched alternative sources of supply"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = CatItem : Item.No = "3"
        Item.Description = "Protective measure: Automatic Disconnection of Supply (ADS)"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = CatItem : Item.No = "4"
        Item.Description = "Basic protection"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = CatItem : Item.No = "5"
        Item.Description = "Protective measures other than ADS"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = CatItem : Item.No = "6"
        Item.Description = "Additional protection"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = CatItem : Item.No = "7"
        Item.Description = "Distribution equipment"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = CatItem : Item.No = "8"
        Item.Description = "Circuits (Distribution and Final)"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = CatItem : Item.No = "9"
        Item.Description = "Isolation and switching"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = CatItem : Item.No = "10"
        Item.Description = "Current-using equipment (permanently connected)"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = CatItem : Item.No = "11"
        Item.Description = "Identification and notices"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = CatItem : Item.No = "12"
        Item.Description = "Location(s) containing a bath or shower"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = CatItem : Item.No = "13"
        Item.Description = "Other special installations or locations"
        Item = New InsepctionItemBase
        _InspectionItems.Add(Item)
        Item.Category = CatItem : Item.No = "14"
        Item.Description = "Prosumer’s low voltage electrical installation(s)"

        ' As in the domestic method, this writes reference to every entry in the list, including
        ' any added by earlier calls, and changes nothing when reference is Nothing.
        If (reference IsNot Nothing) Then
            For Each _item In _InspectionItems
                _item.Ref = reference
            Next
        End If
    End Sub
End Class
