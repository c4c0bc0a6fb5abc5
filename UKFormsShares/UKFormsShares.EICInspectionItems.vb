' Builds the ordered checklist of inspection entries for a form by appending section headers,
' sub-headings and leaf items to a list the caller supplies. All the work is done in one shared
' method. Its Certificate flag decides two things: whether seven numbered opening sections come
' first, and whether the seven sections that follow are numbered 8 to 14 or lettered A to G. Each
' entry links to its parent header through Category, which gives up to three levels. Parents are
' always appended before their children, so list order is display order. An optional reference
' object is finally written onto every entry in the list.
Imports System


Partial Public Class UKFormsShares


    ''' <summary>
    ''' Appends and never clears, so calling this twice on the same list gives two copies of the
    ''' checklist. The list variable is never reassigned, only added to. If the list is Nothing, the
    ''' first Add throws NullReferenceException. With Certificate True the output starts at "1.0".
    ''' With False it starts at "A.0".
    ''' </summary>
    Public Shared Sub InitInspectionItemsEIC(ByRef _InspectionItems As List(Of InsepctionItemBase), Certificate As Boolean, Optional reference As Object = Nothing)
        ' Three working references are reused throughout. Cat1 holds the current top-level header,
        ' T1 the current sub-heading and Item the entry being filled. Each object is added to the
        ' list before its properties are set. Because these are references, the later assignments
        ' still reach the object stored in the list. Every entry must be a fresh New instance.
        ' Otherwise one object would sit in the list twice, and the last values written would show
        ' at both positions.
        Dim Cat1 As New InsepctionItemBase, Item As New InsepctionItemBase, T1 As New InsepctionItemBase
        ' These are the prefixes for the seven sections that are added in both modes. The defaults
        ' carry on the certificate numbering after sections 1 to 7, and non-certificate mode
        ' replaces them with letters. Example: Sect2 = "8" makes the header "8.0" and its first
        ' item "8.1".
        Dim Sect2 As String = "8", Sect3 As String = "9", Sect4 As String = "10", Sect5 As String = "11",
              Sect6 As String = "12", Sect7 As String = "13", Sect8 As String = "14"

        ' Sections 1 to 7 are added only in certificate mode. In the other mode the list goes
        ' straight to the sections that both modes share.
        If (Certificate) Then
            ' The Cat1 instance created at declaration becomes header 1.0. Top-level headers have
            ' IsCategoryItem = True and no Category assigned.
            _InspectionItems.Add(Cat1) : Cat1.No = "1.0" : Cat1.Description = "EXTERNAL CONDITION OF INTAKE EQUIPMENT (VISUAL INSPECTION ONLY)" : Cat1.IsCategoryItem = True
            ' Each line adds the current Item, fills it in, then creates the next object at the
            ' end of the line, so the following line starts with a new instance. The Item added
            ' here is the one created at declaration.
            _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = "1.1" : Item.Description = "Service cable" : Item = New InsepctionItemBase
            _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = "1.2" : Item.Description = "Service head" : Item = New InsepctionItemBase
            _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = "1.3" : Item.Description = "Earthing arrangement" : Item = New InsepctionItemBase
            _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = "1.4" : Item.Description = "Meter tails" : Item = New InsepctionItemBase
            _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = "1.5" : Item.Description = "Metering equipment" : Item = New InsepctionItemBase
            ' This last item of section 1 has no trailing New. Cat1 and Item are both renewed
            ' explicitly below before either is used again.
            _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = "1.6" : Item.Description = "Isolator (where present)"
            ' Reassigning Cat1 starts a new section. Items already added keep their Category
            ' pointing at the previous header object, which stays in the list.
            Cat1 = New InsepctionItemBase
            _InspectionItems.Add(Cat1) : Cat1.No = "2.0" : Cat1.Description = "PARALLEL OR SWITCHED ALTERNATIVE SOURCES OF SUPPLY" : Cat1.IsCategoryItem = True
            Item = New InsepctionItemBase
            ' Section 2 creates no sub-heading objects. The "2.1.1" and "2.2.x" style numbers are
            ' only text. All eight items here, 2.1 to 2.2.5, point straight at the 2.0 header, so
            ' anything grouping by Category sees eight flat siblings.
            _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = "2.1" : Item.Description = "Presence of adequate arrangements where generator to operate as a switched alternative (551.6)" : Item = New InsepctionItemBase
            _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = "2.1.1" : Item.Description = "Dedicated earthing arrangement independent of that of the public supply (551.4.3.2.1)" : Item = New InsepctionItemBase
            _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = "2.2" : Item.Description = "Presence of adequate arrangements where generator to operate in parallel with the public supply system (551.7)" : Item = New InsepctionItemBase
            _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = "2.2.1" : Item.Description = "Correct connection of generator in parallel (551.7.2)" : Item = New InsepctionItemBase
            _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = "2.2.2" : Item.Description = "Compatibility of characteristics of means of generation (551.7.3)" : Item = New InsepctionItemBase
            _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = "2.2.3" : Item.Description = "Means to provide automatic disconnection of generator in the event of loss of public supply system or voltage or frequency deviation beyond declared values (551.7.4)" : Item = New InsepctionItemBase
            _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = "2.2.4" : Item.Description = "Means to prevent connection of generator in the event of loss of public supply system or voltage or frequency deviation beyond declared values (551.7.5)" : Item = New InsepctionItemBase
            _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = "2.2.5" : Item.Description = "Means to isolate generator from the public supply system (551.7.6)"
            Cat1 = New InsepctionItemBase
            ' Section 3 uses the three-level form. Sub-headings held in T1 point to Cat1, and
            ' their items point to T1.
            _InspectionItems.Add(Cat1) : Cat1.No = "3.0" : Cat1.Description = "AUTOMATIC DISCONNECTION OF SUPPLY" : Cat1.IsCategoryItem = True
            T1 = New InsepctionItemBase
            ' A sub-heading is both a child (Category = Cat1) and a parent. That is why an entry
            ' with a Category also has IsCategoryItem = True.
            _InspectionItems.Add(T1) : T1.Category = Cat1 : T1.No = "3.1" : T1.Description = "Presence and adequacy of protective earthing/protective bonding arrangements (411.3; Chapter 54)" : T1.IsCategoryItem = True
            Item = New InsepctionItemBase
            ' Items 3.1.1 to 3.1.4 hang under the 3.1 sub-heading through T1, not under 3.0
            ' directly.
            _InspectionItems.Add(Item) : Item.Category = T1 : Item.No = "3.1.1" : Item.Description = "Distributor’s earthing arrangement (542.1.2.1; 542.1.2.2), or installation earth electrode arrangement (542.1.2.3)" : Item = New InsepctionItemBase
            _InspectionItems.Add(Item) : Item.Category = T1 : Item.No = "3.1.2" : Item.Description = "Earthing conductor and connections (Section 526; 542.3; 542.3.2; 543.1.1)" : Item = New InsepctionItemBase
            _InspectionItems.Add(Item) : Item.Category = T1 : Item.No = "3.1.3" : Item.Description = "Main protective bonding conductors and connections (Section 526; 544.1; 544.1.2)" : Item = New InsepctionItemBase
            _InspectionItems.Add(Item) : Item.Category = T1 : Item.No = "3.1.4" : Item.Description = "Earthing/bonding labels at all appropriate locations (514.13)"
            ' The new T1 starts the 3.2 sub-heading. Its properties are set in a different order
            ' than for 3.1, but this makes no difference, because all of them are set on the same
            ' object right after Add.
            T1 = New InsepctionItemBase
            _InspectionItems.Add(T1) : T1.No = "3.2" : T1.Description = "Accessibility of:" : T1.IsCategoryItem = True : T1.Category = Cat1
            Item = New InsepctionItemBase
            _InspectionItems.Add(Item) : Item.Category = T1 : Item.No = "3.2.1" : Item.Description = "Earthing conductor connections" : Item = New InsepctionItemBase
            _InspectionItems.Add(Item) : Item.Category = T1 : Item.No = "3.2.2" : Item.Description = "All protective bonding connections (543.3.2)" : Item = New InsepctionItemBase
            ' 3.3 goes back to Cat1. It therefore comes after the 3.2 group as a direct child of
            ' 3.0, not as a third entry under "Accessibility of:".
            _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = "3.3" : Item.Description = "FELV – requirements satisfied (411.7; 411.7.1)"
            Cat1 = New InsepctionItemBase
            _InspectionItems.Add(Cat1) : Cat1.No = "4.0" : Cat1.Description = "BASIC AND FAULT PROTECTION (where used, confirmation that the requirements are satisfied)" : Cat1.IsCategoryItem = True
            ' From here on the pattern is New first, then Add, then fill. It has the same effect
            ' as the trailing-New style above and does not depend on what the previous line left
            ' in Item.
            Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = "4.1" : Item.Description = "SELV (Section 414)"
            Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = "4.2" : Item.Description = "PELV (Section 414)"
            Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = "4.3" : Item.Description = "Double insulation (Section 412)"
            Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = "4.4" : Item.Description = "Reinforced insulation (Section 412)"
            ' Sections 5, 6 and 7 follow the same flat pattern as section 4: one header, then
            ' items that point straight to it.
            Cat1 = New InsepctionItemBase
            _InspectionItems.Add(Cat1) : Cat1.No = "5.0" : Cat1.Description = "BASIC PROTECTION" : Cat1.IsCategoryItem = True
            Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = "5.1" : Item.Description = "Insulation of live parts (416.1)"
            Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = "5.2" : Item.Description = "Barriers or enclosures (416.2; 416.2.1)"
            Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = "5.3" : Item.Description = "Obstacles (Section 417; 417.2.1; 417.2.2)"
            Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = "5.4" : Item.Description = "Placing out of reach (Section 417; 417.3)"
            Cat1 = New InsepctionItemBase
            _InspectionItems.Add(Cat1) : Cat1.No = "6.0" : Cat1.Description = "FAULT PROTECTION" : Cat1.IsCategoryItem = True
            Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = "6.1" : Item.Description = "Non-conducting location (418.1)"
            Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = "6.2" : Item.Description = "Earth-free local equipotential bonding (418.2)"
            Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = "6.3" : Item.Description = "Electrical separation (Section 413; 418.3)"
            Cat1 = New InsepctionItemBase
            _InspectionItems.Add(Cat1) : Cat1.No = "7.0" : Cat1.Description = "ADDITIONAL PROTECTION" : Cat1.IsCategoryItem = True
            Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = "7.1" : Item.Description = "RCDs not exceeding 30 mA as specified (411.3.3; 415.1)"
            ' 7.2 is the last certificate-only entry. Everything after the If block is added in
            ' both modes.
            Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = "7.2" : Item.Description = "Supplementary bonding (Section 415; 415.2)"
        Else
            ' In non-certificate mode the shared sections are lettered. Headers become "A.0" to
            ' "E.0" and "G.0", with section F numbered as described at its header below. Items
            ' become "A.1", "B.14.3" and so on.
            Sect2 = "A" : Sect3 = "B" : Sect4 = "C" : Sect5 = "D" : Sect6 = "E" : Sect7 = "F" : Sect8 = "G"
        End If

        ' The shared sections start here and are always appended after whatever the certificate
        ' block added. In non-certificate mode the Cat1, Item and T1 instances from the
        ' declaration were never added to the list, so replacing them simply drops them.
        Cat1 = New InsepctionItemBase
        ' For two strings, & and String.Concat give the same result, and both forms build No from
        ' the section prefix. Example in certificate mode: "8" & ".0" gives "8.0". In the other
        ' mode it gives "A.0".
        _InspectionItems.Add(Cat1) : Cat1.No = Sect2 & ".0" : Cat1.Description = "DISTRIBUTION EQUIPMENT" : Cat1.IsCategoryItem = True
        ' No is text, and entries appear in the order they are added. A text sort would put "8.10"
        ' before "8.2", so insertion order is what keeps the sequence right.
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect2, ".1") : Item.Description = "Security of fixing (134.1.1)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect2, ".2") : Item.Description = "Insulation of live parts not damaged during erection (416.1)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect2, ".3") : Item.Description = "Adequacy/security of barriers (416.2)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect2, ".4") : Item.Description = "Suitability of enclosures for IP and fire ratings (416.2; 421.1.6; 421.1.201; 526.5)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect2, ".5") : Item.Description = "Enclosures not damaged during installation (134.1.1)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect2, ".6") : Item.Description = "Presence and effectiveness of obstacles (417.2)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect2, ".7") : Item.Description = "Components are suitable according to manufacturers' assembly instructions or literature (536.4.203)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect2, ".8") : Item.Description = "Presence of main switch(es), linked where required (462.1.201)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect2, ".9") : Item.Description = "Operation of main switch(es) (functional check) (643.10)"
        ' Numbering past .9 is just concatenation: "8.10" is Sect2 & ".10". This method never
        ' computes any numeric value from No.
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect2, ".10") : Item.Description = "Manual operation of circuit-breakers and RCDs to prove functionality (643.10)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect2, ".11") : Item.Description = "Confirmation that integral test button/switch causes RCD(s) to trip when operated (functional check) (643.10)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect2, ".12") : Item.Description = "RCD(s) provided for fault protection, where specified (411.4.204; 411.5.2; 531.2)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect2, ".13") : Item.Description = "RCD(s) provided for additional protection, where specified (411.3.3; 415.1)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect2, ".14") : Item.Description = "Confirmation overvoltage protection (SPDs) provided where specified (534.2.1; 534.4.1.1)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect2, ".15") : Item.Description = "Confirmation of indication that SPD is functional"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect2, ".16") : Item.Description = "Presence of RCD six-monthly test notice at or near the origin (514.12.2)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect2, ".17") : Item.Description = "Presence of diagrams, charts or schedules at or near each distribution board, where required (514.9.1)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect2, ".18") : Item.Description = "Presence of non-standard (mixed) cable colour warning notice at or near the appropriate distribution board, where required (514.14)"
        ' The 19th entry of this section is a sub-heading with four children. The items after them
        ' return to Cat1.
        T1 = New InsepctionItemBase
        _InspectionItems.Add(T1) : T1.Category = Cat1 : T1.No = String.Concat(Sect2, ".19") : T1.Description = "Presence of alternative supply warning notice at or near (514.15):" : T1.IsCategoryItem = True
        ' The children add a third level to the sub-heading's number. For example, Sect2 = "A"
        ' gives "A.19.1", and Sect2 = "8" gives "8.19.1".
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = T1 : Item.No = String.Concat(Sect2, ".19.1") : Item.Description = "The origin"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = T1 : Item.No = String.Concat(Sect2, ".19.2") : Item.Description = "The meter position, if remote from origin"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = T1 : Item.No = String.Concat(Sect2, ".19.3") : Item.Description = "The distribution board to which the alternative/additional sources are connected"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = T1 : Item.No = String.Concat(Sect2, ".19.4") : Item.Description = "All points of isolation of ALL sources of supply"
        ' Category goes back to the section header, so .20 onwards are siblings of the .19
        ' sub-heading, not its children.
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect2, ".20") : Item.Description = "Presence of next inspection recommendation label (514.12.1)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect2, ".21") : Item.Description = "Presence of other required labelling (Section 514)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect2, ".22") : Item.Description = "Selection of protective device(s) and base(s); correct type and rating (411.3.2; 411.4,.5, .6; Sections 432, 433, 434)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect2, ".23") : Item.Description = "Single-pole protective devices in line conductors only (132.14.1; 530.3.3; 643.6)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect2, ".24") : Item.Description = "Protection against mechanical damage where cables enter equipment (522.8.1; 522.8.5; 522.8.11)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect2, ".25") : Item.Description = "Protection against electromagnetic effects where cables enter ferromagnetic enclosures (521.5.1)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect2, ".26") : Item.Description = "Confirmation that ALL conductor connections, including connections to busbars, are correctly located in terminals and are tight and secure (526.1)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect2, ".27") : Item.Description = "AFDD six-monthly test notice; where required"
        Cat1 = New InsepctionItemBase
        ' In the circuits section, two sub-headings (.14 and .18) are inserted partway through.
        ' Each is followed by a return to Cat1 for the flat items after it.
        _InspectionItems.Add(Cat1) : Cat1.No = Sect3 & ".0" : Cat1.Description = "CIRCUITS" : Cat1.IsCategoryItem = True
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect3, ".1") : Item.Description = "Identification of conductors (514.3.1)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect3, ".2") : Item.Description = "Cables correctly supported throughout (522.8.5; 521.10.202)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect3, ".3") : Item.Description = "Examination of cables for signs of mechanical damage during installation (522.6.1; 522.8.1; 522 8 3)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect3, ".4") : Item.Description = "Examination of insulation of live parts, not damaged during erection (522.6.1; 522.8.1)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect3, ".5") : Item.Description = "Non-sheathed cables protected by enclosure in conduit, ducting or trunking (521.10.1)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect3, ".6") : Item.Description = "Suitability of containment systems (including flexible conduit) (Section 522)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect3, ".7") : Item.Description = "Correct temperature rating of cable insulation (522.1.1; Table 52.1)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect3, ".8") : Item.Description = "Adequacy of cables for current-carrying capacity with regard for the type and nature of installation (Section 523)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect3, ".9") : Item.Description = "Adequacy of protective devices: type and fault current rating for fault protection (434.5)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect3, ".10") : Item.Description = "Presence and adequacy of circuit protective conductors (411.3.1; 543.1)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect3, ".11") : Item.Description = "Coordination between conductors and overload protective devices (433.1; 533.2.1)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect3, ".12") : Item.Description = "Wiring systems and cable installation methods/practices with regard to the type and nature of installation and external influences (Section 522)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect3, ".13") : Item.Description = "Cables concealed under floors, above ceilings, in walls/partitions, adequately protected against damage (522.6.201, .202, .203, .204)"
        T1 = New InsepctionItemBase
        ' The description contains the Greek letter in "IΔn". This is a non-ASCII character, so
        ' the source file must be saved in an encoding that keeps it.
        _InspectionItems.Add(T1) : T1.Category = Cat1 : T1.No = String.Concat(Sect3, ".14") : T1.Description = "Provision of additional protection by RCDs having rated residual operating current (IΔn) not exceeding 30 mA:" : T1.IsCategoryItem = True
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = T1 : Item.No = String.Concat(Sect3, ".14.1") : Item.Description = "Socket-outlets rated at 32 A or less, unless exempt (411.3.3)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = T1 : Item.No = String.Concat(Sect3, ".14.2") : Item.Description = "Supplies for mobile equipment not exceeding 32 A rating for use outdoors (411.3.3)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = T1 : Item.No = String.Concat(Sect3, ".14.3") : Item.Description = "For cables concealed in walls at a depth of less than 50 mm (522.6.202, .203)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = T1 : Item.No = String.Concat(Sect3, ".14.4") : Item.Description = "For cables concealed in walls/partitions containing metal parts regardless of depth (522.6.202; .203)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = T1 : Item.No = String.Concat(Sect3, ".14.5") : Item.Description = "Circuits supplying luminaires within domestic (household) premises (411.3.4)"
        ' After the five .14 children, Category goes back to Cat1, so .15 to .17 are direct
        ' children of the circuits header.
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect3, ".15") : Item.Description = "Provision of fire barriers, sealing arrangements so as to minimize the spread of fire (Section 527)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect3, ".16") : Item.Description = "Band II cables segregated/separated from Band I cables (528.1)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect3, ".17") : Item.Description = "Cables segregated/separated from non-electrical services (528.3)"
        T1 = New InsepctionItemBase
        _InspectionItems.Add(T1) : T1.Category = Cat1 : T1.No = String.Concat(Sect3, ".18") : T1.Description = "Termination of cables at enclosures (Section 526):" : T1.IsCategoryItem = True
        ' These four entries belong to the .18 sub-heading. The .19 to .22 items after them point
        ' to Cat1 again.
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = T1 : Item.No = String.Concat(Sect3, ".18.1") : Item.Description = "Connections under no undue strain (522.8.5; 526.6)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = T1 : Item.No = String.Concat(Sect3, ".18.2") : Item.Description = "No basic insulation of a conductor visible outside enclosure (526.8)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = T1 : Item.No = String.Concat(Sect3, ".18.3") : Item.Description = "Connections of live conductors adequately enclosed (526.5)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = T1 : Item.No = String.Concat(Sect3, ".18.4") : Item.Description = "Adequately connected at point of entry to enclosure (glands, bushes etc.) (522.8.5)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect3, ".19") : Item.Description = "Suitability of circuit accessories for external influences (512.2)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect3, ".20") : Item.Description = "Circuit accessories not damaged during erection (134.1.1)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect3, ".21") : Item.Description = "Single-pole devices for switching or protection in line conductors only (132.14.1, 530.3.3; 643.6)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect3, ".22") : Item.Description = "Adequacy of connections, including cpcs, within accessories and at fixed and stationary equipment (Section 526)"
        Cat1 = New InsepctionItemBase
        ' In the isolation section, every numbered entry (.1 to .4) is a sub-heading. All of its
        ' leaf items hang under one of these four sub-headings, and none attach to the section
        ' header directly.
        _InspectionItems.Add(Cat1) : Cat1.No = Sect4 & ".0" : Cat1.Description = "ISOLATION AND SWITCHING" : Cat1.IsCategoryItem = True
        T1 = New InsepctionItemBase
        ' T1 is reused for each of the four sub-headings. Reassigning it leaves the earlier
        ' sub-heading and its children unchanged in the list.
        _InspectionItems.Add(T1) : T1.Category = Cat1 : T1.No = String.Concat(Sect4, ".1") : T1.Description = "Isolators (462; 537.2):" : T1.IsCategoryItem = True
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = T1 : Item.No = String.Concat(Sect4, ".1.1") : Item.Description = "Presence and location of appropriate devices (Section 462; 537.2.7)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = T1 : Item.No = String.Concat(Sect4, ".1.2") : Item.Description = "Capable of being secured in the OFF position (462.3; 537.2.4)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = T1 : Item.No = String.Concat(Sect4, ".1.3") : Item.Description = "Correct operation verified (functional check) (643.10)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = T1 : Item.No = String.Concat(Sect4, ".1.4") : Item.Description = "The installation, circuit or part thereof that will be isolated clearly identified by location and/or durable marking  (537.2.7)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = T1 : Item.No = String.Concat(Sect4, ".1.5") : Item.Description = "Warning notice posted in situation where live parts cannot be isolated by the operation of a single device (514.11.1; 537.1.2)"
        T1 = New InsepctionItemBase
        _InspectionItems.Add(T1) : T1.Category = Cat1 : T1.No = String.Concat(Sect4, ".2") : T1.Description = "Switching off for mechanical maintenance (Section 464; 537.3.2):" : T1.IsCategoryItem = True
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = T1 : Item.No = String.Concat(Sect4, ".2.1") : Item.Description = "Presence of appropriate devices (464.1; 537.3.2)"
        ' This is the only entry with fixed Description text that is also marked
        ' DescriptionEditable. Its text asks the inspector to state whether the location is local
        ' or remote.
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = T1 : Item.No = String.Concat(Sect4, ".2.2") : Item.Description = "Acceptable location – state if local or remote from equipment in question (537.3.2.4)" : Item.DescriptionEditable = True
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = T1 : Item.No = String.Concat(Sect4, ".2.3") : Item.Description = "Capable of being secured in the OFF position (464.2)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = T1 : Item.No = String.Concat(Sect4, ".2.4") : Item.Description = "Correct operation verified (functional check) (643.10)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = T1 : Item.No = String.Concat(Sect4, ".2.5") : Item.Description = "The circuit or part thereof to be disconnected clearly identified by location and/or durable marking (537.3.2.4)"
        T1 = New InsepctionItemBase
        _InspectionItems.Add(T1) : T1.Category = Cat1 : T1.No = String.Concat(Sect4, ".3") : T1.Description = "Emergency switching/stopping (Section 465; 537.3.3; 537.4):" : T1.IsCategoryItem = True
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = T1 : Item.No = String.Concat(Sect4, ".3.1") : Item.Description = "Presence of appropriate devices (465.1; 537.3.3; 537.4)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = T1 : Item.No = String.Concat(Sect4, ".3.2") : Item.Description = "Readily accessible for operation where danger might occur (537.3.3.6)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = T1 : Item.No = String.Concat(Sect4, ".3.3") : Item.Description = "Correct operation verified (functional check) (643.10)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = T1 : Item.No = String.Concat(Sect4, ".3.4") : Item.Description = "The installation, circuit or part thereof to be disconnected clearly identified by location and/or durable marking (537.3.3.6)"
        T1 = New InsepctionItemBase
        _InspectionItems.Add(T1) : T1.Category = Cat1 : T1.No = String.Concat(Sect4, ".4") : T1.Description = "Functional switching (463.1; 537.3.1):" : T1.IsCategoryItem = True
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = T1 : Item.No = String.Concat(Sect4, ".4.1") : Item.Description = "Presence of appropriate devices (537.3.1.1; 537.3.1.2)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = T1 : Item.No = String.Concat(Sect4, ".4.2") : Item.Description = "Correct operation verified (functional check) (643.10)"
        ' The equipment section has flat items .1 to .7, then the .8 sub-heading with two
        ' children, then one more flat item.
        Cat1 = New InsepctionItemBase
        _InspectionItems.Add(Cat1) : Cat1.No = Sect5 & ".0" : Cat1.Description = "CURRENT-USING EQUIPMENT (PERMANENTLY CONNECTED)" : Cat1.IsCategoryItem = True
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect5, ".1") : Item.Description = "Suitability of equipment in terms of IP and fire ratings (416.2; 421.1; 421.1.201; 526.5)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect5, ".2") : Item.Description = "Enclosure not damaged/deteriorated during installation so as to impair safety (134.1.1)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect5, ".3") : Item.Description = "Suitability for the environment and external influences (512.2)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect5, ".4") : Item.Description = "Security of fixing (134.1.1)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect5, ".5") : Item.Description = "Cable entry holes in ceilings above luminaires, sized or sealed so as to restrict the spread of fire (527.2)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect5, ".6") : Item.Description = "Provision of undervoltage protection, where specified (Section 445)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect5, ".7") : Item.Description = "Provision of overload protection, where specified (Section 433; 552.1)"
        T1 = New InsepctionItemBase
        _InspectionItems.Add(T1) : T1.Category = Cat1 : T1.No = String.Concat(Sect5, ".8") : T1.Description = "Recessed luminaires (downlighters):" : T1.IsCategoryItem = True
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = T1 : Item.No = String.Concat(Sect5, ".8.1") : Item.Description = "Correct type of lamps fitted (559.3.1)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = T1 : Item.No = String.Concat(Sect5, ".8.2") : Item.Description = "Installed to minimize build-up of heat (421.1.2; 559.4.1)"
        ' .9 returns to Cat1 after the two recessed-luminaire children.
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect5, ".9") : Item.Description = "Adequacy of working space/accessibility to equipment (132.12; 513.1)"
        ' This section holds a single item under its header.
        Cat1 = New InsepctionItemBase
        _InspectionItems.Add(Cat1) : Cat1.No = Sect6 & ".0" : Cat1.Description = "LOCATION(S) CONTAINING A BATH OR SHOWER (SECTION 701)" : Cat1.IsCategoryItem = True
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect6, ".1") : Item.Description = "30 mA RCD protection for all LV circuits, equipment suitable for the zones, supplementary bonding (where required) etc."
        Cat1 = New InsepctionItemBase
        ' Unlike every other header, this one's No is the bare prefix ("13" or "F") with no ".0".
        ' The ".0" number goes to the sub-heading created next, so the header and sub-heading
        ' still have different numbers.
        _InspectionItems.Add(Cat1) : Cat1.No = Sect7 : Cat1.Description = "OTHER PART 7 SPECIAL INSTALLATIONS OR LOCATIONS" : Cat1.IsCategoryItem = True
        T1 = New InsepctionItemBase
        ' This sub-heading, numbered Sect7 & ".0", is a child of the bare header and the parent of
        ' five blank slots.
        _InspectionItems.Add(T1) : T1.Category = Cat1 : T1.No = String.Concat(Sect7, ".0") : T1.Description = "List all other special installations or locations present, if any. (Record separately the results of particular inspections applied)" : T1.IsCategoryItem = True
        ' These five items get a number and a parent, but Description is never assigned here and
        ' they are marked editable. Any text they show comes from InsepctionItemBase's default or
        ' from later input.
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = T1 : Item.No = String.Concat(Sect7, ".1") : Item.DescriptionEditable = True
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = T1 : Item.No = String.Concat(Sect7, ".2") : Item.DescriptionEditable = True
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = T1 : Item.No = String.Concat(Sect7, ".3") : Item.DescriptionEditable = True
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = T1 : Item.No = String.Concat(Sect7, ".4") : Item.DescriptionEditable = True
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = T1 : Item.No = String.Concat(Sect7, ".5") : Item.DescriptionEditable = True
        ' This is the last section. Its twelve items run from .1 to .12 with no sub-headings.
        Cat1 = New InsepctionItemBase
        _InspectionItems.Add(Cat1) : Cat1.No = Sect8 & ".0" : Cat1.Description = "SCHEDULE OF ITEMS TESTED" : Cat1.IsCategoryItem = True
        ' Ze, Ra and Zs appear only inside the Description text. No measured values are attached
        ' to any entry in this method.
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect8, ".1") : Item.Description = "External earth fault loop impedance, Ze"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect8, ".2") : Item.Description = "Installation earth electrode resistance, Ra"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect8, ".3") : Item.Description = "Continuity of protective conductors"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect8, ".4") : Item.Description = "Continuity of ring final circuit conductors"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect8, ".5") : Item.Description = "Insulation resistance between live conductors"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect8, ".6") : Item.Description = "Insulation resistance between live conductors and earth"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect8, ".7") : Item.Description = "Polarity"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect8, ".8") : Item.Description = "Earth fault loop impedance, Zs"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect8, ".9") : Item.Description = "Verification of phase sequence"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect8, ".10") : Item.Description = "Operation of residual current device(s)"
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect8, ".11") : Item.Description = "Functional testing of assemblies"
        ' After this line the checklist is complete. Nothing is removed or reordered afterwards;
        ' only Ref may still be set.
        Item = New InsepctionItemBase : _InspectionItems.Add(Item) : Item.Category = Cat1 : Item.No = String.Concat(Sect8, ".12") : Item.Description = "Verification of voltage drop"

        ' This runs after every Add, so the reference reaches each entry created above. The loop
        ' walks the whole list, so entries the caller had put in the list before this call also
        ' get their Ref overwritten. When reference is Nothing, Ref is not touched on any entry.
        If reference IsNot Nothing Then
            For Each i In _InspectionItems
                i.Ref = reference
            Next
        End If
    End Sub

End Class
