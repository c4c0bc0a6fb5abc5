' Builds an electrical condition-report inspection checklist as a flat, ordered list of
' InsepctionItemBase rows. Nesting exists only through each row's Category reference to an earlier
' header or heading row, and IsCategoryItem marks rows that hold others.
' InitInspectionItemsEICR_26 reuses three local variables as cursors for the current section
' header, heading and item. For each row it creates a fresh object, appends it, then fills in No,
' Description and Category. The Certificate flag decides whether the leading and closing
' certificate-only sections are added and whether the shared sections carry numbers or letters.
' Once every row is in place, an optional reference object is written to each row's Ref.
Partial Public Class UKFormsShares

    ''' <summary>
    ''' Appends the condition-report checklist to the caller's list. Nothing is cleared first, so a
    ''' second call on the same list adds a second full set. The list is only appended to and never
    ''' replaced.
    ''' </summary>
    Public Shared Sub InitInspectionItemsEICR_26(ByRef _InspectionItems As List(Of InsepctionItemBase), Certificate As Boolean, Optional reference As Object = Nothing)
        ' item0 holds the current section header, itemheading the current heading row and item1
        ' the current item row. Each is rebound with New before every row it stands for. Adding
        ' one instance twice would put the same object in the list twice, and the later fields
        ' would overwrite the earlier ones.
        Dim item0 As New InsepctionItemBase
        ' In non-certificate mode, none of the three objects created in these declarations is ever
        ' added to the list. The first statement after the If block rebinds item0 with New, and
        ' item1 and itemheading are both rebound before their first use in the shared sections, so
        ' those starting instances are dropped. In certificate mode all three are added: item0's
        ' first object becomes row 1.0, itemheading's becomes heading 1.1, and item1's becomes row
        ' 1.1.1.
        Dim item1 As New InsepctionItemBase
        Dim itemheading As New InsepctionItemBase

        ' These are the labels for the shared sections, with the numbers used on the full
        ' certificate, where sections 1–5 come first. For example, certStart yields "6.0",
        ' "6.1"…"6.25". The Else branch overwrites them with letters.
        Dim certStart As String = "6"
        ' The seven labels feed the shared sections in order. certStart labels distribution
        ' circuits, certNext final circuits, certNext2 isolation and switching, and certNext3
        ' current-using equipment. certNext4 labels bath or shower locations, certNext5 other
        ' special locations, and certNext6 the prosumer section. Each label is only joined to a
        ' suffix, never parsed. For example, certNext2 & ".1.3" yields "8.1.3" on the certificate
        ' and "C.1.3" otherwise.
        Dim certNext As String = "7"
        Dim certNext2 As String = "8"
        Dim certNext3 As String = "9"
        Dim certNext4 As String = "10"
        Dim certNext5 As String = "11"
        Dim certNext6 As String = "12"

        ' Only the full certificate gets sections 1–5: intake, alternative sources, automatic
        ' disconnection, other methods of protection, and distribution equipment. These carry
        ' fixed numbers, not the label variables.
        If Certificate = True Then
            ' Each row is added first and filled in afterwards. This order relies on
            ' InsepctionItemBase being a class, so the fields set in the With block reach the
            ' object held in the list. The Add order is also the row order of the checklist.
            _InspectionItems.Add(item0)
            ' Section headers such as this one set IsCategoryItem but never Category, while every
            ' other row in the method assigns a Category. An unassigned Category is therefore what
            ' sets a top-level row apart here. Following Category links upward from any row
            ' reaches a header in at most two steps: item, then heading, then header. For example,
            ' 1.1.7 leads to the NOTE row and then to 1.0.
            With item0
                .No = "1.0"
                ' The section title and a note about the overall outcome share one Description
                ' string, split by vbNewLine. The note is not a row of its own in the list, so it
                ' stays with the 1.0 header object wherever that object goes. Code reading the
                ' title must allow for the embedded line break.
                .Description = "INTAKE EQUIPMENT (VISUAL INSPECTION ONLY)" &
            vbNewLine &
            "An outcome against an item in this section, other than access to live parts, should not be used to determine the overall outcome."
                .IsCategoryItem = True
            End With
            ' The 1.1 heading is itself a category under the 1.0 section. That gives this section
            ' three levels: header, heading, item.
            _InspectionItems.Add(itemheading)
            With itemheading
                .No = "1.1"
                .Description =
                    "For this section only, where inadequacies are found, an " & ChrW(&H2018) & "X" & ChrW(&H2019) & " should be put against the appropriate item and a comment made in Section F."
                ' IsCategoryItem is set on every row that some other row names as its Category,
                ' and on no item1 row anywhere in the method. A heading such as 1.1 therefore
                ' carries both the flag and a Category of its own, because it holds rows and sits
                ' inside a section at once.
                .IsCategoryItem = True
                ' Category stores the object item0 refers to at this moment, not the variable
                ' itself. When item0 is later rebound to the 2.0 header, this heading, the NOTE
                ' row and the 1.2 heading still point at the 1.0 object. That is why one variable
                ' per level can be reused across the whole method without disturbing rows already
                ' added.
                .Category = item0
            End With

            ' This is the first item1 instance, created at the top. Every later row needs its own
            ' New before it is added.
            _InspectionItems.Add(item1)
            ' Rows 1.1.1 to 1.1.6 all take itemheading while it still refers to the 1.1 heading.
            ' That heading therefore ends up with exactly six children before the variable moves
            ' on to the NOTE row.
            With item1
                .Category = itemheading
                .No = "1.1.1"
                .Description = "Service cable"
            End With
            item1 = New InsepctionItemBase
            _InspectionItems.Add(item1)
            With item1
                .Category = itemheading
                .No = "1.1.2"
                .Description = "Service head"
            End With
            item1 = New InsepctionItemBase
            _InspectionItems.Add(item1)
            With item1
                .Category = itemheading
                .No = "1.1.3"
                .Description = "Earthing arrangement"
            End With
            item1 = New InsepctionItemBase
            _InspectionItems.Add(item1)
            With item1
                .Category = itemheading
                .No = "1.1.4"
                .Description = "Meter tails"
            End With
            item1 = New InsepctionItemBase
            _InspectionItems.Add(item1)
            With item1
                .Category = itemheading
                .No = "1.1.5"
                .Description = "Metering equipment"
            End With
            item1 = New InsepctionItemBase
            _InspectionItems.Add(item1)
            With item1
                .Category = itemheading
                .No = "1.1.6"
                .Description = "Means of isolation (where present)"
            End With

            ' Rebinding itemheading leaves the 1.1 heading in the list with its six children
            ' intact, since each child already holds that object. From here the variable names the
            ' NOTE row, so any row that assigns Category = itemheading now nests under the NOTE
            ' instead.
            itemheading = New InsepctionItemBase
            _InspectionItems.Add(itemheading)
            With itemheading
                ' The NOTE row has ". . ." in place of a number, so No cannot be read as numeric
                ' for every row. It is a category directly under the 1.0 section, a sibling of 1.1
                ' and 1.2.
                .No = ". . ."
                ' Two vbNewLine values in a row leave an empty line between NOTE 1 and NOTE 2, all
                ' inside the single Description string of this one row.
                .Description =
                    "NOTE 1: For this section only, where inadequacies are found, an " & ChrW(&H2018) & "X" & ChrW(&H2019) & " should be put against the appropriate item and a comment made in Section G." &
                    vbNewLine &
                    vbNewLine &
                    "NOTE 2: Where an inadequacy in the intake equipment is encountered, and where this might result in a dangerous or potentially dangerous situation, the person ordering the inspection and testing and/or dutyholder must be informed. It is strongly recommended that the person ordering the work informs the appropriate authority."
                .IsCategoryItem = True
                ' Pointing the NOTE at item0 rather than at the 1.1 heading keeps it at heading
                ' level beside 1.1 and 1.2. Had it taken itemheading while that still named 1.1,
                ' the NOTE would sit one level deeper, and row 1.1.7 below it would drop a level
                ' too.
                .Category = item0
            End With
            ' Row 1.1.7 takes the NOTE row as its Category, not the 1.1 heading, though its number
            ' continues the 1.1 series. Placement in the tree comes from the Category reference,
            ' never from the No text.
            item1 = New InsepctionItemBase
            _InspectionItems.Add(item1)
            With item1
                .Category = itemheading
                .No = "1.1.7"
                .Description = "Person ordering work/dutyholder notified (Yes or N/A)"
            End With
            ' 1.2 is a second heading under the 1.0 section and comes after the NOTE row. Its two
            ' rows hang from it, not from the NOTE.
            itemheading = New InsepctionItemBase
            ' Once itemheading moves to the 1.2 heading, the NOTE row keeps exactly one child,
            ' 1.1.7. Section 1 ends with 13 rows: the header, three heading-level rows, and nine
            ' item rows.
            _InspectionItems.Add(itemheading)
            With itemheading
                .No = "1.2"
                .Description = "Consumer’s means of isolation (where present)"
                .IsCategoryItem = True
                .Category = item0
            End With
            item1 = New InsepctionItemBase
            _InspectionItems.Add(item1)
            With item1
                .Category = itemheading
                .No = "1.2.1"
                .Description = "Consumer’s isolator (where present)"
            End With
            item1 = New InsepctionItemBase
            _InspectionItems.Add(item1)
            With item1
                .Category = itemheading
                .No = "1.2.2"
                .Description = "Consumer’s meter tails"
            End With

            ' item0 moves to the 2.0 header. itemheading still refers to the 1.2 heading at this
            ' point, but no row of section 2 attaches to it, and it is rebound before section 3
            ' adds any nested rows.
            item0 = New InsepctionItemBase
            _InspectionItems.Add(item0)
            With item0
                .No = "2.0"
                .Description = "PRESENCE OF ADEQUATE ARRANGEMENTS FOR PARALLEL OR SWITCHED ALTERNATIVE SOURCES"
                .IsCategoryItem = True
            End With
            item1 = New InsepctionItemBase
            _InspectionItems.Add(item1)
            With item1
                ' Section 2 has no heading row, so 2.1 hangs directly from the section header.
                .Category = item0
                ' This single row is the only child of the 2.0 header. Section 2 has two levels
                ' and adds two rows to the list.
                .No = "2.1"
                .Description = "Adequate arrangements for other sources such as Microgenerators (551.6, 551.7)"
            End With

            item0 = New InsepctionItemBase
            _InspectionItems.Add(item0)
            With item0
                .No = "3.0"
                .Description = "AUTOMATIC DISCONNECTION OF SUPPLY"
                .IsCategoryItem = True
            End With
            ' A new heading object starts the 3.1 block, so the 1.2 heading keeps only 1.2.1 and
            ' 1.2.2. The nine rows 3.1.1 to 3.1.9 that follow all attach to this object. With the
            ' header and 3.2, section 3 adds 12 rows.
            itemheading = New InsepctionItemBase
            _InspectionItems.Add(itemheading)
            With itemheading
                .No = "3.1"
                .Description = "Main earthing/bonding arrangements (411.3; Chap 54)"
                .IsCategoryItem = True
                .Category = item0
            End With
            item1 = New InsepctionItemBase
            _InspectionItems.Add(item1)
            With item1
                .Category = itemheading
                .No = "3.1.1"
                .Description = "Presence and condition of distributor’s earthing arrangement (542.1.2.1; 542.1.2.2)"
            End With
            item1 = New InsepctionItemBase
            _InspectionItems.Add(item1)
            With item1
                .Category = itemheading
                .No = "3.1.2"
                .Description = "Presence and condition of earth electrode connection where applicable (542.1.2.3)"
            End With
            item1 = New InsepctionItemBase
            _InspectionItems.Add(item1)
            With item1
                .Category = itemheading
                .No = "3.1.3"
                .Description = "Provision of earthing/bonding labels at all appropriate locations (514.13.1)"
            End With
            item1 = New InsepctionItemBase
            _InspectionItems.Add(item1)
            With item1
                .Category = itemheading
                .No = "3.1.4"
                .Description = "Adequacy of earthing conductor size (542.3; 543.1.1)"
            End With
            item1 = New InsepctionItemBase
            _InspectionItems.Add(item1)
            With item1
                .Category = itemheading
                .No = "3.1.5"
                .Description = "Adequacy of earthing conductor connections (542.3.2)"
            End With
            item1 = New InsepctionItemBase
            _InspectionItems.Add(item1)
            With item1
                .Category = itemheading
                .No = "3.1.6"
                .Description = "Accessibility of earthing conductor connections (543.3.2)"
            End With
            item1 = New InsepctionItemBase
            _InspectionItems.Add(item1)
            With item1
                .Category = itemheading
                .No = "3.1.7"
                .Description = "Adequacy of main protective bonding conductor sizes (544.1)"
            End With
            item1 = New InsepctionItemBase
            _InspectionItems.Add(item1)
            With item1
                .Category = itemheading
                .No = "3.1.8"
                .Description =
                    "Adequacy and location of main protective bonding conductor connections (543.3.2; 544.1.2)"
            End With
            item1 = New InsepctionItemBase
            _InspectionItems.Add(item1)
            With item1
                .Category = itemheading
                .No = "3.1.9"
                .Description = "Accessibility of all protective bonding connections (543.3.2)"
            End With
            ' 3.2 takes the section header as its parent, not the 3.1 heading. That makes it a
            ' sibling of 3.1 even though it follows the 3.1 rows in the list.
            item1 = New InsepctionItemBase
            _InspectionItems.Add(item1)
            With item1
                .Category = item0
                .No = "3.2"
                .Description = "FELV - requirements satisfied (411.7; 411.7.1)"
            End With

            item0 = New InsepctionItemBase
            _InspectionItems.Add(item0)
            With item0
                .No = "4.0"
                ' The pieces are joined with & and nothing is inserted between them. The trailing
                ' space inside the first literal is the only thing that separates "should" from
                ' "be" in the stored text.
                .Description =
                    "OTHER METHODS OF PROTECTION (where the methods of protection listed below are employed, details should " &
                    "be provided on separate sheets)"
                .IsCategoryItem = True
            End With
            ' Section 4 has no heading level. Its five rows, 4.1 to 4.5, all take item0 directly,
            ' so the section adds six rows including its header.
            item1 = New InsepctionItemBase
            _InspectionItems.Add(item1)
            With item1
                .Category = item0
                .No = "4.1"
                .Description = "Non-conducting location (418.1)"
            End With
            item1 = New InsepctionItemBase
            _InspectionItems.Add(item1)
            With item1
                .Category = item0
                .No = "4.2"
                .Description = "Earth-free local equipotential bonding (418.2)"
            End With
            item1 = New InsepctionItemBase
            _InspectionItems.Add(item1)
            With item1
                .Category = item0
                .No = "4.3"
                .Description = "Electrical separation (Section 413; 418.3)"
            End With
            item1 = New InsepctionItemBase
            _InspectionItems.Add(item1)
            With item1
                .Category = item0
                .No = "4.4"
                .Description = "Double insulation (Section 412)"
            End With
            item1 = New InsepctionItemBase
            _InspectionItems.Add(item1)
            With item1
                .Category = item0
                .No = "4.5"
                .Description = "Reinforced insulation (Section 412)"
            End With

            item0 = New InsepctionItemBase
            _InspectionItems.Add(item0)
            With item0
                .No = "5.0"
                .Description = "DISTRIBUTION EQUIPMENT - CONSUMER UNIT(S) / DISTRIBUTION BOARD(S)"
                .IsCategoryItem = True
            End With
            ' All 26 rows of section 5, from 5.1 to 5.26, attach directly to the 5.0 header. With
            ' the header, this section adds 27 rows, the largest block of the certificate-only
            ' sections.
            item1 = New InsepctionItemBase
            _InspectionItems.Add(item1)
            With item1
                .Category = item0
                .No = "5.1"
                .Description = "Adequacy of working space/accessibility to equipment (132.12; 513.1)"
            End With
            item1 = New InsepctionItemBase
            _InspectionItems.Add(item1)
            With item1
                .Category = item0
                .No = "5.2"
                .Description = "Security of fixing (134.1.1)"
            End With
            item1 = New InsepctionItemBase
            _InspectionItems.Add(item1)
            With item1
                .Category = item0
                .No = "5.3"
                .Description = "Condition of insulation of live parts (416.1)"
            End With
            item1 = New InsepctionItemBase
            _InspectionItems.Add(item1)
            With item1
                .Category = item0
                .No = "5.4"
                .Description = "Adequacy/security of barriers (416.2)"
            End With
            item1 = New InsepctionItemBase
            _InspectionItems.Add(item1)
            With item1
                .Category = item0
                .No = "5.5"
                .Description = "Condition of enclosure(s) in terms of IP rating etc (416.2)"
            End With
            item1 = New InsepctionItemBase
            _InspectionItems.Add(item1)
            With item1
                .Category = item0
                .No = "5.6"
                .Description = "Condition of enclosure(s) in terms of fire rating etc (421.1.201; 526.5)"
            End With
            item1 = New InsepctionItemBase
            _InspectionItems.Add(item1)
            With item1
                .Category = item0
                .No = "5.7"
                .Description = "Enclosure not damaged/deteriorated so as to impair safety (651.2)"
            End With
            item1 = New InsepctionItemBase
            _InspectionItems.Add(item1)
            With item1
                .Category = item0
                .No = "5.8"
                .Description = "Presence and effectiveness of obstacles (417.2)"
            End With
            item1 = New InsepctionItemBase
            _InspectionItems.Add(item1)
            With item1
                .Category = item0
                .No = "5.9"
                .Description = "Presence of main switch(es), linked where required (462.1.201)"
            End With
            item1 = New InsepctionItemBase
            _InspectionItems.Add(item1)
            With item1
                .Category = item0
                ' No is text. "5.10" follows "5.9" only because of the Add order; a plain text
                ' sort would place it after "5.1".
                .No = "5.10"
                .Description = "Operation of main switch(es) (functional check) (643.10)"
            End With
            item1 = New InsepctionItemBase
            _InspectionItems.Add(item1)
            With item1
                .Category = item0
                .No = "5.11"
                .Description = "Manual operation of circuit-breakers and RCDs to prove disconnection (643.10)"
            End With
            item1 = New InsepctionItemBase
            _InspectionItems.Add(item1)
            With item1
                .Category = item0
                .No = "5.12"
                .Description = "Confirmation that integral test button/switch causes RCD(s) to trip when operated (functional check) (643.10)"
            End With
            item1 = New InsepctionItemBase
            _InspectionItems.Add(item1)
            With item1
                .Category = item0
                .No = "5.13"
                .Description = "RCD(s) provided for fault protection – includes RCBOs (411.4.204; 411.5.2; 531.2)"
            End With
            item1 = New InsepctionItemBase
            _InspectionItems.Add(item1)
            With item1
                .Category = item0
                .No = "5.14"
                .Description = "RCD(s) provided for additional protection, where required - includes RCBOs (411.3.3; 415.1)"
            End With
            item1 = New InsepctionItemBase
            _InspectionItems.Add(item1)
            With item1
                .Category = item0
                .No = "5.15"
                .Description =
                    "Presence of RCD six-monthly test notice at or near equipment, where required (514.12.2)"
            End With
            item1 = New InsepctionItemBase
            _InspectionItems.Add(item1)
            With item1
                .Category = item0
                .No = "5.16"
                .Description =
                    "Presence of diagrams, charts or schedules at or near equipment, where required (514.9.1)"
            End With
            item1 = New InsepctionItemBase
            _InspectionItems.Add(item1)
            With item1
                .Category = item0
                .No = "5.17"
                .Description =
                    "Presence of non-standard (mixed) cable colour warning notice at or near equipment, where required (514.14)"
            End With
            item1 = New InsepctionItemBase
            _InspectionItems.Add(item1)
            With item1
                .Category = item0
                .No = "5.18"
                .Description =
                    "Presence of alternative supply warning notice at or near equipment, where required (514.15)"
            End With
            item1 = New InsepctionItemBase
            _InspectionItems.Add(item1)
            With item1
                .Category = item0
                .No = "5.19"
                .Description = "Presence of next inspection recommendation label (514.12.1)"
            End With
            item1 = New InsepctionItemBase
            _InspectionItems.Add(item1)
            With item1
                .Category = item0
                .No = "5.20"
                .Description = "Presence of other required labelling (please specify) (Section 514)"
            End With
            item1 = New InsepctionItemBase
            _InspectionItems.Add(item1)
            With item1
                .Category = item0
                .No = "5.21"
                .Description = "Compatibility of protective devices, bases and other components; correct type and rating (no signs of unacceptable thermal damage, arcing or " &
                    "overheating) (411.3.2; 411.4;, " &
                    "411.4.5;, 411.4.6; Sections 432, 433)"
            End With
            item1 = New InsepctionItemBase
            _InspectionItems.Add(item1)
            With item1
                .Category = item0
                .No = "5.22"
                .Description = "Single-pole switching or protective devices in line conductors only (132.14.1; 530.3.3)"
            End With
            item1 = New InsepctionItemBase
            _InspectionItems.Add(item1)
            With item1
                .Category = item0
                .No = "5.23"
                .Description = "Protection against mechanical damage where cables enter equipment (522.8.1; 522.8.5; 522.8.11)"
            End With
            item1 = New InsepctionItemBase
            _InspectionItems.Add(item1)
            With item1
                .Category = item0
                .No = "5.24"
                .Description = "Protection against electromagnetic effects where cables enter ferromagnetic enclosures (521.5.1)"
            End With
            item1 = New InsepctionItemBase
            _InspectionItems.Add(item1)
            With item1
                .Category = item0
                .No = "5.25"
                .Description = "Confirmation of indication that SPD is functional (651.4)"
            End With
            ' 5.26 is the last certificate-only row before the shared sections. By this point a
            ' certificate call has appended 60 rows for sections 1 to 5: 13, 2, 12, 6 and 27. The
            ' next row added is the 6.0 header.
            item1 = New InsepctionItemBase
            _InspectionItems.Add(item1)
            With item1
                .Category = item0
                .No = "5.26"
                .Description = "Confirmation of indication that AFDD(s) are operational (421.1.7; 532.6; 651.2(e))"
            End With

        Else
            ' When this branch runs, no row has been added yet and the three objects from the
            ' declarations are untouched. Only the label strings change, so the shared sections
            ' below produce "A.0", "B.0" and so on where certificate mode produces "6.0", "7.0".
            certStart = "A"
            certNext = "B"
            certNext2 = "C"
            certNext3 = "D"

            certNext4 = "E"
            certNext5 = "F"
            certNext6 = "G"

        End If

        ' Everything from here on runs in both modes. The only difference between modes is the
        ' label taken from the variables set above.
        item0 = New InsepctionItemBase
        ' In non-certificate mode this Add is the first change to the list. A list passed as
        ' Nothing therefore fails here with a NullReferenceException before any row is appended;
        ' in certificate mode the same failure comes at the 1.0 Add. On an empty list with
        ' Certificate False, this row ends up at index 0.
        _InspectionItems.Add(item0)
        With item0
            .No = certStart & ".0"
            .Description = "DISTRIBUTION CIRCUITS"
            .IsCategoryItem = True
        End With
        ' Rows .1 to .14 of this section attach straight to the header. Only the .15 block further
        ' down adds a third level. Counting the header, the .15 heading and its two rows, the
        ' section adds 28 rows.
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = item0
            .No = certStart & ".1"
            .Description = "Identification of conductors (514.3.1)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = item0
            .No = certStart & ".2"
            .Description = "Cables correctly supported throughout their run (521.10.202; 522.8.5)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = item0
            .No = certStart & ".3"
            .Description = "Condition of insulation of live parts (416.1)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = item0
            .No = certStart & ".4"
            .Description = "Non-sheathed cables protected by enclosure in conduit, ducting or trunking (521.10.1)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = item0
            .No = certStart & ".5"
            .Description = "Suitability of containment systems for continued use (including flexible conduit) (Section 522)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = item0
            .No = certStart & ".6"
            .Description = "Cables correctly terminated in enclosures (Section 526)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = item0
            .No = certStart & ".7"
            .Description = "Confirmation that ALL conductor connections, including connections to busbars, are " &
                "correctly located in terminals and are tight and secure (526.1)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = item0
            .No = certStart & ".8"
            .Description =
                "Examination of cables for signs of unacceptable thermal or mechanical damage/deterioration (421.1; 522.6)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = item0
            .No = certStart & ".9"
            .Description =
                "Adequacy of cables for current-carrying capacity with regard for the type and nature of installation (Section 523)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = item0
            ' The suffix is plain text, so the label becomes "6.10" or "A.10"; nothing derives it
            ' from a counter. Inserting a row in the middle of a section means renumbering every
            ' later literal by hand, or the labels will skip or repeat.
            .No = certStart & ".10"
            .Description = "Adequacy of protective devices: type and rated current for fault protection (411.33; 530.3.201)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = item0
            .No = certStart & ".11"
            .Description = "Presence and adequacy of circuit protective conductors (411.3.1.1; 543)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = item0
            .No = certStart & ".12"
            .Description = "Coordination between conductors and overload protective devices (433.1; 533.2.1)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = item0
            .No = certStart & ".13"
            .Description =
                "Cable installation methods/practices with regard to the type and nature of installation and external influences (Section 522)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = item0
            .No = certStart & ".14"
            .Description = "Where exposed to direct sunlight, cable of a suitable type (522.11.1)"
        End With
        ' The .15 row is a heading nested under the section, with its own .15.1 and .15.2 rows.
        ' The .16 row goes back to item0 as its parent.
        itemheading = New InsepctionItemBase
        _InspectionItems.Add(itemheading)
        With itemheading
            .Category = item0
            .No = certStart & ".15"
            .Description =
                "Cables concealed under floors, above ceilings, in walls/partitions less than 50 mm from a surface, and in partitions containing metal parts"
            .IsCategoryItem = True
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = itemheading
            .No = certStart & ".15.1"
            .Description =
                "Installed in prescribed zones (see Section D. Extent and limitations) (522.6.202)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = itemheading
            .No = certStart & ".15.2"
            .Description =
                "Incorporating earthed armour or sheath, or run within earthed wiring system, or otherwise " &
                "protected against mechanical damage by nails, screws and the like (see Section D. Extent and limitations) (522.6.204)"
        End With
        ' From .16 to .25, itemheading keeps referring to the .15 heading but no row reads it. All
        ' ten of these rows attach to item0, so the section header ends with 25 direct children.
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = item0
            .No = certStart & ".16"
            .Description = "Provision of fire barriers, sealing arrangements and protection against thermal effects (Section 527)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = item0
            .No = certStart & ".17"
            .Description = "Band II cables segregated/separated from Band I cables (528.1)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = item0
            .No = certStart & ".18"
            .Description = "Cables segregated/separated from non-electrical services (528.3)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = item0
            .No = certStart & ".19"
            .Description = "Condition of circuit accessories (651.2)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = item0
            .No = certStart & ".20"
            .Description = "Suitability of circuit accessories for external influences (512.2)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = item0
            .No = certStart & ".21"
            .Description = "Single-pole switching or protective devices in line conductors only (132.14.1; 530.3.3)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = item0
            .No = certStart & ".22"
            .Description =
                "Adequacy of connections, including cpc’s, within accessories and to fixed and " &
                "stationary equipment – identify/record numbers and locations of items inspected (Section 526)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = item0
            .No = certStart & ".23"
            .Description = "Presence, operation and correct location of appropriate devices for isolation and switching (Chapter 46; Section 537)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = item0
            .No = certStart & ".24"
            .Description = "General condition of wiring systems (651.2)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = item0
            .No = certStart & ".25"
            .Description = "Temperature rating of cable insulation (522.1.1; Table 52.1)"
        End With

        ' Final circuits take the second label, giving "7.x" on the certificate and "B.x"
        ' otherwise.
        item0 = New InsepctionItemBase
        ' The final-circuits header is appended straight after .25, so the sections appear in the
        ' list in label order. item0 now names this header, while the distribution-circuits header
        ' stays referenced by its 25 direct children.
        _InspectionItems.Add(item0)
        With item0
            .No = certNext & ".0"
            .Description = "FINAL CIRCUITS"
            .IsCategoryItem = True
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            ' Several rows here repeat wording from the distribution-circuits section, for example
            ' .1 to .5. Each is still its own string literal on its own object, so editing one
            ' section's text leaves the other unchanged.
            .Category = item0
            .No = certNext & ".1"
            .Description = "Identification of conductors (514.3.1)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = item0
            .No = certNext & ".2"
            .Description = "Cables correctly supported throughout their run (521.10.202; 522.8.5)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = item0
            .No = certNext & ".3"
            .Description = "Condition of insulation of live parts (416.1)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = item0
            .No = certNext & ".4"
            .Description = "Non-sheathed cables protected by enclosure in conduit, ducting or trunking (521.10.1)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = item0
            .No = certNext & ".5"
            .Description = "Suitability of containment systems for continued use (including flexible conduit) (Section 522)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = item0
            .No = certNext & ".6"
            .Description =
                "Adequacy of cables for current-carrying capacity with regard for the type and nature of installation (Section 523)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = item0
            .No = certNext & ".7"
            .Description = "Adequacy of protective devices: type and rated current for fault protection (411.3)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = item0
            .No = certNext & ".8"
            .Description = "Presence and adequacy of circuit protective conductors (411.3.1.1; 543)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = item0
            .No = certNext & ".9"
            .Description = "Co-ordination between conductors and overload protective devices (433.1; 533.2.1)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = item0
            .No = certNext & ".10"
            .Description =
                "Wiring system(s) appropriate for the type and nature of the installation and external influences (Section 522)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = item0
            .No = certNext & ".11"
            .Description =
                "Cables concealed under floors, above ceilings, in walls/partitions, adequately protected against damage (522.6.201; 522.6.202; 522.6.203; 522.6.204)"
        End With
        ' The .12 heading holds three rows. The .13 heading is a separate object created further
        ' on, so .12.x rows keep pointing at this one.
        itemheading = New InsepctionItemBase
        _InspectionItems.Add(itemheading)
        With itemheading
            .Category = item0
            ' The three rows .12.1 to .12.3 attach to this heading. The texts of .12.1 and .12.2
            ' match the .15.1 and .15.2 rows of the distribution-circuits section word for word,
            ' as separate literals.
            .No = certNext & ".12"
            .Description =
                "Wiring systems and cable installation methods/practices with regard to the type and nature of installation and external influences (Section 522)"
            .IsCategoryItem = True
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = itemheading
            .No = certNext & ".12.1"
            .Description =
                "Installed in prescribed zones (see Section D. Extent and limitations) (522.6.202)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = itemheading
            .No = certNext & ".12.2"
            .Description =
                "Incorporating earthed armour or sheath, or run within earthed wiring system, or otherwise " &
                "protected against mechanical damage by nails, screws and the like (see Section D. Extent and limitations) (522.6.204)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = itemheading
            .No = certNext & ".12.3"
            .Description =
                "Cables concealed under floors, above ceilings or in walls/partitions, adequately protected against damage (see Section D. Extent and limitations) (522.6.2.4)"
        End With

        ' The .13 heading holds the five 30 mA RCD rows. The .14 row returns to the section header
        ' as parent.
        itemheading = New InsepctionItemBase
        _InspectionItems.Add(itemheading)
        With itemheading
            .Category = item0
            .No = certNext & ".13"
            .Description = "Provision of additional protection by 30 mA RCD"
            .IsCategoryItem = True
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            ' Rows .13.1 to .13.5 are the only children of the .13 heading. Each takes itemheading
            ' while it names that heading, and no later row in the section attaches to it.
            .Category = itemheading
            .No = certNext & ".13.1"
            .Description = "For circuits used to supply mobile equipment not exceeding 32 A rating for use outdoors (411.3.3)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = itemheading
            .No = certNext & ".13.2"
            .Description = "For all socket-outlets of rating 32 A or less unless exempt (411.3.3)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = itemheading
            .No = certNext & ".13.3"
            .Description = "For cables concealed in walls at a depth of less than 50 mm (522.6.202; 522.6.203)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = itemheading
            .No = certNext & ".13.4"
            .Description = "For cables concealed in walls/partitions containing metal parts regardless of depth (522.6.203)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = itemheading
            .No = certNext & ".13.5"
            .Description = "For final circuits supplying luminaires within domestic (household) premises (411.3.4)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = item0
            .No = certNext & ".14"
            .Description = "Provision of fire barriers, sealing arrangements and protection against thermal effects (Section 527)"
            ' Inside With item1 this line goes through the heading variable, so it acts on the .13
            ' heading, not on the .14 row being filled in. The .14 row stays an ordinary item
            ' whose parent is the section header.
            itemheading.IsCategoryItem = True
        End With

        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = item0
            .No = certNext & ".15"
            .Description = "Band II cables segregated/separated from Band I cables (528.1)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = item0
            .No = certNext & ".16"
            .Description = "Cables segregated/separated from non-electrical services (528.3)"
        End With
        ' The .17 heading needs a new object here, because the variable still points at the .13
        ' heading.
        itemheading = New InsepctionItemBase
        _InspectionItems.Add(itemheading)
        With itemheading
            .Category = item0
            .No = certNext & ".17"
            .Description = "Termination of cables at enclosures – identify/record numbers and locations of items " &
                "inspected (Section 526)"
            .IsCategoryItem = True
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            ' Rows .17.1 to .17.4 all attach to the .17 heading. From .18 onward, each row assigns
            ' Category = item0 and returns to the header level.
            .Category = itemheading
            .No = certNext & ".17.1"
            .Description = "Connections under no undue strain (526.6)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = itemheading
            .No = certNext & ".17.2"
            .Description = "No basic insulation of a conductor visible outside enclosure (526.8)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = itemheading
            .No = certNext & ".17.3"
            .Description = "Connections of live conductors adequately enclosed (526.5)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = itemheading
            .No = certNext & ".17.4"
            .Description = "Adequately connected at point of entry to enclosure (glands, bushes etc.) (522.8.5)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = item0
            .No = certNext & ".18"
            .Description = "Condition of accessories including socket-outlets, switches and joint boxes (651.2(e))"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = item0
            .No = certNext & ".19"
            .Description = "Suitability of accessories for external influences (512.2)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = item0
            .No = certNext & ".20"
            .Description = "Single-pole switching or protective devices in line conductors only (132.14.1, 530.3.3)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = item0
            .No = certNext & ".21"
            ' .21 ends the final-circuits section. It adds 34 rows: the header, the .12, .13 and
            ' .17 headings, twelve of their nested rows, and eighteen rows directly under the
            ' header.
            .Description = "Confirmation of indication that AFDD is functional (643.10)"
        End With


        ' Isolation and switching uses the third label. Each of its four headings (.1 to .4) gets
        ' a fresh object before its rows are added.
        item0 = New InsepctionItemBase
        _InspectionItems.Add(item0)
        With item0
            .No = certNext2 & ".0"
            .Description = "ISOLATION AND SWITCHING"
            .IsCategoryItem = True
        End With

        ' This is the first of four headings in section 8. Unlike sections 6 and 7, every item row
        ' here sits under a heading, so only the four headings themselves have item0 as their
        ' Category.
        itemheading = New InsepctionItemBase
        _InspectionItems.Add(itemheading)
        With itemheading
            .Category = item0
            .No = certNext2 & ".1"
            .Description = "Isolators (462; 537.2):"
            .IsCategoryItem = True
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = itemheading
            ' certNext2 & ".1.1" gives "8.1.1" or "C.1.1". In this section, each three-part label
            ' matches the heading its row attaches to, which is not true of row 1.1.7 earlier.
            .No = certNext2 & ".1.1"
            .Description = "Presence and location of appropriate devices (Section 462; 537.2.7)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = itemheading
            .No = certNext2 & ".1.2"
            .Description = "Acceptable location – state if local or remote from equipment in question " &
                "(Section 462; 537.2.7)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = itemheading
            .No = certNext2 & ".1.3"
            .Description = "Capable of being secured in the OFF position (462.3)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = itemheading
            .No = certNext2 & ".1.4"
            .Description = "Correct operation verified (643.10)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = itemheading
            .No = certNext2 & ".1.5"
            .Description = "Clearly identified by position and/or durable marking (537.2.7)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = itemheading
            .No = certNext2 & ".1.6"
            .Description = "Warning label posted in situations where live parts cannot be isolated by " &
                "the operation of a single device (514.11.1; 537.1.2)"
        End With
        itemheading = New InsepctionItemBase
        _InspectionItems.Add(itemheading)
        With itemheading
            .Category = item0
            .No = certNext2 & ".2"
            .Description = "Switching off for mechanical maintenance (Section 464; 537.3.2):"
            .IsCategoryItem = True
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = itemheading
            .No = certNext2 & ".2.1"
            .Description = "Presence and condition of appropriate devices (464.1; 527.3.2)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = itemheading
            .No = certNext2 & ".2.2"
            .Description = "Acceptable location – state if local or remote from equipment in question" &
                           " (537.3.2.4)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = itemheading
            .No = certNext2 & ".2.3"
            .Description = "Capable of being secured in the OFF position (462.3)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = itemheading
            .No = certNext2 & ".2.4"
            .Description = "Correct operation verified (642.10)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = itemheading
            .No = certNext2 & ".2.5"
            .Description = "Clearly identified by position and/or durable marking (537.3.2.4)"
        End With
        itemheading = New InsepctionItemBase
        _InspectionItems.Add(itemheading)
        With itemheading
            .Category = item0
            .No = certNext2 & ".3"
            .Description = "Emergency switching/stopping  (Section 465; 537.3.3)"
            .IsCategoryItem = True
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = itemheading
            .No = certNext2 & ".3.1"
            .Description = "Presence and condition of appropriate devices (Section 465; 537.3.3; 537.4)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = itemheading
            .No = certNext2 & ".3.2"
            .Description = "Readily accessible for operation where danger might occur (537.3.3.6)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = itemheading
            .No = certNext2 & ".3.3"
            .Description = "Correct operation verified (643.10)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = itemheading
            .No = certNext2 & ".3.4"
            .Description = "Clearly identified by position and/or durable marking (537.3.3.6)"
        End With
        itemheading = New InsepctionItemBase
        _InspectionItems.Add(itemheading)
        With itemheading
            .Category = item0
            .No = certNext2 & ".4"
            .Description = "Functional switching (463.1; 537.3.1):"
            .IsCategoryItem = True
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = itemheading
            ' Rows .4.1 and .4.2 close section 8. It adds 22 rows: the header, four headings, and
            ' seventeen item rows (six, five, four and two under the respective headings).
            .No = certNext2 & ".4.1"
            .Description = "Presence and condition of appropriate devices (537.3.1.1; 537.3.1.2)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = itemheading
            .No = certNext2 & ".4.2"
            .Description = "Correct operation verified (537.3.1.1; 537.3.1.2)"
        End With

        ' Section 9 uses certNext3, giving "9.0" or "D.0". Its first six rows attach directly to
        ' the header, and only the .7 recessed-luminaire block adds a heading level.
        item0 = New InsepctionItemBase
        _InspectionItems.Add(item0)
        With item0
            .No = certNext3 & ".0"
            .Description = "CURRENT-USING EQUIPMENT (PERMANENTLY CONNECTED)"
            .IsCategoryItem = True
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = item0
            .No = certNext3 & ".1"
            .Description = "Condition of equipment in terms of IP rating etc (416.2)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = item0
            .No = certNext3 & ".2"
            .Description = "Equipment does not constitute a fire hazard (Section 421)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = item0
            .No = certNext3 & ".3"
            .Description = "Enclosure not damaged/deteriorated so as to impair safety (134.1.1; 416.2; 512.2)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = item0
            .No = certNext3 & ".4"
            .Description = "Suitability for the environment and external influences (512.2)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = item0
            .No = certNext3 & ".5"
            .Description = "Security of fixing (134.1.1)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = item0
            .No = certNext3 & ".6"
            .Description =
                "Cable entry holes in ceiling above luminaires, sized or sealed so as to " &
                "restrict the spread of fire: List number and location of luminaires inspected " &
                "(separate page) (527.2)"
        End With
        itemheading = New InsepctionItemBase
        _InspectionItems.Add(itemheading)
        With itemheading
            .Category = item0
            ' Inside With itemheading, itemheading.No and .No name the same object, so these two
            ' lines behave like the shorthand form.
            itemheading.No = certNext3 & ".7"
            itemheading.Description = "Recessed luminaires (downlighters):"
            .IsCategoryItem = True
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = itemheading
            .No = certNext3 & ".7.1"
            .Description =
                "Correct type of lamps fitted (559.3.1)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = itemheading
            .No = certNext3 & ".7.2"
            ' Each doubled quote inside the literal stands for one quote character. The stored
            ' text therefore has the words fire rated wrapped in quote marks.
            .Description = "Installed to minimise build-up of heat by use of ""fire rated"" fittings, insulation displacement box or similar (421.1.2)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = itemheading
            .No = certNext3 & ".7.3"
            .Description = "No signs of overheating to surrounding building fabric (559.4.1)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = itemheading
            .No = certNext3 & ".7.4"
            ' .7.4 ends section 9, which adds 12 rows: the header, six direct rows, the .7 heading
            ' and its four rows.
            .Description = "No signs of overheating to conductors/terminations (526.1)"
        End With

        ' The bath or shower section uses the fifth label: "10.x" on the certificate, "E.x"
        ' otherwise.
        item0 = New InsepctionItemBase
        _InspectionItems.Add(item0)
        With item0
            .No = certNext4 & ".0"
            .Description = "LOCATION(S) CONTAINING A BATH OR SHOWER"
            .IsCategoryItem = True
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            ' All eight rows of this section attach to the header, and there is no heading level
            ' here. The section adds nine rows.
            .Category = item0
            .No = certNext4 & ".1"
            .Description =
                            "Additional protection for all low voltage (LV) circuits by RCD not exceeding 30 mA (701.411.3.3)"
            ' The object for the .2 row is created here, while the .1 With block is still open.
            ' The .1 row was already appended at the top of that block and all its fields are set.
            ' A With block evaluates item1 only once, on entry, so any member set after this line
            ' inside the block would still land on the .1 row, not the new one.
            item1 = New InsepctionItemBase
        End With
        ' This appends the .2 row made inside the previous With block. It is the only row here
        ' without a New on the line just before its Add.
        _InspectionItems.Add(item1)
        With item1
            .Category = item0
            .No = certNext4 & ".2"
            .Description = "Where used as a protective measure, requirements for SELV or PELV met (701.414.4.5)"
        End With
        ' From .3 onward, the usual New-then-Add order resumes, so each remaining row of this
        ' section is its own object, created on the line before its Add.
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = item0
            .No = certNext4 & ".3"
            .Description = "Shaver sockets comply with BS EN 61558-2-5 formerly BS 3535 (701.512.3)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = item0
            .No = certNext4 & ".4"
            .Description = "Presence of supplementary bonding conductorss, where required (701.415.2)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = item0
            .No = certNext4 & ".5"
            .Description = "Low voltage (e.g. 230 volt) socket-outlets sited at least 3 m from zone 1 (701.512.3)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = item0
            .No = certNext4 & ".6"
            .Description = "Suitability of equipment for external influences for installed location in terms of IP rating (701.512.2)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = item0
            .No = certNext4 & ".7"
            .Description = "Suitability of accessories and controlgear etc. for a particular zone (701.512.3)"
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = item0
            .No = certNext4 & ".8"
            .Description = "Suitability of current-using equipment for particular position within the location (701.55)"
        End With

        item0 = New InsepctionItemBase
        _InspectionItems.Add(item0)
        With item0
            ' Unlike the other sections, this header carries no ".0": it reads "11" or "F". The
            ' ".0" label goes on the heading row below. On the certificate the rows read "11",
            ' "11.0", "11.1"…"11.5".
            .No = certNext5
            .Description = "OTHER PART 7 SPECIAL INSTALLATIONS OR LOCATIONS"
            .IsCategoryItem = True
        End With
        itemheading = New InsepctionItemBase
        _InspectionItems.Add(itemheading)
        With itemheading
            .Category = item0
            .No = certNext5 & ".0"
            .Description = "List all other special installations or locations present. (Record separately the results of particular inspections carried out and attach to the report.)"
            .IsCategoryItem = True
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = itemheading
            .No = certNext5 & ".1"
            ' This and the next four rows have DescriptionEditable set and no Description set.
            ' They are five open slots for the user to name other special locations.
            .DescriptionEditable = True
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = itemheading
            .No = certNext5 & ".2"
            .DescriptionEditable = True
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = itemheading
            .No = certNext5 & ".3"
            .DescriptionEditable = True
        End With
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = itemheading
            .No = certNext5 & ".4"
            .DescriptionEditable = True
        End With
        ' This is the last of five fixed open slots. The count comes from these five blocks, not
        ' from any parameter, and with its header and heading section 11 adds seven rows. In
        ' non-certificate mode this is the final row appended, so an empty list ends with 112
        ' rows.
        item1 = New InsepctionItemBase
        _InspectionItems.Add(item1)
        With item1
            .Category = itemheading
            .No = certNext5 & ".5"
            .DescriptionEditable = True
        End With

        ' Section 12 appears only on the full certificate. It follows the section 11 pattern: a
        ' header "12", a heading "12.0" and five editable rows "12.1"…"12.5".
        If Certificate = True Then
            item0 = New InsepctionItemBase
            _InspectionItems.Add(item0)
            With item0
                .No = certNext6
                .Description = "PROSUMER’S LOW VOLTAGE ELECTRICAL INSTALLATION(S)"
                .IsCategoryItem = True
            End With
            itemheading = New InsepctionItemBase
            _InspectionItems.Add(itemheading)
            With itemheading
                .Category = item0
                .No = certNext6 & ".0"
                ' The heading text is one sentence split across two literals joined with &, so the
                ' join adds no line break.
                .Description = "List all inspection items relating to Chapter 82. (Record separately the results of the particular inspections carried out and attach to " &
                    "the report.)"
                .IsCategoryItem = True
            End With
            item1 = New InsepctionItemBase
            _InspectionItems.Add(item1)
            With item1
                .Category = itemheading
                .No = certNext6 & ".1"
                .DescriptionEditable = True
            End With
            item1 = New InsepctionItemBase
            _InspectionItems.Add(item1)
            With item1
                .Category = itemheading
                .No = certNext6 & ".2"
                .DescriptionEditable = True
            End With
            item1 = New InsepctionItemBase
            _InspectionItems.Add(item1)
            With item1
                .Category = itemheading
                .No = certNext6 & ".3"
                .DescriptionEditable = True
            End With
            item1 = New InsepctionItemBase
            _InspectionItems.Add(item1)
            With item1
                .Category = itemheading
                .No = certNext6 & ".4"
                .DescriptionEditable = True
            End With
            item1 = New InsepctionItemBase
            _InspectionItems.Add(item1)
            With item1
                .Category = itemheading
                .No = certNext6 & ".5"
                .DescriptionEditable = True
            End With
        End If

        ' Sets Ref on every row in the list, including rows the caller had placed there before
        ' this call. When reference is Nothing the loop is skipped, so Ref keeps whatever each row
        ' already held rather than being cleared.
        If reference IsNot Nothing Then
            ' For Each over a List throws an InvalidOperationException if rows are added or
            ' removed during the loop. The body only assigns Ref, so the list keeps its membership
            ' and each row is visited once, in list order.
            For Each o In _InspectionItems
                ' The same reference value is assigned on every pass. Nothing in the loop treats
                ' headers, headings, editable slots or ordinary rows differently.
                o.Ref = reference
            Next
        End If
    End Sub

End Class
