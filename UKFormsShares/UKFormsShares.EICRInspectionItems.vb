' Builds an electrical inspection checklist as a flat list of InsepctionItemBase rows, then links
' the rows through Category into a tree of at most three levels: section header, optional
' sub-group header and checklist row. The one shared method adds to a list the caller owns, and a
' single Boolean picks one of two numbering schemes. The shared sections carry the same text on
' both paths; only their number prefix changes. Every header is added ahead of the rows that point
' to it. A final pass writes one optional value into the Ref of every row in the list.
Partial Public Class UKFormsShares

    ''' <summary>
    ''' Appends the inspection checklist to the caller's list in display order. Nothing already in
    ''' the list is removed, so calling twice gives every row twice. A list that is Nothing throws
    ''' at the first Add. With Certificate True, the list gets intake, alternative-source,
    ''' disconnection, other-protection and distribution sections numbered 1 to 5, followed by six
    ''' shared sections numbered 6 to 11. Otherwise it gets only the six shared sections, lettered A
    ''' to F. Header rows have IsCategoryItem True. Every row below the top level points through
    ''' Category to the header that encloses it.
    ''' </summary>
    Public Shared Sub InitInspectionItemsEICR(ByRef _InspectionItems As List(Of InsepctionItemBase), ByVal Certificate As Boolean, Optional ByVal reference As Object = Nothing)

        ' Both header variables are reused. Each new section or sub-group gets a fresh New before
        ' it is added, so every header in the list is a distinct object. Without the fresh New,
        ' the same object would be added again and its No and Description overwritten for both
        ' rows. On the non-certificate path these first two instances are never added to the list.
        Dim category_1 As New InsepctionItemBase
        Dim category_2 As New InsepctionItemBase

        ' These are the section numbers for the six sections both report kinds share. The defaults
        ' run from 6 to 11 so they follow the certificate-only sections 1 to 5; the Else branch
        ' replaces them with letters. Every No below is built by appending to one of these. For
        ' example, catno_a & ".15.1" gives "6.15.1" on a certificate and "A.15.1" otherwise.
        Dim catno_a As String = "6"
        ' These variables store only the prefix. The dot and the rest of each number are added row
        ' by row, so changing one prefix renumbers a whole shared section: its header, its
        ' sub-groups and its items. The certificate-only sections have no such variables, so their
        ' numbers exist only as literals.
        Dim catno_b As String = "7"
        Dim catno_c As String = "8"
        Dim catno_d As String = "9"
        Dim catno_e As String = "10"
        Dim catno_f As String = "11"

        ' The certificate-only block must be added before the shared sections so that 1 to 5 come
        ' before 6 to 11 in the list.
        If Certificate = True Then

            ' Rows are added first and filled in afterwards. The values only show up in the list
            ' because the list entry and the variable refer to the same object, which depends on
            ' InsepctionItemBase being a class.
            _InspectionItems.Add(category_1)
            ' Every number in sections 1 to 5 is a literal, on headers and items alike. Moving or
            ' inserting a row here means editing each affected literal by hand. Nothing checks
            ' that a row's No matches the header its Category points to, so a copied block needs
            ' both its numbers and its Category target updated.
            category_1.No = "1.0"
            ' Descriptions are fixed display text. The bracketed regulation references are part of
            ' the string and are not parsed anywhere here.
            category_1.Description = "EXTERNAL CONDITION OF INTAKE EQUIPMENT (VISUAL INSPECTION ONLY)"
            ' IsCategoryItem is set only on header rows. Checklist rows never touch it and keep
            ' whatever value a new InsepctionItemBase starts with. Top-level headers such as this
            ' one never have Category assigned, while sub-group headers do. In what this method
            ' writes, that is the only difference between the two kinds of header.
            category_1.IsCategoryItem = True

            Dim item As New InsepctionItemBase
            ' No Try block surrounds this work. If any Add or assignment throws, the rows already
            ' added stay in the caller's list and the remaining rows are never created. The caller
            ' then holds a partly built checklist along with the exception.
            _InspectionItems.Add(item)
            ' Category holds the header object itself, not its number or text. Walking from an
            ' item to its section therefore gives whatever No and Description that header holds
            ' when it is read. Here row 1.1 leads to the object numbered "1.0".
            item.Category = category_1
            item.No = "1.1"
            item.Description = "Service cable"

            ' Rows follow the same rule as headers: item must point at a New object before each
            ' row. Without it, the next Add would insert the 1.1 object a second time, and setting
            ' No to "1.2" would rename both entries at once.
            item = New InsepctionItemBase
            _InspectionItems.Add(item)
            item.Category = category_1
            item.No = "1.2"
            item.Description = "Service head"

            item = New InsepctionItemBase
            _InspectionItems.Add(item)
            item.Category = category_1
            item.No = "1.3"
            item.Description = "Earthing arrangement"

            item = New InsepctionItemBase
            _InspectionItems.Add(item)
            item.Category = category_1
            item.No = "1.4"
            item.Description = "Meter tails"

            item = New InsepctionItemBase
            _InspectionItems.Add(item)
            item.Category = category_1
            item.No = "1.5"
            item.Description = "Metering equipment"

            item = New InsepctionItemBase
            _InspectionItems.Add(item)
            item.Category = category_1
            item.No = "1.6"
            item.Description = "Isolator (where present)"

            'Category 2

            category_1 = New InsepctionItemBase
            ' Once category_1 is replaced, the section 1 header can be reached only through the
            ' list and through the Category of rows 1.1 to 1.6. Rows added from here on cannot
            ' attach to it by mistake, because the variable no longer refers to it.
            _InspectionItems.Add(category_1)
            category_1.No = "2.0"
            category_1.Description = "PRESENCE OF ADEQUATE ARRANGEMENTS FOR PARALLEL OR SWITCHED ALTERNATIVE SOURCES"
            category_1.IsCategoryItem = True

            item = New InsepctionItemBase
            _InspectionItems.Add(item)
            item.Category = category_1
            item.No = "2.1"
            item.Description = "Adequate arrangements where a generating set operates as a switched alternative to the public supply (551.6)"

            item = New InsepctionItemBase
            _InspectionItems.Add(item)
            item.Category = category_1
            item.No = "2.2"
            item.Description = "Adequate arrangements where a generating set operates in parallel with the public supply (551.7)"

            'Category 3
            category_1 = New InsepctionItemBase
            ' Each header is added before any row that points to it: 3.0 before 3.1, and 3.1
            ' before 3.1.1. A consumer reading the list from the top therefore meets every parent
            ' before its children. This holds for every section on both paths.
            _InspectionItems.Add(category_1)
            category_1.No = "3.0"
            category_1.Description = "AUTOMATIC DISCONNECTION OF SUPPLY"
            category_1.IsCategoryItem = True

            ' This sub-group header plays two roles. It is a row of its own with IsCategoryItem
            ' True, and it is the Category of the 3.1.x rows. Its own Category is the 3.0 header,
            ' which gives a three-level tree.
            _InspectionItems.Add(category_2)
            ' A sub-group header's number has no ".0" ending, unlike a section header such as 3.0.
            ' The rows beneath it add a third part, so "3.1" marks the group and "3.1.1" to
            ' "3.1.8" are its members.
            category_2.No = "3.1"
            category_2.Description = "Main earthing/bonding arrangements (411.3; Chap 54)"
            category_2.IsCategoryItem = True
            category_2.Category = category_1

            item = New InsepctionItemBase
            _InspectionItems.Add(item)
            ' These rows point at category_2, the sub-group, not at the 3.0 header. Tracing 3.1.4:
            ' its Category is the 3.1 header, that header's Category is the 3.0 header, and the
            ' 3.0 header's Category is never set here. Code that needs a row's top section must
            ' follow Category until it reaches a header that this method gave no Category.
            item.Category = category_2
            item.No = "3.1.1"
            item.Description = "Presence of distributor’s earthing arrangement (542.1.2.1; 542.1.2.2), or presence of installation earth electrode arrangement (542.1.2.3)"

            item = New InsepctionItemBase
            _InspectionItems.Add(item)
            item.Category = category_2
            item.No = "3.1.2"
            item.Description = "Adequacy of earthing conductor size (542.3; 543.1.1)"

            item = New InsepctionItemBase
            _InspectionItems.Add(item)
            item.Category = category_2
            item.No = "3.1.3"
            item.Description = "Adequacy of earthing conductor connections (542.3.2)"

            item = New InsepctionItemBase
            _InspectionItems.Add(item)
            item.Category = category_2
            item.No = "3.1.4"
            item.Description = "Accessibility of earthing conductor connections (543.3.2)"

            item = New InsepctionItemBase
            _InspectionItems.Add(item)
            item.Category = category_2
            item.No = "3.1.5"
            item.Description = "Adequacy of main protective bonding conductor sizes (544.1)"

            item = New InsepctionItemBase
            _InspectionItems.Add(item)
            item.Category = category_2
            item.No = "3.1.6"
            item.Description = "Adequacy and location of main protective bonding conductor connections (543.3.2; 544.1.2)"

            item = New InsepctionItemBase
            _InspectionItems.Add(item)
            item.Category = category_2
            item.No = "3.1.7"
            item.Description = "Accessibility of all protective bonding connections (543.3.2)"

            item = New InsepctionItemBase
            _InspectionItems.Add(item)
            item.Category = category_2
            item.No = "3.1.8"
            item.Description = "Provision of earthing/bonding labels at all appropriate locations (514.13)"

            ' Category goes back to category_1 after the sub-group, so 3.2 sits directly under the
            ' 3.0 header beside 3.1 rather than inside it.
            item = New InsepctionItemBase
            _InspectionItems.Add(item)
            item.Category = category_1
            item.No = "3.2"
            item.Description = "FELV - requirements satisfied (411.7; 411.7.1)"

            'Category 4
            category_1 = New InsepctionItemBase
            _InspectionItems.Add(category_1)
            category_1.No = "4.0"
            category_1.Description = "OTHER METHODS OF PROTECTION (where the methods of protection listed below are employed, details should be provided on separate sheets)"
            ' The 4.0 description contains an instruction for the reader. It is still stored and
            ' flagged like any other section header, and nothing in this method treats it
            ' differently.
            category_1.IsCategoryItem = True

            item = New InsepctionItemBase
            _InspectionItems.Add(item)
            ' Section 4 has no sub-group, so its five rows point at the 4.0 header through
            ' category_1. category_2 still refers to the 3.1 header at this point. Using
            ' category_2 here by mistake would file these rows under section 3.
            item.Category = category_1
            item.No = "4.1"
            item.Description = "Non-conducting location (418.1)"

            item = New InsepctionItemBase
            _InspectionItems.Add(item)
            item.Category = category_1
            item.No = "4.2"
            item.Description = "Earth-free local equipotential bonding (418.2)"

            item = New InsepctionItemBase
            _InspectionItems.Add(item)
            item.Category = category_1
            item.No = "4.3"
            item.Description = "Electrical separation (Section 413; 418.3)"

            item = New InsepctionItemBase
            _InspectionItems.Add(item)
            item.Category = category_1
            item.No = "4.4"
            item.Description = "Double insulation (Section 412)"

            item = New InsepctionItemBase
            _InspectionItems.Add(item)
            item.Category = category_1
            item.No = "4.5"
            item.Description = "Reinforced insulation (Section 412)"

            'Category 5
            category_1 = New InsepctionItemBase
            _InspectionItems.Add(category_1)
            category_1.No = "5.0"
            category_1.Description = "DISTRIBUTION EQUIPMENT"
            category_1.IsCategoryItem = True

            item = New InsepctionItemBase
            _InspectionItems.Add(item)
            ' Section 5 is also flat. All 26 of its rows point at the 5.0 header, which makes it
            ' the longest run in the certificate-only block.
            item.Category = category_1
            item.No = "5.1"
            item.Description = "Adequacy of working space/accessibility to equipment (132.12; 513.1)"

            item = New InsepctionItemBase
            _InspectionItems.Add(item)
            item.Category = category_1
            item.No = "5.2"
            item.Description = "Security of fixing (134.1.1)"

            item = New InsepctionItemBase
            _InspectionItems.Add(item)
            item.Category = category_1
            item.No = "5.3"
            item.Description = "Condition of insulation of live parts (416.1)"

            item = New InsepctionItemBase
            _InspectionItems.Add(item)
            item.Category = category_1
            item.No = "5.4"
            item.Description = "Adequacy/security of barriers (416.2)"

            item = New InsepctionItemBase
            _InspectionItems.Add(item)
            item.Category = category_1
            item.No = "5.5"
            item.Description = "Condition of enclosure(s) in terms of IP rating etc (416.2)"

            item = New InsepctionItemBase
            _InspectionItems.Add(item)
            item.Category = category_1
            item.No = "5.6"
            item.Description = "Condition of enclosure(s) in terms of fire rating etc (421.1.6; 421.1.201; 526.5)"

            item = New InsepctionItemBase
            _InspectionItems.Add(item)
            item.Category = category_1
            item.No = "5.7"
            item.Description = "Enclosure not damaged/deteriorated so as to impair safety (651.2)"

            item = New InsepctionItemBase
            _InspectionItems.Add(item)
            item.Category = category_1
            item.No = "5.8"
            item.Description = "Presence and effectiveness of obstacles (417.2)"

            item = New InsepctionItemBase
            _InspectionItems.Add(item)
            item.Category = category_1
            item.No = "5.9"
            item.Description = "Presence of main switch(es), linked where required (462.1; 462.1.201; 462.2)"

            item = New InsepctionItemBase
            _InspectionItems.Add(item)
            item.Category = category_1
            ' No is text, and row order comes only from insertion order. A plain text sort would
            ' put "5.10" before "5.2".
            item.No = "5.10"
            item.Description = "Operation of main switch(es) (functional check) (643.10)"

            item = New InsepctionItemBase
            _InspectionItems.Add(item)
            item.Category = category_1
            item.No = "5.11"
            item.Description = "Manual operation of circuit-breakers and RCDs to prove disconnection (643.10)"

            item = New InsepctionItemBase
            _InspectionItems.Add(item)
            item.Category = category_1
            item.No = "5.12"
            item.Description = "Confirmation that integral test button/switch causes RCD(s) to trip when operated (functional check) (643.10)"

            item = New InsepctionItemBase
            _InspectionItems.Add(item)
            item.Category = category_1
            item.No = "5.13"
            item.Description = "RCD(s) provided for fault protection – includes RCBOs (411.4.204; 411.5.2; 531.2)"

            item = New InsepctionItemBase
            _InspectionItems.Add(item)
            item.Category = category_1
            item.No = "5.14"
            item.Description = "RCD(s) provided for additional protection, where required - includes RCBOs (411.3.3; 415.1)"

            item = New InsepctionItemBase
            _InspectionItems.Add(item)
            item.Category = category_1
            item.No = "5.15"
            item.Description = "Presence of RCD six-monthly test notice at or near equipment, where required (514.12.2)"

            item = New InsepctionItemBase
            _InspectionItems.Add(item)
            item.Category = category_1
            item.No = "5.16"
            item.Description = "Presence of diagrams, charts or schedules at or near equipment, where required (514.9.1)"

            item = New InsepctionItemBase
            _InspectionItems.Add(item)
            item.Category = category_1
            item.No = "5.17"
            item.Description = "Presence of non-standard (mixed) cable colour warning notice at or near equipment, where required (514.14)"

            item = New InsepctionItemBase
            _InspectionItems.Add(item)
            item.Category = category_1
            item.No = "5.18"
            item.Description = "Presence of alternative supply warning notice at or near equipment, where required (514.15)"

            item = New InsepctionItemBase
            _InspectionItems.Add(item)
            item.Category = category_1
            item.No = "5.19"
            item.Description = "Presence of next inspection recommendation label (514.12.1)"

            item = New InsepctionItemBase
            _InspectionItems.Add(item)
            item.Category = category_1
            item.No = "5.20"
            item.Description = "Presence of other required labelling (please specify) (Section 514)"

            item = New InsepctionItemBase
            _InspectionItems.Add(item)
            item.Category = category_1
            item.No = "5.21"
            item.Description = "Compatibility of protective devices, bases and other components; correct type and rating (no signs of unacceptable thermal damage, arcing or overheating) (411.3.2; 411.4;, 411.4.5;, 411.4.6; Sections 432, 433)"

            item = New InsepctionItemBase
            _InspectionItems.Add(item)
            item.Category = category_1
            item.No = "5.22"
            item.Description = "Single-pole switching or protective devices in line conductors only (132.14.1; 530.3.3)"

            item = New InsepctionItemBase
            _InspectionItems.Add(item)
            item.Category = category_1
            item.No = "5.23"
            item.Description = "Protection against mechanical damage where cables enter equipment (522.8.1; 522.8.5; 522.8.11)"

            item = New InsepctionItemBase
            _InspectionItems.Add(item)
            item.Category = category_1
            item.No = "5.24"
            item.Description = "Protection against electromagnetic effects where cables enter ferromagnetic enclosures (521.5.1)"

            item = New InsepctionItemBase
            _InspectionItems.Add(item)
            item.Category = category_1
            item.No = "5.25"
            item.Description = "Confirmation of indication that SPD is functional"

            item = New InsepctionItemBase
            _InspectionItems.Add(item)
            item.Category = category_1
            item.No = "5.26"
            ' The certificate-only block ends here after adding 54 rows. That is 7 for section 1,
            ' 3 for section 2, 11 for section 3 (header, sub-group header, 8 grouped rows and
            ' 3.2), 6 for section 4 and 27 for section 5. Six of these rows are headers.
            item.Description = "AFDD six-monthly test notice; where required"

        Else

            ' Non-certificate reports skip sections 1 to 5 entirely. A letter takes the place of
            ' the number in every No, e.g. "A.0" or "B.13.2".
            catno_a = "A"
            catno_b = "B"
            catno_c = "C"
            catno_d = "D"
            catno_e = "E"
            ' All six prefixes must hold their final values before the shared block starts. Each
            ' No is built by concatenation at the moment it is assigned and keeps no link to the
            ' variable, so changing a prefix later would not renumber rows already added.
            catno_f = "F"

        End If

        'Category A

        category_1 = New InsepctionItemBase
        ' On the non-certificate path this header is the first row the method adds, so a list
        ' passed in empty begins with "A.0". On a certificate it follows the 5.26 row and reads
        ' "6.0".
        _InspectionItems.Add(category_1)
        ' Each top-level header ends in ".0", e.g. "6.0" or "A.0", and the items under it start at
        ' ".1".
        category_1.No = catno_a & ".0"
        category_1.Description = "DISTRIBUTION CIRCUITS"
        category_1.IsCategoryItem = True

        ' A second row variable is needed because item is declared inside the If block and is out
        ' of scope after End If. itema serves all six shared sections on both paths.
        Dim itema As New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_1
        itema.No = catno_a & ".1"
        itema.Description = "Identification of conductors (514.3.1)"

        ' Every shared row follows the same steps: New, Add, Category, No, then Description. Only
        ' the Category target and the suffix after the prefix change from row to row. Those two
        ' values are what a copied block most needs edited, because a stale Category files the row
        ' silently under the wrong header.
        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_1
        itema.No = catno_a & ".2"
        itema.Description = "Cables correctly supported throughout their run (521.10.202; 522.8.5)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_1
        itema.No = catno_a & ".3"
        itema.Description = "Condition of insulation of live parts (416.1)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_1
        itema.No = catno_a & ".4"
        itema.Description = "Non-sheathed cables protected by enclosure in conduit, ducting or trunking (521.10.1)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_1
        itema.No = catno_a & ".5"
        itema.Description = "Suitability of containment systems for continued use (including flexible conduit) (Section 522)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_1
        itema.No = catno_a & ".6"
        itema.Description = "Cables correctly terminated in enclosures (Section 526)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_1
        itema.No = catno_a & ".7"
        itema.Description = "Confirmation that ALL conductor connections, including connections to busbars, are correctly located in terminals and are tight and secure (526.1)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_1
        itema.No = catno_a & ".8"
        itema.Description = "Examination of cables for signs of unacceptable thermal or mechanical damage/deterioration (421.1; 522.6)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_1
        itema.No = catno_a & ".9"
        itema.Description = "Adequacy of cables for current-carrying capacity with regard for the type and nature of installation (Section 523)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_1
        itema.No = catno_a & ".10"
        itema.Description = "Adequacy of protective devices: type and rated current for fault protection (411.3)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_1
        itema.No = catno_a & ".11"
        itema.Description = "Presence and adequacy of circuit protective conductors (411.3.1.1; 543.1)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_1
        itema.No = catno_a & ".12"
        itema.Description = "Coordination between conductors and overload protective devices (433.1; 533.2.1)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_1
        itema.No = catno_a & ".13"
        itema.Description = "Cable installation methods/practices with regard to the type and nature of installation and external influences (Section 522)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_1
        itema.No = catno_a & ".14"
        itema.Description = "Where exposed to direct sunlight, cable of a suitable type (522.11.1)"

        ' A fresh sub-group is created for A.15 with the section header as its parent. Only A.15.1
        ' and A.15.2 point to it.
        category_2 = New InsepctionItemBase
        _InspectionItems.Add(category_2)
        category_2.Category = category_1
        ' The sub-group number here is "6.15" or "A.15". Its two members add a third part, and the
        ' rows after them return to two parts, starting at A.16.
        category_2.No = catno_a & ".15"
        category_2.Description = "Cables concealed under floors, above ceilings, in walls/partitions less than 50 mm from a surface, and in partitions containing metal parts"
        category_2.IsCategoryItem = True

        ' Only this row and the next belong to the A.15 group. The group header itself sits at the
        ' same depth as A.14 and A.16 and points at the A.0 header.
        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_2
        itema.No = catno_a & ".15.1"
        ' "Section D" in this text is fixed wording and does not follow catno_d. On a certificate,
        ' where the fourth shared section is numbered 9, the text still reads "Section D".
        itema.Description = "Installed in prescribed zones (see Section D. Extent and limitations) (522.6.202)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_2
        itema.No = catno_a & ".15.2"
        itema.Description = "Incorporating earthed armour or sheath, or run within earthed wiring system, or otherwise protected against mechanical damage by nails, screws and the like (see Section D. Extent and limitations) (522.6.204)"

        ' Category goes back to category_1, so A.16 onward sit directly under the section header
        ' again.
        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_1
        itema.No = catno_a & ".16"
        itema.Description = "Provision of fire barriers, sealing arrangements and protection against thermal effects (Section 527)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_1
        itema.No = catno_a & ".17"
        itema.Description = "Band II cables segregated/separated from Band I cables (528.1)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_1
        itema.No = catno_a & ".18"
        itema.Description = "Cables segregated/separated from non-electrical services (528.3)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_1
        itema.No = catno_a & ".19"
        itema.Description = "Condition of circuit accessories (651.2)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_1
        itema.No = catno_a & ".20"
        itema.Description = "Suitability of circuit accessories for external influences (512.2)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_1
        itema.No = catno_a & ".21"
        itema.Description = "Single-pole switching or protective devices in line conductors only (132.14.1; 530.3.3)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_1
        itema.No = catno_a & ".22"
        itema.Description = "Adequacy of connections, including cpc’s, within accessories and to fixed and stationary equipment – identify/record numbers and locations of items inspected (Section 526)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_1
        itema.No = catno_a & ".23"
        itema.Description = "Presence, operation and correct location of appropriate devices for isolation and switching (Chapter 46; Section 537)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_1
        itema.No = catno_a & ".24"
        itema.Description = "General condition of wiring systems (651.2)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_1
        itema.No = catno_a & ".25"
        ' Section A ends with 28 rows: the header, the A.15 sub-group header with its 2 rows, and
        ' 24 rows directly under A.0.
        itema.Description = "Temperature rating of cable insulation (522.1.1; Table 52.1)"


        'Category B

        category_1 = New InsepctionItemBase
        ' category_1 now moves to the B header. From here until the C header, every row whose
        ' Category is category_1 belongs to section B. Nothing added after this line can reach
        ' section A through that variable.
        _InspectionItems.Add(category_1)
        category_1.No = catno_b & ".0"
        category_1.Description = "FINAL CIRCUITS"
        category_1.IsCategoryItem = True

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_1
        ' Several texts in section B repeat section A word for word, starting with this one. Each
        ' is still a separate object with its own prefix, so A.1 and B.1 are distinct rows.
        ' Matching rows by Description alone would not tell them apart.
        itema.No = catno_b & ".1"
        itema.Description = "Identification of conductors (514.3.1)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_1
        itema.No = catno_b & ".2"
        itema.Description = "Cables correctly supported throughout their run (521.10.202; 522.8.5)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_1
        itema.No = catno_b & ".3"
        itema.Description = "Condition of insulation of live parts (416.1)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_1
        itema.No = catno_b & ".4"
        itema.Description = "Non-sheathed cables protected by enclosure in conduit, ducting or trunking (521.10.1)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_1
        itema.No = catno_b & ".5"
        itema.Description = "Suitability of containment systems for continued use (including flexible conduit) (Section 522)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_1
        itema.No = catno_b & ".6"
        itema.Description = "Adequacy of cables for current-carrying capacity with regard for the type and nature of installation (Section 523)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_1
        itema.No = catno_b & ".7"
        itema.Description = "Adequacy of protective devices: type and rated current for fault protection (411.3)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_1
        itema.No = catno_b & ".8"
        itema.Description = "Presence and adequacy of circuit protective conductors (411.3.1.1; 543.1)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_1
        itema.No = catno_b & ".9"
        itema.Description = "Co-ordination between conductors and overload protective devices (433.1; 533.2.1)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_1
        itema.No = catno_b & ".10"
        itema.Description = "Wiring system(s) appropriate for the type and nature of the installation and external influences (Section 522)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_1
        itema.No = catno_b & ".11"
        itema.Description = "Cables concealed under floors, above ceilings, in walls/partitions, adequately protected against damage (522.6.201; 522.6.202; 522.6.203; 522.6.204)"

        ' This is the first of three sub-groups in section B. Each one replaces category_2 before
        ' its rows are added.
        category_2 = New InsepctionItemBase
        _InspectionItems.Add(category_2)
        ' Each shared sub-group header points at the current section header through category_1. It
        ' must therefore be created after category_1 has moved to B; creating it earlier would
        ' place it under section A.
        category_2.Category = category_1
        category_2.No = catno_b & ".12"
        category_2.Description = "Wiring systems and cable installation methods/practices with regard to the type and nature of installation and external influences (Section 522)"
        category_2.IsCategoryItem = True

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_2
        ' With the letter prefix this is "B.12.1", and on a certificate it is "7.12.1". Its text
        ' matches A.15.1 exactly, including the fixed section wording.
        itema.No = catno_b & ".12.1"
        itema.Description = "Installed in prescribed zones (see Section D. Extent and limitations) (522.6.202)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_2
        itema.No = catno_b & ".12.2"
        itema.Description = "Incorporating earthed armour or sheath, or run within earthed wiring system, or otherwise protected against mechanical damage by nails, screws and the like (see Section D. Extent and limitations) (522.6.204)"

        ' category_2 is replaced here so the B.13 rows attach to this header and not to the B.12
        ' one.
        category_2 = New InsepctionItemBase
        _InspectionItems.Add(category_2)
        category_2.Category = category_1
        category_2.No = catno_b & ".13"
        category_2.Description = "Provision of additional protection by 30 mA RCD"
        category_2.IsCategoryItem = True

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_2
        ' Tracing B.13.2 on a certificate: its No is "7.13.2", its Category is the header "7.13",
        ' and that header's Category is the header "7.0".
        itema.No = catno_b & ".13.1"
        itema.Description = "For circuits used to supply mobile equipment not exceeding 32 A rating for use outdoors (411.3.3)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_2
        itema.No = catno_b & ".13.2"
        itema.Description = "For all socket-outlets of rating 32 A or less unless exempt (411.3.3)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_2
        itema.No = catno_b & ".13.3"
        itema.Description = "For cables concealed in walls at a depth of less than 50 mm (522.6.202, 522.6.203)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_2
        itema.No = catno_b & ".13.4"
        itema.Description = "For cables concealed in walls/partitions containing metal parts regardless of depth (522.6.203)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_2
        itema.No = catno_b & ".13.5"
        itema.Description = "For final circuits supplying luminaires within domestic (household) premises (411.3.4)"

        ' B.14 follows the B.13 sub-group but points to the section header, not the sub-group.
        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_1
        itema.No = catno_b & ".14"
        itema.Description = "Provision of fire barriers, sealing arrangements and protection against thermal effects (Section 527)"

        category_2.IsCategoryItem = True

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_1
        itema.No = catno_b & ".15"
        itema.Description = "Band II cables segregated/separated from Band I cables (528.1)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_1
        itema.No = catno_b & ".16"
        itema.Description = "Cables segregated/separated from non-electrical services (528.3)"

        ' This is the last sub-group in section B. After B.17.4, rows return to the section
        ' header.
        category_2 = New InsepctionItemBase
        _InspectionItems.Add(category_2)
        category_2.Category = category_1
        ' The B.17 header replaces the B.13 one in category_2. Rows B.14 to B.16 never used
        ' category_2, so the switch leaves no row pointing at the wrong group.
        category_2.No = catno_b & ".17"
        category_2.Description = "Termination of cables at enclosures – identify/record numbers and locations of items inspected (Section 526)"
        category_2.IsCategoryItem = True

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_2
        itema.No = catno_b & ".17.1"
        itema.Description = "Connections under no undue strain (526.6)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_2
        itema.No = catno_b & ".17.2"
        itema.Description = "No basic insulation of a conductor visible outside enclosure (526.8)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_2
        itema.No = catno_b & ".17.3"
        itema.Description = "Connections of live conductors adequately enclosed (526.5)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_2
        itema.No = catno_b & ".17.4"
        itema.Description = "Adequately connected at point of entry to enclosure (glands, bushes etc.) (522.8.5)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_1
        itema.No = catno_b & ".18"
        itema.Description = "Condition of accessories including socket-outlets, switches and joint boxes (651.2)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_1
        itema.No = catno_b & ".19"
        itema.Description = "Suitability of accessories for external influences (512.2)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_1
        itema.No = catno_b & ".20"
        ' Section B ends with 32 rows: the header, the three sub-group headers B.12, B.13 and
        ' B.17, the 11 rows inside them, and 17 rows directly under B.0.
        itema.Description = "Single-pole switching or protective devices in line conductors only (132.14.1, 530.3.3)"

        'Category C

        category_1 = New InsepctionItemBase
        _InspectionItems.Add(category_1)
        category_1.No = catno_c & ".0"
        category_1.Description = "ISOLATION AND SWITCHING"
        category_1.IsCategoryItem = True

        ' In section C every item sits inside one of four sub-groups, C.1 to C.4. None of them
        ' hangs directly under the C header.
        category_2 = New InsepctionItemBase
        _InspectionItems.Add(category_2)
        category_2.Category = category_1
        ' This sub-group takes a two-part number, "C.1" or "8.1", which has the same shape as an
        ' ordinary item number elsewhere. Only IsCategoryItem and the rows that point at it mark
        ' it as a header.
        category_2.No = catno_c & ".1"
        category_2.Description = "Isolators (462; 537.2):"
        category_2.IsCategoryItem = True

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_2
        itema.No = catno_c & ".1.1"
        itema.Description = "Presence and location of appropriate devices (Section 462; 537.2.7)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_2
        itema.No = catno_c & ".1.2"
        itema.Description = "Acceptable location – state if local or remote from equipment in question (Section 462; 537.2.7)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_2
        itema.No = catno_c & ".1.3"
        itema.Description = "Capable of being secured in the OFF position (462.3)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_2
        itema.No = catno_c & ".1.4"
        itema.Description = "Correct operation verified (643.10)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_2
        itema.No = catno_c & ".1.5"
        itema.Description = "Clearly identified by position and/or durable marking (537.2.7)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_2
        itema.No = catno_c & ".1.6"
        itema.Description = "Warning label posted in situations where live parts cannot be isolated by the operation of a single device (514.11.1; 537.1.2)"

        category_2 = New InsepctionItemBase
        ' Replacing category_2 closes the C.1 group. The C.2 rows below attach to this new header,
        ' while the six C.1 rows keep pointing at the old one.
        _InspectionItems.Add(category_2)
        category_2.Category = category_1
        category_2.No = catno_c & ".2"
        category_2.Description = "Switching off for mechanical maintenance (Section 464; 537.3.2):"
        category_2.IsCategoryItem = True

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_2
        itema.No = catno_c & ".2.1"
        itema.Description = "Presence and condition of appropriate devices (464.1; 527.3.2)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_2
        itema.No = catno_c & ".2.2"
        itema.Description = "Acceptable location – state if local or remote from equipment in question (537.3.2.4)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_2
        itema.No = catno_c & ".2.3"
        itema.Description = "Capable of being secured in the OFF position (462.3)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_2
        itema.No = catno_c & ".2.4"
        itema.Description = "Correct operation verified (642.10)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_2
        itema.No = catno_c & ".2.5"
        itema.Description = "Clearly identified by position and/or durable marking (537.3.2.4)"

        category_2 = New InsepctionItemBase
        _InspectionItems.Add(category_2)
        category_2.Category = category_1
        category_2.No = catno_c & ".3"
        category_2.Description = "Emergency switching/stopping  (Section 465; 537.3.3)"
        category_2.IsCategoryItem = True

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_2
        itema.No = catno_c & ".3.1"
        itema.Description = "Presence and condition of appropriate devices (Section 465; 537.3.3; 537.4)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_2
        itema.No = catno_c & ".3.2"
        itema.Description = "Readily accessible for operation where danger might occur (537.3.3.6)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_2
        itema.No = catno_c & ".3.3"
        itema.Description = "Correct operation verified (643.10)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_2
        itema.No = catno_c & ".3.4"
        itema.Description = "Clearly identified by position and/or durable marking (537.3.3.6)"

        category_2 = New InsepctionItemBase
        ' C.4 is the last group in section C. With its two rows, the section totals 22 rows: the
        ' header, four sub-group headers and 17 grouped rows (6, 5, 4 and 2).
        _InspectionItems.Add(category_2)
        category_2.Category = category_1
        category_2.No = catno_c & ".4"
        category_2.Description = "Functional switching (463.1; 537.3.1):"
        category_2.IsCategoryItem = True

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_2
        itema.No = catno_c & ".4.1"
        itema.Description = "Presence and condition of appropriate devices (537.3.1.1; 537.3.1.2)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_2
        itema.No = catno_c & ".4.2"
        itema.Description = "Correct operation verified (537.3.1.1; 537.3.1.2)"

        'Category D

        category_1 = New InsepctionItemBase
        _InspectionItems.Add(category_1)
        category_1.No = catno_d & ".0"
        category_1.Description = "CURRENT-USING EQUIPMENT (PERMANENTLY CONNECTED)"
        category_1.IsCategoryItem = True

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        ' D.1 to D.6 must use category_1, not category_2. At this point category_2 still holds the
        ' C.4 header, so writing category_2 here would file these rows under section C.
        itema.Category = category_1
        itema.No = catno_d & ".1"
        itema.Description = "Condition of equipment in terms of IP rating etc (416.2)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_1
        itema.No = catno_d & ".2"
        itema.Description = "Equipment does not constitute a fire hazard (Section 421)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_1
        itema.No = catno_d & ".3"
        itema.Description = "Enclosure not damaged/deteriorated so as to impair safety (134.1.1; 416.2; 512.2)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_1
        itema.No = catno_d & ".4"
        itema.Description = "Suitability for the environment and external influences (512.2)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_1
        itema.No = catno_d & ".5"
        itema.Description = "Security of fixing (134.1.1)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_1
        itema.No = catno_d & ".6"
        itema.Description = "Cable entry holes in ceiling above luminaires, sized or sealed so as to restrict the spread of fire: List number and location of luminaires inspected (separate page) (527.2)"

        ' D.1 to D.6 sit directly under the D header, and only the recessed-luminaire rows go
        ' under this sub-group.
        category_2 = New InsepctionItemBase
        _InspectionItems.Add(category_2)
        category_2.Category = category_1
        category_2.No = catno_d & ".7"
        category_2.Description = "Recessed luminaires (downlighters):"
        category_2.IsCategoryItem = True

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_2
        itema.No = catno_d & ".7.1"
        itema.Description = "Correct type of lamps fitted (559.3.1)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_2
        itema.No = catno_d & ".7.2"
        ' Each doubled quote is one literal quote character, so the stored text reads "fire rated"
        ' in quotes.
        itema.Description = "Installed to minimise build-up of heat by use of ""fire rated"" fittings, insulation displacement box or similar (421.1.2)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_2
        itema.No = catno_d & ".7.3"
        itema.Description = "No signs of overheating to surrounding building fabric (559.4.1)"

        ' Section D totals 12 rows: the header, six direct rows, the D.7 sub-group header and four
        ' grouped rows.
        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_2
        itema.No = catno_d & ".7.4"
        itema.Description = "No signs of overheating to conductors/terminations (526.1)"

        'Category E
        category_1 = New InsepctionItemBase
        ' Section E has no sub-group. Its eight rows point at this header, and category_2 keeps
        ' holding the D.7 header until section F replaces it.
        _InspectionItems.Add(category_1)
        category_1.No = catno_e & ".0"
        category_1.Description = "LOCATION(S) CONTAINING A BATH OR SHOWER"
        category_1.IsCategoryItem = True

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_1
        ' With the letter prefix these rows run from "E.1" to "E.8", and on a certificate from
        ' "10.1" to "10.8". A two-digit prefix only makes the text longer; the numbering works the
        ' same way.
        itema.No = catno_e & ".1"
        itema.Description = "Additional protection for all low voltage (LV) circuits by RCD not exceeding 30 mA (701.411.3.3)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_1
        itema.No = catno_e & ".2"
        itema.Description = "Where used as a protective measure, requirements for SELV or PELV met (701.414.4.5)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_1
        itema.No = catno_e & ".3"
        itema.Description = "Shaver sockets comply with BS EN 61558-2-5 formerly BS 3535 (701.512.3)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_1
        itema.No = catno_e & ".4"
        itema.Description = "Presence of supplementary bonding conductors, unless not required by BS 7671:2018 (701.415.2)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_1
        itema.No = catno_e & ".5"
        itema.Description = "Low voltage (e.g. 230 volt) socket-outlets sited at least 3 m from zone 1 (701.512.3)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_1
        itema.No = catno_e & ".6"
        itema.Description = "Suitability of equipment for external influences for installed location in terms of IP rating (701.512.2)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_1
        itema.No = catno_e & ".7"
        itema.Description = "Suitability of accessories and controlgear etc. for a particular zone (701.512.3)"

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_1
        itema.No = catno_e & ".8"
        itema.Description = "Suitability of current-using equipment for particular position within the location (701.55)"

        'Category F
        category_1 = New InsepctionItemBase
        _InspectionItems.Add(category_1)
        ' Section F is numbered differently from the others. The top header takes catno_f alone
        ' ("11" or "F"), and the sub-group below it takes ".0" ("11.0" or "F.0"). The five items
        ' under that sub-group run from ".1" to ".5".
        category_1.No = catno_f
        category_1.Description = "OTHER PART 7 SPECIAL INSTALLATIONS OR LOCATIONS"
        category_1.IsCategoryItem = True

        ' This sub-group header carries an instruction rather than a checklist point. It groups
        ' the editable rows that follow.
        category_2 = New InsepctionItemBase
        _InspectionItems.Add(category_2)
        ' Because this sub-group points at the F header, the editable rows below sit at the third
        ' level even though their numbers have only two parts. Tracing 11.3 on a certificate: its
        ' Category is the header "11.0", and that header's Category is the header "11".
        category_2.Category = category_1
        category_2.No = catno_f & ".0"
        category_2.Description = "List all other special installations or locations present, if any. (Record separately the results of particular inspections applied)"
        category_2.IsCategoryItem = True

        ' These are five blank rows for the inspector to name further special installations.
        ' Description is never set here and DescriptionEditable is True. Their Category is the F
        ' sub-group, not the top F header.
        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_2
        itema.No = catno_f & ".1"
        ' DescriptionEditable is set on these five rows and nowhere else in the method. Every
        ' other row keeps the value a new InsepctionItemBase starts with.
        itema.DescriptionEditable = True

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_2
        itema.No = catno_f & ".2"
        itema.DescriptionEditable = True

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_2
        itema.No = catno_f & ".3"
        itema.DescriptionEditable = True

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_2
        itema.No = catno_f & ".4"
        itema.DescriptionEditable = True

        itema = New InsepctionItemBase
        _InspectionItems.Add(itema)
        itema.Category = category_2
        itema.No = catno_f & ".5"
        ' Once the last blank row is added, the method has appended 110 rows on the
        ' non-certificate path and 164 on a certificate, headers included. These counts add to
        ' whatever the list already held.
        itema.DescriptionEditable = True

        ' The loop walks the whole list, so rows that were there before this call also get their
        ' Ref overwritten. Category header rows get it too, not only checklist items. When
        ' reference is Nothing, Ref is left as it was on every row.
        If reference IsNot Nothing Then
            ' Starting from an empty list, the loop visits 164 rows with Certificate True, 22 of
            ' them headers. Without a certificate it visits 110 rows, 16 of them headers.
            For Each zitem As InsepctionItemBase In _InspectionItems
                ' The loop body only sets a property on each row and never adds or removes rows. A
                ' For Each over a List(Of T) throws if the list itself changes while it is being
                ' walked.
                zitem.Ref = reference
            Next
        End If

    End Sub

End Class
