' Builds two fixed inspection checklists as flat lists of InsepctionItemBase entries: a domestic
' electrical condition report and a short emergency lighting compliance list. Both shared methods
' follow the same pattern. Each creates an entry, appends it to the caller's list, then fills in
' No and Description; headings are flagged with IsCategoryItem, and each item is linked to its
' heading through Category. The domestic method uses Certificate to decide whether three extra
' sections come first and whether the shared sections are numbered or lettered. The emergency
' lighting method uses clause citations as No and keeps repeats distinct with trailing spaces.
' Each method ends by optionally setting one reference on Ref across the whole list, and neither
' reads or writes any shared field.
Partial Public Class UKFormsShares

    ''' <summary>
    ''' Appends the domestic condition report checklist to the caller's list, in display order.
    ''' Nothing is cleared first, so calling this twice on one list yields every entry twice. Each
    ''' section heading is an ordinary entry with IsCategoryItem set. Every entry after it links
    ''' back to it through Category until the next heading is created.
    ''' </summary>
    Public Shared Sub InitInspectionItemsEICR_Domestic(ByRef _InspectionItems As List(Of InsepctionItemBase), ByVal Certificate As Boolean, Optional ByVal reference As Object = Nothing)
        ' These first instances are added directly on the certificate branch, with no New, as the
        ' first heading and first item. On the other branch they are replaced before anything is
        ' added.
        Dim _Category As InsepctionItemBase = New InsepctionItemBase()
        Dim _InspectionItem As InsepctionItemBase = New InsepctionItemBase()
        ' Holds a heading nested inside a section, such as the '.12' and '.17' entries under FINAL
        ' CIRCUITS and the '.0' entry under the last section. The numbered children of such a
        ' heading link to it rather than to the section.
        Dim _LastInspectionItem2 As InsepctionItemBase = New InsepctionItemBase()
        ' Prefixes for the sections that both forms contain. With Certificate True they continue
        ' after sections 1 to 3, giving numbers such as '4.0', '5.12.1', '6.8' and '7.5'.
        ' Otherwise the else branch replaces them with letters.
        Dim _main As String = "4"
        ' Each prefix is joined with + to a literal suffix, never to a computed count, so the same
        ' suffix text appears in both forms: '.17.4' becomes '5.17.4' or 'B.17.4'. The four
        ' prefixes must differ from each other and from '1' to '3'. If two of them matched, the
        ' list would hold repeated No strings, such as two entries numbered '5.1'.
        Dim _new As String = "5"
        Dim _InstArrangement As String = "6"
        Dim _SpecialInstallation As String = "7"


        ' Sections 1 to 3 (intake, other sources, earthing and bonding) are produced only for the
        ' certificate form. Without them, the remaining sections are lettered instead of numbered.
        If Certificate = True Then
            ' If _InspectionItems is Nothing, this first Add throws NullReferenceException and
            ' nothing is appended. With Certificate False, the same failure happens at the first
            ' shared-section Add instead. The parameter is ByRef, but this method never reassigns
            ' it, so the caller's variable still refers to the same list afterwards.
            _InspectionItems.Add(_Category)
            ' A section heading carries the '.0' suffix, and its items count up from '.1'.
            _Category.No = "1.0"
            _Category.Description = "EXTERNAL CONDITION OF INTAKE EQUIPMENT (VISUAL INSPECTION ONLY)"
            _Category.IsCategoryItem=True
            ' Every later entry is preceded by a New. Leaving one out would add the previous entry
            ' again and overwrite its No and Description.
            _InspectionItems.Add(_InspectionItem)
            ' Category receives the heading object itself, not its No text. All six intake items
            ' point to this one '1.0' object, and the link does not depend on what No the heading
            ' holds.
            _InspectionItem.Category = _Category
            ' Sections 1 to 3 use literal numbers rather than a prefix variable, so the lettering
            ' in the else branch never affects them. Renumbering them means editing each No string
            ' here by hand.
            _InspectionItem.No = "1.1"
            _InspectionItem.Description = "Service cable"
            _InspectionItem = New InsepctionItemBase()
            _InspectionItems.Add(_InspectionItem)
            _InspectionItem.Category = _Category
            _InspectionItem.No = "1.2"
            _InspectionItem.Description = "Service head"
            _InspectionItem = New InsepctionItemBase()
            _InspectionItems.Add(_InspectionItem)
            _InspectionItem.Category = _Category
            _InspectionItem.No = "1.3"
            _InspectionItem.Description = "Earthing arrangement"
            _InspectionItem = New InsepctionItemBase()
            _InspectionItems.Add(_InspectionItem)
            _InspectionItem.Category = _Category
            _InspectionItem.No = "1.4"
            _InspectionItem.Description = "Meter tails"
            _InspectionItem = New InsepctionItemBase()
            _InspectionItems.Add(_InspectionItem)
            _InspectionItem.Category = _Category
            _InspectionItem.No = "1.5"
            _InspectionItem.Description = "Metering equipment"
            _InspectionItem = New InsepctionItemBase()
            _InspectionItems.Add(_InspectionItem)
            _InspectionItem.Category = _Category
            _InspectionItem.No = "1.6"
            _InspectionItem.Description = "Isolator (where present)"

            ' Reassigning _Category starts a new section, so entries created from here on attach
            ' to this heading. Entries created earlier keep the heading they were given.
            _Category = New InsepctionItemBase()
            _InspectionItems.Add(_Category)
            _Category.No = "2.0"
            ' Regulation references are part of the Description text, in parentheses, rather than
            ' a separate field. This heading ends with '(551.6; 551.7)', the same two clauses its
            ' items '2.1' and '2.2' cite one each.
            _Category.Description = "PRESENCE OF ADEQUATE ARRANGEMENTS FOR OTHER SOURCES SUCH AS MICROGENERATORS (551.6; 551.7)"
            _Category.IsCategoryItem=True
            _InspectionItem = New InsepctionItemBase()
            _InspectionItems.Add(_InspectionItem)
            _InspectionItem.Category = _Category
            _InspectionItem.No = "2.1"
            ' The Descriptions of '2.1' and '2.2' are reused word for word as '.22' and '.23' in
            ' the consumer unit section. On the certificate form, the same two checks therefore
            ' appear twice, under different headings and with different No values.
            _InspectionItem.Description = "Adequate arrangements where a generating set operates as a switched alternative to the public supply (551.6)"
            _InspectionItem = New InsepctionItemBase()
            _InspectionItems.Add(_InspectionItem)
            _InspectionItem.Category = _Category
            _InspectionItem.No = "2.2"
            _InspectionItem.Description = "Adequate arrangements where a generating set operates in parallel with the public supply (551.7)"


            ' Section 3 holds eight items, '3.1' to '3.8', each linked directly to this heading
            ' with no sub-headings.
            _Category = New InsepctionItemBase()
            _InspectionItems.Add(_Category)
            _Category.No = "3.0"
            _Category.Description = "EARTHING / BONDING ARRANGEMENTS (411.3; Chap 54)"
            _Category.IsCategoryItem=True
            _InspectionItem = New InsepctionItemBase()
            _InspectionItems.Add(_InspectionItem)
            _InspectionItem.Category = _Category
            _InspectionItem.No = "3.1"
            _InspectionItem.Description = "Presence and condition of distributor’s earthing arrangement (542.1.2.1; 542.1 2.2)"
            _InspectionItem = New InsepctionItemBase()
            _InspectionItems.Add(_InspectionItem)
            _InspectionItem.Category = _Category
            _InspectionItem.No = "3.2"
            _InspectionItem.Description = "Presence and condition of earth electrode connection where applicable (542.1.2.3)"
            _InspectionItem = New InsepctionItemBase()
            _InspectionItems.Add(_InspectionItem)
            _InspectionItem.Category = _Category
            _InspectionItem.No = "3.3"
            _InspectionItem.Description = "Provision of earthing/bonding labels at all appropriate locations (514.13.1)"
            _InspectionItem = New InsepctionItemBase()
            _InspectionItems.Add(_InspectionItem)
            _InspectionItem.Category = _Category
            _InspectionItem.No = "3.4"
            _InspectionItem.Description = "Confirmation of earthing conductor size (542.3; 543.1.1)"
            _InspectionItem = New InsepctionItemBase()
            _InspectionItems.Add(_InspectionItem)
            _InspectionItem.Category = _Category
            _InspectionItem.No = "3.5"
            _InspectionItem.Description = "Accessibility and condition of earthing conductor at MET (543.3.2)"
            _InspectionItem = New InsepctionItemBase()
            _InspectionItems.Add(_InspectionItem)
            _InspectionItem.Category = _Category
            _InspectionItem.No = "3.6"
            _InspectionItem.Description = "Confirmation of main protective bonding conductor sizes (544.1)"
            _InspectionItem = New InsepctionItemBase()
            _InspectionItems.Add(_InspectionItem)
            _InspectionItem.Category = _Category
            _InspectionItem.No = "3.7"
            _InspectionItem.Description = "Condition and accessibility of main protective bonding conductor connections (543.3.2; 544.1.2)"
            _InspectionItem = New InsepctionItemBase()
            _InspectionItems.Add(_InspectionItem)
            _InspectionItem.Category = _Category
            _InspectionItem.No = "3.8"
            ' This is the last certificate-only entry. The branch appends 19 entries in all, three
            ' headings and 16 items. On an initially empty list, the method ends with 91 entries
            ' when Certificate is True and 72 when it is False.
            _InspectionItem.Description = "Accessibility and condition of other protective bonding connections (543.3.1; 543.3.2)"
        Else
            ' Without the certificate sections, the four remaining sections become A to D. This
            ' gives numbers such as 'A.0', 'A.24', 'B.12.3' and 'D.5'.
            _main = "A"
            _new = "B"
            _InstArrangement = "C"
            ' Only these four strings differ between the forms. Every Description below is the
            ' same fixed text in both, so the wording of the shared sections never varies with
            ' Certificate.
            _SpecialInstallation = "D"
        End If


        ' From here on, both forms build the same sections; only the prefix differs.
        _Category = New InsepctionItemBase()
        ' This section holds 24 items, '.1' to '.24', with no sub-headings. Each one links
        ' directly to this heading, so the section adds 25 entries to either form.
        _InspectionItems.Add(_Category)
        _Category.No = _main + ".0"
        _Category.Description = "CONSUMER UNIT(S) / DISTRIBUTION BOARD(S)"
        _Category.IsCategoryItem=True
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = _main + ".1"
        _InspectionItem.Description = "Adequacy of working space/accessibility to consumer unit/distribution board (132.12; 513.1)"
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = _main + ".2"
        _InspectionItem.Description = "Security of fixing (134.1.1)"
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = _main + ".3"
        _InspectionItem.Description = "Condition of enclosure(s) in terms of IP rating etc (416.2)"
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = _main + ".4"
        _InspectionItem.Description = "Condition of enclosure(s) in terms of fire rating etc (421.1.201; 526.5)"
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = _main + ".5"
        _InspectionItem.Description = "Enclosure not damaged/deteriorated so as to impair safety (651.2)"
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = _main + ".6"
        _InspectionItem.Description = "Presence of main linked switch (as required by 462.1.201)"
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = _main + ".7"
        _InspectionItem.Description = "Operation of main switch (functional check) (643.10)"
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = _main + ".8"
        _InspectionItem.Description = "Manual operation of circuit-breakers and RCDs to prove disconnection (643.10)"
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = _main + ".9"
        _InspectionItem.Description = "Correct identification of circuit details and protective devices (514.8.1; 514.9.1)"
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        ' No is a text label, not a number. '.10' follows '.9' because of insertion order, whereas
        ' an ordinal string sort would put '4.10' before '4.2'.
        _InspectionItem.No = _main + ".10"
        _InspectionItem.Description = "Presence of RCD six-monthly test notice at or near consumer unit/distribution board (514.12.2)"
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = _main + ".11"
        _InspectionItem.Description = "Presence of non-standard (mixed) cable colour warning notice at or near consumer unit/distribution board (514.14)"
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = _main + ".12"
        _InspectionItem.Description = "Presence of alternative supply warning notice at or near consumer unit/distribution board (514.15)"
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = _main + ".13"
        _InspectionItem.Description = "Presence of other required labelling (please specify) (Section 514)"
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = _main + ".14"
        _InspectionItem.Description = "Compatibility of protective devices, base(s) and other components; correct type and rating (No signs of unacceptable thermal damage, arcing or overheating (536.4.203)"
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = _main + ".15"
        _InspectionItem.Description = "Single-pole switching or protective devices in line conductor only (132.14.1; 530.3.3)"
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = _main + ".16"
        _InspectionItem.Description = "Protection against mechanical damage where cables enter consumer unit/distribution board (132.14.1; 522.8.1; 522.8.5; 522.8.11)"
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = _main + ".17"
        _InspectionItem.Description = "Protection against electromagnetic effects where cables enter consumer unit/distribution board/enclosures (521.5.1)"
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = _main + ".18"
        _InspectionItem.Description = "RCD(s) provided for fault protection - includes RCBOs (411.4.204; 411.5.2; 531.2)"
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = _main + ".19"
        _InspectionItem.Description = "RCD(s) provided for additional protection - includes RCBOs (415.1)"
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = _main + ".20"
        _InspectionItem.Description = "Confirmation of indication that SPD is functional"
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = _main + ".21"
        _InspectionItem.Description = "Confirmation that ALL conductor connections, including connections to busbars, are correctly located in terminals and are tight and secure (526.1)"
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        ' These two items repeat the wording of 2.1 and 2.2. With Certificate False, section 2 is
        ' absent, so these are the only entries that cover generating sets.
        _InspectionItem.No = _main + ".22"
        _InspectionItem.Description = "Adequate arrangements where a generating set operates as a switched alternative to the public supply (551.6)"
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = _main + ".23"
        _InspectionItem.Description = "Adequate arrangements where a generating set operates in parallel with the public supply (551.7)"
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = _main + ".24"
        ' This is the last item of the section. A new item here would take '.25' and must be
        ' created before the next _Category assignment; created after it, the item would attach to
        ' FINAL CIRCUITS instead.
        _InspectionItem.Description = "AFDD six-monthly test notice; where required"

        _Category = New InsepctionItemBase()
        _InspectionItems.Add(_Category)
        _Category.No = _new + ".0"
        ' FINAL CIRCUITS holds 31 entries including this heading. There are 19 items linked
        ' directly to it, the '.4.1' entry among them, plus two sub-headings, '.12' and '.17',
        ' whose nine children link to those sub-headings instead.
        _Category.Description = "FINAL CIRCUITS"
        _Category.IsCategoryItem=True
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        ' The prefix is read when each No is built, so assigning a new value to _new after this
        ' point would not renumber entries already made. Only entries created later would get the
        ' new prefix.
        _InspectionItem.No = _new + ".1"
        _InspectionItem.Description = "Identification of conductors (514.3.1)"
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = _new + ".2"
        _InspectionItem.Description = "Cables correctly supported throughout their run (521.10.202; 522.8.5)"
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = _new + ".3"
        _InspectionItem.Description = "Condition of insulation of live parts (416.1)"
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = _new + ".4"
        _InspectionItem.Description = "Non-sheathed cables protected by enclosure in conduit, ducting or trunking (521.10.1)"
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        ' '.4.1' is numbered like a child of '.4', but its Category is the section heading, not
        ' the '.4' entry. In the Category chain it is a sibling of '.4', not nested under it.
        _InspectionItem.No = _new + ".4.1"
        _InspectionItem.Description = "To include the integrity of conduit and trunking systems (metallic and plastic)"
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        ' Numbering resumes at '.5' after the '.4.1' entry. The inserted '.4.1' does not shift any
        ' later suffix.
        _InspectionItem.No = _new + ".5"
        _InspectionItem.Description = "Adequacy of cables for current-carrying capacity with regard for the type and nature of installation (Section 523)"
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = _new + ".6"
        _InspectionItem.Description = "Coordination between conductors and overload protective devices (433 1; 533.2.1)"
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = _new + ".7"
        _InspectionItem.Description = "Adequacy of protective devices: type and rated current for fault protection (411.3)"
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = _new + ".8"
        _InspectionItem.Description = "Presence and adequacy of circuit protective conductors (433 1; Section 543)"
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = _new + ".9"
        _InspectionItem.Description = "Wiring system(s) appropriate for the type and nature of the installation and external influences (Section 522)"
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = _new + ".10"
        ' The 'see Section D' wording is part of the fixed Description text. It reads the same on
        ' both forms, whatever letter or number the prefix variables give the last section.
        _InspectionItem.Description = "Concealed cables installed in prescribed zones (see Section D. Extent and limitations) (522.6.202)"
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = _new + ".11"
        _InspectionItem.Description = "Cables concealed under floors, above ceilings or in walls/partitions, adequately protected against damage (see Section D. Extent and limitations) (522.6.204)"

        ' This sub-heading inside FINAL CIRCUITS belongs to the section through Category and is
        ' itself flagged IsCategoryItem. The '.12.x' entries below can therefore link to it,
        ' giving a two-level chain: item, then sub-heading, then section.
        _LastInspectionItem2 = New InsepctionItemBase()
        ' The sub-heading is appended after '.11' and before its children. In list order it
        ' therefore sits directly above '.12.1' to '.12.5'.
        _InspectionItems.Add(_LastInspectionItem2)
        _LastInspectionItem2.Category = _Category
        _LastInspectionItem2.No = _new + ".12"
        _LastInspectionItem2.Description = "Provision of additional requirements for protection by RCD not exceeding 30 mA:"
        _LastInspectionItem2.IsCategoryItem=True

        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        ' The children of the sub-heading take _LastInspectionItem2 as their Category, not
        ' _Category.
        _InspectionItem.Category = _LastInspectionItem2
        ' The child suffix '.12.1' is literal text, not built from the sub-heading's No, so
        ' renumbering the sub-heading means editing all five child strings too. On the lettered
        ' form this entry is 'B.12.1'; its Category is the 'B.12' entry, whose Category is 'B.0'.
        _InspectionItem.No = _new + ".12.1"
        _InspectionItem.Description = "For all socket-outlets of rating 32 A or less, unless an exception is permitted (411.3.3)"
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _LastInspectionItem2
        _InspectionItem.No = _new + ".12.2"
        _InspectionItem.Description = "For the supply of mobile equipment not exceeding 32 A rating for use outdoors (411.3.3)"
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _LastInspectionItem2
        _InspectionItem.No = _new + ".12.3"
        _InspectionItem.Description = "For cables concealed in walls at a depth of less than 50 mm (522.6.202; 522.6.203)"
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _LastInspectionItem2
        _InspectionItem.No = _new + ".12.4"
        _InspectionItem.Description = "For cables concealed in walls/partitions containing metal parts regardless of depth ( 522.6.203)"
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _LastInspectionItem2
        _InspectionItem.No = _new + ".12.5"
        ' This is the last child of the '.12' sub-heading. A sixth would go here as '.12.6' with
        ' _LastInspectionItem2 as its Category, before the '.13' entry switches back to _Category.
        _InspectionItem.Description = "Final circuits supplying luminaires within domestic (household) premises (411.3.4)"

        ' From '.13' onward, items attach to the section heading again.
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = _new + ".13"
        _InspectionItem.Description = "Provision of fire barriers, sealing arrangements and protection against thermal effects (Section 527)"
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = _new + ".14"
        _InspectionItem.Description = "Band II cables segregated/separated from Band I cables (528.1)"
        _LastInspectionItem2.IsCategoryItem=True
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = _new + ".15"
        _InspectionItem.Description = "Cables segregated/separated from communications cabling (528.2)"
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = _new + ".16"
        _InspectionItem.Description = "Cables segregated/separated from non-electrical services (528.3)"

        ' A new object is created rather than reusing the '.12' sub-heading, because the '.12.x'
        ' entries are still linked to that one.
        _LastInspectionItem2 = New InsepctionItemBase()
        ' From the assignment just above onward, _LastInspectionItem2 refers to the '.17'
        ' sub-heading, so any further '.12' child must be created before that line. The earlier
        ' children keep their link because each one was given the '.12' object when it was
        ' created.
        _InspectionItems.Add(_LastInspectionItem2)
        _LastInspectionItem2.Category = _Category
        _LastInspectionItem2.No = _new + ".17"
        _LastInspectionItem2.Description = "Termination of cables at enclosures - indicate extent of sampling in Section D of the report (Section 526)"
        ' With this flag, FINAL CIRCUITS carries three entries marked as headings: the section
        ' itself and both sub-headings.
        _LastInspectionItem2.IsCategoryItem=True

        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        ' Each of the four '.17.x' children links to the '.17' sub-heading. With Certificate True,
        ' the chain from '5.17.2' runs to '5.17' and then to '5.0'.
        _InspectionItem.Category = _LastInspectionItem2
        _InspectionItem.No = _new + ".17.1"
        _InspectionItem.Description = "Connections soundly made and under no undue strain (526.6)"
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _LastInspectionItem2
        _InspectionItem.No = _new + ".17.2"
        _InspectionItem.Description = "No basic insulation of a conductor visible outside enclosure (526.8)"
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _LastInspectionItem2
        _InspectionItem.No = _new + ".17.3"
        _InspectionItem.Description = "Connections of live conductors adequately enclosed (526.5)"
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _LastInspectionItem2
        _InspectionItem.No = _new + ".17.4"
        _InspectionItem.Description = "Adequately connected at point of entry to enclosure (glands, bushes etc.) (522.8.5)"

        ' The entries '.18' to '.20' return to section level.
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = _new + ".18"
        _InspectionItem.Description = "Condition of accessories including socket-outlets, switches and joint boxes (651.2)"
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = _new + ".19"
        _InspectionItem.Description = "Suitability of accessories for external influences (512.2)"
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = _new + ".20"
        ' This wording nearly matches the '.15' item under CONSUMER UNIT(S) / DISTRIBUTION
        ' BOARD(S). The two are separate entries, with different No values and different Category
        ' headings.
        _InspectionItem.Description = "Single-pole switching or protective devices in line conductors only (132.14.1, 530.3.3)"

        ' The bathroom section takes the _InstArrangement prefix, which is '6' on the certificate
        ' form and 'C' otherwise.
        _Category = New InsepctionItemBase()
        _InspectionItems.Add(_Category)
        ' The bathroom section is flat: eight items, '.1' to '.8', each linked directly to this
        ' heading.
        _Category.No = _InstArrangement + ".0"
        _Category.Description = "LOCATION(S) CONTAINING A BATH OR SHOWER"
        _Category.IsCategoryItem=True
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = _InstArrangement + ".1"
        _InspectionItem.Description = "Additional protection for all low voltage (LV) circuits by RCD not exceeding 30 mA (701.411.3.3)"
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = _InstArrangement + ".2"
        _InspectionItem.Description = "Where used as a protective measure, requirements for SELV or PELV met (701.414.4.5)"
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = _InstArrangement + ".3"
        _InspectionItem.Description = "Shaver sockets comply with BS EN 61558-2-5 formerly BS 3535 (701.512.3)"
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = _InstArrangement + ".4"
        _InspectionItem.Description = "Presence of supplementary bonding conductors, unless not required by BS 7671:2018 (701.415.2)"
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = _InstArrangement + ".5"
        _InspectionItem.Description = "Low voltage (e.g. 230 volt) socket-outlets sited at least 3 m from zone 1 (701.512.3)"
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = _InstArrangement + ".6"
        _InspectionItem.Description = "Suitability of equipment for external influences for installed location in terms of IP rating (701.512.2)"
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = _InstArrangement + ".7"
        _InspectionItem.Description = "Suitability of accessories and controlgear etc. for a particular zone (701.512.3)"
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = _InstArrangement + ".8"
        _InspectionItem.Description = "Suitability of current-using equipment for particular position within the location (701.55)"

        ' Unlike the other sections, this heading's No is the bare prefix ('7' or 'D') with no
        ' '.0'. The '.0' number goes to the sub-heading below, which carries the instruction text.
        _Category = New InsepctionItemBase()
        _InspectionItems.Add(_Category)
        _Category.No = _SpecialInstallation
        _Category.Description = "OTHER PART 7 SPECIAL INSTALLATIONS OR LOCATIONS"
        ' Without the '.0' suffix, this is the only section heading in this method whose No
        ' contains no dot, for example '7' or 'D'.
        _Category.IsCategoryItem=True

        ' The sub-heading is numbered '.0', so its children start at '.1' under it rather than
        ' under the section heading.
        _LastInspectionItem2 = New InsepctionItemBase()
        ' This sub-heading is added right after the bare-prefix heading, with nothing between
        ' them. In list order the two headings are adjacent, '7' then '7.0', before any slot.
        _InspectionItems.Add(_LastInspectionItem2)
        _LastInspectionItem2.Category = _Category
        _LastInspectionItem2.No = _SpecialInstallation + ".0"
        _LastInspectionItem2.Description = "List all other special installations or locations present, if any. (Record separately the results of particular inspections applied)"
        _LastInspectionItem2.IsCategoryItem=True

        ' These five rows are blank slots that the inspector names. They get no Description, only
        ' DescriptionEditable. Adding more slots means continuing the '.1' to '.5' sequence by
        ' hand.
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _LastInspectionItem2
        ' With Certificate True the slots are '7.1' to '7.5'; with False they are 'D.1' to 'D.5'.
        ' Each slot links to the '.0' sub-heading, which in turn links to the bare-prefix heading.
        _InspectionItem.No = _SpecialInstallation + ".1"
        ' These five are the only entries in either method with DescriptionEditable set. Every
        ' other entry in both methods gets its Description assigned in code.
        _InspectionItem.DescriptionEditable = True
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _LastInspectionItem2
        _InspectionItem.No = _SpecialInstallation + ".2"
        _InspectionItem.DescriptionEditable = True
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _LastInspectionItem2
        _InspectionItem.No = _SpecialInstallation + ".3"
        _InspectionItem.DescriptionEditable = True
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _LastInspectionItem2
        _InspectionItem.No = _SpecialInstallation + ".4"
        _InspectionItem.DescriptionEditable = True
        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _LastInspectionItem2
        ' '.5' is the last slot. The section ends with seven entries: the heading, its '.0'
        ' sub-heading and five slots.
        _InspectionItem.No = _SpecialInstallation + ".5"
        _InspectionItem.DescriptionEditable = True

        ' When a reference is given, it becomes Ref on every entry in the list, including entries
        ' that were already there before this call, not only the ones added here. With no
        ' reference, all existing Ref values are left as they are.
        If Not reference Is Nothing Then
            ' The loop walks the whole list. With Certificate False and an initially empty list,
            ' it sets Ref on 72 entries. A second call on the same list with another reference
            ' sets Ref on all 144, replacing the first call's value on the earlier 72. The same
            ' reference value is assigned to each entry.
            For Each InspectionItem As InsepctionItemBase In _InspectionItems
                InspectionItem.Ref = reference
            Next
        End If
    End Sub


    ''' <summary>
    ''' Appends the short emergency lighting compliance checklist to the caller's list, in display
    ''' order. Nothing is cleared first, so calling twice on one list duplicates every entry. Here
    ''' No holds a cited clause rather than a running number, and each item carries a fixed Engineer
    ''' code string.
    ''' </summary>
    Public Shared Sub InitComplianceItems_EmergencyLightingSmall(ByRef _InspectionItems As List(Of InsepctionItemBase), ByVal Certificate As Boolean, Optional ByVal reference As Object = Nothing)
        Dim _Category As InsepctionItemBase = New InsepctionItemBase()
        Dim _InspectionItem As InsepctionItemBase = New InsepctionItemBase()
        Dim _LastInspectionItem2 As InsepctionItemBase = New InsepctionItemBase()

        ' The instances created with the declarations become the General heading and its first
        ' item. They are added with no condition, so every call starts its entries with General.
        ' As in the domestic method, a Nothing list makes this first Add throw
        ' NullReferenceException before anything is appended.
        _InspectionItems.Add(_Category)
        ' Headings in this checklist show no visible number. Each heading's No is spaces only, one
        ' space longer than the previous heading (one to five spaces), so no two headings share
        ' the same No.
        _Category.No = " "
        _Category.Description = "General"
        _Category.IsCategoryItem=True

        ' The first item also reuses its declaration instance, so it needs no New. Every later
        ' entry in this method is created with New before it is added.
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        ' Items appear in insertion order, not clause order. General runs '4.2', '6.7', '6.7 ',
        ' 'Clause 11', 'Clause 11 ', and Check of Design places '5.2.2' after '5.2.8 '. Sorting
        ' the list by No would change that order.
        _InspectionItem.No = "4.2"
        ' Engineer codes are fixed text set per item; nothing else in this method derives or
        ' checks them.
        _InspectionItem.Engineer = "D, V"
        _InspectionItem.Description = "Are plans of the system available and correct?"

        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = "6.7"
        ' Only three Engineer values occur in this checklist: 'D, V', 'D, I, V' and 'I, V'.
        ' Headings get no Engineer value; only items set it.
        _InspectionItem.Engineer = "D, V"
        _InspectionItem.Description = "Has the system been designed for the correct mode of operation category?"

        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        ' When several items cite the same clause, each repeat carries one more trailing space
        ' ('6.7', '6.7 ', '6.7  '…). This keeps every No in the list distinct, and trimming No
        ' would make these values equal.
        _InspectionItem.No = "6.7 "
        _InspectionItem.Engineer = "D, V"
        _InspectionItem.Description = "Has the system been designed for the correct emergency duration period?"

        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        ' No can be word text such as 'Clause 11' rather than a dotted number, so it cannot be
        ' read as a number. The trailing-space rule covers these too: the next item citing this
        ' clause is 'Clause 11 '.
        _InspectionItem.No = "Clause 11"
        _InspectionItem.Engineer = "D, V"
        _InspectionItem.Description = "Is a completion certificate available with photometric design data?"

        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = "Clause 11 "
        _InspectionItem.Engineer = "D, I, V"
        _InspectionItem.Description = "Is a test log book available and are the entries up to date?"

        _Category = New InsepctionItemBase()
        _InspectionItems.Add(_Category)
        ' The five headings carry one to five spaces, in order. A sixth heading would need six
        ' spaces to keep every heading No distinct, and trimming these values would make them all
        ' the same.
        _Category.No = "  "
        _Category.Description = "Check of Design"
        _Category.IsCategoryItem=True

        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        ' A No may cite several clauses joined by '; '. It is still one string and is distinct
        ' from '5.2.8'.
        _InspectionItem.No = "4.1; 5.2.8"
        _InspectionItem.Engineer = "D, I, V"
        _InspectionItem.Description = "Are the correct areas of the premises covered to meet the risk assessment?"

        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        ' The combined '4.1; 5.2.8' does not count toward the '5.2.8' series. The first
        ' stand-alone '5.2.8' therefore has no trailing space, and the next, '5.2.8 ', has one.
        _InspectionItem.No = "5.2.8"
        _InspectionItem.Engineer = "D, I, V"
        _InspectionItem.Description = "Are all hazards identified by the risk assessment covered?"

        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = "5.2.8 "
        _InspectionItem.Engineer = "D, I, V"
        ' The doubled quotes are Visual Basic's escape for a single quote character, so the stored
        ' text reads: Are there luminaires sited at the "points of emphasis"?
        _InspectionItem.Description = "Are there luminaires sited at the ""points of emphasis""?"

        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = "5.2.2"
        _InspectionItem.Engineer = "D, I, V"
        ' '5.2.2' and '5.2.9' are each cited once in this checklist, so neither carries a trailing
        ' space.
        _InspectionItem.Description = "Is the spacing between luminaires compliant with authenticated spacing or design data?"

        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = "5.2.9"
        _InspectionItem.Engineer = "D, I, V"
        _InspectionItem.Description = "Are the emergency exit signs and arrow directions correct and the locations of other safety signs to be illuminated under emergency conditions identified?"

        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        ' '6.1', '6.3' and '6.4' are each cited once and stay unpadded.
        _InspectionItem.No = "6.1"
        _InspectionItem.Engineer = "D, I, V"
        _InspectionItem.Description = "Do all non-maintained luminaires operate on local final circuit failure?"

        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = "6.3"
        _InspectionItem.Engineer = "D, V"
        _InspectionItem.Description = "Is there illumination from at least two luminaires in each compartment?"

        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = "6.4"
        _InspectionItem.Engineer = "I, V"
        _InspectionItem.Description = "Are luminaires at least 2m above floor and avoiding smoke reservoirs?"

        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        ' This is the second No that joins two clauses with '; '. Neither clause appears anywhere
        ' else in the checklist, so it needs no padding.
        _InspectionItem.No = "5.2.8.5; 5.2.8.6"
        _InspectionItem.Engineer = "D, V"
        _InspectionItem.Description = "Are additional luminaires located to cover toilets, lifts, plant rooms etc?"

        _Category = New InsepctionItemBase()
        _InspectionItems.Add(_Category)
        ' The third heading gets three spaces and holds five items.
        _Category.No = "   "
        _Category.Description = "Check of the quality of the system components and installation"
        _Category.IsCategoryItem=True

        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        ' This continues the '6.7' series begun under General. The trailing-space count runs
        ' across the whole checklist, not per section, so after '6.7    ' (four spaces) another
        ' '6.7' item would need five.
        _InspectionItem.No = "6.7  "
        _InspectionItem.Engineer = "D, I, V"
        _InspectionItem.Description = "Do the luminaires conform to BS EN 60598-2-22?"

        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        ' '6.7   ' (three spaces) is the fourth '6.7' item overall. It follows '6.7' and '6.7 '
        ' under General and '6.7  ' just above.
        _InspectionItem.No = "6.7   "
        _InspectionItem.Engineer = "D, I, V"
        _InspectionItem.Description = "Do any converted luminaires conform to BS EN 60598-2-22?"

        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = "6.7    "
        _InspectionItem.Engineer = "D, I, V"
        _InspectionItem.Description = "Do luminaires have a suitable degree of protection for their location?"

        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        ' 'Clause 8' is a different string from the dotted '8.2.12' and '8.3.3' entries, so it
        ' starts no padding series and carries no space.
        _InspectionItem.No = "Clause 8"
        _InspectionItem.Engineer = "I, V"
        _InspectionItem.Description = "Does the installation conform to the good practice defined in BS 7671?"

        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = "8.2.12"
        _InspectionItem.Engineer = "D, I, V"
        _InspectionItem.Description = "Are any plugs or sockets protected against unauthorized use?"

        _Category = New InsepctionItemBase()
        _InspectionItems.Add(_Category)
        _Category.No = "    "
        _Category.Description = "Test facilities"
        _Category.IsCategoryItem=True

        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = "8.3.3"
        _InspectionItem.Engineer = "D, I, V"
        _InspectionItem.Description = "Are the test facilities suitable to test function and duration?"

        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        ' The '8.3.3' repeats follow the same rule, with zero to three trailing spaces across the
        ' four test-facility items.
        _InspectionItem.No = "8.3.3 "
        _InspectionItem.Engineer = "D, I, V"
        _InspectionItem.Description = "Are the test facilities safe to operate and do not isolate a required service?"

        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = "8.3.3  "
        _InspectionItem.Engineer = "D, I, V"
        _InspectionItem.Description = "Are the test facilities clearly marked with their function?"

        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = "8.3.3   "
        _InspectionItem.Engineer = "D, I, V"
        _InspectionItem.Description = "If an automatic system is installed, does it conform to IEC 62034?"

        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = "10.7"
        _InspectionItem.Engineer = "D, V"
        _InspectionItem.Description = "Is the responsible person trained and able to operate the test facilities and record the test results correctly?"

        _Category = New InsepctionItemBase()
        _InspectionItems.Add(_Category)
        ' The fifth and last heading has five spaces, the most padding of any heading, and holds
        ' three items.
        _Category.No = "     "
        _Category.Description = "Final acceptance to be conducted at completion"
        _Category.IsCategoryItem=True

        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        ' 'Clause 12' is cited only once in this checklist, so it has no trailing space.
        _InspectionItem.No = "Clause 12"
        _InspectionItem.Engineer = "D, I, V"
        _InspectionItem.Description = "Does the system operate correctly when tested?"

        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        ' '10.7 ' and '10.7  ' continue from the unpadded '10.7' in the Test facilities section,
        ' so the padding counts across section boundaries.
        _InspectionItem.No = "10.7 "
        _InspectionItem.Engineer = "D, I, V"
        _InspectionItem.Description = "Has adequate documentation been provided to the user?"

        _InspectionItem = New InsepctionItemBase()
        _InspectionItems.Add(_InspectionItem)
        _InspectionItem.Category = _Category
        _InspectionItem.No = "10.7  "
        _InspectionItem.Engineer = "D, I, V"
        _InspectionItem.Description = "Is the user aware of action they should take in the event of a test failure?"

        ' As in the domestic checklist, a given reference overwrites Ref on every entry in the
        ' list, including entries added by earlier calls.
        If Not reference Is Nothing Then
            ' Each call appends 32 entries, five headings and 27 items. On an empty list this loop
            ' sets Ref on those 32. On a list already filled by the domestic method with
            ' Certificate True, it sets Ref on 123, replacing the Ref values that the earlier call
            ' set.
            For Each InspectionItem As InsepctionItemBase In _InspectionItems
                InspectionItem.Ref = reference
            Next
        End If
    End Sub

End Class
