' Builds a fixed electrical inspection checklist by appending rows to a caller-supplied list in
' the order they should appear. The one method creates top-level headings, sub-headings and leaf
' rows, and links each row to its parent object through Category while marking headings with
' IsCategoryItem. A Boolean switch picks one of two layouts. The numbered layout adds sections 1.0
' to 5.x, then 6.0 to 11, then a closing section 12. The lettered layout skips those extra
' sections and renumbers the shared ones A.0 to F. When a reference object is supplied, it is
' stamped onto every entry of the list as the last step.
Partial Public Class UKFormsShares

    ''' <summary>
    ''' Appends rows to _InspectionItems and never clears it, so any entries already present stay at
    ''' the front and the new rows follow them. The list must already exist, because Add is called
    ''' on it directly and a Nothing list fails with a NullReferenceException at the first Add.
    ''' Certificate = True gives sections 1.0 to 12, and False gives sections A.0 to F. The optional
    ''' reference is applied only after every row has been added. When it is Nothing, no Ref is
    ''' touched.
    ''' </summary>
    Public Shared Sub InitInspectionItemsEICR_22(ByRef _InspectionItems As List(Of InsepctionItemBase), Certificate As Boolean, Optional reference As Object = Nothing)
        ' Three working variables carry the current parent and child while rows are built. itm1
        ' holds the current top-level heading, itm2_2 the current sub-heading or note row, and
        ' itm2 the leaf row being filled in. Each is reassigned many times, and whatever a
        ' variable points at when a child's Category is set becomes that child's parent.
        Dim itm1 As New InsepctionItemBase
        Dim itm2 As New InsepctionItemBase
        Dim itm2_2 As New InsepctionItemBase
        ' D to J hold the leading part of each shared section number, so one block of row-building
        ' code can serve both layouts. Every number below is built by concatenation, e.g. D &
        ' ".3". Changing these values renumbers a whole section without touching its rows.
        Dim D As String
        Dim E As String
        Dim F As String
        Dim G As String
        Dim H As String
        Dim I As String
        Dim J As String

        ' These are the numbered-layout prefixes. They continue straight on from the 1.0 to 5.x
        ' sections added only in the Certificate branch, so the first shared section becomes 6.0
        ' and the last becomes 11. The lettered branch overwrites all seven values before any of
        ' them is used.
        D = "6"
        E = "7"
        F = "8"
        G = "9"
        H = "10"
        I = "11"
        J = "12"

        ' Only the numbered layout gets the intake, alternative-source, disconnection,
        ' other-protection and distribution-equipment sections. These five are written with
        ' literal numbers rather than prefixes, because they never appear in the lettered layout.
        If Certificate Then
            ' Each row is added before its fields are filled in. This relies on the list holding
            ' the same object as the local variable, so later assignments to No or Description
            ' still show up on the listed entry. The heading is added ahead of its children, which
            ' keeps the list in parent-before-child display order.
            _InspectionItems.Add(itm1)
            itm1.No = "1.0"
            ' vbCrLf splits this heading into two lines. The second line is guidance text stored
            ' on the same row, not a separate item.
            itm1.Description = "INTAKE EQUIPMENT (VISUAL INSPECTION ONLY)" & vbCrLf & "An outcome against an item in this section, other than access to live parts, should not be used to determine the overall outcome."
            itm1.IsCategoryItem = True

            ' The 1.1 row is a sub-heading. It is marked IsCategoryItem and takes Category = itm1,
            ' so it is both a heading for the leaves below it and a child of 1.0. The note text
            ' sits in Description in place of a short title.
            _InspectionItems.Add(itm2_2)
            itm2_2.No = "1.1"
            itm2_2.Description = "For this section only, where inadequacies are found, an ‘X’ should be put against the appropriate item and a comment made in Section F."
            itm2_2.IsCategoryItem = True
            itm2_2.Category = itm1

            ' The first leaf reuses the object created when itm2 was declared, so it needs no New
            ' of its own. Every later leaf must start with a fresh New. Otherwise Add would put
            ' the same object into the list twice, and the next block's assignments would
            ' overwrite the previous row's number and text.
            _InspectionItems.Add(itm2)
            itm2.Category = itm2_2
            itm2.No = "1.1.1"
            itm2.Description = "Service cable"

            ' This is the repeating leaf pattern: create, add, attach to the current sub-heading,
            ' then set the number and text. 1.1.2 to 1.1.6 all take Category = itm2_2, which still
            ' points at the 1.1 row at this point.
            itm2 = New InsepctionItemBase
            _InspectionItems.Add(itm2)
            itm2.Category = itm2_2
            itm2.No = "1.1.2"
            itm2.Description = "Service head"

            itm2 = New InsepctionItemBase
            _InspectionItems.Add(itm2)
            itm2.Category = itm2_2
            itm2.No = "1.1.3"
            itm2.Description = "Earthing arrangement"

            itm2 = New InsepctionItemBase
            _InspectionItems.Add(itm2)
            itm2.Category = itm2_2
            itm2.No = "1.1.4"
            itm2.Description = "Meter tails"

            itm2 = New InsepctionItemBase
            _InspectionItems.Add(itm2)
            itm2.Category = itm2_2
            itm2.No = "1.1.5"
            itm2.Description = "Metering equipment"

            itm2 = New InsepctionItemBase
            _InspectionItems.Add(itm2)
            itm2.Category = itm2_2
            itm2.No = "1.1.6"
            itm2.Description = "Isolator (where present)"

            ' A second category row with the placeholder number ". . ." is inserted under 1.0 to
            ' carry a notification note. Reassigning itm2_2 here changes the parent for the rows
            ' that follow. The earlier 1.1.x leaves keep 1.1 as their Category.
            itm2_2 = New InsepctionItemBase
            _InspectionItems.Add(itm2_2)
            itm2_2.No = ". . ."
            itm2_2.Description = "Where inadequacies in the intake equipment are encountered, which may result in a dangerous or potentially dangerous situation, the person ordering the work and/or dutyholder must be informed. It is strongly recommended that the person ordering the work informs the appropriate authority."
            itm2_2.IsCategoryItem = True
            itm2_2.Category = itm1

            ' 1.1.7 is numbered as part of 1.1, but its Category is the ". . ." note row created
            ' just above, not the 1.1 sub-heading. Anything that groups rows by Category will
            ' therefore show it under the note.
            itm2 = New InsepctionItemBase
            _InspectionItems.Add(itm2)
            itm2.Category = itm2_2
            itm2.No = "1.1.7"
            itm2.Description = "Person ordering work/dutyholder notified (Yes or N/A)"

            ' itm2_2 moves on to the 1.2 sub-heading, and its two leaves 1.2.1 and 1.2.2 attach to
            ' it. Like the other sub-headings, 1.2 itself hangs from the current itm1, which is
            ' still 1.0.
            itm2_2 = New InsepctionItemBase
            _InspectionItems.Add(itm2_2)
            itm2_2.No = "1.2"
            itm2_2.Description = "Consumers equipment"
            itm2_2.IsCategoryItem = True
            itm2_2.Category = itm1

            itm2 = New InsepctionItemBase
            _InspectionItems.Add(itm2)
            itm2.Category = itm2_2
            itm2.No = "1.2.1"
            itm2.Description = "Consumer’s isolator (where present)"

            itm2 = New InsepctionItemBase
            _InspectionItems.Add(itm2)
            itm2.Category = itm2_2
            itm2.No = "1.2.2"
            itm2.Description = "Consumer’s meter tails"

            ' A new top-level heading replaces itm1. From here on, any row whose Category is itm1
            ' belongs to 2.0, while rows already added keep their 1.0 parent.
            itm1 = New InsepctionItemBase
            _InspectionItems.Add(itm1)
            itm1.No = "2.0"
            itm1.Description = "PRESENCE OF ADEQUATE ARRANGEMENTS FOR PARALLEL OR SWITCHED ALTERNATIVE SOURCES"
            itm1.IsCategoryItem = True

            ' Section 2.0 has no sub-heading, so its only leaf, 2.1, points straight at itm1. This
            ' gives a two-level branch, whereas section 1.0 has three levels.
            itm2 = New InsepctionItemBase
            _InspectionItems.Add(itm2)
            itm2.Category = itm1
            itm2.No = "2.1"
            itm2.Description = "Adequate arrangements for other sources such as Microgenerators (551.6, 551.7)"

            ' Section 3.0 mixes both shapes. 3.1 is a sub-heading with nine leaves, while 3.2 is a
            ' direct child of the heading.
            itm1 = New InsepctionItemBase
            _InspectionItems.Add(itm1)
            itm1.No = "3.0"
            itm1.Description = "AUTOMATIC DISCONNECTION OF SUPPLY"
            itm1.IsCategoryItem = True

            ' 3.1 becomes the current sub-heading, and leaves 3.1.1 to 3.1.9 below take Category =
            ' itm2_2.
            itm2_2 = New InsepctionItemBase
            _InspectionItems.Add(itm2_2)
            itm2_2.No = "3.1"
            itm2_2.Description = "Main earthing/bonding arrangements (411.3; Chap 54)"
            itm2_2.IsCategoryItem = True
            itm2_2.Category = itm1

            itm2 = New InsepctionItemBase
            _InspectionItems.Add(itm2)
            itm2.Category = itm2_2
            itm2.No = "3.1.1"
            itm2.Description = "Presence and condition of distributor’s earthing arrangement (542.1.2.1; 542.1.2.2)"

            itm2 = New InsepctionItemBase
            _InspectionItems.Add(itm2)
            itm2.Category = itm2_2
            itm2.No = "3.1.2"
            itm2.Description = "Presence and condition of earth electrode connection where applicable (542.1.2.3)"

            itm2 = New InsepctionItemBase
            _InspectionItems.Add(itm2)
            itm2.Category = itm2_2
            itm2.No = "3.1.3"
            itm2.Description = "Provision of earthing/bonding labels at all appropriate locations (514.13.1)"

            itm2 = New InsepctionItemBase
            _InspectionItems.Add(itm2)
            itm2.Category = itm2_2
            itm2.No = "3.1.4"
            itm2.Description = "Adequacy of earthing conductor size (542.3; 543.1.1)"

            itm2 = New InsepctionItemBase
            _InspectionItems.Add(itm2)
            itm2.Category = itm2_2
            itm2.No = "3.1.5"
            itm2.Description = "Adequacy of earthing conductor connections (542.3.2)"

            itm2 = New InsepctionItemBase
            _InspectionItems.Add(itm2)
            itm2.Category = itm2_2
            itm2.No = "3.1.6"
            itm2.Description = "Accessibility of earthing conductor connections (543.3.2)"

            itm2 = New InsepctionItemBase
            _InspectionItems.Add(itm2)
            itm2.Category = itm2_2
            itm2.No = "3.1.7"
            itm2.Description = "Adequacy of main protective bonding conductor sizes (544.1)"

            itm2 = New InsepctionItemBase
            _InspectionItems.Add(itm2)
            itm2.Category = itm2_2
            itm2.No = "3.1.8"
            itm2.Description = "Adequacy and location of main protective bonding conductor connections (543.3.2; 544.1.2)"

            itm2 = New InsepctionItemBase
            _InspectionItems.Add(itm2)
            itm2.Category = itm2_2
            itm2.No = "3.1.9"
            itm2.Description = "Accessibility of all protective bonding connections (543.3.2)"

            ' 3.2 uses Category = itm1, not itm2_2, so FELV sits beside 3.1 under 3.0 rather than
            ' inside 3.1. The choice of parent variable, not the number text, decides the nesting.
            itm2 = New InsepctionItemBase
            _InspectionItems.Add(itm2)
            itm2.Category = itm1
            itm2.No = "3.2"
            itm2.Description = "FELV - requirements satisfied (411.7; 411.7.1)"

            ' Section 4.0 is flat: 4.1 to 4.5 all attach directly to this heading.
            itm1 = New InsepctionItemBase
            _InspectionItems.Add(itm1)
            itm1.No = "4.0"
            itm1.Description = "OTHER METHODS OF PROTECTION (where the methods of protection listed below are employed, details should be provided on separate sheets)"
            itm1.IsCategoryItem = True

            itm2 = New InsepctionItemBase
            _InspectionItems.Add(itm2)
            itm2.Category = itm1
            itm2.No = "4.1"
            itm2.Description = "Non-conducting location (418.1)"

            itm2 = New InsepctionItemBase
            _InspectionItems.Add(itm2)
            itm2.Category = itm1
            itm2.No = "4.2"
            itm2.Description = "Earth-free local equipotential bonding (418.2)"

            itm2 = New InsepctionItemBase
            _InspectionItems.Add(itm2)
            itm2.Category = itm1
            itm2.No = "4.3"
            itm2.Description = "Electrical separation (Section 413; 418.3)"

            itm2 = New InsepctionItemBase
            _InspectionItems.Add(itm2)
            itm2.Category = itm1
            itm2.No = "4.4"
            itm2.Description = "Double insulation (Section 412)"

            itm2 = New InsepctionItemBase
            _InspectionItems.Add(itm2)
            itm2.Category = itm1
            itm2.No = "4.5"
            itm2.Description = "Reinforced insulation (Section 412)"

            ' Section 5.0 is a flat run of 25 leaves, 5.1 to 5.25, all under this heading. Their
            ' order comes from the order of Add calls. Compared as strings, "5.10" would come
            ' before "5.2", so insertion order is what keeps them in sequence.
            itm1 = New InsepctionItemBase
            _InspectionItems.Add(itm1)
            itm1.No = "5.0"
            itm1.Description = "DISTRIBUTION EQUIPMENT"
            itm1.IsCategoryItem = True

            itm2 = New InsepctionItemBase
            _InspectionItems.Add(itm2)
            itm2.Category = itm1
            itm2.No = "5.1"
            itm2.Description = "Adequacy of working space/accessibility to equipment (132.12; 513.1)"

            itm2 = New InsepctionItemBase
            _InspectionItems.Add(itm2)
            itm2.Category = itm1
            itm2.No = "5.2"
            itm2.Description = "Security of fixing (134.1.1)"

            itm2 = New InsepctionItemBase
            _InspectionItems.Add(itm2)
            itm2.Category = itm1
            itm2.No = "5.3"
            itm2.Description = "Condition of insulation of live parts (416.1)"

            itm2 = New InsepctionItemBase
            _InspectionItems.Add(itm2)
            itm2.Category = itm1
            itm2.No = "5.4"
            itm2.Description = "Adequacy/security of barriers (416.2)"

            itm2 = New InsepctionItemBase
            _InspectionItems.Add(itm2)
            itm2.Category = itm1
            itm2.No = "5.5"
            itm2.Description = "Condition of enclosure(s) in terms of IP rating etc (416.2)"

            itm2 = New InsepctionItemBase
            _InspectionItems.Add(itm2)
            itm2.Category = itm1
            itm2.No = "5.6"
            itm2.Description = "Condition of enclosure(s) in terms of fire rating etc (421.1.201; 526.5)"

            itm2 = New InsepctionItemBase
            _InspectionItems.Add(itm2)
            itm2.Category = itm1
            itm2.No = "5.7"
            itm2.Description = "Enclosure not damaged/deteriorated so as to impair safety (651.2)"

            itm2 = New InsepctionItemBase
            _InspectionItems.Add(itm2)
            itm2.Category = itm1
            itm2.No = "5.8"
            itm2.Description = "Presence and effectiveness of obstacles (417.2)"

            itm2 = New InsepctionItemBase
            _InspectionItems.Add(itm2)
            itm2.Category = itm1
            itm2.No = "5.9"
            itm2.Description = "Presence of main switch(es), linked where required (462.1.201)"

            itm2 = New InsepctionItemBase
            _InspectionItems.Add(itm2)
            itm2.Category = itm1
            ' "5.10" is a plain string, so the number text needs no padding. Here it follows 5.9
            ' only because it is added right after it.
            itm2.No = "5.10"
            itm2.Description = "Operation of main switch(es) (functional check) (643.10)"

            itm2 = New InsepctionItemBase
            _InspectionItems.Add(itm2)
            itm2.Category = itm1
            itm2.No = "5.11"
            itm2.Description = "Manual operation of circuit-breakers and RCDs to prove disconnection (643.10)"

            itm2 = New InsepctionItemBase
            _InspectionItems.Add(itm2)
            itm2.Category = itm1
            itm2.No = "5.12"
            itm2.Description = "Confirmation that integral test button/switch causes RCD(s) to trip when operated (functional check) (643.10)"

            itm2 = New InsepctionItemBase
            _InspectionItems.Add(itm2)
            itm2.Category = itm1
            itm2.No = "5.13"
            itm2.Description = "RCD(s) provided for fault protection – includes RCBOs (411.4.204; 411.5.2; 531.2)"

            itm2 = New InsepctionItemBase
            _InspectionItems.Add(itm2)
            itm2.Category = itm1
            itm2.No = "5.14"
            itm2.Description = "RCD(s) provided for additional protection, where required - includes RCBOs (411.3.3; 415.1)"

            itm2 = New InsepctionItemBase
            _InspectionItems.Add(itm2)
            itm2.Category = itm1
            itm2.No = "5.15"
            itm2.Description = "Presence of RCD six-monthly test notice at or near equipment, where required (514.12.2)"

            itm2 = New InsepctionItemBase
            _InspectionItems.Add(itm2)
            itm2.Category = itm1
            itm2.No = "5.16"
            itm2.Description = "Presence of diagrams, charts or schedules at or near equipment, where required (514.9.1)"

            itm2 = New InsepctionItemBase
            _InspectionItems.Add(itm2)
            itm2.Category = itm1
            itm2.No = "5.17"
            itm2.Description = "Presence of non-standard (mixed) cable colour warning notice at or near equipment, where required (514.14)"

            itm2 = New InsepctionItemBase
            _InspectionItems.Add(itm2)
            itm2.Category = itm1
            itm2.No = "5.18"
            itm2.Description = "Presence of alternative supply warning notice at or near equipment, where required (514.15)"

            itm2 = New InsepctionItemBase
            _InspectionItems.Add(itm2)
            itm2.Category = itm1
            itm2.No = "5.19"
            itm2.Description = "Presence of next inspection recommendation label (514.12.1)"

            itm2 = New InsepctionItemBase
            _InspectionItems.Add(itm2)
            itm2.Category = itm1
            itm2.No = "5.20"
            itm2.Description = "Presence of other required labelling (please specify) (Section 514)"

            itm2 = New InsepctionItemBase
            _InspectionItems.Add(itm2)
            itm2.Category = itm1
            itm2.No = "5.21"
            ' This is the longest description in the branch. It is stored exactly as written,
            ' including its punctuation, because Description is assigned verbatim.
            itm2.Description = "Compatibility of protective devices, bases and other components; correct type and rating (no signs of unacceptable thermal damage, arcing or overheating) (411.3.2; 411.4;, 411.4.5;, 411.4.6; Sections 432, 433)"

            itm2 = New InsepctionItemBase
            _InspectionItems.Add(itm2)
            itm2.Category = itm1
            itm2.No = "5.22"
            itm2.Description = "Single-pole switching or protective devices in line conductors only (132.14.1; 530.3.3)"

            itm2 = New InsepctionItemBase
            _InspectionItems.Add(itm2)
            itm2.Category = itm1
            itm2.No = "5.23"
            itm2.Description = "Protection against mechanical damage where cables enter equipment (522.8.1; 522.8.5; 522.8.11)"

            itm2 = New InsepctionItemBase
            _InspectionItems.Add(itm2)
            itm2.Category = itm1
            itm2.No = "5.24"
            itm2.Description = "Protection against electromagnetic effects where cables enter ferromagnetic enclosures (521.5.1)"

            itm2 = New InsepctionItemBase
            _InspectionItems.Add(itm2)
            itm2.Category = itm1
            itm2.No = "5.25"
            ' 5.25 is the last row that exists only in the numbered layout. Control then falls
            ' through to the shared sections, which take their numbers from D onward.
            itm2.Description = "Confirmation of indication that SPD is functional (651.4)"

        Else
            ' In the lettered layout, sections 1.0 to 5.x are never added, so the shared sections
            ' start at the top of the list. D to J are swapped to letters, e.g. D = "A" makes the
            ' next heading "A.0" and its first leaf "A.1". The three objects created at
            ' declaration are not added in this branch, because each variable is reassigned to a
            ' new object before its first Add below.
            D = "A"
            E = "B"
            F = "C"
            G = "D"
            H = "E"
            I = "F"
            J = "G"

        End If
        ' Shared part: everything from here to the second Certificate test is built in both
        ' layouts. The only difference is the prefix carried by D to I.
        itm1 = New InsepctionItemBase
        _InspectionItems.Add(itm1)
        ' D & ".0" gives "6.0" in the numbered layout and "A.0" in the lettered one.
        itm1.No = D & ".0"
        itm1.Description = "DISTRIBUTION CIRCUITS"
        itm1.IsCategoryItem = True

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm1
        ' Leaf numbers are the section prefix plus a literal suffix. With D = "6" this row is
        ' "6.1", and with D = "A" it is "A.1".
        itm2.No = D & ".1"
        itm2.Description = "Identification of conductors (514.3.1)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm1
        itm2.No = D & ".2"
        itm2.Description = "Cables correctly supported throughout their run (521.10.202; 522.8.5)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm1
        itm2.No = D & ".3"
        itm2.Description = "Condition of insulation of live parts (416.1)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm1
        itm2.No = D & ".4"
        itm2.Description = "Non-sheathed cables protected by enclosure in conduit, ducting or trunking (521.10.1)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm1
        itm2.No = D & ".5"
        itm2.Description = "Suitability of containment systems for continued use (including flexible conduit) (Section 522)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm1
        itm2.No = D & ".6"
        itm2.Description = "Cables correctly terminated in enclosures (Section 526)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm1
        itm2.No = D & ".7"
        itm2.Description = "Confirmation that ALL conductor connections, including connections to busbars, are correctly located in terminals and are tight and secure (526.1)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm1
        itm2.No = D & ".8"
        itm2.Description = "Examination of cables for signs of unacceptable thermal or mechanical damage/deterioration (421.1; 522.6)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm1
        itm2.No = D & ".9"
        itm2.Description = "Adequacy of cables for current-carrying capacity with regard for the type and nature of installation (Section 523)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm1
        ' Two-digit suffixes need no special handling. D & ".10" is simply "6.10" or "A.10".
        itm2.No = D & ".10"
        itm2.Description = "Adequacy of protective devices: type and rated current for fault protection (411.3)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm1
        itm2.No = D & ".11"
        itm2.Description = "Presence and adequacy of circuit protective conductors (411.3.1.1; 543)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm1
        itm2.No = D & ".12"
        itm2.Description = "Coordination between conductors and overload protective devices (433.1; 533.2.1)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm1
        itm2.No = D & ".13"
        itm2.Description = "Cable installation methods/practices with regard to the type and nature of installation and external influences (Section 522)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm1
        itm2.No = D & ".14"
        itm2.Description = "Where exposed to direct sunlight, cable of a suitable type (522.11.1)"

        ' D.15 is a sub-heading that is itself a child of the section heading: it has Category =
        ' itm1 and IsCategoryItem = True. The description ends without a regulation reference,
        ' because its two leaves carry those.
        itm2_2 = New InsepctionItemBase
        _InspectionItems.Add(itm2_2)
        itm2_2.Category = itm1
        itm2_2.No = D & ".15"
        itm2_2.Description = "Cables concealed under floors, above ceilings, in walls/partitions less than 50 mm from a surface, and in partitions containing metal parts"
        itm2_2.IsCategoryItem = True

        ' D.15.1 and D.15.2 attach to the D.15 sub-heading through itm2_2. For example, with D =
        ' "6" their numbers are "6.15.1" and "6.15.2".
        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm2_2
        itm2.No = D & ".15.1"
        itm2.Description = "Installed in prescribed zones (see Section D. Extent and limitations) (522.6.202)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm2_2
        itm2.No = D & ".15.2"
        itm2.Description = "Incorporating earthed armour or sheath, or run within earthed wiring system, or otherwise protected against mechanical damage by nails, screws and the like (see Section D. Extent and limitations) (522.6.204)"

        ' Back to Category = itm1. D.16 to D.25 are direct children of the section heading, even
        ' though itm2_2 still points at D.15.
        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm1
        itm2.No = D & ".16"
        itm2.Description = "Provision of fire barriers, sealing arrangements and protection against thermal effects (Section 527)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm1
        itm2.No = D & ".17"
        itm2.Description = "Band II cables segregated/separated from Band I cables (528.1)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm1
        itm2.No = D & ".18"
        itm2.Description = "Cables segregated/separated from non-electrical services (528.3)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm1
        itm2.No = D & ".19"
        itm2.Description = "Condition of circuit accessories (651.2)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm1
        itm2.No = D & ".20"
        itm2.Description = "Suitability of circuit accessories for external influences (512.2)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm1
        itm2.No = D & ".21"
        itm2.Description = "Single-pole switching or protective devices in line conductors only (132.14.1; 530.3.3)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm1
        itm2.No = D & ".22"
        itm2.Description = "Adequacy of connections, including cpc’s, within accessories and to fixed and stationary equipment – identify/record numbers and locations of items inspected (Section 526)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm1
        itm2.No = D & ".23"
        itm2.Description = "Presence, operation and correct location of appropriate devices for isolation and switching (Chapter 46; Section 537)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm1
        itm2.No = D & ".24"
        itm2.Description = "General condition of wiring systems (651.2)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm1
        itm2.No = D & ".25"
        itm2.Description = "Temperature rating of cable insulation (522.1.1; Table 52.1)"

        ' The next section uses prefix E, giving "7.0" or "B.0". Reassigning itm1 starts a new
        ' parent for every following row that takes Category = itm1.
        itm1 = New InsepctionItemBase
        _InspectionItems.Add(itm1)
        itm1.No = E & ".0"
        itm1.Description = "FINAL CIRCUITS"
        itm1.IsCategoryItem = True

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm1
        itm2.No = E & ".1"
        itm2.Description = "Identification of conductors (514.3.1)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm1
        itm2.No = E & ".2"
        itm2.Description = "Cables correctly supported throughout their run (521.10.202; 522.8.5)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm1
        itm2.No = E & ".3"
        itm2.Description = "Condition of insulation of live parts (416.1)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm1
        itm2.No = E & ".4"
        itm2.Description = "Non-sheathed cables protected by enclosure in conduit, ducting or trunking (521.10.1)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm1
        itm2.No = E & ".5"
        itm2.Description = "Suitability of containment systems for continued use (including flexible conduit) (Section 522)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm1
        itm2.No = E & ".6"
        itm2.Description = "Adequacy of cables for current-carrying capacity with regard for the type and nature of installation (Section 523)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm1
        itm2.No = E & ".7"
        itm2.Description = "Adequacy of protective devices: type and rated current for fault protection (411.3)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm1
        itm2.No = E & ".8"
        itm2.Description = "Presence and adequacy of circuit protective conductors (411.3.1.1; 543)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm1
        itm2.No = E & ".9"
        itm2.Description = "Co-ordination between conductors and overload protective devices (433.1; 533.2.1)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm1
        itm2.No = E & ".10"
        itm2.Description = "Wiring system(s) appropriate for the type and nature of the installation and external influences (Section 522)"

        ' E.11 is a plain leaf under the heading. It comes just before the E.12 sub-heading, whose
        ' leaves cover similar ground.
        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm1
        itm2.No = E & ".11"
        itm2.Description = "Cables concealed under floors, above ceilings, in walls/partitions, adequately protected against damage (522.6.201; 522.6.202; 522.6.203; 522.6.204)"

        ' E.12 is a sub-heading under E.0. Its three leaves, E.12.1 to E.12.3, attach to it
        ' through itm2_2.
        itm2_2 = New InsepctionItemBase
        _InspectionItems.Add(itm2_2)
        itm2_2.Category = itm1
        itm2_2.No = E & ".12"
        itm2_2.Description = "Wiring systems and cable installation methods/practices with regard to the type and nature of installation and external influences (Section 522)"
        itm2_2.IsCategoryItem = True

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm2_2
        itm2.No = E & ".12.1"
        itm2.Description = "Installed in prescribed zones (see Section D. Extent and limitations) (522.6.202)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm2_2
        itm2.No = E & ".12.2"
        itm2.Description = "Incorporating earthed armour or sheath, or run within earthed wiring system, or otherwise protected against mechanical damage by nails, screws and the like (see Section D. Extent and limitations) (522.6.204)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm2_2
        itm2.No = E & ".12.3"
        itm2.Description = "Cables concealed under floors, above ceilings or in walls/partitions, adequately protected against damage (see Section D. Extent and limitations) (522.6.2.4)"

        ' itm2_2 is reassigned to the E.13 sub-heading. The five leaves E.13.1 to E.13.5 attach to
        ' it, while the E.12.x rows keep E.12 as their parent.
        itm2_2 = New InsepctionItemBase
        _InspectionItems.Add(itm2_2)
        itm2_2.Category = itm1
        itm2_2.No = E & ".13"
        itm2_2.Description = "Provision of additional protection by 30 mA RCD"
        itm2_2.IsCategoryItem = True

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm2_2
        itm2.No = E & ".13.1"
        itm2.Description = "For circuits used to supply mobile equipment not exceeding 32 A rating for use outdoors (411.3.3)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm2_2
        itm2.No = E & ".13.2"
        itm2.Description = "For all socket-outlets of rating 32 A or less unless exempt (411.3.3)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm2_2
        itm2.No = E & ".13.3"
        itm2.Description = "For cables concealed in walls at a depth of less than 50 mm (522.6.202; 522.6.203)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm2_2
        itm2.No = E & ".13.4"
        itm2.Description = "For cables concealed in walls/partitions containing metal parts regardless of depth (522.6.203)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm2_2
        itm2.No = E & ".13.5"
        itm2.Description = "For final circuits supplying luminaires within domestic (household) premises (411.3.4)"

        ' E.14 is added as a direct child of E.0 through itm1, so it is not nested under E.13.
        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm1
        itm2.No = E & ".14"
        itm2.Description = "Provision of fire barriers, sealing arrangements and protection against thermal effects (Section 527)"
        itm2_2.IsCategoryItem = True

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm1
        itm2.No = E & ".15"
        itm2.Description = "Band II cables segregated/separated from Band I cables (528.1)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm1
        itm2.No = E & ".16"
        itm2.Description = "Cables segregated/separated from non-electrical services (528.3)"

        ' E.17 is another sub-heading under E.0, with four leaves E.17.1 to E.17.4.
        itm2_2 = New InsepctionItemBase
        _InspectionItems.Add(itm2_2)
        itm2_2.Category = itm1
        itm2_2.No = E & ".17"
        itm2_2.Description = "Termination of cables at enclosures – identify/record numbers and locations of items inspected (Section 526)"
        itm2_2.IsCategoryItem = True

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm2_2
        itm2.No = E & ".17.1"
        itm2.Description = "Connections under no undue strain (526.6)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm2_2
        itm2.No = E & ".17.2"
        itm2.Description = "No basic insulation of a conductor visible outside enclosure (526.8)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm2_2
        itm2.No = E & ".17.3"
        itm2.Description = "Connections of live conductors adequately enclosed (526.5)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm2_2
        itm2.No = E & ".17.4"
        itm2.Description = "Adequately connected at point of entry to enclosure (glands, bushes etc.) (522.8.5)"

        ' E.18 to E.21 return to the section heading as direct children.
        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm1
        itm2.No = E & ".18"
        itm2.Description = "Condition of accessories including socket-outlets, switches and joint boxes (651.2)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm1
        itm2.No = E & ".19"
        itm2.Description = "Suitability of accessories for external influences (512.2)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm1
        itm2.No = E & ".20"
        itm2.Description = "Single-pole switching or protective devices in line conductors only (132.14.1, 530.3.3)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm1
        itm2.No = E & ".21"
        itm2.Description = "Confirmation of indication that AFDD is functional (643.10)"

        ' In section F, every leaf sits under one of four sub-headings, F.1 to F.4. No leaf in
        ' this section attaches directly to the heading.
        itm1 = New InsepctionItemBase
        _InspectionItems.Add(itm1)
        itm1.No = F & ".0"
        itm1.Description = "ISOLATION AND SWITCHING"
        itm1.IsCategoryItem = True

        ' F.1 takes Category = itm1 and IsCategoryItem = True. The trailing colon in its text is
        ' part of the stored description.
        itm2_2 = New InsepctionItemBase
        _InspectionItems.Add(itm2_2)
        itm2_2.Category = itm1
        itm2_2.No = F & ".1"
        itm2_2.Description = "Isolators (462; 537.2):"
        itm2_2.IsCategoryItem = True

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm2_2
        itm2.No = F & ".1.1"
        itm2.Description = "Presence and location of appropriate devices (Section 462; 537.2.7)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm2_2
        itm2.No = F & ".1.2"
        itm2.Description = "Acceptable location – state if local or remote from equipment in question (Section 462; 537.2.7)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm2_2
        itm2.No = F & ".1.3"
        itm2.Description = "Capable of being secured in the OFF position (462.3)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm2_2
        itm2.No = F & ".1.4"
        itm2.Description = "Correct operation verified (643.10)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm2_2
        itm2.No = F & ".1.5"
        itm2.Description = "Clearly identified by position and/or durable marking (537.2.7)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm2_2
        itm2.No = F & ".1.6"
        itm2.Description = "Warning label posted in situations where live parts cannot be isolated by the operation of a single device (514.11.1; 537.1.2)"

        ' itm2_2 is reassigned to F.2. Leaves added from here attach to F.2, while F.1.x rows keep
        ' their own parent.
        itm2_2 = New InsepctionItemBase
        _InspectionItems.Add(itm2_2)
        itm2_2.Category = itm1
        itm2_2.No = F & ".2"
        itm2_2.Description = "Switching off for mechanical maintenance (Section 464; 537.3.2):"
        itm2_2.IsCategoryItem = True

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm2_2
        itm2.No = F & ".2.1"
        itm2.Description = "Presence and condition of appropriate devices (464.1; 527.3.2)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm2_2
        itm2.No = F & ".2.2"
        itm2.Description = "Acceptable location – state if local or remote from equipment in question (537.3.2.4)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm2_2
        itm2.No = F & ".2.3"
        itm2.Description = "Capable of being secured in the OFF position (462.3)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm2_2
        itm2.No = F & ".2.4"
        itm2.Description = "Correct operation verified (642.10)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm2_2
        itm2.No = F & ".2.5"
        itm2.Description = "Clearly identified by position and/or durable marking (537.3.2.4)"

        ' F.3 follows the same pattern. Its four leaves, F.3.1 to F.3.4, take this sub-heading as
        ' their Category.
        itm2_2 = New InsepctionItemBase
        _InspectionItems.Add(itm2_2)
        itm2_2.Category = itm1
        itm2_2.No = F & ".3"
        itm2_2.Description = "Emergency switching/stopping  (Section 465; 537.3.3)"
        itm2_2.IsCategoryItem = True

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm2_2
        itm2.No = F & ".3.1"
        itm2.Description = "Presence and condition of appropriate devices (Section 465; 537.3.3; 537.4)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm2_2
        itm2.No = F & ".3.2"
        itm2.Description = "Readily accessible for operation where danger might occur (537.3.3.6)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm2_2
        itm2.No = F & ".3.3"
        itm2.Description = "Correct operation verified (643.10)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm2_2
        itm2.No = F & ".3.4"
        itm2.Description = "Clearly identified by position and/or durable marking (537.3.3.6)"

        ' F.4 is the last sub-heading in this section and has two leaves.
        itm2_2 = New InsepctionItemBase
        _InspectionItems.Add(itm2_2)
        itm2_2.Category = itm1
        itm2_2.No = F & ".4"
        itm2_2.Description = "Functional switching (463.1; 537.3.1):"
        itm2_2.IsCategoryItem = True

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm2_2
        itm2.No = F & ".4.1"
        itm2.Description = "Presence and condition of appropriate devices (537.3.1.1; 537.3.1.2)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm2_2
        itm2.No = F & ".4.2"
        itm2.Description = "Correct operation verified (537.3.1.1; 537.3.1.2)"

        ' Section G ("9.0" or "D.0") opens with six leaves directly under the heading, followed by
        ' one sub-heading.
        itm1 = New InsepctionItemBase
        _InspectionItems.Add(itm1)
        itm1.No = G & ".0"
        itm1.Description = "CURRENT-USING EQUIPMENT (PERMANENTLY CONNECTED)"
        itm1.IsCategoryItem = True

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm1
        itm2.No = G & ".1"
        itm2.Description = "Condition of equipment in terms of IP rating etc (416.2)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm1
        itm2.No = G & ".2"
        itm2.Description = "Equipment does not constitute a fire hazard (Section 421)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm1
        itm2.No = G & ".3"
        itm2.Description = "Enclosure not damaged/deteriorated so as to impair safety (134.1.1; 416.2; 512.2)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm1
        itm2.No = G & ".4"
        itm2.Description = "Suitability for the environment and external influences (512.2)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm1
        itm2.No = G & ".5"
        itm2.Description = "Security of fixing (134.1.1)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm1
        itm2.No = G & ".6"
        itm2.Description = "Cable entry holes in ceiling above luminaires, sized or sealed so as to restrict the spread of fire: List number and location of luminaires inspected (separate page) (527.2)"

        ' G.7 is a sub-heading under G.0, and its four leaves G.7.1 to G.7.4 attach to it.
        itm2_2 = New InsepctionItemBase
        _InspectionItems.Add(itm2_2)
        itm2_2.Category = itm1
        itm2_2.No = G & ".7"
        itm2_2.Description = "Recessed luminaires (downlighters):"
        itm2_2.IsCategoryItem = True

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm2_2
        itm2.No = G & ".7.1"
        itm2.Description = "Correct type of lamps fitted (559.3.1)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm2_2
        itm2.No = G & ".7.2"
        ' The doubled quotes inside the literal produce one literal quotation mark on each side of
        ' fire rated in the stored text.
        itm2.Description = "Installed to minimise build-up of heat by use of ""fire rated"" fittings, insulation displacement box or similar (421.1.2)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm2_2
        itm2.No = G & ".7.3"
        itm2.Description = "No signs of overheating to surrounding building fabric (559.4.1)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm2_2
        itm2.No = G & ".7.4"
        itm2.Description = "No signs of overheating to conductors/terminations (526.1)"

        ' Section H ("10.0" or "E.0") is flat: H.1 to H.8 attach directly to this heading.
        itm1 = New InsepctionItemBase
        _InspectionItems.Add(itm1)
        itm1.No = H & ".0"
        itm1.Description = "LOCATION(S) CONTAINING A BATH OR SHOWER"
        itm1.IsCategoryItem = True
        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm1
        itm2.No = H & ".1"
        itm2.Description = "Additional protection for all low voltage (LV) circuits by RCD not exceeding 30 mA (701.411.3.3)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm1
        itm2.No = H & ".2"
        itm2.Description = "Where used as a protective measure, requirements for SELV or PELV met (701.414.4.5)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm1
        itm2.No = H & ".3"
        itm2.Description = "Shaver sockets comply with BS EN 61558-2-5 formerly BS 3535 (701.512.3)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm1
        itm2.No = H & ".4"
        itm2.Description = "Presence of supplementary bonding conductors, unless not required by BS 7671:2018 (701.415.2)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm1
        itm2.No = H & ".5"
        itm2.Description = "Low voltage (e.g. 230 volt) socket-outlets sited at least 3 m from zone 1 (701.512.3)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm1
        itm2.No = H & ".6"
        itm2.Description = "Suitability of equipment for external influences for installed location in terms of IP rating (701.512.2)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm1
        itm2.No = H & ".7"
        itm2.Description = "Suitability of accessories and controlgear etc. for a particular zone (701.512.3)"

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm1
        itm2.No = H & ".8"
        itm2.Description = "Suitability of current-using equipment for particular position within the location (701.55)"

        ' This heading's No is the bare prefix, "11" or "F", with no ".0" suffix. That suffix is
        ' taken instead by its sub-heading on the following rows.
        itm1 = New InsepctionItemBase
        _InspectionItems.Add(itm1)
        itm1.No = I & ""
        itm1.Description = "OTHER PART 7 SPECIAL INSTALLATIONS OR LOCATIONS"
        itm1.IsCategoryItem = True

        itm2_2 = New InsepctionItemBase
        _InspectionItems.Add(itm2_2)
        itm2_2.Category = itm1
        itm2_2.No = I & ".0"
        itm2_2.Description = "List all other special installations or locations present, if any. (Record separately the results of particular inspections applied)"
        itm2_2.IsCategoryItem = True

        ' I.1 to I.5 are blank rows: Description is never set, and DescriptionEditable = True
        ' marks each as one the user fills in. There are exactly five of them, all attached to the
        ' I.0 sub-heading.
        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm2_2
        itm2.No = I & ".1"
        itm2.DescriptionEditable = True

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm2_2
        itm2.No = I & ".2"
        itm2.DescriptionEditable = True

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm2_2
        itm2.No = I & ".3"
        itm2.DescriptionEditable = True

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm2_2
        itm2.No = I & ".4"
        itm2.DescriptionEditable = True

        itm2 = New InsepctionItemBase
        _InspectionItems.Add(itm2)
        itm2.Category = itm2_2
        itm2.No = I & ".5"
        itm2.DescriptionEditable = True


        ' The closing section is added only in the numbered layout, as number 12. In the lettered
        ' layout, nothing follows section F apart from the optional Ref step.
        If Certificate Then
            itm1 = New InsepctionItemBase
            _InspectionItems.Add(itm1)
            ' Like the section 11 heading, this heading's No is the bare prefix "12", and the
            ' sub-heading takes "12.0".
            itm1.No = J
            itm1.Description = "PROSUMER’S LOW VOLTAGE ELECTRICAL INSTALLATION(S)"
            itm1.IsCategoryItem = True

            ' 12.0 is a category row that carries guidance text. The user-editable rows below
            ' attach to it.
            itm2_2 = New InsepctionItemBase
            _InspectionItems.Add(itm2_2)
            itm2_2.Category = itm1
            itm2_2.No = J & ".0"
            itm2_2.Description = "Where the installation includes additional requirements and recommendations relating to Chapter 82, additional inspection items should be added to the checklist."
            itm2_2.IsCategoryItem = True

            ' 12.1 to 12.5 mirror the editable rows of the previous section. There is no
            ' Description, DescriptionEditable is True, and each has Category = the 12.0
            ' sub-heading.
            itm2 = New InsepctionItemBase
            _InspectionItems.Add(itm2)
            itm2.Category = itm2_2
            itm2.No = J & ".1"
            itm2.DescriptionEditable = True

            itm2 = New InsepctionItemBase
            _InspectionItems.Add(itm2)
            itm2.Category = itm2_2
            itm2.No = J & ".2"
            itm2.DescriptionEditable = True

            itm2 = New InsepctionItemBase
            _InspectionItems.Add(itm2)
            itm2.Category = itm2_2
            itm2.No = J & ".3"
            itm2.DescriptionEditable = True

            itm2 = New InsepctionItemBase
            _InspectionItems.Add(itm2)
            itm2.Category = itm2_2
            itm2.No = J & ".4"
            itm2.DescriptionEditable = True

            itm2 = New InsepctionItemBase
            _InspectionItems.Add(itm2)
            itm2.Category = itm2_2
            itm2.No = J & ".5"
            itm2.DescriptionEditable = True
        End If

        ' Ref is assigned only after all rows exist, so every row built above receives it. Passing
        ' Nothing skips the loop and leaves each Ref as it was.
        If reference IsNot Nothing Then
            ' The loop walks the whole list, not just the rows added in this call. Entries that
            ' were already in _InspectionItems before the call also get their Ref replaced with
            ' the same reference object.
            For Each item As InsepctionItemBase In _InspectionItems
                item.Ref = reference
            Next
        End If

    End Sub

End Class
