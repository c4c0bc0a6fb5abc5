' Builds the domestic EICR inspection checklist by appending heading rows and check rows to the
' caller's list, in the same order as their numbering. Each row is a new InsepctionItemBase whose
' Category points at the row it sits under, and rows flagged IsCategoryItem act as headings for
' the rows that follow them. When Certificate is True, sections 1 to 3 come first, the shared
' sections are numbered 4 to 7, and a closing section 8 is added. Otherwise the shared sections
' are lettered A to D, and sections 1 to 3 and 8 are left out. At the end, an optional reference
' object is assigned to every item in the list.
Partial Public Class UKFormsShares
    ''' <summary>
    ''' The list is only appended to and never cleared, so rows already in it stay at the front, and
    ''' a second call adds a second full set. Certificate decides both which sections exist and how
    ''' the shared sections are numbered.
    ''' </summary>
    Public Shared Sub InitInspectionItemsEICR_Domestic_22(ByRef _InspectionItems As List(Of InsepctionItemBase), Certificate As Boolean, Optional reference As Object = Nothing)
        ' Three cursors are reused throughout: yITem for check rows, xCatItem for the current
        ' top-level section and xCatItemTemp for a sub-heading under it. The three objects created
        ' here are added to the list only in the Certificate branch, where they become rows 1.1.1,
        ' 1.0 and 1.1. In the other branch they are replaced before use.
        Dim yITem As InsepctionItemBase = New InsepctionItemBase()
        Dim xCatItem As InsepctionItemBase = New InsepctionItemBase()
        Dim xCatItemTemp As InsepctionItemBase = New InsepctionItemBase()
        ' These are the number prefixes for the sections that both layouts share. They keep these
        ' digits when Certificate is True and are replaced with letters in the Else branch. So the
        ' consumer unit heading becomes "4.0" in one layout and "A.0" in the other.
        Dim A As String = "4"
        Dim B As String = "5"
        Dim C As String = "6"
        Dim D As String = "7"
        Dim e As String = "8"
        ' With Certificate True, the intake equipment, other sources and earthing/bonding sections
        ' are emitted first as 1.0, 2.0 and 3.0, and the shared sections below continue from 4.
        If Certificate Then
            ' Each row is added to the list before its fields are filled. This works because the
            ' list holds the object itself, so later assignments to No, Description and Category
            ' appear on the listed row.
            _InspectionItems.Add(xCatItem)
            ' Top-level section rows never get a Category, while sub-heading rows such as 1.1
            ' point at their section row.
            xCatItem.No = "1.0"
            ' The vbCrLf splits the heading text into a title line and a note line inside one
            ' Description.
            xCatItem.Description = "INTAKE EQUIPMENT (VISUAL INSPECTION ONLY)" & vbCrLf & "An outcome against an item in this section, other than access to live parts, should not be used to determine the overall outcome."
            xCatItem.IsCategoryItem = True
            ' 1.1 is a heading row that carries an instruction text rather than a check. Rows
            ' 1.1.1 to 1.1.6 point to it, which gives a three-level chain: 1.1.x, then 1.1, then
            ' 1.0.
            _InspectionItems.Add(xCatItemTemp)
            xCatItemTemp.No = "1.1"
            xCatItemTemp.Description = "For this section only, where inadequacies are found, an ‘X’ should be put against the appropriate item and a comment made in Section F."
            xCatItemTemp.IsCategoryItem = True
            xCatItemTemp.Category = xCatItem
            ' The first check row reuses the yITem created at declaration. Every later row gets a
            ' fresh object first.
            _InspectionItems.Add(yITem)
            yITem.Category = xCatItemTemp
            yITem.No = "1.1.1"
            yITem.Description = "Service cable"
            ' Each check row follows the same steps: New, Add, then set Category, No and
            ' Description. Without the New, the same object would be added twice and its second
            ' set of values would overwrite the first row.
            yITem = New InsepctionItemBase
            _InspectionItems.Add(yITem)
            yITem.Category = xCatItemTemp
            yITem.No = "1.1.2"
            yITem.Description = "Service head"
            yITem = New InsepctionItemBase
            _InspectionItems.Add(yITem)
            yITem.Category = xCatItemTemp
            yITem.No = "1.1.3"
            yITem.Description = "Earthing arrangement"
            yITem = New InsepctionItemBase
            _InspectionItems.Add(yITem)
            yITem.Category = xCatItemTemp
            yITem.No = "1.1.4"
            yITem.Description = "Meter tails"
            yITem = New InsepctionItemBase
            _InspectionItems.Add(yITem)
            yITem.Category = xCatItemTemp
            yITem.No = "1.1.5"
            yITem.Description = "Metering equipment"
            yITem = New InsepctionItemBase
            _InspectionItems.Add(yITem)
            yITem.Category = xCatItemTemp
            yITem.No = "1.1.6"
            yITem.Description = "Isolator (where present)"
            ' A new object is needed here. Assigning to the existing xCatItemTemp would rewrite
            ' row 1.1 in place instead of creating a sibling.
            xCatItemTemp = New InsepctionItemBase()
            _InspectionItems.Add(xCatItemTemp)
            ' This row's number is the literal ". . .", outside the dotted numbering sequence. It
            ' is a heading row holding a notice text, and its parent is 1.0 directly, which makes
            ' it a sibling of 1.1.
            xCatItemTemp.No = ". . ."
            xCatItemTemp.Description = "Where inadequacies in the intake equipment are encountered, which may result in a dangerous or potentially dangerous situation, the person ordering the work and/or dutyholder must be informed. It is strongly recommended that the person ordering the work informs the appropriate authority."
            xCatItemTemp.IsCategoryItem = True
            xCatItemTemp.Category = xCatItem
            yITem = New InsepctionItemBase
            _InspectionItems.Add(yITem)
            ' 1.1.7 hangs under the ". . ." notice row rather than under 1.1, even though its
            ' number continues the 1.1 series. Code that groups rows by Category will find it
            ' under the notice, not under 1.1.
            yITem.Category = xCatItemTemp
            yITem.No = "1.1.7"
            yITem.Description = "Person ordering work/dutyholder notified (Yes or N/A)"
            ' Sub-heading 1.2 is another sibling of 1.1 under section 1.0, followed by its two
            ' rows, 1.2.1 and 1.2.2.
            xCatItemTemp = New InsepctionItemBase()
            _InspectionItems.Add(xCatItemTemp)
            xCatItemTemp.No = "1.2"
            xCatItemTemp.Description = "Consumers equipment"
            xCatItemTemp.IsCategoryItem = True
            xCatItemTemp.Category = xCatItem
            yITem = New InsepctionItemBase
            _InspectionItems.Add(yITem)
            yITem.Category = xCatItemTemp
            yITem.No = "1.2.1"
            yITem.Description = "Consumer’s isolator (where present)"
            yITem = New InsepctionItemBase
            _InspectionItems.Add(yITem)
            yITem.Category = xCatItemTemp
            yITem.No = "1.2.2"
            yITem.Description = "Consumer’s meter tails"
            ' Section 2.0 has no sub-heading. Its single row, 2.1, points straight at the section
            ' row, so this section has two levels instead of three.
            xCatItem = New InsepctionItemBase
            _InspectionItems.Add(xCatItem)
            xCatItem.No = "2.0"
            xCatItem.Description = "PRESENCE OF ADEQUATE ARRANGEMENTS FOR OTHER SOURCES SUCH AS MICROGENERATORS (551.6; 551.7)"
            xCatItem.IsCategoryItem = True
            yITem = New InsepctionItemBase
            _InspectionItems.Add(yITem)
            yITem.Category = xCatItem
            yITem.No = "2.1"
            yITem.Description = "Adequate arrangements for other sources such as Microgenerators (551.6, 551.7)"
            ' Section 3.0 has the same two-level shape, with rows 3.1 to 3.8 pointing directly at
            ' the section row. These are the last rows that appear only in the certificate layout.
            xCatItem = New InsepctionItemBase
            _InspectionItems.Add(xCatItem)
            xCatItem.No = "3.0"
            xCatItem.Description = "EARTHING / BONDING ARRANGEMENTS (411.3; Chap 54)"
            xCatItem.IsCategoryItem = True
            yITem = New InsepctionItemBase
            _InspectionItems.Add(yITem)
            yITem.Category = xCatItem
            yITem.No = "3.1"
            yITem.Description = "Presence and condition of distributor’s earthing arrangement (542.1.2.1; 542.1 2.2)"
            yITem = New InsepctionItemBase
            _InspectionItems.Add(yITem)
            yITem.Category = xCatItem
            yITem.No = "3.2"
            yITem.Description = "Presence and condition of earth electrode connection where applicable (542.1.2.3)"
            yITem = New InsepctionItemBase
            _InspectionItems.Add(yITem)
            yITem.Category = xCatItem
            yITem.No = "3.3"
            yITem.Description = "Provision of earthing/bonding labels at all appropriate locations (514.13.1)"
            yITem = New InsepctionItemBase
            _InspectionItems.Add(yITem)
            yITem.Category = xCatItem
            yITem.No = "3.4"
            yITem.Description = "Confirmation of earthing conductor size (542.3; 543.1.1)"
            yITem = New InsepctionItemBase
            _InspectionItems.Add(yITem)
            yITem.Category = xCatItem
            yITem.No = "3.5"
            yITem.Description = "Accessibility and condition of earthing conductor at MET (543.3.2)"
            yITem = New InsepctionItemBase
            _InspectionItems.Add(yITem)
            yITem.Category = xCatItem
            yITem.No = "3.6"
            yITem.Description = "Confirmation of main protective bonding conductor sizes (544.1)"
            yITem = New InsepctionItemBase
            _InspectionItems.Add(yITem)
            yITem.Category = xCatItem
            yITem.No = "3.7"
            yITem.Description = "Condition and accessibility of main protective bonding conductor connections (543.3.2; 544.1.2)"
            yITem = New InsepctionItemBase
            _InspectionItems.Add(yITem)
            yITem.Category = xCatItem
            yITem.No = "3.8"
            yITem.Description = "Accessibility and condition of other protective bonding connections (543.3.1; 543.3.2)"
        Else
            ' Without a certificate, the shared sections are lettered. Numbers then read "A.1",
            ' "B.12.3" and "D.0" instead of "4.1", "5.12.3" and "7.0".
            A = "A"
            B = "B"
            C = "C"
            D = "D"
            e = "10"
        End If
        ' The shared sections start here and are emitted in both layouts. xCatItem must get a new
        ' object first: in the certificate case it still refers to section 3.0, and in the other
        ' case to the initial object, which was never added.
        xCatItem = New InsepctionItemBase
        _InspectionItems.Add(xCatItem)
        ' Numbers are text built by concatenation, so A = "4" gives "4.0" here, and A = "A" gives
        ' "A.0".
        xCatItem.No = A & ".0"
        xCatItem.Description = "CONSUMER UNIT(S) / DISTRIBUTION BOARD(S)"
        xCatItem.IsCategoryItem = True
        ' The consumer unit section is flat: rows .1 to .22 all point at the section row. Because
        ' numbers are strings, "4.10" and "4.1" stay distinct; read as decimals they would be
        ' equal. Only the order of the Add calls places .10 after .9.
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItem
        yITem.No = A & ".1"
        yITem.Description = "Adequacy of working space/accessibility to consumer unit/distribution board (132.12; 513.1)"
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItem
        yITem.No = A & ".2"
        yITem.Description = "Security of fixing (134.1.1)"
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItem
        yITem.No = A & ".3"
        yITem.Description = "Condition of enclosure(s) in terms of IP rating etc (416.2)"
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItem
        yITem.No = A & ".4"
        yITem.Description = "Condition of enclosure(s) in terms of fire rating etc (421.1.201; 526.5)"
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItem
        yITem.No = A & ".5"
        yITem.Description = "Enclosure not damaged/deteriorated so as to impair safety (651.2)"
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItem
        yITem.No = A & ".6"
        yITem.Description = "Presence of main linked switch (as required by 462.1.201)"
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItem
        yITem.No = A & ".7"
        yITem.Description = "Operation of main switch (functional check) (643.10)"
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItem
        yITem.No = A & ".8"
        yITem.Description = "Manual operation of circuit-breakers and RCDs to prove disconnection (643.10)"
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItem
        yITem.No = A & ".9"
        yITem.Description = "Correct identification of circuit details and protective devices (514.8.1; 514.9.1)"
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItem
        yITem.No = A & ".10"
        yITem.Description = "Presence of RCD six-monthly test notice, where required (514.12.2)"
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItem
        yITem.No = A & ".11"
        yITem.Description = "Presence of alternative supply warning notice at or near consumer unit/distribution board (514.15)"
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItem
        yITem.No = A & ".12"
        yITem.Description = "Presence of other required labelling (please specify) (Section 514)"
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItem
        yITem.No = A & ".13"
        yITem.Description = "Compatibility of protective devices, bases and other components; correct type and rating (No signs of unacceptable thermal damage, arcing or overheating) (411.3.2; 411.4; 411.5; 411.6; Sections 432, 433)"
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItem
        yITem.No = A & ".14"
        yITem.Description = "Single-pole switching or protective devices in line conductor only (132.14.1; 530.3.3)"
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItem
        yITem.No = A & ".15"
        yITem.Description = "Protection against mechanical damage where cables enter consumer unit/distribution board (132.14.1; 522.8.1; 522.8.5; 522.8.11)"
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItem
        yITem.No = A & ".16"
        yITem.Description = "Protection against electromagnetic effects where cables enter consumer unit/distribution board/enclosures (521.5.1)"
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItem
        yITem.No = A & ".17"
        yITem.Description = "RCD(s) provided for fault protection - includes RCBOs (411.4.204; 411.5.2; 531.2)"
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItem
        yITem.No = A & ".18"
        yITem.Description = "RCD(s) provided for additional protection - includes RCBOs (411.3.3; 415.1)"
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItem
        yITem.No = A & ".19"
        yITem.Description = "Confirmation of indication that SPD is functional (651.4)"
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItem
        yITem.No = A & ".20"
        yITem.Description = "Confirmation that ALL conductor connections, including connections to busbars, are correctly located in terminals and are tight and secure (526.1)"
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItem
        yITem.No = A & ".21"
        yITem.Description = "Adequate arrangements where a generating set operates as a switched alternative to the public supply (551.6)"
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItem
        yITem.No = A & ".22"
        yITem.Description = "Adequate arrangements where a generating set operates in parallel with the public supply (551.7)"
        ' The final circuits section mixes flat rows, which point at the section row, with two
        ' sub-headings, B.12 and B.17, whose own rows point at them.
        xCatItem = New InsepctionItemBase
        _InspectionItems.Add(xCatItem)
        xCatItem.No = B & ".0"
        xCatItem.Description = "FINAL CIRCUITS"
        xCatItem.IsCategoryItem = True
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItem
        yITem.No = B & ".1"
        yITem.Description = "Identification of conductors (514.3.1)"
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItem
        yITem.No = B & ".2"
        yITem.Description = "Cables correctly supported throughout their run (521.10.202; 522.8.5)"
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItem
        yITem.No = B & ".3"
        yITem.Description = "Condition of insulation of live parts (416.1)"
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItem
        yITem.No = B & ".4"
        yITem.Description = "Non-sheathed cables protected by enclosure in conduit, ducting or trunking (521.10.1)"
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItem
        ' By its number, B.4.1 looks like a child of B.4. Its Category is the section row,
        ' however, so in the structure it is a sibling of B.4 that is placed right after it.
        yITem.No = B & ".4.1"
        yITem.Description = "To include the integrity of conduit and trunking systems (metallic and plastic)"
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItem
        yITem.No = B & ".5"
        yITem.Description = "Adequacy of cables for current-carrying capacity with regard for the type and nature of installation (Section 523)"
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItem
        yITem.No = B & ".6"
        yITem.Description = "Coordination between conductors and overload protective devices (433 1; 533.2.1)"
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItem
        yITem.No = B & ".7"
        yITem.Description = "Adequacy of protective devices: type and rated current for fault protection (411.3)"
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItem
        yITem.No = B & ".8"
        yITem.Description = "Presence and adequacy of circuit protective conductors (433 1; Section 543)"
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItem
        yITem.No = B & ".9"
        yITem.Description = "Wiring system(s) appropriate for the type and nature of the installation and external influences (Section 522)"
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItem
        yITem.No = B & ".10"
        yITem.Description = "Concealed cables installed in prescribed zones (see Section D. Extent and limitations) (522.6.202)"
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItem
        yITem.No = B & ".11"
        yITem.Description = "Cables concealed under floors, above ceilings or in walls/partitions, adequately protected against damage (see Section D. Extent and limitations) (522.6.204)"
        ' B.12 is a sub-heading row whose Category is section B, and rows B.12.1 to B.12.5 point
        ' at it. Its description ends in a colon and serves as a lead-in for those five rows.
        xCatItemTemp = New InsepctionItemBase
        _InspectionItems.Add(xCatItemTemp)
        xCatItemTemp.Category = xCatItem
        xCatItemTemp.No = B & ".12"
        xCatItemTemp.Description = "Provision of additional requirements for protection by RCD not exceeding 30 mA:"
        xCatItemTemp.IsCategoryItem = True
        ' With A = "4", B is "5", so this row is numbered "5.12.1" in the certificate layout and
        ' "B.12.1" otherwise.
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItemTemp
        yITem.No = B & ".12.1"
        yITem.Description = "For all socket-outlets of rating 32 A or less, unless an exception is permitted (411.3.3)"
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItemTemp
        yITem.No = B & ".12.2"
        yITem.Description = "For the supply of mobile equipment not exceeding 32 A rating for use outdoors (411.3.3)"
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItemTemp
        yITem.No = B & ".12.3"
        yITem.Description = "For cables concealed in walls at a depth of less than 50 mm (522.6.202; 522.6.203)"
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItemTemp
        yITem.No = B & ".12.4"
        yITem.Description = "For cables concealed in walls/partitions containing metal parts regardless of depth ( 522.6.203)"
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItemTemp
        yITem.No = B & ".12.5"
        yITem.Description = "Final circuits supplying luminaires within domestic (household) premises (411.3.4)"
        ' From B.13 on, Category returns to xCatItem, so these rows sit directly under section B
        ' again, even though xCatItemTemp still refers to B.12.
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItem
        yITem.No = B & ".13"
        yITem.Description = "Provision of fire barriers, sealing arrangements and protection against thermal effects (Section 527)"
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItem
        yITem.No = B & ".14"
        yITem.Description = "Band II cables segregated/separated from Band I cables (528.1)"
        xCatItemTemp.IsCategoryItem = True
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItem
        yITem.No = B & ".15"
        yITem.Description = "Cables segregated/separated from communications cabling (528.2)"
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItem
        yITem.No = B & ".16"
        yITem.Description = "Cables segregated/separated from non-electrical services (528.3)"
        ' B.17 needs a fresh object, because setting fields on the old xCatItemTemp would
        ' overwrite the B.12 heading already in the list.
        xCatItemTemp = New InsepctionItemBase
        _InspectionItems.Add(xCatItemTemp)
        xCatItemTemp.Category = xCatItem
        xCatItemTemp.No = B & ".17"
        xCatItemTemp.Description = "Termination of cables at enclosures - indicate extent of sampling in Section D of the report (Section 526)"
        xCatItemTemp.IsCategoryItem = True
        ' Rows B.17.1 to B.17.4 point at B.17. From B.18 to B.22, Category goes back to the
        ' section row.
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItemTemp
        yITem.No = B & ".17.1"
        yITem.Description = "Connections soundly made and under no undue strain (526.6)"
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItemTemp
        yITem.No = B & ".17.2"
        yITem.Description = "No basic insulation of a conductor visible outside enclosure (526.8)"
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItemTemp
        yITem.No = B & ".17.3"
        yITem.Description = "Connections of live conductors adequately enclosed (526.5)"
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItemTemp
        yITem.No = B & ".17.4"
        yITem.Description = "Adequately connected at point of entry to enclosure (glands, bushes etc.) (522.8.5)"
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItem
        yITem.No = B & ".18"
        yITem.Description = "Condition of accessories including socket-outlets, switches and joint boxes (651.2)"
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItem
        yITem.No = B & ".19"
        yITem.Description = "Suitability of accessories for external influences (512.2)"
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItem
        yITem.No = B & ".20"
        yITem.Description = "Adequacy of working space/accessibility to equipment (132.12; 513.1)"
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItem
        yITem.No = B & ".21"
        yITem.Description = "Single-pole switching or protective devices in line conductors only (132.14.1, 530.3.3)"
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItem
        yITem.No = B & ".22"
        yITem.Description = "Confirmation of indication that AFDD is functional (643.10)"
        ' The bath or shower section is flat again: rows .1 to .8 point straight at the section
        ' row.
        xCatItem = New InsepctionItemBase
        _InspectionItems.Add(xCatItem)
        xCatItem.No = C & ".0"
        xCatItem.Description = "LOCATION(S) CONTAINING A BATH OR SHOWER"
        xCatItem.IsCategoryItem = True
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItem
        yITem.No = C & ".1"
        yITem.Description = "Additional protection for all low voltage (LV) circuits by RCD not exceeding 30 mA (701.411.3.3)"
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItem
        yITem.No = C & ".2"
        yITem.Description = "Where used as a protective measure, requirements for SELV or PELV met (701.414.4.5)"
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItem
        yITem.No = C & ".3"
        yITem.Description = "Shaver sockets comply with BS EN 61558-2-5 formerly BS 3535 (701.512.3)"
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItem
        yITem.No = C & ".4"
        yITem.Description = "Presence of supplementary bonding conductors, unless not required by BS 7671:2018 (701.415.2)"
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItem
        yITem.No = C & ".5"
        yITem.Description = "Low voltage (e.g. 230 volt) socket-outlets sited at least 3 m from zone 1 (701.512.3)"
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItem
        yITem.No = C & ".6"
        yITem.Description = "Suitability of equipment for external influences for installed location in terms of IP rating (701.512.2)"
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItem
        yITem.No = C & ".7"
        yITem.Description = "Suitability of accessories and controlgear etc. for a particular zone (701.512.3)"
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItem
        yITem.No = C & ".8"
        yITem.Description = "Suitability of current-using equipment for particular position within the location (701.55)"
        ' A new section object is created; without it, the fields below would overwrite the bath
        ' or shower heading.
        xCatItem = New InsepctionItemBase
        _InspectionItems.Add(xCatItem)
        ' Unlike the other sections, section D's number is the bare prefix, "7" or "D", with no
        ' ".0" suffix. The ".0" number goes to its sub-heading row instead.
        xCatItem.No = D
        xCatItem.Description = "OTHER PART 7 SPECIAL INSTALLATIONS OR LOCATIONS"
        xCatItem.IsCategoryItem = True
        ' D.0 is a sub-heading under section D whose text asks for other special locations to be
        ' listed. The rows under it have no fixed description.
        xCatItemTemp = New InsepctionItemBase
        _InspectionItems.Add(xCatItemTemp)
        xCatItemTemp.Category = xCatItem
        xCatItemTemp.No = D & ".0"
        xCatItemTemp.Description = "List all other special installations or locations present, if any. (Record separately the results of particular inspections applied)"
        xCatItemTemp.IsCategoryItem = True
        ' D.1 to D.5 are five blank rows. No Description is set and DescriptionEditable is True,
        ' so all five are flagged as editable slots.
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItemTemp
        yITem.No = D & ".1"
        ' DescriptionEditable is the only field besides Category and No that these rows receive.
        ' Their Description stays at whatever default InsepctionItemBase gives it.
        yITem.DescriptionEditable = True
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItemTemp
        yITem.No = D & ".2"
        yITem.DescriptionEditable = True
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItemTemp
        yITem.No = D & ".3"
        yITem.DescriptionEditable = True
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItemTemp
        yITem.No = D & ".4"
        yITem.DescriptionEditable = True
        yITem = New InsepctionItemBase
        _InspectionItems.Add(yITem)
        yITem.Category = xCatItemTemp
        yITem.No = D & ".5"
        yITem.DescriptionEditable = True
        ' The prosumer section is added only in the certificate layout. Non-certificate lists
        ' therefore end after D.5.
        If Certificate Then
            xCatItem = New InsepctionItemBase
            _InspectionItems.Add(xCatItem)
            ' With Certificate True, e is "8". This gives section "8", sub-heading "8.0" and blank
            ' rows "8.1" to "8.5", the same shape as section D.
            xCatItem.No = e
            xCatItem.Description = "PROSUMER’S LOW VOLTAGE ELECTRICAL INSTALLATION(S)"
            xCatItem.IsCategoryItem = True
            ' The sub-heading's Category points at section 8, and it carries an instruction text
            ' rather than a check.
            xCatItemTemp = New InsepctionItemBase
            _InspectionItems.Add(xCatItemTemp)
            xCatItemTemp.Category = xCatItem
            xCatItemTemp.No = e & ".0"
            xCatItemTemp.Description = "Where the installation includes additional requirements and recommendations relating to Chapter 82, additional inspection items should be added to the checklist."
            xCatItemTemp.IsCategoryItem = True
            ' These five rows mirror D.1 to D.5: they have no Description, are flagged editable,
            ' and have the 8.0 heading as their Category.
            yITem = New InsepctionItemBase
            _InspectionItems.Add(yITem)
            yITem.Category = xCatItemTemp
            yITem.No = e & ".1"
            yITem.DescriptionEditable = True
            yITem = New InsepctionItemBase
            _InspectionItems.Add(yITem)
            yITem.Category = xCatItemTemp
            yITem.No = e & ".2"
            yITem.DescriptionEditable = True
            yITem = New InsepctionItemBase
            _InspectionItems.Add(yITem)
            yITem.Category = xCatItemTemp
            yITem.No = e & ".3"
            yITem.DescriptionEditable = True
            yITem = New InsepctionItemBase
            _InspectionItems.Add(yITem)
            yITem.Category = xCatItemTemp
            yITem.No = e & ".4"
            yITem.DescriptionEditable = True
            yITem = New InsepctionItemBase
            _InspectionItems.Add(yITem)
            yITem.Category = xCatItemTemp
            yITem.No = e & ".5"
            yITem.DescriptionEditable = True
        End If
        ' This step runs after every row has been added, so the new rows receive Ref too. When
        ' reference is Nothing, Ref on each row keeps its existing value.
        If reference IsNot Nothing Then
            ' The loop covers the whole list, not only the rows added by this call. Rows that were
            ' in the list beforehand also have their Ref overwritten.
            For Each item As InsepctionItemBase In _InspectionItems
                ' The same reference value is assigned to every row, including heading rows and
                ' blank editable rows.
                item.Ref = reference
            Next
        End If
    End Sub
End Class
