' Converts a supply and its tree of distribution boards into an XML element tree, then returns it
' as indented JSON. ElectraFormsExportSupply creates the root and passes its first child node to
' ElectraFormDB. ElectraFormDB adds a DB element, recurses into nested boards and passes each
' child to ElectraFormElement for circuit rows. Each helper appends its element to the parent it
' is given, so the tree grows top-down and is serialized once at the end.
Imports ElectricalOMCommon.Tree.TreeNode

Module ElectraFormsExport
    Friend Function ElectraFormsExportSupply(ByVal s As ElectricalOMCommon.supply) As String
        'Add root node Supplies
        Dim myroot As New XElement("Supply", New XAttribute("Name", s._DescriptionProperty), New XAttribute("EarthingSystem", "TN-C-S"))

        'Add first node (Name)
        If s.Nodes.Count > 0 Then
            ' Only the first child node is exported, and it is cast to db, so that node must be a
            ' board or the cast throws.
            ElectraFormDB(myroot, CType(s.Nodes.Item(0), ElectricalOMCommon.db))
        End If

        ' The True argument omits the Supply root object, so the JSON starts with its attributes
        ' as "@Name"-style properties; sibling elements with the same name become a JSON array.
        Return Newtonsoft.Json.JsonConvert.SerializeXNode(myroot, Newtonsoft.Json.Formatting.Indented, True)
    End Function
    Friend Sub ElectraFormDB(ByVal parent As XElement, db As ElectricalOMCommon.db)

        'Add DB node
        Dim myparent As New XElement("DB", New XAttribute("Name", db.Description), New XAttribute("Location", db.PremisesSettings.PremisesTypeDescription), New XAttribute("SupplyFrom", db.SupplyFrom), New XAttribute("NoOfCircuits", db.ways_value), New XAttribute("NoOfPhases", db.type))

        'Add Incomer to DB node
        If db.DeviceInSC IsNot Nothing Then
            ' Incomer attributes appear only when a short-circuit device is set; otherwise the DB
            ' has no CPD_BSEN or CPD_Rating.
            myparent.Add(New XAttribute("CPD_BSEN", db.DeviceInSC.DeviceFamelyParent.Compliance))
            myparent.Add(New XAttribute("CPD_Rating", db.DeviceInSC.Rating))
        End If

        ' CPD_Uo takes the three-phase voltage for three-phase boards and the phase voltage for
        ' every other type.
        If db.type = ElectricalOMCommon.db.EnumType.ThreePhase Then myparent.Add(New XAttribute("CPD_Uo", db.VoltsThreePhase)) Else myparent.Add(New XAttribute("CPD_Uo", db.VoltsPhase))

        ' RCD attributes need both the RCD flag and a device; if either is missing, both
        ' attributes are left out.
        If db._use_rcd Then
            If db.DeviceInRCD IsNot Nothing Then
                myparent.Add(New XAttribute("RCD_BSEN", db.DeviceInRCD.DeviceFamelyParent.Compliance))
                myparent.Add(New XAttribute("RCD_mA", db.IDn_RCD))
            End If
        End If

        ' Children are added to myparent after it is attached; because XElement is mutable, they
        ' still appear under it in the output.
        parent.Add(myparent)

        'Add all other elements
        For Each child As ElectricalOMCommon.Tree.TreeNode In db.Nodes

            If child.TreeNodeType = EnumTreeNodeType.DB Then
                ElectraFormDB(myparent, CType(child, ElectricalOMCommon.db))
            End If

            ElectraFormElement(myparent, CType(child, ElectricalOMCommon.element))

        Next

    End Sub
    Friend Sub ElectraFormElement(ByVal parent As XElement, element As ElectricalOMCommon.element)
        ' The installation-method lookup is read by the "reference17" key and runs even for spare
        ' circuits, which never write it.
        Dim RefMethod As String = CStr(ElectricalOMCommon.Electrical2OMeditionFunctions.getInstallationMethod(element.MethodCode).Item("reference17"))

        Dim myValue As String = "-"
        ' RCD_mA falls back to "-" unless AHKmA is non-empty and numeric, e.g. "30" is kept but
        ' "n/a" gives "-".
        If element.AHKmA.Length > 0 AndAlso IsNumeric(element.AHKmA) Then myValue = element.AHKmA

        Dim myparent As XElement
        ' Any name starting with "Spare" (case-sensitive) gives a short row with only the circuit
        ' number and a fixed name.
        If element.Name.StartsWith("Spare") Then
            myparent = New XElement("ELEMENT", New XAttribute("CircuitNo", element.WaysPosition), New XAttribute("Name", "Spare"))
        Else
            ' CPC size is rounded to 2 decimals (1.23456 gives 1.23) and maximum Zs to 4 (0.873456
            ' gives 0.8735).
            myparent = New XElement("ELEMENT",
                                    New XAttribute("CircuitNo", element.WaysPosition),
                                    New XAttribute("Name", element.Description),
                                    New XAttribute("Wiring", ElectricalOMCommon.DBRow.getTypeWiringUKForms(element)),
                                    New XAttribute("RefMethod", RefMethod),
                                    New XAttribute("Livemm2", element.s1),
                                    New XAttribute("CPCmm2", Math.Round(element.total_s2, 2)),
                                    New XAttribute("MaxDisconnectionTime", element.t),
                                    New XAttribute("CPD_BSEN", element.DeviceInSC.DeviceFamelyParent.Compliance),
                                    New XAttribute("CPD_Type", element.DeviceInSC.DeviceFamelyParent.MCBCurveType),
                                    New XAttribute("CPD_Rating", element.DeviceInSC.Rating),
                                    New XAttribute("CPD_Icu", element.protection_KA),
                                    New XAttribute("CPD_MaxZs", Math.Round(element.upper_lim_zs, 4)),
                                    New XAttribute("RCD_mA", myValue)
                                    )
        End If

        parent.Add(myparent)
    End Sub

End Module
