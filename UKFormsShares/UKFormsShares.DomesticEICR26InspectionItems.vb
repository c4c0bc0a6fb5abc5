' Builds an electrical inspection checklist as one flat list of row objects, where each row's
' Category reference turns the list into a tree up to three levels deep: top-level heading, nested
' heading, then item. Three local variables act as cursors. x holds the current top-level heading,
' xii the current nested heading and xi the row being filled, and a row's parent is whichever of
' these its Category is set from. Each row goes through the same steps: a new instance, Add to the
' list, then its fields are set. The Certificate flag chooses between two passes over the same
' shared sections, and the certificate pass adds extra sections before and after them. A final
' loop stamps an optional reference onto every item in the list.
Partial Public Class UKFormsShares
    ''' <summary>
    ''' Appends the checklist to _InspectionItems. The list must already exist (Add on Nothing
    ''' throws) and is not cleared first, so a second call adds every row again. Certificate chooses
    ''' the numbering (4/5/6/7/8 or A/B/C/D) and whether sections 1 to 3 and the prosumer section
    ''' are included. Rows end up in the list in the order of the Add calls; Category only records
    ''' each row's heading.
    ''' </summary>
    Public Shared Sub InitInspectionItemsEICR_Domestic_26(ByRef _InspectionItems As List(Of InsepctionItemBase), ByVal Certificate As Boolean, Optional ByVal reference As Object = Nothing)

        ' With "As New" on several names, each variable gets its own instance, so x, xi and xii
        ' start as three separate rows. In the schedule form all three are replaced before any is
        ' added, so none of them reaches the list.
        Dim x, xi, xii As New InsepctionItemBase
        ' Section prefixes for the certificate form, where sections 1 to 3 come first. The
        ' schedule branch overrides them. For example, the third consumer unit item is "4.3" here
        ' and "A.3" on the schedule.
        Dim N_Sectionletter = "4"
        ' S_Sectionletter feeds the FINAL CIRCUITS rows, N_Sectionletter_Bath the bath or shower
        ' rows, N_Sectionletter_Bath_Item the other special locations rows and
        ' N_Sectionletter_Other the prosumer rows, while N_Sectionletter feeds the consumer unit
        ' rows. Each holds text, and every No below is built from it with &, not by arithmetic.
        Dim S_Sectionletter = "5"
        Dim N_Sectionletter_Bath = "6"
        Dim N_Sectionletter_Bath_Item = "7"
        Dim N_Sectionletter_Other = "8"

        ' The intake, other sources and earthing/bonding sections are built only for the
        ' certificate form.
        If Certificate Then
            ' The method never sets Category on top-level headings such as 1.0. Every nested
            ' heading and item below gets one, so a row left without a parent here is a top-level
            ' section.
            _InspectionItems.Add(x)

            ' No is text, so "1.0" keeps its trailing zero exactly as written.
            x.No = "1.0"
            ' vbNewLine puts the line break into the stored description, so this heading text
            ' spans two lines.
            x.Description = "INTAKE EQUIPMENT (VISUAL INSPECTION ONLY)" & vbNewLine & "An outcome against an item in this section, other than access to live parts, should not be used to determine the overall outcome."
            ' IsCategoryItem is set only on heading and nested-heading rows. Item rows never touch
            ' it and keep whatever default the class gives them.
            x.IsCategoryItem = True

            ' 1.1 is a heading nested under 1.0. Rows 1.1.1 to 1.1.6 point to it through Category.
            _InspectionItems.Add(xii)
            xii.No = "1.1"
            xii.Description = "For this section only, where inadequacies are found, an ‘X’ should be put against the appropriate item and a comment made in Section F."
            xii.IsCategoryItem = True
            ' Category is read from x at this moment, so 1.1 links to the 1.0 object itself. Later
            ' reassignments of the variable x do not move this link.
            xii.Category = x


            ' Like x and xii, this instance comes from the Dim line. These are the three rows
            ' added without a New just before them; every later row gets a fresh instance first.
            _InspectionItems.Add(xi)

            ' Rows 1.1.1 to 1.1.6 all take xii as parent while it still refers to 1.1. The
            ' variable is replaced only at the note row.
            xi.Category = xii
            xi.No = "1.1.1"
            xi.Description = "Service cable"
            ' Items are added before their fields are set. This works only if InsepctionItemBase
            ' is a class, so the list holds the same object that is then filled in; a structure
            ' would leave blank copies in the list. A fresh New is needed before each row for the
            ' same reason: reusing the object would overwrite the row already added.
            xi = New InsepctionItemBase
            _InspectionItems.Add(xi)
            xi.Category = xii
            xi.No = "1.1.2"
            xi.Description = "Service head"
            xi = New InsepctionItemBase
            _InspectionItems.Add(xi)
            xi.Category = xii
            xi.No = "1.1.3"
            xi.Description = "Earthing arrangement"
            xi = New InsepctionItemBase
            _InspectionItems.Add(xi)
            xi.Category = xii
            xi.No = "1.1.4"
            xi.Description = "Meter tails"
            xi = New InsepctionItemBase
            _InspectionItems.Add(xi)
            xi.Category = xii
            xi.No = "1.1.5"
            xi.Description = "Metering equipment"
            xi = New InsepctionItemBase
            _InspectionItems.Add(xi)
            xi.Category = xii
            xi.No = "1.1.6"
            xi.Description = "Means of isolation (where present)"
            ' This note row reuses xii, so the next item (1.1.7) sits under the note rather than
            ' under 1.1. Its No, ". . .", is a literal label, so No is not always a number.
            xii = New InsepctionItemBase
            ' Rows appear in the list in Add order, so the note row sits between 1.1.6 and 1.1.7.
            _InspectionItems.Add(xii)
            xii.No = ". . ."
            ' Two vbNewLine in a row leave an empty line between NOTE 1 and NOTE 2 in the stored
            ' text.
            xii.Description = "NOTE 1: For this section only, where inadequacies are found, an ‘X’ should be put against the appropriate item and a comment made in Section G." & vbNewLine & vbNewLine & "NOTE 2: Where an inadequacy in the intake equipment is encountered, and where this might result in a dangerous or potentially dangerous situation, the person ordering the inspection and testing and/or dutyholder must be informed. It is strongly recommended that the person ordering the work informs the appropriate authority."
            xii.IsCategoryItem = True
            xii.Category = x
            xi = New InsepctionItemBase
            _InspectionItems.Add(xi)
            xi.Category = xii
            xi.No = "1.1.7"
            xi.Description = "Person ordering work/dutyholder notified (Yes or N/A)"
            ' Like 1.1 and the note row, 1.2 hangs from x. That gives 1.0 three nested headings,
            ' each owning its own items: 1.1.1 to 1.1.6, then 1.1.7, then 1.2.1 and 1.2.2.
            xii = New InsepctionItemBase
            _InspectionItems.Add(xii)
            xii.No = "1.2"
            xii.Description = "Consumer’s means of isolation (where present)"
            xii.IsCategoryItem = True
            xii.Category = x
            xi = New InsepctionItemBase
            _InspectionItems.Add(xi)
            xi.Category = xii
            xi.No = "1.2.1"
            xi.Description = "Consumer’s isolator (where present)"
            xi = New InsepctionItemBase
            _InspectionItems.Add(xi)
            xi.Category = xii
            xi.No = "1.2.2"
            xi.Description = "Consumer’s meter tails"
            ' x now refers to the new top-level heading, so later rows with Category = x attach
            ' here and not to 1.0.
            x = New InsepctionItemBase
            ' 2.0 gets no parent, the same as 1.0, so it is a second top-level heading and not
            ' part of section 1.
            _InspectionItems.Add(x)

            x.No = "2.0"
            x.Description = "PRESENCE OF ADEQUATE ARRANGEMENTS FOR OTHER SOURCES SUCH AS MICROGENERATORS (551.6; 551.7)"
            x.IsCategoryItem = True
            ' Section 2 has no nested heading, so its single item points straight at x.
            xi = New InsepctionItemBase
            _InspectionItems.Add(xi)
            xi.Category = x
            xi.No = "2.1"
            xi.Description = "Adequate arrangements for other sources such as Microgenerators (551.6, 551.7)"


            ' Reassigning x changes only the local variable. The 1.0 and 2.0 heading objects stay
            ' in the list, and the rows that already name them as Category keep those links.
            x = New InsepctionItemBase
            _InspectionItems.Add(x)
            x.No = "3.0"
            x.Description = "EARTHING / BONDING ARRANGEMENTS (411.3; Chap 54)"
            x.IsCategoryItem = True
            ' Rows 3.1 to 3.8 all sit directly under 3.0. By the end of this block the certificate
            ' has 24 rows: 13 for section 1 (four heading-type rows and nine items), 2 for section
            ' 2 and 9 for section 3.
            xi = New InsepctionItemBase
            _InspectionItems.Add(xi)
            xi.Category = x
            xi.No = "3.1"
            xi.Description = "Presence and condition of distributor’s earthing arrangement (542.1.2.1; 542.1 2.2)"
            xi = New InsepctionItemBase
            _InspectionItems.Add(xi)
            xi.Category = x
            xi.No = "3.2"
            xi.Description = "Presence and condition of earth electrode connection where applicable (542.1.2.3)"
            xi = New InsepctionItemBase
            _InspectionItems.Add(xi)
            xi.Category = x
            xi.No = "3.3"
            xi.Description = "Provision of earthing/bonding labels at all appropriate locations (514.13.1)"
            xi = New InsepctionItemBase
            _InspectionItems.Add(xi)
            xi.Category = x
            xi.No = "3.4"
            xi.Description = "Confirmation of earthing conductor size (542.3; 543.1.1)"
            xi = New InsepctionItemBase
            _InspectionItems.Add(xi)
            xi.Category = x
            xi.No = "3.5"
            xi.Description = "Accessibility and condition of earthing conductor at MET (543.3.2)"
            xi = New InsepctionItemBase
            _InspectionItems.Add(xi)
            xi.Category = x
            xi.No = "3.6"
            xi.Description = "Confirmation of main protective bonding conductor sizes (544.1)"
            xi = New InsepctionItemBase
            _InspectionItems.Add(xi)
            xi.Category = x
            xi.No = "3.7"
            xi.Description = "Condition and accessibility of main protective bonding conductor connections (543.3.2; 544.1.2)"
            xi = New InsepctionItemBase
            _InspectionItems.Add(xi)
            xi.Category = x
            xi.No = "3.8"
            xi.Description = "Accessibility and condition of other protective bonding connections (543.3.1; 543.3.2)"


        Else
            ' In the schedule form, letters replace the numbers and sections 1.0 to 3.0 are not
            ' built, so the list starts at the consumer unit section.
            N_Sectionletter = "A"
            S_Sectionletter = "B"
            N_Sectionletter_Bath = "C"
            N_Sectionletter_Bath_Item = "D"
            N_Sectionletter_Other = "10"
        End If
        ' From here on both forms share the same sections; only the prefixes differ.
        x = New InsepctionItemBase
        _InspectionItems.Add(x)

        ' Gives "4.0" on the certificate and "A.0" on the schedule.
        x.No = N_Sectionletter & ".0"
        x.Description = "CONSUMER UNIT(S) / DISTRIBUTION BOARD(S)"
        x.IsCategoryItem = True
        ' All 23 items of this section attach directly to x. The section has no nested heading, so
        ' xii is not read again until FINAL CIRCUITS.
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = x
        xi.No = N_Sectionletter & ".1"
        xi.Description = "Adequacy of working space/accessibility to consumer unit/distribution board (132.12; 513.1)"
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = x
        xi.No = N_Sectionletter & ".2"
        xi.Description = "Security of fixing (134.1.1)"
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = x
        xi.No = N_Sectionletter & ".3"
        xi.Description = "Condition of enclosure(s) in terms of IP rating etc (416.2)"
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = x
        xi.No = N_Sectionletter & ".4"
        xi.Description = "Condition of enclosure(s) in terms of fire rating etc (421.1.201; 526.5)"
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = x
        xi.No = N_Sectionletter & ".5"
        xi.Description = "Enclosure not damaged/deteriorated so as to impair safety (651.2)"
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = x
        xi.No = N_Sectionletter & ".6"
        xi.Description = "Presence of main linked switch (as required by 462.1.201)"
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = x
        xi.No = N_Sectionletter & ".7"
        xi.Description = "Operation of main switch (functional check) (643.10)"
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = x
        xi.No = N_Sectionletter & ".8"
        xi.Description = "Manual operation of circuit-breakers and RCDs to prove disconnection (643.10)"
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = x
        xi.No = N_Sectionletter & ".9"
        xi.Description = "Correct identification of circuit details and protective devices (514.8.1; 514.9.1)"
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = x
        ' Concatenation gives "4.10" or "A.10". As text this is distinct from "4.1", though the
        ' two would be equal if read as decimals, so No works only as a label.
        xi.No = N_Sectionletter & ".10"
        xi.Description = "Presence of RCD six-monthly test notice, where required (514.12.2)"
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = x
        xi.No = N_Sectionletter & ".11"
        xi.Description = "Presence of alternative supply warning notice at or near consumer unit/distribution board (514.15)"
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = x
        xi.No = N_Sectionletter & ".12"
        xi.Description = "Presence of other required labelling (please specify) (Section 514)"
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = x
        xi.No = N_Sectionletter & ".13"
        xi.Description = "Compatibility of protective devices, bases and other components; correct type and rating (No signs of unacceptable thermal damage, arcing or overheating) (411.3.2; 411.4; 411.5; 411.6; Sections 432, 433)"
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = x
        xi.No = N_Sectionletter & ".14"
        xi.Description = "Single-pole switching or protective devices in line conductor only (132.14.1; 530.3.3)"
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = x
        xi.No = N_Sectionletter & ".15"
        xi.Description = "Protection against mechanical damage where cables enter consumer unit/distribution board (132.14.1; 522.8.1; 522.8.5; 522.8.11)"
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = x
        xi.No = N_Sectionletter & ".16"
        xi.Description = "Protection against electromagnetic effects where cables enter consumer unit/distribution board/enclosures (521.5.1)"
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = x
        xi.No = N_Sectionletter & ".17"
        xi.Description = "RCD(s) provided for fault protection - includes RCBOs (411.4.204; 411.5.2; 531.2)"
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = x
        xi.No = N_Sectionletter & ".18"
        xi.Description = "RCD(s) provided for additional protection - includes RCBOs (411.3.3; 415.1)"
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = x
        xi.No = N_Sectionletter & ".19"
        xi.Description = "Confirmation of indication that SPD is functional (651.4)"
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = x
        xi.No = N_Sectionletter & ".20"
        xi.Description = "Confirmation that ALL conductor connections, including connections to busbars, are correctly located in terminals and are tight and secure (526.1)"
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = x
        xi.No = N_Sectionletter & ".21"
        xi.Description = "Adequate arrangements where a generating set operates as a switched alternative to the public supply (551.6)"
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = x
        xi.No = N_Sectionletter & ".22"
        xi.Description = "Adequate arrangements where a generating set operates in parallel with the public supply (551.7)"
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = x
        xi.No = N_Sectionletter & ".23"
        ' This is the last row of the section, which holds 24 rows in both forms: the heading plus
        ' items .1 to .23.
        xi.Description = "Confirmation of indication that AFDD(s) are operational (421.1.7; 532.6; 651.2(e))"


        ' New top-level heading. Rows from here take S_Sectionletter, running 5.0 onward on the
        ' certificate and B.0 onward on the schedule.
        x = New InsepctionItemBase
        _InspectionItems.Add(x)

        ' Gives "5.0" on the certificate and "B.0" on the schedule.
        x.No = S_Sectionletter & ".0"
        x.Description = "FINAL CIRCUITS"
        x.IsCategoryItem = True
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        ' Items 5.1 to 5.11, including 5.4.1, all attach to x and form one flat run of twelve rows
        ' under the heading.
        xi.Category = x
        xi.No = S_Sectionletter & ".1"
        xi.Description = "Identification of conductors (514.3.1)"
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = x
        xi.No = S_Sectionletter & ".2"
        xi.Description = "Cables correctly supported throughout their run (521.10.202; 522.8.5)"
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = x
        xi.No = S_Sectionletter & ".3"
        xi.Description = "Condition of insulation of live parts (416.1)"
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = x
        xi.No = S_Sectionletter & ".4"
        xi.Description = "Non-sheathed cables protected by enclosure in conduit, ducting or trunking (521.10.1)"
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = x
        ' Numbered as a sub-item of .4, but its Category is the section heading, the same parent
        ' as the .4 row itself.
        xi.No = S_Sectionletter & ".4.1"
        xi.Description = "To include the integrity of conduit and trunking systems (metallic and plastic)"
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = x
        xi.No = S_Sectionletter & ".5"
        xi.Description = "Adequacy of cables for current-carrying capacity with regard for the type and nature of installation (Section 523)"
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = x
        xi.No = S_Sectionletter & ".6"
        xi.Description = "Coordination between conductors and overload protective devices (433 1; 533.2.1)"
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = x
        xi.No = S_Sectionletter & ".7"
        xi.Description = "Adequacy of protective devices: type and rated current for fault protection (411.3, 530.3.201)"
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = x
        xi.No = S_Sectionletter & ".8"
        xi.Description = "Presence and adequacy of circuit protective conductors (433 1; Section 543)"
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = x
        xi.No = S_Sectionletter & ".9"
        xi.Description = "Wiring system(s) appropriate for the type and nature of the installation and external influences (Section 522)"
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = x
        xi.No = S_Sectionletter & ".10"
        xi.Description = "Concealed cables installed in prescribed zones (see Section D. Extent and limitations) (522.6.202)"
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)


        xi.Category = x
        xi.No = S_Sectionletter & ".11"
        xi.Description = "Cables concealed under floors, above ceilings or in walls/partitions, adequately protected against damage (see Section D. Extent and limitations) (522.6.204)"

        ' 5.12 is a sub-heading. Rows 5.12.1 to 5.12.5 take it as Category, and 5.13 goes back to
        ' the section heading x.
        xii = New InsepctionItemBase
        _InspectionItems.Add(xii)

        ' The nested heading's own parent is x, which gives three levels here: 5.0, then 5.12,
        ' then 5.12.1 to 5.12.5.
        xii.Category = x
        xii.No = S_Sectionletter & ".12"
        xii.Description = "Provision of additional requirements for protection by RCD not exceeding 30 mA:"
        xii.IsCategoryItem = True
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        ' These five rows name xii, not x, as parent. xii refers to 5.12 until the next New at
        ' 5.17.
        xi.Category = xii
        xi.No = S_Sectionletter & ".12.1"
        xi.Description = "For all socket-outlets of rating 32 A or less, unless an exception is permitted (411.3.3)"
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = xii
        xi.No = S_Sectionletter & ".12.2"
        xi.Description = "For the supply of mobile equipment not exceeding 32 A rating for use outdoors (411.3.3)"
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = xii
        xi.No = S_Sectionletter & ".12.3"
        xi.Description = "For cables concealed in walls at a depth of less than 50 mm (522.6.202; 522.6.203)"
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = xii
        xi.No = S_Sectionletter & ".12.4"
        xi.Description = "For cables concealed in walls/partitions containing metal parts regardless of depth (Table 52.1)"
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = xii
        xi.No = S_Sectionletter & ".12.5"
        xi.Description = "Final circuits supplying luminaires within domestic (household) premises (411.3.4)"
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        ' 5.13 names x as parent even though xii still refers to 5.12. A row's parent depends only
        ' on which variable its Category is set from, not on which heading was created last.
        xi.Category = x
        xi.No = S_Sectionletter & ".13"
        xi.Description = "Provision of fire barriers, sealing arrangements and protection against thermal effects (Section 527)"
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = x
        xi.No = S_Sectionletter & ".14"
        xi.Description = "Band II cables segregated/separated from Band I cables (528.1)"

        xii.IsCategoryItem = True
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = x
        xi.No = S_Sectionletter & ".15"
        xi.Description = "Cables segregated/separated from communications cabling (528.2)"
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = x
        xi.No = S_Sectionletter & ".16"
        xi.Description = "Cables segregated/separated from non-electrical services (528.3)"

        ' 5.17 is another sub-heading, with rows 5.17.1 to 5.17.4. From 5.18 onward rows attach to
        ' x again.
        xii = New InsepctionItemBase
        _InspectionItems.Add(xii)

        ' 5.17 also hangs from x, and the four rows after it take xii, so this block mirrors the
        ' 5.12 layout.
        xii.Category = x
        xii.No = S_Sectionletter & ".17"
        xii.Description = "Termination of cables at enclosures - indicate extent of sampling in Section D of the report (Section 526)"

        xii.IsCategoryItem = True
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = xii
        xi.No = S_Sectionletter & ".17.1"
        xi.Description = "Connections soundly made and under no undue strain (526.6)"
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = xii
        xi.No = S_Sectionletter & ".17.2"
        xi.Description = "No basic insulation of a conductor visible outside enclosure (526.8)"
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = xii
        xi.No = S_Sectionletter & ".17.3"
        xi.Description = "Connections of live conductors adequately enclosed (526.5)"
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = xii
        xi.No = S_Sectionletter & ".17.4"
        xi.Description = "Adequately connected at point of entry to enclosure (glands, bushes etc.) (522.8.5)"

        ' Rows 5.18 to 5.22 go back to x. The section totals 33 rows: the heading, 21 items
        ' directly under it, the two nested headings 5.12 and 5.17, and their 9 items.
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = x
        xi.No = S_Sectionletter & ".18"
        xi.Description = "Condition of accessories including socket-outlets, switches and joint boxes (651.2(e))"
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = x
        xi.No = S_Sectionletter & ".19"
        xi.Description = "Suitability of accessories for external influences (512.2)"
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = x
        xi.No = S_Sectionletter & ".20"
        xi.Description = "Adequacy of working space/accessibility to equipment (132.12; 513.1)"
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = x
        xi.No = S_Sectionletter & ".21"
        xi.Description = "Single-pole switching or protective devices in line conductors only (132.14.1, 530.3.3)"
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = x
        xi.No = S_Sectionletter & ".22"
        xi.Description = "Confirmation of indication that AFDD is functional (643.10)"

        x = New InsepctionItemBase
        _InspectionItems.Add(x)

        ' Gives "6.0" on the certificate and "C.0" on the schedule.
        x.No = N_Sectionletter_Bath & ".0"
        x.Description = "LOCATION(S) CONTAINING A BATH OR SHOWER"
        x.IsCategoryItem = True
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        ' All eight items sit directly under x, so this section has 9 rows in both forms.
        xi.Category = x
        xi.No = N_Sectionletter_Bath & ".1"
        xi.Description = "Additional protection for all low voltage (LV) circuits by RCD not exceeding 30 mA (701.411.3.3)"
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = x
        xi.No = N_Sectionletter_Bath & ".2"
        xi.Description = "Where used as a protective measure, requirements for SELV or PELV met (701.414.4.5)"
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = x
        xi.No = N_Sectionletter_Bath & ".3"
        xi.Description = "Shaver sockets comply with BS EN 61558-2-5 formerly BS 3535 (701.512.3)"
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = x
        xi.No = N_Sectionletter_Bath & ".4"
        xi.Description = "Presence of supplementary bonding conductors, where required (701.415.2)"
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = x
        xi.No = N_Sectionletter_Bath & ".5"
        xi.Description = "Low voltage (e.g. 230 volt) socket-outlets sited at least 3 m from zone 1 (701.512.3)"
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = x
        xi.No = N_Sectionletter_Bath & ".6"
        xi.Description = "Suitability of equipment for external influences for installed location in terms of IP rating (701.512.2)"
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = x
        xi.No = N_Sectionletter_Bath & ".7"
        xi.Description = "Suitability of accessories and controlgear etc. for a particular zone (701.512.3)"
        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = x
        xi.No = N_Sectionletter_Bath & ".8"
        xi.Description = "Suitability of current-using equipment for particular position within the location (701.55)"

        x = New InsepctionItemBase
        _InspectionItems.Add(x)

        ' This heading has no ".0" suffix: it is "7" on the certificate and "D" on the schedule.
        ' The ".0" row below is a sub-heading under it, and both are category items.
        x.No = N_Sectionletter_Bath_Item
        x.Description = "OTHER PART 7 SPECIAL INSTALLATIONS OR LOCATIONS"
        x.IsCategoryItem = True

        ' The rows below take xii, not x, so the section is three levels deep: 7, then 7.0, then
        ' 7.1 to 7.5.
        xii = New InsepctionItemBase
        _InspectionItems.Add(xii)

        xii.Category = x
        ' Concatenation gives "7.0" or "D.0". Because the parent heading is the bare "7" or "D",
        ' the ".0" row reads as the first entry under it.
        xii.No = N_Sectionletter_Bath_Item & ".0"
        xii.Description = "List all other special installations or locations present, if any. (Record separately the results of particular inspections applied)"
        xii.IsCategoryItem = True

        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = xii
        xi.No = N_Sectionletter_Bath_Item & ".1"
        ' Each of the five rows under this heading gets a number but no Description here. They are
        ' only marked DescriptionEditable.
        xi.DescriptionEditable = True

        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = xii
        xi.No = N_Sectionletter_Bath_Item & ".2"
        xi.DescriptionEditable = True

        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = xii
        xi.No = N_Sectionletter_Bath_Item & ".3"
        xi.DescriptionEditable = True

        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = xii
        xi.No = N_Sectionletter_Bath_Item & ".4"
        xi.DescriptionEditable = True

        xi = New InsepctionItemBase
        _InspectionItems.Add(xi)

        xi.Category = xii
        xi.No = N_Sectionletter_Bath_Item & ".5"
        ' This is the last shared row. On the schedule it ends the rows this call adds, giving 24
        ' + 33 + 9 + 7 = 73.
        xi.DescriptionEditable = True

        ' The prosumer section is built only for the certificate. It follows the same layout as
        ' the special locations block: a bare "8" heading, an "8.0" sub-heading and five editable
        ' rows, 8.1 to 8.5.
        If (Certificate) Then
            ' On the certificate, this heading and the six rows after it bring the call's total to
            ' 104. That is 24 rows for sections 1 to 3, then 24, 33, 9 and 7 for the shared
            ' sections, then 7 here.
            x = New InsepctionItemBase
            _InspectionItems.Add(x)

            x.No = N_Sectionletter_Other
            x.Description = "PROSUMER’S LOW VOLTAGE ELECTRICAL INSTALLATION(S)"
            x.IsCategoryItem = True


            xii = New InsepctionItemBase
            _InspectionItems.Add(xii)
            xii.Category = x
            xii.No = N_Sectionletter_Other & ".0"
            xii.Description = "Where the installation includes additional requirements and recommendations relating to Chapter 82, additional inspection items should be added to the checklist."
            xii.IsCategoryItem = True
            xi = New InsepctionItemBase
            _InspectionItems.Add(xi)
            xi.Category = xii
            xi.No = N_Sectionletter_Other & ".1"
            xi.DescriptionEditable = True
            xi = New InsepctionItemBase
            _InspectionItems.Add(xi)
            xi.Category = xii
            xi.No = N_Sectionletter_Other & ".2"
            xi.DescriptionEditable = True
            xi = New InsepctionItemBase
            _InspectionItems.Add(xi)
            xi.Category = xii
            xi.No = N_Sectionletter_Other & ".3"
            xi.DescriptionEditable = True

            xi = New InsepctionItemBase
            _InspectionItems.Add(xi)
            xi.Category = xii
            xi.No = N_Sectionletter_Other & ".4"
            xi.DescriptionEditable = True
            xi = New InsepctionItemBase
            _InspectionItems.Add(xi)
            xi.Category = xii
            xi.No = N_Sectionletter_Other & ".5"
            xi.DescriptionEditable = True
        End If
        ' Ref is written to every item in the list, not only the ones this call added, so any
        ' items the caller put in beforehand get the same reference. When no reference is given,
        ' Ref is left as it was on every item.
        If reference IsNot Nothing Then
            ' The loop changes fields on the items, not the list itself, so assigning inside For
            ' Each is allowed. reference is declared As Object, so the only check made is for
            ' Nothing.
            For Each _item In _InspectionItems
                _item.Ref = reference
            Next
        End If
    End Sub


End Class
