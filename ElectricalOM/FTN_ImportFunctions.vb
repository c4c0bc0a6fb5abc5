' Reads a JSON file of certificates whose forms each carry board data as an embedded JSON string,
' and turns it into a TreeNode hierarchy of boards, fed sub-boards and circuits. It can then turn
' one board node of that tree into a Project/Origin/DB/FC XML document. getTreeFT indexes every
' board and test in one pass, picks the top-level boards and hands each to BuildBoardNode, which
' recurses through Sub Mains feeds and parent links while sharing one visited set.
' ConvertJsonToMobileEOMXml walks a built tree through AddJsonBoardNodeToXml, one DB element per
' board node, sharing one device-code cache for the whole conversion. Node Tags carry the state
' between the two stages: a FormData on board nodes and a TestItem on circuit nodes, and the XML
' stage relies on that convention.
Imports System.IO
Imports JalnoRix.PDimportFunctions
Imports ElectricalOMCommon

Module FTN_ImportFunctions
    ''' <summary>
    ''' Builds a separate tree per top-level board, ordered by distributionDesignation. Boards that
    ''' end up with no child nodes are left out of the returned list.
    ''' </summary>
    Public Function getTreeFT(path As String) As List(Of TreeNode)

        ' The whole file is read into memory at once. Each form's formData field is itself a JSON
        ' string, so it is deserialized separately inside the loop below.
        Dim certificates = Newtonsoft.Json.JsonConvert.DeserializeObject(Of List(Of FTNimportClasses.Certificate))(File.ReadAllText(path))
        ' Every lookup here ignores case, so ids that differ only in letter case are treated as
        ' the same board or test.
        Dim allBoardsById As New Dictionary(Of String, FTNimportClasses.FormData)(StringComparer.OrdinalIgnoreCase)
        Dim boardsByParentId As New Dictionary(Of String, List(Of FTNimportClasses.FormData))(StringComparer.OrdinalIgnoreCase)
        Dim testsById As New Dictionary(Of String, (FTNimportClasses.FormData, FTNimportClasses.TestItem))(StringComparer.OrdinalIgnoreCase)
        Dim childrenBySupplyCableId As New Dictionary(Of String, List(Of FTNimportClasses.FormData))(StringComparer.OrdinalIgnoreCase)

        For Each cert In certificates
            If cert.forms Is Nothing Then Continue For
            For Each form In cert.forms
                If String.IsNullOrWhiteSpace(form.formData) Then Continue For
                ' Forms with blank formData, or whose data has no id, are skipped and never appear
                ' in any index.
                Dim fd = Newtonsoft.Json.JsonConvert.DeserializeObject(Of FTNimportClasses.FormData)(form.formData)
                If fd Is Nothing OrElse String.IsNullOrWhiteSpace(fd.id) Then Continue For

                ' If two forms share an id, the later one replaces the earlier one here. Both of
                ' them are still added to the parent and supply-cable lists below.
                allBoardsById(fd.id) = fd

                'parent to child boards by dictionary
                If Not String.IsNullOrWhiteSpace(fd.parentBoardId) Then
                    ' Groups boards under their parent's id. The parent does not have to be part
                    ' of this import, and a board whose parent is absent becomes top-level.
                    If Not boardsByParentId.ContainsKey(fd.parentBoardId) Then
                        boardsByParentId(fd.parentBoardId) = New List(Of FTNimportClasses.FormData)
                    End If
                    boardsByParentId(fd.parentBoardId).Add(fd)
                End If

                'boards by supply cable ID (the ID of the test on the parent board that feeds this board)
                If Not String.IsNullOrWhiteSpace(fd.supplyCableId) Then
                    ' One test can feed several boards, so each supply cable id maps to a list
                    ' rather than to a single board.
                    If Not childrenBySupplyCableId.ContainsKey(fd.supplyCableId) Then
                        childrenBySupplyCableId(fd.supplyCableId) = New List(Of FTNimportClasses.FormData)
                    End If
                    childrenBySupplyCableId(fd.supplyCableId).Add(fd)
                End If

                If fd.tests IsNot Nothing Then
                    For Each test In fd.tests
                        If Not String.IsNullOrWhiteSpace(test.id) Then
                            testsById(test.id) = (fd, test)
                        End If
                    Next
                End If
            Next
        Next

        ' Identify TOP-LEVEL boards — boards without a parentBoardId,
        ' or whose parent board is not part of the import.
        Dim topLevelBoards = allBoardsById.Values.
        Where(Function(b) String.IsNullOrWhiteSpace(b.parentBoardId) OrElse Not allBoardsById.ContainsKey(b.parentBoardId)).
        OrderBy(Function(b) b.distributionDesignation)

        ' Only boards that produced at least one node are collected here.
        Dim treeNodes As New List(Of TreeNode)
        ' The visited set is shared by every top-level board. A board already built under an
        ' earlier tree is not expanded again under a later one.
        Dim visited As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)

        ' Example: top-level boards "DB2" and "DB1" are built in the order DB1, DB2, because they
        ' are sorted by distributionDesignation.
        For Each board In topLevelBoards
            ' The board itself goes in Tag. AddJsonBoardNodeToXml later reads it back as FormData.
            Dim boardNode As New TreeNode(BoardLabel(board)) With {.Tag = board}
            BuildBoardNode(boardNode, board, allBoardsById, testsById,
                               childrenBySupplyCableId, boardsByParentId, visited)
            ' A board with no tests and no children, or one already visited through another
            ' board's feed, leaves this node empty, so it is dropped.
            If boardNode.Nodes.Count > 0 Then
                treeNodes.Add(boardNode)
            End If
        Next

        Return treeNodes
    End Function

    ''' <summary>
    ''' Fills node with one child node per test of the board, in test order. A Sub Mains test whose
    ''' id feeds other boards is replaced by those boards, built recursively. After that come the
    ''' parent-linked children that no test on this board feeds. Board nodes are tagged with
    ''' FormData and circuit nodes with TestItem.
    ''' </summary>
    Public Sub BuildBoardNode(node As TreeNode,
                               board As FTNimportClasses.FormData,
                               boardsById As Dictionary(Of String, FTNimportClasses.FormData),
                               testsById As Dictionary(Of String, (FTNimportClasses.FormData, FTNimportClasses.TestItem)),
                               childrenBySupplyCableId As Dictionary(Of String, List(Of FTNimportClasses.FormData)),
                               childrenByParentId As Dictionary(Of String, List(Of FTNimportClasses.FormData)),
                               visited As HashSet(Of String))

        ' Sub Main tests are identified by:
        '   circuitDesignation starts with "Sub Mains("
        ' AND a child form exists whose supplyCableId == testItem.id.
        ' Each fed child board is added in place of its Sub Main test.
        ' Other tests produce circuit nodes (label: "circuitNo — circuitDesignation").
        ' Child boards without a matching Sub Main test are appended at the end.
        If Not visited.Add(board.id) Then Exit Sub

        ' The loop keeps the order of board.tests, so circuits and inline sub-boards appear in the
        ' same sequence as the source form.
        If board.tests IsNot Nothing Then
            For Each test In board.tests
                Dim isSubMainsTest As Boolean = IsSubMains(test)
                Dim addedChild As Boolean = False
                ' A Sub Mains test with a blank id cannot be matched to any child, so it falls
                ' through and becomes an ordinary circuit node.
                If isSubMainsTest AndAlso Not String.IsNullOrWhiteSpace(test.id) Then
                    Dim linkedChildren As List(Of FTNimportClasses.FormData) = Nothing
                    ' The match is made by test id alone, and the fed board's parentBoardId is not
                    ' checked. A board can therefore appear under whichever board owns the test
                    ' named by its supplyCableId.
                    If childrenBySupplyCableId.TryGetValue(test.id, linkedChildren) AndAlso
                       linkedChildren IsNot Nothing AndAlso linkedChildren.Count > 0 Then
                        addedChild = True
                        For Each lChild In linkedChildren
                            ' The node is added before the recursive call. If lChild was already
                            ' visited, the call returns at once and this node stays without
                            ' children.
                            Dim lChildNode = node.Nodes.Add(BoardLabelInlineWithCircuit(lChild, test))
                            lChildNode.Tag = lChild
                            BuildBoardNode(lChildNode, lChild, boardsById, testsById,
                                                                    childrenBySupplyCableId, childrenByParentId, visited)
                        Next
                    End If
                End If
                ' A Sub Mains test that feeds no board still appears as a normal circuit, labelled
                ' for example "7 — Sub Mains(DB3)".
                If Not addedChild Then
                    Dim testLabel As String = String.Format("{0} — {1}", test.circuitNo, test.circuitDesignation)
                    node.Nodes.Add(testLabel).Tag = test
                End If
            Next
        End If
        ' These are the children that name this board as their parent, whether or not a test feeds
        ' them.
        Dim directChildren As List(Of FTNimportClasses.FormData) = Nothing
        If childrenByParentId.TryGetValue(board.id, directChildren) Then
            For Each dChild In directChildren
                ' A child is appended only when no test id on this board equals its supplyCableId.
                ' Any test counts, not only Sub Mains ones. A child matched to a Sub Mains test
                ' was already placed above, so it is not added twice.
                If Not (board.tests IsNot Nothing AndAlso board.tests.Any(Function(t) Not String.IsNullOrWhiteSpace(t.id) AndAlso dChild.supplyCableId IsNot Nothing AndAlso String.Equals(dChild.supplyCableId, t.id, StringComparison.OrdinalIgnoreCase))) Then
                    ' The prefix marks these boards in the tree, and they are still tagged with
                    ' FormData so the XML stage treats them as boards.
                    Dim pNode = node.Nodes.Add("Child (no matching Sub Mains): " & BoardLabel(dChild))
                    pNode.Tag = dChild
                    BuildBoardNode(pNode, dChild, boardsById, testsById,
                                                        childrenBySupplyCableId, childrenByParentId, visited)
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Returns the first eight characters of id, and returns Nothing or shorter ids unchanged.
    ''' Example: "3f2a9c7e51b4" gives "3f2a9c7e", and "abc" gives "abc".
    ''' </summary>
    Public Function SafeFrag(id As String) As String
        If id Is Nothing OrElse id.Length < 8 Then Return id
        Return id.Substring(0, 8)
    End Function

    ''' <summary>
    ''' Leading whitespace and letter case are ignored. "  sub mains(DB2)" counts as Sub Mains, but
    ''' "Sub Main(DB2)" and "Sub Mains DB2" do not, because the opening parenthesis is required.
    ''' </summary>
    Public Function IsSubMains(t As FTNimportClasses.TestItem) As Boolean
        If t Is Nothing OrElse String.IsNullOrWhiteSpace(t.circuitDesignation) Then Return False
        Return t.circuitDesignation.TrimStart().StartsWith("Sub Mains(", StringComparison.OrdinalIgnoreCase)
    End Function
    ''' <summary>
    ''' Example: designation "DB1", numWays 12 and id "3f2a9c7e51b4" give "DB1 | Ways=12
    ''' {3f2a9c7e}". A missing numWays shows as 0 here, while the XML stage writes 6 instead.
    ''' </summary>
    Public Function BoardLabel(b As FTNimportClasses.FormData) As String
        Dim ways = If(b.numWays.HasValue, b.numWays.Value, 0)
        Dim debugFrag = If(String.IsNullOrWhiteSpace(b.id), "", " {" & SafeFrag(b.id) & "}")
        Return $"{b.distributionDesignation} | Ways={ways}{debugFrag}"
    End Function

    ''' <summary>
    ''' Example: a child labelled "DB2 | Ways=8 {a1b2c3d4}" fed by circuit "5" gives "DB2 | Ways=8
    ''' {a1b2c3d4}  ← feeds via 5". A test without a circuitNo shows "?".
    ''' </summary>
    Public Function BoardLabelInlineWithCircuit(child As FTNimportClasses.FormData,
                                                 parentTest As FTNimportClasses.TestItem) As String
        Dim baseLabel = BoardLabel(child)
        Dim circuitPart = ""
        If parentTest IsNot Nothing Then
            Dim circuitNo = If(parentTest.circuitNo, "?")
            circuitPart = $"  ← feeds via {circuitNo}"
        End If
        Return baseLabel & circuitPart
    End Function

    ''' <summary>
    ''' Expects root to be a board node whose Tag is FormData. Its DB element, and every board and
    ''' circuit beneath it, is nested inside a single Origin element whose supply values are fixed.
    ''' All dates are written with the current culture's short date format.
    ''' </summary>
    Public Function ConvertJsonToMobileEOMXml(root As TreeNode) As System.Xml.Linq.XDocument
        Dim xDoc As New System.Xml.Linq.XDocument
        ' The cache lives for one conversion and is passed down the whole recursion, so each
        ' device key is looked up at most once per call.
        Dim deviceCache As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Dim projElement As New System.Xml.Linq.XElement(XName.Get("Project"),
                                                    New System.Xml.Linq.XAttribute(XName.Get("Id"), Functions.getGUID(False)),
                                                    New System.Xml.Linq.XAttribute(XName.Get("Description"), "Import FT"),
                                                    New System.Xml.Linq.XAttribute(XName.Get("Date"), Date.Now.ToShortDateString),
                                                    New System.Xml.Linq.XAttribute(XName.Get("Status"), "Draft"),
                                                    New System.Xml.Linq.XAttribute(XName.Get("Domestic"), "True"),
                                                    New System.Xml.Linq.XAttribute(XName.Get("Type"), "EIC"),
                                                    New System.Xml.Linq.XAttribute(XName.Get("Engineer"), ""),
                                                    New System.Xml.Linq.XAttribute(XName.Get("Company"), ""),
                                                    New System.Xml.Linq.XAttribute(XName.Get("LastShared"), Date.Now.ToShortDateString),
                                                    New System.Xml.Linq.XAttribute(XName.Get("Shared"), "False"),
                                                    New System.Xml.Linq.XAttribute(XName.Get("Visible"), "True")
                                                   )
        Dim originElement As System.Xml.Linq.XElement = New System.Xml.Linq.XElement(XName.Get("Origin"),
                                                        New System.Xml.Linq.XAttribute(XName.Get("Description"), "Supply"),
                                                        New System.Xml.Linq.XAttribute(XName.Get("EarthingSystem"), ""),
                                                        New System.Xml.Linq.XAttribute(XName.Get("Voltage"), "230"),
                                                        New System.Xml.Linq.XAttribute(XName.Get("Ze"), "0.01"),
                                                        New System.Xml.Linq.XAttribute(XName.Get("Ipf"), "16"),
                                                        New System.Xml.Linq.XAttribute(XName.Get("UseDevice"), "False"),
                                                        New System.Xml.Linq.XAttribute(XName.Get("DeviceID"), ""))
        projElement.Add(originElement)
        Dim visited As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        ' The DB subtree is attached to the Origin element before the Project element is added to
        ' the document.
        AddJsonBoardNodeToXml(root, originElement, deviceCache)
        xDoc.Add(projElement)
        Return xDoc
    End Function
    ''' <summary>
    ''' Writes one DB element for the board in db.Tag under parentElement, then adds an FC element
    ''' for each circuit node and recurses for each sub-board node, all inside that DB element.
    ''' </summary>
    Private Sub AddJsonBoardNodeToXml(db As TreeNode, parentElement As XElement, deviceCache As Dictionary(Of String, String))
        ' UseCable = True always; UseDevice = True if a device ID was resolved
        Dim board As FTNimportClasses.FormData = db.Tag
        Dim kind As String = "0"
        ' Example: a board with noPhases 3 gives 6. A board with phase "L2" and no three-phase
        ' count gives 1.
        Dim phase As Integer = GetPhaseFromFormData(board) ' 6 if 3 phase, else derived from phase string or defaults to 0 (L1)
        ' Unlike BoardLabel, a missing numWays becomes 6 here, not 0.
        Dim ways As Integer = If(board.numWays, 6)
        Dim deviceId As String = ""
        Dim boardTest As FTNimportClasses.TestItem
        ' A root node taken from getTreeFT has no parent, so it gets no feeding test, an empty
        ' DeviceID and UseDevice "False".
        If db.Parent IsNot Nothing Then
            ' The board's feed is the parent board's test whose id is this board's supplyCableId.
            ' A child appended without a matching Sub Mains test has none.
            boardTest = DirectCast(db.Parent.Tag, FTNimportClasses.FormData).tests?.FirstOrDefault(Function(t) Not String.IsNullOrWhiteSpace(t.id) AndAlso String.Equals(board.supplyCableId, t.id, StringComparison.OrdinalIgnoreCase))
            ' When boardTest is Nothing, reading its fields inside GetDeviceIdFromBoard throws and
            ' is caught, so the fallback code is returned. Such a board is written with UseDevice
            ' "True".
            deviceId = GetDeviceIdFromBoard(boardTest, deviceCache) ' Resolve EOM device ID from board + test, with caching
        End If
        ' Live and CPC are read by property name through GetValueOrDefault. If the board has no s1
        ' or s2 property, or the value is Nothing, they become "1.5" and "1.0".
        Dim dbElement As New XElement(XName.Get("DB"),
                           New XAttribute(XName.Get("ID"), board.id),
                           New XAttribute(XName.Get("Description"), ""),
                           New XAttribute(XName.Get("Prefix"), board.distributionDesignation),
                           New XAttribute(XName.Get("UseCable"), "True"),
                           New XAttribute(XName.Get("UseDevice"), If(String.IsNullOrEmpty(deviceId), "False", "True")),
                           New XAttribute(XName.Get("RCD"), "False"),
                           New XAttribute(XName.Get("DeviceRCDID"), "FD380D095F595E4B28AD5D78"),
                           New XAttribute(XName.Get("RCDClass"), ""),
                           New XAttribute(XName.Get("UseIncomerDevice"), "False"),
                           New XAttribute(XName.Get("UseIncomerRCD"), "False"),
                           New XAttribute(XName.Get("UseIncomerIsolator"), "False"),
                           New XAttribute(XName.Get("IncomerDeviceID"), ""),
                           New XAttribute(XName.Get("IncomerRCDID"), ""),
                           New XAttribute(XName.Get("IncomerRCDClass"), ""),
                           New XAttribute(XName.Get("IsolatorID"), "0"),
                           New XAttribute(XName.Get("IsolatorRating"), ""),
                           New XAttribute(XName.Get("Live"), GetValueOrDefault(board, "s1", "1.5")),
                           New XAttribute(XName.Get("ParallelLive"), "1"),
                           New XAttribute(XName.Get("CPC"), GetValueOrDefault(board, "s2", "1.0")),
                           New XAttribute(XName.Get("CPCTypeID"), ""),
                           New XAttribute(XName.Get("UseMetallic"), "False"),
                           New XAttribute(XName.Get("MaintainConductorCpc"), "False"),
                           New XAttribute(XName.Get("Kind"), kind), ' CBs
                           New XAttribute(XName.Get("Ways"), ways),
                           New XAttribute(XName.Get("FilterCableStandard"), "0"),
                           New XAttribute(XName.Get("FilterCableInsulation"), "0"),
                           New XAttribute(XName.Get("FilterCableType"), "0"),
                           New XAttribute(XName.Get("Phase"), phase),
                           New XAttribute(XName.Get("CableID"), "0"),
                           New XAttribute(XName.Get("MethodID"), ""),
                           New XAttribute(XName.Get("MethodCategory"), "0"),
                           New XAttribute(XName.Get("DeviceID"), deviceId),
                           New XAttribute(XName.Get("UseAFDD"), "False"),
                           New XAttribute(XName.Get("DateCreated"), Date.Now.ToShortDateString),
                           New XAttribute(XName.Get("DateModified"), Date.Now.ToShortDateString),
                           New XAttribute(XName.Get("Location"), If(board.distributionLocation = vbNullString, "", board.distributionLocation)), ' Board location from FT
                           New XAttribute(XName.Get("UseLocalEarthing"), "False"),
                           New XAttribute(XName.Get("LocalEarthingIsolated"), "False"),
                           New XAttribute(XName.Get("LocalEarthing"), "0")
                           )

        ' Add Test Result Information
        If boardTest IsNot Nothing Then
            ' Test results are added only for boards fed through a matched test. The root and
            ' appended children get none.
            AddTestResultAttributes(boardTest, dbElement)
        End If
        ' The board is attached before its children are processed, but the children are added to
        ' dbElement, so the nesting does not depend on this order.
        parentElement.Add(dbElement)


        ' Children are written in tree order, so FC and DB elements keep the sequence built by
        ' BuildBoardNode.
        For Each child As TreeNode In db.Nodes

            ' A circuit node carries its own test in its Tag. A board node finds its feeding test
            ' itself, by its supplyCableId.
            Dim test As FTNimportClasses.TestItem = TryCast(child.Tag, FTNimportClasses.TestItem)

            ' Board and circuit nodes are told apart only by the type of their Tag.
            If TypeOf child.Tag Is FTNimportClasses.FormData Then
                ' Recurse into child board node
                AddJsonBoardNodeToXml(child, dbElement, deviceCache)
            Else
                ' Circuit nodes whose test has no id are skipped.
                If String.IsNullOrWhiteSpace(test.id) Then Continue For
                ' Unlike the board phase, only the exact strings L1, L2, L3 and TP are recognised
                ' here.
                Dim phaseFC As Integer = GetPhaseFromTestItem(test)
                Dim deviceIdFC As String = GetDeviceIdFromTest(test, deviceCache) ' Resolve EOM device ID from circuit test item, with caching
                ' The ID comes from the test id, and the RCD flag is "True" whenever rcdTypeNo is
                ' non-empty.
                Dim fcElement As New XElement(XName.Get("FC"),
                                              New XAttribute(XName.Get("ID"), test.id),
                                              New XAttribute(XName.Get("InstallationPoints"), test.noOfPointsServed),
                                              New XAttribute(XName.Get("Description"), ""),
                                              New XAttribute(XName.Get("Prefix"), test.circuitDesignation),
                                              New XAttribute(XName.Get("UseCable"), "True"),
                                              New XAttribute(XName.Get("RCD"), If(String.IsNullOrEmpty(test.rcdTypeNo), "False", "True")),
                                              New XAttribute(XName.Get("RCDClass"), ""),
                                              New XAttribute(XName.Get("DeviceRCDID"), "FD380D095F595E4B28AD5D78"),
                                              New XAttribute(XName.Get("UseDevice"), If(String.IsNullOrEmpty(deviceIdFC), "False", "True")),
                                              New XAttribute(XName.Get("Live"), test.liveMm),
                                              New XAttribute(XName.Get("ParallelLive"), "1"),
                                              New XAttribute(XName.Get("CPC"), test.cpcMm),
                                              New XAttribute(XName.Get("CPCTypeID"), ""),
                                              New XAttribute(XName.Get("UseMetallic"), "False"),
                                              New XAttribute(XName.Get("MaintainConductorCpc"), "False"),
                                              New XAttribute(XName.Get("Kind"), "0"),
                                              New XAttribute(XName.Get("FilterCableStandard"), "0"),
                                              New XAttribute(XName.Get("FilterCableInsulation"), "0"),
                                              New XAttribute(XName.Get("FilterCableType"), "0"),
                                              New XAttribute(XName.Get("Phase"), phaseFC),
                                              New XAttribute(XName.Get("CableID"), "0"),
                                              New XAttribute(XName.Get("MethodID"), ""),
                                              New XAttribute(XName.Get("MethodCategory"), "0"),
                                              New XAttribute(XName.Get("DeviceID"), deviceIdFC),
                                              New XAttribute(XName.Get("UseAFDD"), "False"),
                                              New XAttribute(XName.Get("Watts"), "0"),
                                              New XAttribute(XName.Get("DateCreated"), Date.Now.ToShortDateString),
                                              New XAttribute(XName.Get("DateModified"), Date.Now.ToShortDateString))
                ' Add Test Result Information
                AddTestResultAttributes(test, fcElement)
                ' The FC element is added only after its test results are attached, so it is
                ' complete when it joins the DB element.
                dbElement.Add(fcElement)
            End If
        Next
    End Sub

    ''' <summary>Resolves the EOM device ID from a board-level TestItem, caching by a key.</summary>
    Private Function GetDeviceIdFromBoard(board As FTNimportClasses.TestItem, deviceCache As Dictionary(Of String, String)) As String
        ' Blank bsEn or rating returns the fallback code at once, and that code is not cached.
        ' Breaking capacity is fixed at "10" for boards.
        Try
            Dim bsEn As String = board.bsEn
            Dim ratingA As String = board.rating
            Dim typeNo As String = board.typeNo
            If String.IsNullOrWhiteSpace(bsEn) OrElse String.IsNullOrWhiteSpace(ratingA) Then
                Return "D974045FD52292B4A1FDA04"
            End If
            Dim breakingCapacity As String = "10"
            ' Example: bsEn "60898", typeNo "B" and rating "32" give the key "Generic_60898_Type
            ' B_32". The key leaves out breaking capacity and matches the key built in
            ' GetDeviceIdFromTest, so a board and a circuit with the same values share whichever
            ' code was cached first.
            Dim cacheKey As String = "Generic_" & bsEn & "_Type " & If(String.IsNullOrWhiteSpace(typeNo), "", typeNo) & "_" & ratingA
            If deviceCache.ContainsKey(cacheKey) Then Return deviceCache(cacheKey)
            ' A blank typeNo is passed as "Type " with a trailing space, and the same spelling
            ' appears in the cache key.
            Dim eomCode As String = PDimportFunctions.PDEntity.getEomCodeFromPDdevice("Generic", bsEn, "", "Type " & If(String.IsNullOrWhiteSpace(typeNo), "", typeNo), ratingA, breakingCapacity)
            ' A Nothing result is not cached, so the same key is looked up again next time and the
            ' fallback code is returned.
            If eomCode IsNot Nothing Then
                deviceCache.Add(cacheKey, eomCode)
                Return eomCode
            End If
        Catch ex As Exception

        End Try
        ' This is reached both when the lookup returns Nothing and when any exception is swallowed
        ' by the catch above.
        Return "D974045FD52292B4A1FDA04"
    End Function

    ''' <summary>Resolves the EOM device ID from a TestItem's protective device info, caching by a key.</summary>
    Private Function GetDeviceIdFromTest(test As FTNimportClasses.TestItem, deviceCache As Dictionary(Of String, String)) As String
        ' Unlike the board version, this one has no early return for blank fields. A missing bsEn
        ' gives a key such as "Generic__Type B_32" and is still looked up.
        Try
            Dim bsEn As String = test.bsEn
            Dim ratingA As String = test.rating
            Dim typeNo As String = test.typeNo
            ' The circuit's own breaking capacity goes to the lookup, but it is not part of the
            ' cache key.
            Dim breakingCapacity As String = test.breakingCapacity

            Dim cacheKey As String = "Generic_" & bsEn & "_Type " & If(String.IsNullOrWhiteSpace(typeNo), "", typeNo) & "_" & ratingA
            If deviceCache.ContainsKey(cacheKey) Then Return deviceCache(cacheKey)
            Dim eomCode As String = PDimportFunctions.PDEntity.getEomCodeFromPDdevice("Generic", bsEn, "", "Type " & If(String.IsNullOrWhiteSpace(typeNo), "", typeNo), ratingA, breakingCapacity)
            If eomCode IsNot Nothing Then
                ' Only non-Nothing codes are stored. Because a found key returns early, Add never
                ' meets an existing key.
                deviceCache.Add(cacheKey, eomCode)
                Return eomCode
            End If
        Catch ex As Exception

        End Try
        Return "D974045FD52292B4A1FDA04"
    End Function
    ''' <summary>Adds test result attributes from a TestItem to an XElement.</summary>
    Private Sub AddTestResultAttributes(test As FTNimportClasses.TestItem, fcElement As XElement)
        Try
            ' The test dates are always today's date. Nothing is taken from the source test.
            fcElement.Add(New XAttribute("DateCreatedTest", Today.ToShortDateString))
            fcElement.Add(New XAttribute("DateModifiedTest", Today.ToShortDateString))
            ' Blank resistance and impedance readings are left out entirely, not written as empty
            ' attributes.
            If Not String.IsNullOrWhiteSpace(test.r1) Then
                fcElement.Add(New XAttribute("ring_r1", test.r1))
            End If
            If Not String.IsNullOrWhiteSpace(test.r2) Then
                fcElement.Add(New XAttribute("ring_r2", test.r2))
            End If
            If Not String.IsNullOrWhiteSpace(test.rn) Then
                fcElement.Add(New XAttribute("ring_rn", test.rn))
            End If
            ' r1R12 goes to R1R2 and r1R2R2 goes to R2. The source and target names differ, so
            ' keep these pairs together when renaming.
            If Not String.IsNullOrWhiteSpace(test.r1R12) Then
                fcElement.Add(New XAttribute("R1R2", test.r1R12))
            End If
            If Not String.IsNullOrWhiteSpace(test.r1R2R2) Then
                fcElement.Add(New XAttribute("R2", test.r1R2R2))
            End If
            If Not String.IsNullOrWhiteSpace(test.liveLive) Then
                fcElement.Add(New XAttribute("LL", test.liveLive))
            End If
            If Not String.IsNullOrWhiteSpace(test.liveEarth) Then
                fcElement.Add(New XAttribute("LE", test.liveEarth))
            End If
            If Not String.IsNullOrWhiteSpace(test.maxMeasZ) Then
                fcElement.Add(New XAttribute("Zs", test.maxMeasZ))
            End If
            ' Polarity is always written: "True" only when the value equals True, and "False"
            ' otherwise.
            If test.polarity = True Then
                fcElement.Add(New XAttribute("Polarity", "True"))
            Else
                fcElement.Add(New XAttribute("Polarity", "False"))
            End If
            If Not String.IsNullOrWhiteSpace(test.rcdLa) Then
                fcElement.Add(New XAttribute("RCD_Idn", test.rcdLa))
            End If
            If Not String.IsNullOrWhiteSpace(test.rcdL5) Then
                fcElement.Add(New XAttribute("RCD_5Idn", test.rcdL5))
            End If
            ' A passed RCD test takes precedence over notTested. If neither is True, no RCD_check
            ' attribute is written.
            If test.rcdTest = True Then
                fcElement.Add(New XAttribute("RCD_check", "PASS"))
            ElseIf test.notTested = True Then
                fcElement.Add(New XAttribute("RCD_check", "N/A"))
            End If
            ' The same notTested flag gives N/A to both the RCD and AFDD checks when their own
            ' test flags are not True.
            If test.funcAfddTest = True Then
                fcElement.Add(New XAttribute("AFDD_check", "PASS"))
            ElseIf test.notTested = True Then
                fcElement.Add(New XAttribute("AFDD_check", "N/A"))
            End If
            ' TestVolts and Remarks are always present and are written as empty strings when the
            ' source is blank.
            If Not String.IsNullOrWhiteSpace(test.insTestVoltage) Then
                fcElement.Add(New XAttribute("TestVolts", test.insTestVoltage))
            Else
                fcElement.Add(New XAttribute("TestVolts", ""))
            End If
            If Not String.IsNullOrWhiteSpace(test.remarks) Then
                fcElement.Add(New XAttribute("Remarks", test.remarks))
            Else
                fcElement.Add(New XAttribute("Remarks", ""))
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Returns 0, 1, 2 for L1, L2, L3 and 6 for three-phase. A three-phase count wins over the
    ''' phase text.
    ''' </summary>
    Private Function GetPhaseFromFormData(board As FTNimportClasses.FormData) As Integer
        If board.noPhases = 3 Then
            Return 6
        End If
        ' Checks are substring matches, case-sensitive, in the order L1, L2, L3, TP. "L1/L2/L3"
        ' therefore gives 0, and "tp" or no phase at all falls to the default 0.
        If board.phase IsNot Nothing Then
            If board.phase.Contains("L1") Then
                Return 0
            ElseIf board.phase.Contains("L2") Then
                Return 1
            ElseIf board.phase.Contains("L3") Then
                Return 2
            ElseIf board.phase.Contains("TP") Then
                Return 6
            End If
        End If
        Return 0
    End Function
    ''' <summary>
    ''' Requires an exact, case-sensitive match. "l2", " L2" or "L1/L2" all give the default 0.
    ''' </summary>
    Private Function GetPhaseFromTestItem(test As FTNimportClasses.TestItem) As Integer
        If test.phase = "L1" Then
            Return 0
        ElseIf test.phase = "L2" Then
            Return 1
        ElseIf test.phase = "L3" Then
            Return 2
        ElseIf test.phase = "TP" Then
            Return 6
        End If
        Return 0
    End Function
    ''' <summary>
    ''' Looks up a public instance property by name, ignoring case, so "S1" would also match "s1".
    ''' The value is converted with ToString. A missing property, a Nothing value or any exception
    ''' gives defaultValue, but an empty string is returned as it is.
    ''' </summary>
    Private Function GetValueOrDefault(obj As Object, propertyName As String, defaultValue As String) As String
        Try
            Dim pi = obj.GetType().GetProperty(propertyName, Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public)
            If pi IsNot Nothing Then
                Dim result = pi.GetValue(obj, Nothing)
                If result IsNot Nothing Then Return result.ToString()
            End If
        Catch
        End Try
        Return defaultValue
    End Function
End Module
