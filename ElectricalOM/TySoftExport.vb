' Builds an XML document of board-by-board circuit schedules from a supply's tree of distribution
' boards and circuits. TySoftExportSupply creates the DATA root and passes the supply's first node
' to TySoftExportDB. TySoftExportDB writes a header element and a test-results element for that
' board, then walks its children. Each child becomes a TESTRESULT row through TySoftExportFC,
' which starts from the blank template made by getNewTextResultXElement and fills in values. A
' non-split sub-board also recurses into TySoftExportDB with a shared, incremented counter, so
' each sub-board reached this way gets its own numbered CONTINUATION sections in DATA.
Imports ElectricalOMCommon
Imports System.Xml.Linq
Imports System.Xml

Module TySoftExport
    Friend Function TySoftExportSupply(ByVal s As supply) As XDocument

        Dim xDoc As New XDocument()
        Dim xData As New XElement("DATA")
        xDoc.Add(xData)

        ' Only the first child node is exported; a supply with no nodes yields a document holding
        ' just an empty DATA element.
        If s.Nodes.Count > 0 Then
            TySoftExportDB(s, s.Nodes(0), xData, 0)
        End If

        Return xDoc

    End Function

    ''' <summary>
    ''' The id counter is ByRef and shared across the whole recursion. A value of 0 marks the top
    ''' board, and each nested board increments it before recursing, so sections are numbered 1, 2,
    ''' 3 in depth-first order. For example, a board's second sub-board is numbered after all of the
    ''' first sub-board's descendants.
    ''' </summary>
    Friend Sub TySoftExportDB(ByVal activesupply As supply, ByVal db As db, ByRef data As XElement, ByRef id As Integer)
        Dim xmain As XElement

        If id = 0 Then
            Dim parent_supply As supply = db.Parent
            xmain = New XElement("MAIN")
        Else
            xmain = New XElement("CONTINUATION" & id & "_MAIN")
        End If

        xmain.SetElementValue("DBDESIGNATION", db.Description)
        If (Not db.PremisesSettings Is Nothing) Then
            If db.PremisesSettings.PremisesTypeDescription.Length > 0 Then
                xmain.SetElementValue("DBLOCATION", db.PremisesSettings.PremisesTypeDescription)
            End If
        End If
        ' The value is divided by 1000 and rounded to two places, e.g. a maxIsc of 6543 gives
        ' 6.54.
        xmain.SetElementValue("FAULTCURRENT", Math.Round(db.maxIsc / 1000, 2))
        xmain.SetElementValue("TYPEOFWIRING", DBRow.getTypeWiringUKForms(db))

        ' Each board's header goes in before its test results. Nested boards' sections are
        ' appended after this pair, while this board's TESTRESULTS element keeps receiving rows.
        data.Add(xmain)

        Dim xTestResults As XElement
        If id = 0 Then
            xTestResults = New XElement("TESTRESULTS")
        Else
            xTestResults = New XElement("CONTINUATION" & id & "_TESTRESULTS")
        End If
        data.Add(xTestResults)

        ' Positions restart at 0 for each board. Every row in this table shares the counter,
        ' including split-board heading rows, because TySoftExportFC increments it by reference.
        Dim nextPosition As Integer = 0

        For Each element As Tree.TreeNode In db.Nodes
            If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
                ' A split board does not get a section of its own. It becomes a heading row, and
                ' its children become rows in this same table.
                If CType(element, db).isSplitDB Then
                    Dim sdb As db = element
                    Dim xTR As XElement = getNewTextResultXElement()
                    xTestResults.Add(xTR)
                    ' The heading row takes a position but carries only a description, e.g.
                    ' WaysPosition "2.1" with description "Lighting" gives "2 1 Lighting".
                    xTR.SetElementValue("CIRCUITNUMBER", "comment")
                    xTR.SetElementValue("POSITIONS", nextPosition)
                    nextPosition += 1
                    xTR.SetElementValue("CIRCUITDESCRIPTION", sdb.WaysPosition.Replace(".", " ") & " " & sdb.Description)


                    For Each sdbElement As Tree.TreeNode In element.Nodes
                        ' The prefix keeps its dot, e.g. next_way "3" and a child WaysPosition
                        ' "1.2" give circuit number "3.1 2". Children here are written only as
                        ' rows, so a board among them gets no section.
                        TySoftExportFC(activesupply, sdbElement, xTestResults, nextPosition, sdb.next_way & ".")
                    Next
                Else
                    ' A non-split sub-board first gets a row in the parent's table, then its own
                    ' sections through the recursive call.
                    TySoftExportFC(activesupply, element, xTestResults, nextPosition)
                    id += 1
                    TySoftExportDB(activesupply, element, data, id)
                End If
            Else
                TySoftExportFC(activesupply, element, xTestResults, nextPosition)
            End If
        Next

    End Sub

    Private Function getNewTextResultXElement() As XElement
        ' Every field is pre-created empty so all rows share the same child elements in a fixed
        ' order. Later SetElementValue calls replace these values in place, while
        ' CIRCUITDESCRIPTION, which is not in the template, is appended last.
        Dim xTR As New XElement("TESTRESULT")
        xTR.SetElementValue("CIRCUITNUMBER", "")
        xTR.SetElementValue("POSITIONS", "")
        xTR.SetElementValue("CIRCUITCODE", "")
        xTR.SetElementValue("REFERENCEMETHOD", "")
        xTR.SetElementValue("TYPEWIRING", "")
        xTR.SetElementValue("POINTSSERVED", "")
        xTR.SetElementValue("CIRCUITLIVE", "")
        xTR.SetElementValue("CIRCUITCPC", "")
        xTR.SetElementValue("MAXDISCONNECTIONTIME", "")
        xTR.SetElementValue("BSEN", "")
        xTR.SetElementValue("TYPE", "")
        xTR.SetElementValue("RATING", "")
        xTR.SetElementValue("CAPACITY", "")
        xTR.SetElementValue("OPERATINGCURRENT", "")
        xTR.SetElementValue("MAXIMUMZS", "")
        xTR.SetElementValue("PHASE", "")
        xTR.SetElementValue("NEUTRAL", "")
        xTR.SetElementValue("CPC", "")
        xTR.SetElementValue("R1R1", "")
        xTR.SetElementValue("R2", "")
        xTR.SetElementValue("PHASEPHASE", "")
        xTR.SetElementValue("PHASENEUTRAL", "")
        xTR.SetElementValue("PHASEEARTH", "")
        xTR.SetElementValue("NEUTRALEARTH", "")
        xTR.SetElementValue("POLARITY", "")
        xTR.SetElementValue("EARTHFAULT", "")
        xTR.SetElementValue("RCDTIMES1", "")
        xTR.SetElementValue("RCDTIMES2", "")
        xTR.SetElementValue("RCDTESTBUTTON", "")
        xTR.SetElementValue("SUBMAIN", "")
        xTR.SetElementValue("FORMATTING", "")
        xTR.SetElementValue("RCDBSEN", "")
        xTR.SetElementValue("RCDTYPE", "")
        xTR.SetElementValue("RCDRATING", "")

        Return xTR

    End Function

    Friend Sub TySoftExportFC(ByVal activesupply As supply,
                              ByVal element As element,
                              ByRef xTRs As XElement,
                              ByRef nextPosition As Integer,
                              Optional ByVal position_pref As String = "")
        Dim xTR As XElement = getNewTextResultXElement()
        xTRs.Add(xTR)

        ' Dots become spaces, e.g. WaysPosition "1.2" with no prefix gives "1 2".
        xTR.SetElementValue("CIRCUITNUMBER", position_pref & element.WaysPosition.Replace(".", " "))
        xTR.SetElementValue("POSITIONS", nextPosition)
        nextPosition += 1

        ' Spare circuits get only a description; every other field keeps the template's empty
        ' value.
        If element.Name.StartsWith("Spare") Then
            xTR.SetElementValue("CIRCUITDESCRIPTION", "Spare")
        Else
            xTR.SetElementValue("CIRCUITDESCRIPTION", element.Description)
            xTR.SetElementValue("CIRCUITCODE", "")
            xTR.SetElementValue("REFERENCEMETHOD", element.getReferenceMethod(False))
            xTR.SetElementValue("TYPEWIRING", DBRow.getTypeWiringUKForms(element))
            If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.fc Then
                ' Only final circuits report their num; boards and other node types get "N/A".
                xTR.SetElementValue("POINTSSERVED", element.num)
            Else
                xTR.SetElementValue("POINTSSERVED", "N/A")
            End If
            xTR.SetElementValue("CIRCUITLIVE", element.s1)
            xTR.SetElementValue("CIRCUITCPC", Math.Round(element.total_s2, 2))
            xTR.SetElementValue("MAXDISCONNECTIONTIME", element.t)
            xTR.SetElementValue("BSEN", element.DeviceInSC.DeviceFamelyParent.Compliance)
            xTR.SetElementValue("TYPE", element.DeviceInSC.DeviceFamelyParent.MCBCurveType)
            xTR.SetElementValue("RATING", element.DeviceInSC.Rating)
            xTR.SetElementValue("CAPACITY", element.protection_KA)
            ' An empty or non-numeric value leaves the field blank from the template.
            If element.AHKmA.Length > 0 AndAlso IsNumeric(element.AHKmA) Then
                xTR.SetElementValue("OPERATINGCURRENT", element.AHKmA)
            End If
            xTR.SetElementValue("MAXIMUMZS", Math.Round(element.upper_lim_zs, 4))
            ' Only ring final circuits get values here. Phase and neutral both take the z1 result
            ' and CPC the z2 result, each scaled by the supply's FreqXMultiplier; all other
            ' circuits get "N/A".
            If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.fc AndAlso element.TypeElement.RingCircuit Then
                xTR.SetElementValue("PHASE", Math.Round(element.get_z1_result(activesupply.FreqXMultiplier), 2))
                xTR.SetElementValue("NEUTRAL", Math.Round(element.get_z1_result(activesupply.FreqXMultiplier), 2))
                xTR.SetElementValue("CPC", Math.Round(element.get_z2_result(activesupply.FreqXMultiplier), 2))
            Else
                xTR.SetElementValue("PHASE", "N/A")
                xTR.SetElementValue("NEUTRAL", "N/A")
                xTR.SetElementValue("CPC", "N/A")
            End If
            xTR.SetElementValue("R1R1", element.AHKR1R2)
            xTR.SetElementValue("R2", element.AHKR2)
            xTR.SetElementValue("PHASEPHASE", element.AHKLL)
            xTR.SetElementValue("PHASENEUTRAL", element.AHKLN)
            xTR.SetElementValue("PHASEEARTH", element.AHKLE)
            xTR.SetElementValue("NEUTRALEARTH", element.AHKNE)
            ' The value is scaled by 0.8 and rounded to two places, e.g. a ZsOnEarthFault of 1.5
            ' gives 1.2.
            xTR.SetElementValue("EARTHFAULT", Math.Round(element.ZsOnEarthFault * 0.8, 2))

            ' RCD checks
            Dim MCBRCB As Boolean = element.useCPD AndAlso element.DeviceInSC.IDn_RCD(element.DeviceSettings) > 0
            ' A separate RCD takes precedence. Otherwise a protective device with a residual
            ' rating above zero reads from DeviceInSC. Any other device leaves the fields
            ' empty.
            xTR.SetElementValue("RCDBSEN", If(element.use_rcd, element.DeviceInRCD.DeviceFamelyParent.Compliance,
                If(MCBRCB, element.DeviceInSC.DeviceFamelyParent.Compliance, "")))
            ' The RCD type comes from the element's own classification fields rather than from the
            ' device family used for RCDBSEN.
            xTR.SetElementValue("RCDTYPE", If(element.use_rcd, element.rcd_classification_type,
                If(MCBRCB, element.rcbo_type, "")))
            xTR.SetElementValue("RCDRATING", If(element.use_rcd, element.DeviceInRCD.Rating,
                If(MCBRCB, element.DeviceInSC.Rating, "")))

        End If
    End Sub

End Module
