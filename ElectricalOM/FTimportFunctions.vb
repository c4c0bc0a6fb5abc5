' Imports exported electrical test data held as XML and turns it into the application's board and
' circuit model. ImportFTClients has to run first: it loads one export file, fills the
' module-level lists and dictionaries (clients, installations, boards, circuits, certificates and
' the chosen test record per circuit and per board), and refills the client combo box.
' ImportFT(cx, FT) then reads those shared collections to build the tree for one client:
' installations, boards nested under the circuits that feed them, and draft and master
' certificates. The helper routines further down fill in phase, cable, protective device, test
' results and load kind on that tree. The parameterless ImportFT reads a different export made of
' SUPPLY, CABLE and DB records, opens a new project window and connects cables into boards by way
' number. The setEIC/setEICR routines copy certificate page fields onto certificate objects.
Imports System.Xml.Linq
Imports System.IO
Imports System.IO.Path
Imports System.Data.DataView
Imports System.Reflection
Imports DevExpress.XtraBars.Alerter
Imports RDDBCompJob_VBNet.VBModule
Imports MiviTro.Geometry
Imports SchematicsVDF
Imports MiviTro.Generics
Imports MiviTro.Render
Imports MiviTro.Serialize
Imports CustomVDFObjects
Imports System.Threading.Thread
Imports MiviTro.Actions
Imports MiviTro.Professional.ActionUtilities
Imports ElectricalOM.FunctionsUpdate
Imports MiviTro.Professional.Commands
Imports XmlWriterDemo
Imports PelmeRa.Primitives
Imports ElectricalOMCommon
Imports PelmeRa
Imports PelmeRa.ApplicationFunctions
Imports ElectricalOMCommon.Tree
Imports PelmeRa.Groups
Imports MiviTro.Professional.vdCollections
Imports PelmeRa.Elements
Imports ElectricalOMCommon.Electrical2OMeditionFunctions
Imports ElectricalOMCommon.MobileEOMFunctions

''' <summary>
''' All import state lives in shared module fields, so each ImportFTClients call replaces every
''' collection that later ImportFT(cx, FT) calls read; calls for different clients share the same
''' loaded document.
''' </summary>
Module FTimportFunctions
    ''' <summary>
    ''' Keyed by the CertificateDetailID text; when several conditions share an ID, the first one in
    ''' document order is kept.
    ''' </summary>
    Friend xElectricalConditions As Dictionary(Of String, XElement)
    ''' <summary>
    ''' Keyed by CertificateDetailID; unlike the condition dictionary, every recommendation with
    ''' that ID is kept, in document order.
    ''' </summary>
    Friend xEICRRecommendations As Dictionary(Of String, List(Of XElement))

    ''' <summary>
    ''' Filled in document order by ImportFTClients; xClients and xInstallations are re-sorted by
    ''' name afterwards, the other lists keep file order.
    ''' </summary>
    Friend xClients As List(Of XElement)
    Friend xCompanies As List(Of XElement)
    Friend xEngineers As List(Of XElement)
    Friend xInstallations As List(Of XElement)
    Friend xTowns As List(Of XElement)
    Friend xCounties As List(Of XElement)
    Friend xAddresses As List(Of XElement)

    ''' <summary>
    ''' xBoards holds the installation's own boards, while xMasterBoards and xMasterCircuits hold
    ''' the board and circuit records that belong to a certificate and are matched by
    ''' CertificateDetailID.
    ''' </summary>
    Friend xBoards As List(Of XElement)
    Friend xMasterBoards As List(Of XElement)
    Friend xCertificates As List(Of XElement)
    Friend xCircuits As List(Of XElement)
    ''' <summary>
    ''' Created at declaration, unlike the other collections, which stay Nothing until
    ''' ImportFTClients assigns them; ImportFT(cx, FT) reads them without checks, so the load must
    ''' happen first.
    ''' </summary>
    Friend xMasterCircuits As New List(Of XElement)
    Friend xEICPage1 As List(Of XElement)
    Friend xEICPage2 As List(Of XElement)
    ''' <summary>
    ''' Keyed by CertificateDetailID text; the first inspection per certificate wins, and later
    ''' duplicates are ignored.
    ''' </summary>
    Friend xPeriodicInspection As Dictionary(Of String, XElement)
    ''' <summary>
    ''' Keyed by CircuitDetailID for circuits and by BoardID for boards; see ImportFTClients for
    ''' which record is kept when an ID has several tests.
    ''' </summary>
    Friend xTestResultsLast As Dictionary(Of String, XElement)
    Friend xDBTestResultsLast As Dictionary(Of String, XElement)
    ''' <summary>
    ''' Set to True for the duration of ImportFTClients and back to False when it ends normally.
    ''' </summary>
    Friend UnderFTLoad As Boolean
    ''' <summary>
    ''' The document from the last ImportFTClients call; the loop variables named x inside
    ''' ImportFT(cx, FT) and the parameters named x in the helpers shadow it.
    ''' </summary>
    Private x As XDocument

    ''' <summary>
    ''' Loads an export file and rebuilds every module-level collection from it, then lists the
    ''' clients in FT's combo box; it must run before ImportFT(cx, FT), which only reads these
    ''' collections and never reloads the file.
    ''' </summary>
    Public Sub ImportFTClients(ByVal file As String, ByRef FT As FTImport)
        UnderFTLoad = True
        ' The file is parsed before any collection is reset, so a file that cannot be read throws
        ' here and leaves the previous import's collections in place.
        x = XDocument.Load(file)
        xClients = New List(Of XElement)
        xCompanies = New List(Of XElement)
        xEngineers = New List(Of XElement)
        xElectricalConditions = New Dictionary(Of String, XElement)
        xEICRRecommendations = New Dictionary(Of String, List(Of XElement))
        xInstallations = New List(Of XElement)
        xTowns = New List(Of XElement)
        xCounties = New List(Of XElement)
        xAddresses = New List(Of XElement)

        xBoards = New List(Of XElement)
        xMasterBoards = New List(Of XElement)
        xCertificates = New List(Of XElement)
        xCircuits = New List(Of XElement)
        xMasterCircuits = New List(Of XElement)
        xEICPage1 = New List(Of XElement)
        xEICPage2 = New List(Of XElement)
        xPeriodicInspection = New Dictionary(Of String, XElement)
        xTestResultsLast = New Dictionary(Of String, XElement)
        xDBTestResultsLast = New Dictionary(Of String, XElement)

        ' The combo box is filled only after xClients is sorted, so the item at index i in the
        ' combo box is the client at xClients(i); code that maps a selection back to a client
        ' relies on the two orders matching.
        FT.ComboBoxClients.Items.Clear()
        For Each xClient In x.Descendants("Client")
            xClients.Add(xClient)
        Next
        ' Every Client must carry a CompanyName element, since the comparison reads it without a
        ' null check; String.Compare uses the current culture and is case-sensitive.
        xClients.Sort(Function(X As XElement, Y As XElement)
                          Return String.Compare(X.Element("CompanyName").Value, Y.Element("CompanyName").Value)
                      End Function)

        For Each xClient In xClients
            FT.ComboBoxClients.Items.Add(xClient.Element("CompanyName").Value)
        Next

        ' Descendants walks the whole document, so an element with one of these names is collected
        ' wherever it is nested, not only at the top level.
        For Each xCompany In x.Descendants("Contractor")
            xCompanies.Add(xCompany)
        Next
        For Each xEngineer In x.Descendants("ContractorEngineer")
            xEngineers.Add(xEngineer)
        Next
        For Each xAddress In x.Descendants("Address")
            xAddresses.Add(xAddress)
        Next
        For Each xCounty In x.Descendants("County")
            xCounties.Add(xCounty)
        Next
        For Each xTown In x.Descendants("Town")
            xTowns.Add(xTown)
        Next
        ' Sorting by InstallationName makes the installation nodes appear alphabetically under
        ' each client, because ImportFT(cx, FT) walks this list in order.
        For Each xInstallation In x.Descendants("ClientInstallations")
            xInstallations.Add(xInstallation)
        Next
        xInstallations.Sort(Function(X As XElement, Y As XElement)
                                Return String.Compare(X.Element("InstallationName").Value, Y.Element("InstallationName").Value)
                            End Function)

        For Each xCertificate In x.Descendants("CertificateDetails")
            xCertificates.Add(xCertificate)
        Next
        For Each xEICPage In x.Descendants("ElectricalWorks")
            xEICPage1.Add(xEICPage)
        Next
        For Each xEICPage In x.Descendants("ElectricalWorksPage2")
            xEICPage2.Add(xEICPage)
        Next
        ' Records without a CertificateDetailID are skipped; for duplicates the first in document
        ' order stays.
        For Each xReport In x.Descendants("PeriodicInspection")
            If xReport.Element("CertificateDetailID") IsNot Nothing Then
                If xPeriodicInspection.ContainsKey(xReport.Element("CertificateDetailID").Value) = False Then
                    ' The XElement passed as key is converted to its text value, so the stored key
                    ' is the same string that ContainsKey tested.
                    xPeriodicInspection.Add(xReport.Element("CertificateDetailID"), xReport)
                End If
            End If
        Next
        For Each xCondition In x.Descendants("ElectricalCondition")
            If xCondition.Element("CertificateDetailID") IsNot Nothing Then
                If xElectricalConditions.ContainsKey(xCondition.Element("CertificateDetailID").Value) = False Then
                    xElectricalConditions.Add(xCondition.Element("CertificateDetailID"), xCondition)
                End If
            End If
        Next
        ' The dictionary entry is created on the first recommendation for an ID, and then every
        ' recommendation, the first included, is appended to that ID's list.
        For Each xRecommendation In x.Descendants("EICR_Recommendations")
            If xRecommendation.Element("CertificateDetailID") IsNot Nothing Then
                If xEICRRecommendations.ContainsKey(xRecommendation.Element("CertificateDetailID").Value) = False Then
                    xEICRRecommendations.Add(xRecommendation.Element("CertificateDetailID"), New List(Of XElement))
                End If
                If xEICRRecommendations.ContainsKey(xRecommendation.Element("CertificateDetailID").Value) Then
                    xEICRRecommendations(xRecommendation.Element("CertificateDetailID").Value).Add(xRecommendation)
                End If
            End If
        Next
        ' Certificate-bound boards and circuits are kept apart from the installation's own Boards
        ' and CircuitDetails records; the tree builder uses the master lists only for certificates
        ' whose Status is not 0.
        For Each xBoard In x.Descendants("MasteredBoardDetails")
            xMasterBoards.Add(xBoard)
        Next
        For Each xCircuit In x.Descendants("MasteredCircuitDetails")
            xMasterCircuits.Add(xCircuit)
        Next
        For Each xBoard In x.Descendants("Boards")
            xBoards.Add(xBoard)
        Next
        For Each xCircuit In x.Descendants("CircuitDetails")
            xCircuits.Add(xCircuit)
        Next
        ' For each CircuitDetailID the first test seen is stored, and any later test that carries
        ' Impedance_R1 replaces it; with tests A (no R1), B (R1) and C (no R1) in that order, B is
        ' kept, and if none has R1 the first stays.
        For Each test In x.Descendants("PeriodicCircuitTest")
            If test.Element("CircuitDetailID") IsNot Nothing Then
                If xTestResultsLast.ContainsKey(test.Element("CircuitDetailID").Value) = False Then
                    xTestResultsLast.Add(test.Element("CircuitDetailID").Value, test)
                End If
                If test.Element("Impedance_R1") IsNot Nothing Then
                    xTestResultsLast.Item(test.Element("CircuitDetailID").Value) = test
                End If
            End If
        Next
        ' Same rule for boards, keyed by BoardID, with ProspectiveFault deciding replacement: the
        ' last test having that element wins, otherwise the first test for the board stays.
        For Each test In x.Descendants("PeriodicBoardTests")
            If test.Element("BoardID") IsNot Nothing Then
                If xDBTestResultsLast.ContainsKey(test.Element("BoardID").Value) = False Then
                    xDBTestResultsLast.Add(test.Element("BoardID").Value, test)
                End If
                If test.Element("ProspectiveFault") IsNot Nothing Then
                    xDBTestResultsLast.Item(test.Element("BoardID").Value) = test
                End If
            End If
        Next
        UnderFTLoad = False

    End Sub

    ''' <summary>
    ''' Builds the tree for one client element taken from xClients and returns a list holding that
    ''' single client node. Boards are first created and sorted into dictionaries by how they are
    ''' fed. A phase pass then sets each top-level board's phase from its circuits. Last, a circuit
    ''' pass adds circuits under each board, placing boards that are fed by a circuit in that
    ''' circuit's position.
    ''' </summary>
    Public Function ImportFT(cx As XElement, ByRef FT As FTImport)
        Dim treenodesLVL0 As New List(Of TreeNode)
        ' AddIntoFather maps a SupplyCableID to the one board fed by that circuit; XCircuit maps
        ' it to the list of boards once two or more share it. DBs maps each board record to its
        ' created db for the circuit pass, and treeDBs maps top-level boards to their BoardID for
        ' the phase pass. The SinglePhase set is used for the installation's boards, the
        ' MultiPhase set for master-certificate boards.
        Dim treeElements_AddIntoFather_SinglePhase As New Dictionary(Of String, element)
        Dim treeElements_AddIntoFather_MultiPhase As New Dictionary(Of String, element)

        Dim treeElements_DBs_SinglePhase As New Dictionary(Of XElement, element)
        Dim treeElements_DBs_MultiPhase As New Dictionary(Of XElement, element)

        Dim treeElements_XCircuit_SinglePhase As New Dictionary(Of String, List(Of element))
        Dim treeElements_XCircuit_MultiPhase As New Dictionary(Of String, List(Of element))

        Dim treeDBs_SinglePhase As New Dictionary(Of db, String)
        Dim treeDBs_MultiPhase As New Dictionary(Of db, String)

        ' The client node shows the company name, plus postcode and telephone when an address with
        ' the client's MainInstallationID is found and those values are non-empty.
        Dim LVL0 As New TreeNode(cx.Element("CompanyName").Value)
        LVL0.XTag = cx
        If cx.Element("MainInstallationID") IsNot Nothing Then
            ' Linear scan over all addresses; the first one whose AddressID matches is appended
            ' into the client element, so the node's XTag carries the address, and the scan stops
            ' there.
            For Each xAddress In xAddresses
                If xAddress.Element("AddressID") IsNot Nothing Then
                    If xAddress.Element("AddressID").Value = cx.Element("MainInstallationID").Value Then
                        cx.Add(xAddress)
                        If xAddress.Element("PostalCode") IsNot Nothing Then
                            If xAddress.Element("PostalCode").Value.Length > 0 Then
                                LVL0.Text &= " PostCode: " & xAddress.Element("PostalCode").Value
                            End If
                        End If
                        If xAddress.Element("Telephone") IsNot Nothing Then
                            If xAddress.Element("Telephone").Value.Length > 0 Then
                                LVL0.Text &= " Tel: " & xAddress.Element("Telephone").Value
                            End If
                        End If
                        Exit For
                    End If
                End If
            Next
        End If
        treenodesLVL0.Add(LVL0)

        ' Every installation is tested against the client, so installations of other clients are
        ' skipped here while the board dictionaries above still span all of this client's
        ' installations.
        For Each xInstallation In xInstallations
            If xInstallation.Element("ClientID").Value = cx.Element("ClientID").Value Then
                Dim LVL1 As New TreeNode(xInstallation.Element("InstallationName").Value)
                LVL1.XTag = xInstallation
                ' Same address lookup as for the client, keyed on the installation's own AddressID
                ' instead of MainInstallationID.
                If xInstallation.Element("AddressID") IsNot Nothing Then
                    For Each xAddress In xAddresses
                        If xAddress.Element("AddressID") IsNot Nothing Then
                            If xAddress.Element("AddressID").Value = xInstallation.Element("AddressID").Value Then
                                xInstallation.Add(xAddress)
                                If xAddress.Element("PostalCode") IsNot Nothing Then
                                    If xAddress.Element("PostalCode").Value.Length > 0 Then
                                        LVL1.Text &= " PostCode: " & xAddress.Element("PostalCode").Value
                                    End If
                                End If
                                If xAddress.Element("Telephone") IsNot Nothing Then
                                    If xAddress.Element("Telephone").Value.Length > 0 Then
                                        LVL1.Text &= " Tel: " & xAddress.Element("Telephone").Value
                                    End If
                                End If
                                Exit For
                            End If
                        End If

                    Next
                End If
                LVL0.Nodes.Add(LVL1)

                ' Each installation node gets a fixed layout: Boards first, then Certificates with
                ' Draft at index 0 and Master at index 1; the certificate loop below adds by those
                ' indexes.
                Dim Boards_Level As New TreeNode("Boards")
                LVL1.Nodes.Add(Boards_Level)

                Dim Certificates_Level As New TreeNode("Certificates")
                Dim Certificates_Draft_Level As New TreeNode("Draft")
                Dim Certificates_Master_Level As New TreeNode("Master")
                Certificates_Level.Nodes.Add(Certificates_Draft_Level)
                Certificates_Level.Nodes.Add(Certificates_Master_Level)
                LVL1.Nodes.Add(Certificates_Level)

                For Each xBoard In xBoards
                    If xBoard.Element("ClientInstallationID").Value = xInstallation.Element("ClientInstallationID").Value Then
                        ' The board is created before its placement is decided, so every board
                        ' gets its test data and protective device whether it ends up at the top
                        ' level or under a circuit.
                        Dim ndb As db = createDB_From_Main(xBoard, xDBTestResultsLast)
                        If xBoard.Element("IsMain") IsNot Nothing Then
                            ' The element text is compared with a Boolean, so VB converts it; a
                            ' value of "true" marks a main board, which always goes straight under
                            ' Boards and into the phase pass.
                            If xBoard.Element("IsMain").Value = True Then
                                Boards_Level.Nodes.Add(ndb)
                                treeDBs_SinglePhase.Add(ndb, xBoard.Element("BoardID").Value)
                            Else
                                ' A board with a SupplyCableID is placed under the circuit that
                                ' feeds it. The first board on a cable is parked in AddIntoFather;
                                ' when a second board arrives on the same cable, both move into an
                                ' XCircuit list and the AddIntoFather entry is removed, so the
                                ' circuit pass later builds a switch node holding both.
                                If xBoard.Element("SupplyCableID") IsNot Nothing Then
                                    If xBoard.Element("IsActive") Is Nothing OrElse xBoard.Element("IsActive").Value = True Then
                                        If treeElements_AddIntoFather_SinglePhase.ContainsKey(xBoard.Element("SupplyCableID").Value) Then
                                            If treeElements_XCircuit_SinglePhase.ContainsKey(xBoard.Element("SupplyCableID").Value) = False Then
                                                treeElements_XCircuit_SinglePhase.Add(xBoard.Element("SupplyCableID").Value, New List(Of element))
                                                treeElements_XCircuit_SinglePhase(xBoard.Element("SupplyCableID").Value).Add(treeElements_AddIntoFather_SinglePhase(xBoard.Element("SupplyCableID").Value))
                                                treeElements_AddIntoFather_SinglePhase.Remove(xBoard.Element("SupplyCableID").Value)
                                            End If
                                        Else
                                            treeElements_AddIntoFather_SinglePhase.Add(xBoard.Element("SupplyCableID").Value, ndb)
                                        End If
                                        If treeElements_XCircuit_SinglePhase.ContainsKey(xBoard.Element("SupplyCableID").Value) Then
                                            treeElements_XCircuit_SinglePhase(xBoard.Element("SupplyCableID").Value).Add(ndb)
                                        End If
                                    Else
                                        ' Inactive boards and boards without a SupplyCableID stay
                                        ' at the top of the Boards node and are the ones whose
                                        ' phase is recomputed from their circuits.
                                        Boards_Level.Nodes.Add(ndb)
                                        treeDBs_SinglePhase.Add(ndb, xBoard.Element("BoardID").Value)
                                    End If
                                Else
                                    Boards_Level.Nodes.Add(ndb)
                                    treeDBs_SinglePhase.Add(ndb, xBoard.Element("BoardID").Value)
                                End If
                            End If
                        Else
                            ' Without an IsMain element, the board goes through the same feeding
                            ' rules as a non-main board.
                            If xBoard.Element("SupplyCableID") IsNot Nothing Then
                                If xBoard.Element("IsActive") Is Nothing OrElse xBoard.Element("IsActive").Value = True Then
                                    If treeElements_AddIntoFather_SinglePhase.ContainsKey(xBoard.Element("SupplyCableID").Value) Then
                                        If treeElements_XCircuit_SinglePhase.ContainsKey(xBoard.Element("SupplyCableID").Value) = False Then
                                            treeElements_XCircuit_SinglePhase.Add(xBoard.Element("SupplyCableID").Value, New List(Of element))
                                            treeElements_XCircuit_SinglePhase(xBoard.Element("SupplyCableID").Value).Add(treeElements_AddIntoFather_SinglePhase(xBoard.Element("SupplyCableID").Value))
                                            treeElements_AddIntoFather_SinglePhase.Remove(xBoard.Element("SupplyCableID").Value)
                                        End If
                                    Else
                                        treeElements_AddIntoFather_SinglePhase.Add(xBoard.Element("SupplyCableID").Value, ndb)
                                    End If
                                    If treeElements_XCircuit_SinglePhase.ContainsKey(xBoard.Element("SupplyCableID").Value) Then
                                        treeElements_XCircuit_SinglePhase(xBoard.Element("SupplyCableID").Value).Add(ndb)
                                    End If
                                Else
                                    Boards_Level.Nodes.Add(ndb)
                                    treeDBs_SinglePhase.Add(ndb, xBoard.Element("BoardID").Value)
                                End If
                            Else
                                Boards_Level.Nodes.Add(ndb)
                                treeDBs_SinglePhase.Add(ndb, xBoard.Element("BoardID").Value)
                            End If
                        End If

                        ' Every board of the installation is recorded, nested or not, so the
                        ' circuit pass also fills the circuits of boards that sit under other
                        ' circuits.
                        treeElements_DBs_SinglePhase.Add(xBoard, ndb)
                    End If
                Next

                'CERTIFICATES
                For Each xcertificate As XElement In xCertificates
                    ' A certificate that has no ElectricalWorks child yet gets its first and
                    ' second EIC pages attached. Page 1 is matched by CertificateDetailID and page
                    ' 2 by page 1's ElectricalInstallationID. Page 1 is added only when a page 2
                    ' is found. Once added, the ElectricalWorks child exists, so later
                    ' installations and calls skip this search.
                    If xcertificate.Element("ElectricalWorks") Is Nothing Then
                        For Each xPage1 As XElement In xEICPage1
                            If xPage1.Element("CertificateDetailID").Value = xcertificate.Element("CertificateDetailID").Value Then
                                Dim xEICPage2Added As Boolean = False
                                For Each xPage2 As XElement In xEICPage2
                                    If xPage2.Element("ElectricalInstallationID").Value = xPage1.Element("ElectricalInstallationID").Value Then
                                        xcertificate.Add(xPage1)
                                        xcertificate.Add(xPage2)
                                        xEICPage2Added = True
                                        Exit For
                                    End If
                                Next
                                If xEICPage2Added Then Exit For
                            End If
                        Next
                    End If
                    ' This runs for every certificate on every installation; only certificates
                    ' whose ClientInstallationID matches get a node here.
                    If xcertificate.Element("ClientInstallationID").Value = xInstallation.Element("ClientInstallationID").Value Then
                        ' CertFormatID text converts to the enum; a value not listed in
                        ' FTCertFormat still converts and its ToString then shows the number
                        ' instead of a name.
                        Dim xcertificateFormat As FTCertFormat = xcertificate.Element("CertFormatID").Value
                        Dim JobID As String = "" : Dim Date_Text As String = ""
                        If xcertificate.Element("JobID") IsNot Nothing Then
                            JobID = xcertificate.Element("JobID").Value
                        End If
                        If xcertificate.Element("Date") IsNot Nothing Then
                            Date_Text = xcertificate.Element("Date").Value
                            ' Everything from the first colon onward is dropped, so a value that
                            ' carries a time part shows with only the text before the colon.
                            If Date_Text.Contains(":") Then Date_Text = Date_Text.Split(":")(0)
                        End If
                        Dim certificateNode As New TreeNode(xcertificateFormat.ToString & " - Job ID: " & JobID & " Date: " & Date_Text)
                        ' The node is registered in FT's JobID and year dictionaries; the year is
                        ' the text before the first '-', or the whole date text when there is no
                        ' dash, and an empty date gives an empty year.
                        FT.TreeNoode_JobID.Add(certificateNode, JobID)
                        If Date_Text.Contains("-") Then FT.TreeNoode_Year.Add(certificateNode, Date_Text.Split("-")(0)) Else FT.TreeNoode_Year.Add(certificateNode, Date_Text)
                        certificateNode.XTag = xcertificate
                        ' Status 0 files the certificate under Draft (index 0); any other status
                        ' files it under Master (index 1) and also builds a Boards subtree from
                        ' the master board records.
                        If xcertificate.Element("Status").Value <> 0 Then
                            Certificates_Level.Nodes.Item(1).Nodes.Add(certificateNode)
                        Else
                            Certificates_Level.Nodes.Item(0).Nodes.Add(certificateNode)
                        End If
                        If xcertificate.Element("Status").Value <> 0 Then
                            Dim Boards_Level_C As New TreeNode("Boards")
                            certificateNode.Nodes.Add(Boards_Level_C)

                            ' Master boards are matched to the certificate by CertificateDetailID
                            ' and placed with the same feeding rules as installation boards, but
                            ' using the MultiPhase dictionaries so they never mix with the
                            ' installation's own boards.
                            For Each xBoard In xMasterBoards
                                If xBoard.Element("CertificateDetailID").Value = xcertificate.Element("CertificateDetailID").Value Then
                                    Dim ndb As db = createDB_From_Main(xBoard, xDBTestResultsLast)
                                    If xBoard.Element("IsMain") IsNot Nothing Then
                                        If xBoard.Element("IsMain").Value = True Then
                                            Boards_Level_C.Nodes.Add(ndb)
                                            treeDBs_MultiPhase.Add(ndb, xBoard.Element("BoardID").Value)
                                        Else
                                            If xBoard.Element("SupplyCableID") IsNot Nothing Then
                                                If xBoard.Element("IsActive") Is Nothing OrElse xBoard.Element("IsActive").Value = True Then
                                                    If treeElements_AddIntoFather_MultiPhase.ContainsKey(xBoard.Element("SupplyCableID").Value) Then
                                                        If treeElements_XCircuit_MultiPhase.ContainsKey(xBoard.Element("SupplyCableID").Value) = False Then
                                                            treeElements_XCircuit_MultiPhase.Add(xBoard.Element("SupplyCableID").Value, New List(Of element))
                                                            treeElements_XCircuit_MultiPhase(xBoard.Element("SupplyCableID").Value).Add(treeElements_AddIntoFather_MultiPhase(xBoard.Element("SupplyCableID").Value))
                                                            treeElements_AddIntoFather_MultiPhase.Remove(xBoard.Element("SupplyCableID").Value)
                                                        End If
                                                    Else
                                                        treeElements_AddIntoFather_MultiPhase.Add(xBoard.Element("SupplyCableID").Value, ndb)
                                                    End If
                                                    If treeElements_XCircuit_MultiPhase.ContainsKey(xBoard.Element("SupplyCableID").Value) Then
                                                        treeElements_XCircuit_MultiPhase(xBoard.Element("SupplyCableID").Value).Add(ndb)
                                                    End If
                                                Else
                                                    ' Unlike the installation path, non-main master
                                                    ' boards kept at the top level are not added to
                                                    ' treeDBs_MultiPhase, so only main master boards
                                                    ' have their phase recomputed; the others keep the
                                                    ' phase set by createDB_From_Main.
                                                    Boards_Level_C.Nodes.Add(ndb)
                                                End If
                                            Else
                                                Boards_Level_C.Nodes.Add(ndb)
                                            End If
                                        End If
                                    Else
                                        If xBoard.Element("SupplyCableID") IsNot Nothing Then
                                            If xBoard.Element("IsActive") Is Nothing OrElse xBoard.Element("IsActive").Value = True Then
                                                If treeElements_AddIntoFather_MultiPhase.ContainsKey(xBoard.Element("SupplyCableID").Value) Then
                                                    If treeElements_XCircuit_MultiPhase.ContainsKey(xBoard.Element("SupplyCableID").Value) = False Then
                                                        treeElements_XCircuit_MultiPhase.Add(xBoard.Element("SupplyCableID").Value, New List(Of element))
                                                        treeElements_XCircuit_MultiPhase(xBoard.Element("SupplyCableID").Value).Add(treeElements_AddIntoFather_MultiPhase(xBoard.Element("SupplyCableID").Value))
                                                        treeElements_AddIntoFather_MultiPhase.Remove(xBoard.Element("SupplyCableID").Value)
                                                    End If
                                                Else
                                                    treeElements_AddIntoFather_MultiPhase.Add(xBoard.Element("SupplyCableID").Value, ndb)
                                                End If
                                                If treeElements_XCircuit_MultiPhase.ContainsKey(xBoard.Element("SupplyCableID").Value) Then
                                                    treeElements_XCircuit_MultiPhase(xBoard.Element("SupplyCableID").Value).Add(ndb)
                                                End If
                                            Else
                                                Boards_Level_C.Nodes.Add(ndb)
                                            End If
                                        Else
                                            Boards_Level_C.Nodes.Add(ndb)
                                        End If
                                    End If
                                    ' Every master board is recorded, nested or not, for the
                                    ' circuit pass.
                                    treeElements_DBs_MultiPhase.Add(xBoard, ndb)
                                End If
                            Next
                        End If

                    End If
                Next
                '           END OF CERTIFICATE IMPORT
            End If

        Next

        ' This phase pass runs before any circuit is added because setElements_From_TestResult
        ' reads the board's type to decide whether a three-phase circuit must drop to single
        ' phase. The board becomes "1" when any circuit has PhaseID 1 or when circuits disagree.
        ' Otherwise it takes the one PhaseID they share. For example, circuits with phases 2, 2, 3
        ' give "1", while 2, 2 give "2".
        For Each eldb As db In treeDBs_SinglePhase.Keys
            Dim xboardID = treeDBs_SinglePhase(eldb)
            Dim phase As String = ""
            Dim xesCircuits = xCircuits.Where(Function(XBB As XElement) XBB.Element("BoardID").Value = xboardID).OrderBy(
                Function(b As XElement) As Double
                    Dim circuitOrder As Double
                    If b.Element("CircuitNumber") IsNot Nothing Then
                        ' Circuits sort by way number plus a fraction for the line suffix: "4/L2"
                        ' gives 4 + (2 - 1) / 3 = 4.333 and "4/L3" gives 4.667, so lines of one
                        ' way stay together in order. Only this ordering falls back to RowID and
                        ' then 0 when CircuitNumber is missing.
                        Dim circuitNumber As Integer = CInt(b.Element("CircuitNumber").Value.Split("/")(0))
                        If b.Element("CircuitNumber").Value.Contains("L") Then
                            circuitOrder = circuitNumber + CInt(CDbl(b.Element("CircuitNumber").Value.Split("/")(1).Replace("L", "")) - 1) / 3
                        Else
                            circuitOrder = circuitNumber
                        End If
                    ElseIf b.Element("RowID") IsNot Nothing Then
                        circuitOrder = CInt(b.Element("RowID").Value)
                    Else
                        circuitOrder = 0
                    End If
                    Return circuitOrder
                End Function)
            For Each x As XElement In xesCircuits
                If x IsNot Nothing AndAlso x.Element("PhaseID") IsNot Nothing Then
                    If x.Element("PhaseID").Value = "1" Then
                        phase = "1"
                        Exit For
                    End If
                    If phase = "" Then
                        phase = x.Element("PhaseID").Value
                    Else
                        If phase <> x.Element("PhaseID").Value Then
                            phase = "1"
                            Exit For
                        End If
                    End If
                End If
            Next
            ' When no circuit carries a PhaseID, phase stays empty and SetPhaseFromPhaseID falls
            ' to its default branch, giving a single-phase board.
            SetPhaseFromPhaseID(eldb, phase)
        Next
        For Each eldb As db In treeDBs_MultiPhase.Keys
            Dim xboardID = treeDBs_MultiPhase(eldb)
            Dim phase As String = ""
            ' The master phase pass skips inactive circuits, whereas the installation pass above
            ' counts inactive circuits too.
            Dim xesCircuits = xMasterCircuits.Where(Function(XBB As XElement) XBB.Element("BoardID").Value = xboardID AndAlso (XBB.Element("IsActive") Is Nothing OrElse XBB.Element("IsActive").Value = True)).OrderBy(
                Function(b As XElement) As Double
                    Dim circuitOrder As Double
                    Dim circuitNumber As Integer = CInt(b.Element("CircuitNumber").Value.Split("/")(0))
                    If b.Element("CircuitNumber").Value.Contains("L") Then
                        circuitOrder = circuitNumber + CInt(CDbl(b.Element("CircuitNumber").Value.Split("/")(1).Replace("L", "")) - 1) / 3
                    Else
                        circuitOrder = circuitNumber
                    End If
                    Return circuitOrder
                End Function)
            For Each x As XElement In xesCircuits
                If x IsNot Nothing AndAlso x.Element("PhaseID") IsNot Nothing Then
                    If x.Element("PhaseID").Value = "1" Then
                        phase = "1"
                        Exit For
                    End If
                    If phase = "" Then
                        phase = x.Element("PhaseID").Value
                    Else
                        If phase <> x.Element("PhaseID").Value Then
                            phase = "1"
                            Exit For
                        End If
                    End If
                End If
            Next
            SetPhaseFromPhaseID(eldb, phase)
        Next
        ' The circuit pass walks each recorded board and adds its active circuits in way order. A
        ' circuit that feeds several boards becomes a new switch node holding them, and a circuit
        ' that feeds one board is replaced by that board. Any other circuit becomes an ordinary
        ' element.
        For Each xdb As XElement In treeElements_DBs_SinglePhase.Keys
            If xdb IsNot Nothing Then
                Dim eldb As db = CType(treeElements_DBs_SinglePhase(xdb), db)

                Dim xesCircuits = xCircuits.Where(Function(xcc As XElement) xcc.Element("BoardID").Value = xdb.Element("BoardID").Value AndAlso (xcc.Element("IsActive") Is Nothing OrElse xcc.Element("IsActive").Value = True)).OrderBy(
                    Function(b As XElement) As Double
                        Dim circuitOrder As Double
                        Dim circuitNumber As Integer = CInt(b.Element("CircuitNumber").Value.Split("/")(0))
                        If b.Element("CircuitNumber").Value.Contains("L") Then
                            circuitOrder = circuitNumber + CInt(CDbl(b.Element("CircuitNumber").Value.Split("/")(1).Replace("L", "")) - 1) / 3
                        Else
                            circuitOrder = circuitNumber
                        End If
                        Return circuitOrder
                    End Function)

                For Each xelCircuit As XElement In xesCircuits
                    If xelCircuit IsNot Nothing Then
                        ' Two or more boards hang off this circuit, so a switch-board node is
                        ' created in the circuit's place and named after it.
                        If treeElements_XCircuit_SinglePhase.ContainsKey(xelCircuit.Element("CircuitDetailsID").Value) Then
                            Dim TheNewElement As New db
                            TheNewElement.use_isolating_switch = False
                            TheNewElement.FTXelement_TMP = xelCircuit
                            ' A fresh GUID keeps node names unique across imports.
                            TheNewElement.Name = "DB_" & getGUID(False)
                            TheNewElement._isSwitchBoard = True
                            TheNewElement._PlanPrefix = xelCircuit.Element("CircuitName").Value
                            SetPhase(TheNewElement, xelCircuit)
                            SetTestResult(TheNewElement, xelCircuit)
                            If xelCircuit.Element("ProtectionBS") IsNot Nothing Then
                                Dim dvID = FTImport.getprotectiveDevice(xelCircuit)
                                If dvID IsNot Nothing Then
                                    TheNewElement._PDSCId = dvID
                                    If TheNewElement.DeviceInSC IsNot Nothing Then
                                        TheNewElement.useDForPreDefineLoad = 1
                                        ' The predefined load is 230 times the device rating
                                        ' divided by 1000, rounded to two places, and copied to
                                        ' all three lines; a 32 rating gives 7.36 on L1, L2 and
                                        ' L3.
                                        TheNewElement.PreDefineLoad_L1 = Math.Round(230 * TheNewElement.DeviceInSC.Rating / 1000, 2)
                                        TheNewElement.PreDefineLoad_L2 = TheNewElement.PreDefineLoad_L1
                                        TheNewElement.PreDefineLoad_L3 = TheNewElement.PreDefineLoad_L1
                                    End If
                                End If
                            End If
                            ' The fed boards are moved under the new switch node in the order they
                            ' were found in xBoards.
                            For Each element As element In treeElements_XCircuit_SinglePhase(xelCircuit.Element("CircuitDetailsID").Value)
                                TheNewElement.Nodes.Add(element)
                            Next
                            ' SetTestResult inserts each result at index 0, so the stored latest
                            ' test added here ends up ahead of anything read from the circuit
                            ' record itself just above.
                            If xTestResultsLast.ContainsKey(xelCircuit.Element("CircuitDetailsID").Value) Then
                                SetTestResult(TheNewElement, xTestResultsLast(xelCircuit.Element("CircuitDetailsID").Value))
                            End If
                            eldb.Nodes.Add(TheNewElement)
                        ElseIf treeElements_AddIntoFather_SinglePhase.ContainsKey(xelCircuit.Element("CircuitDetailsID").Value) Then
                            Dim TheNewElement As element = treeElements_AddIntoFather_SinglePhase(xelCircuit.Element("CircuitDetailsID").Value)
                            If TypeOf TheNewElement Is element Then
                                Dim el As element = TheNewElement
                                el.FTXelement_TMP = xelCircuit
                                SetPhase(el, xelCircuit)
                                If xelCircuit.Element("ProtectionBS") IsNot Nothing Then
                                    Dim dvID = FTImport.getprotectiveDevice(xelCircuit)
                                    If dvID IsNot Nothing Then
                                        el._PDSCId = dvID
                                    End If
                                End If
                                If xTestResultsLast.ContainsKey(xelCircuit.Element("CircuitDetailsID").Value) Then
                                    SetTestResult(el, xTestResultsLast(xelCircuit.Element("CircuitDetailsID").Value))
                                End If
                            End If
                            eldb.Nodes.Add(TheNewElement)
                        Else
                            ' An ordinary circuit: setElements_From_TestResult already adds it
                            ' under the board. Its load kind uses the stored test when there is
                            ' one; otherwise setKind decides from the circuit name alone.
                            Dim TheNewElement As element = setElements_From_TestResult(xelCircuit, eldb)
                            If TheNewElement IsNot Nothing Then
                                If xTestResultsLast.ContainsKey(xelCircuit.Element("CircuitDetailsID").Value) Then
                                    Dim xtest = xTestResultsLast(xelCircuit.Element("CircuitDetailsID").Value)
                                    SetTestResult(TheNewElement, xtest)
                                    setKind(TheNewElement, xelCircuit, xtest)
                                Else
                                    setKind(TheNewElement, xelCircuit, Nothing)
                                End If
                            End If
                        End If

                    End If
                Next
            End If
        Next

        ' Same three cases for master-certificate boards, except that test values are read from
        ' the master circuit record itself rather than from xTestResultsLast.
        For Each xdb As XElement In treeElements_DBs_MultiPhase.Keys
            If xdb IsNot Nothing Then
                Dim eldb As db = CType(treeElements_DBs_MultiPhase(xdb), db)


                Dim xesCircuits = xMasterCircuits.Where(Function(xcc As XElement) xcc.Element("BoardID").Value = xdb.Element("BoardID").Value AndAlso (xcc.Element("IsActive") Is Nothing OrElse xcc.Element("IsActive").Value = True)).OrderBy(
                    Function(b As XElement) As Double
                        Dim circuitOrder As Double
                        Dim circuitNumber As Integer = CInt(b.Element("CircuitNumber").Value.Split("/")(0))
                        If b.Element("CircuitNumber").Value.Contains("L") Then
                            circuitOrder = circuitNumber + CInt(CDbl(b.Element("CircuitNumber").Value.Split("/")(1).Replace("L", "")) - 1) / 3
                        Else
                            circuitOrder = circuitNumber
                        End If
                        Return circuitOrder
                    End Function)

                For Each xelCircuit As XElement In xesCircuits
                    If xelCircuit IsNot Nothing Then
                        If treeElements_XCircuit_MultiPhase.ContainsKey(xelCircuit.Element("CircuitDetailsID").Value) Then
                            Dim TheNewElement As New db
                            TheNewElement.use_isolating_switch = False
                            TheNewElement.FTXelement_TMP = xelCircuit
                            TheNewElement.Name = "DB_" & getGUID(False)
                            TheNewElement._isSwitchBoard = True
                            TheNewElement._PlanPrefix = xelCircuit.Element("CircuitName").Value
                            SetPhase(TheNewElement, xelCircuit)
                            If xelCircuit.Element("ProtectionBS") IsNot Nothing Then
                                Dim dvID = FTImport.getprotectiveDevice(xelCircuit)
                                If dvID IsNot Nothing Then
                                    TheNewElement._PDSCId = dvID
                                    If TheNewElement.DeviceInSC IsNot Nothing Then
                                        TheNewElement.useDForPreDefineLoad = 1
                                        TheNewElement.PreDefineLoad_L1 = Math.Round(230 * TheNewElement.DeviceInSC.Rating / 1000, 2)
                                        TheNewElement.PreDefineLoad_L2 = TheNewElement.PreDefineLoad_L1
                                        TheNewElement.PreDefineLoad_L3 = TheNewElement.PreDefineLoad_L1
                                    End If
                                End If
                            End If
                            For Each element As element In treeElements_XCircuit_MultiPhase(xelCircuit.Element("CircuitDetailsID").Value)
                                TheNewElement.Nodes.Add(element)
                            Next
                            ' For the switch node, the test is applied after the fed boards are
                            ' added, which is the reverse of the installation path.
                            SetTestResult(TheNewElement, xelCircuit)
                            eldb.Nodes.Add(TheNewElement)
                        ElseIf treeElements_AddIntoFather_MultiPhase.ContainsKey(xelCircuit.Element("CircuitDetailsID").Value) Then
                            Dim TheNewElement As element = treeElements_AddIntoFather_MultiPhase(xelCircuit.Element("CircuitDetailsID").Value)
                            If TypeOf TheNewElement Is element Then
                                Dim el As element = TheNewElement
                                el.FTXelement_TMP = xelCircuit
                                SetPhase(el, xelCircuit)
                                If xelCircuit.Element("ProtectionBS") IsNot Nothing Then
                                    Dim dvID = FTImport.getprotectiveDevice(xelCircuit)
                                    If dvID IsNot Nothing Then
                                        el._PDSCId = dvID
                                    End If
                                End If
                                SetTestResult(el, xelCircuit)
                            End If
                            eldb.Nodes.Add(TheNewElement)
                        Else
                            Dim TheNewElement As element = setElements_From_TestResult(xelCircuit, eldb)
                            If TheNewElement IsNot Nothing Then
                                SetTestResult(TheNewElement, xelCircuit)
                                ' The circuit record doubles as the test source, so setKind's
                                ' impedance checks look at the master circuit's own fields.
                                setKind(TheNewElement, xelCircuit, xelCircuit)
                            End If
                        End If

                    End If
                Next
            End If
        Next
        ' The list always holds exactly one client node; installations, boards and certificates
        ' hang beneath it.
        Return treenodesLVL0
    End Function
    ''' <summary>
    ''' Copies the element's text into the target when the element exists; when it is missing, the
    ''' target keeps its current value, so earlier defaults survive absent fields.
    ''' </summary>
    Public Sub SetStingXValue(ByRef prop As String, ByVal x As XElement)
        If x IsNot Nothing Then
            prop = x.Value
        End If
    End Sub
    ''' <summary>
    ''' InstallationTypeID 1, 2 and 3 tick New, Existing and Alteration respectively, and any other
    ''' value ticks New; a missing element ticks nothing.
    ''' </summary>
    Public Sub setEIC_Page1(ByVal eic As ElectricalInstallationCertificate, ByVal x As XElement)
        SetStingXValue(eic.P1_InstallationExtent, x.Element("Extent"))
        If x.Element("InstallationTypeID") IsNot Nothing Then
            If x.Element("InstallationTypeID").Value = "1" Then
                eic.P1_InstallationNew = TickSymbol()
            ElseIf x.Element("InstallationTypeID").Value = "2" Then
                eic.P1_InstallationExisting = TickSymbol()
            ElseIf x.Element("InstallationTypeID").Value = "3" Then
                eic.P1_InstallationAlernation = TickSymbol()
            Else
                eic.P1_InstallationNew = TickSymbol()
            End If
        End If
        SetStingXValue(eic.P1_Design_Reg_120_133, x.Element("DesignDepartures"))
        SetStingXValue(eic.P1_Construction_Reg_120_133, x.Element("ConstructionDepartures"))
        SetStingXValue(eic.P1_Inspection_Reg_120_133, x.Element("InspectionDepartures"))
        SetStingXValue(eic.P1_DesignConstructInspect_Reg_120_133, x.Element("SingleSigDepartures"))
        ' The interval number gets a unit suffix from the term code: "5" with term "0" becomes "5
        ' Year(s)", and an unknown term leaves the bare number.
        If x.Element("NextTestIntervalTerm") IsNot Nothing AndAlso x.Element("NextTestInterval") IsNot Nothing Then
            eic.P1_NextInspection = x.Element("NextTestInterval").Value
            If x.Element("NextTestIntervalTerm").Value = "2" Then
                eic.P1_NextInspection &= " Week(s)"
            ElseIf x.Element("NextTestIntervalTerm").Value = "1" Then
                eic.P1_NextInspection &= " Month(s)"
            ElseIf x.Element("NextTestIntervalTerm").Value = "0" Then
                eic.P1_NextInspection &= " Year(s)"
            End If
        End If

    End Sub
    ''' <summary>
    ''' Fills supply, earthing and bonding fields from the second EIC page. Every field is optional,
    ''' and missing elements leave the certificate's existing values in place through
    ''' SetStingXValue.
    ''' </summary>
    Public Sub setEIC_Page2(ByVal eic As ElectricalInstallationCertificate, ByVal x As XElement)
        ' The first flag set to "true" (any case) wins, in the order TNS, TNCS, TNC, TT, IT; when
        ' none is set, the arrangement is left unchanged.
        If x.Element("TNS") IsNot Nothing AndAlso x.Element("TNS").Value.ToLower = "true" Then
            eic.SupplySettings.P2_EarthingArrangement = CertificateBase.EarthingArrangement.TNS
        ElseIf x.Element("TNCS") IsNot Nothing AndAlso x.Element("TNCS").Value.ToLower = "true" Then
            eic.SupplySettings.P2_EarthingArrangement = CertificateBase.EarthingArrangement.TNCS
        ElseIf x.Element("TNC") IsNot Nothing AndAlso x.Element("TNC").Value.ToLower = "true" Then
            eic.SupplySettings.P2_EarthingArrangement = CertificateBase.EarthingArrangement.TNC
        ElseIf x.Element("TT") IsNot Nothing AndAlso x.Element("TT").Value.ToLower = "true" Then
            eic.SupplySettings.P2_EarthingArrangement = CertificateBase.EarthingArrangement.TT
        ElseIf x.Element("IT") IsNot Nothing AndAlso x.Element("IT").Value.ToLower = "true" Then
            eic.SupplySettings.P2_EarthingArrangement = CertificateBase.EarthingArrangement.IT
        End If
        '   'Code to set TN Etc
        SetStingXValue(eic.SupplySettings.P2_AC_Other_text, x.Element("TypeOfConductorOther"))


        SetStingXValue(eic.SupplySettings.P2_Nature_of_Supply_Parameters_U, x.Element("VoltageU"))
        SetStingXValue(eic.SupplySettings.P2_Nature_of_Supply_Parameters_Uo, x.Element("VoltageUo"))
        SetStingXValue(eic.SupplySettings.P2_Nature_of_Supply_Parameters_Freq, x.Element("Frequency"))
        SetStingXValue(eic.SupplySettings.P2_Nature_of_Supply_Parameters_Prospective_fault, x.Element("FaultCurrent"))

        SetStingXValue(eic.SupplySettings.P2_Nature_of_Supply_Parameters_Ze, x.Element("ExtEarthLoopImp_Measured"))

        SetStingXValue(eic.SupplySettings.P2_Supply_Protective_Device_BSEN, x.Element("BSENDevice"))
        SetStingXValue(eic.SupplySettings.P2_Supply_Protective_Device_Type, x.Element("OverCurrentType"))
        SetStingXValue(eic.SupplySettings.P2_Supply_Protective_Device_RatedCurrent, x.Element("OverCurrentRating"))

        SetStingXValue(eic.SupplySettings.P2_Supply_Protective_Device_ShortCapacity, x.Element("PDShortCircuitCapacity"))
        ' Supply polarity is ticked unconditionally, whatever the page holds.
        eic.SupplySettings.P2_SupplyPolarity = TickSymbol()
        If x.Element("MeansOfEarthing") IsNot Nothing Then
            ' Only code "3" selects the distributor's facility; any other present value selects
            ' the earth electrode.
            If x.Element("MeansOfEarthing").Value = "3" Then
                eic.P2_Particulars_MeansOfEarthing = CertificateBase.MeansOfEarthing.DistributorsFacility
            Else
                eic.P2_Particulars_MeansOfEarthing = CertificateBase.MeansOfEarthing.EarthingElectrode
            End If
        End If
        SetStingXValue(eic.P2_EarthElectrodeType, x.Element("EarthElectrodeType"))
        SetStingXValue(eic.P2_EarthElectrodeLocation, x.Element("EarthElectrodeLocation"))
        SetStingXValue(eic.P2_EarthElectrodeResistance, x.Element("ElectrodeResistance"))
        ' MaximumDemand is preferred; MaxDemand is read only when MaximumDemand is absent.
        If x.Element("MaximumDemand") IsNot Nothing Then
            SetStingXValue(eic.P2_Particulars_MaxDemandLoad, x.Element("MaximumDemand"))
        ElseIf x.Element("MaxDemand") IsNot Nothing Then
            SetStingXValue(eic.P2_Particulars_MaxDemandLoad, x.Element("MaxDemand"))
        End If
        ' Only the exact text "false" sets the _A flag; "true" or anything else leaves it as it
        ' was.
        If x.Element("MaxDemandUnits") IsNot Nothing Then
            If x.Element("MaxDemandUnits").Value = "false" Then
                eic.P2_Particulars_MaxDemandLoad_A = True
            End If
        End If

        ' The category starts as UsePhase and becomes Standard only when the maximum demand is a
        ' number of 100 or less: "80" gives Standard, while "120" or "80A" stays UsePhase. The Try
        ' swallows conversion errors, so an out-of-range value simply keeps UsePhase.
        eic.Category = ElectricalInstallationCertificate.EnumCertificateCategory.UsePhase
        Try
            If eic.P2_Particulars_MaxDemandLoad IsNot Nothing AndAlso eic.P2_Particulars_MaxDemandLoad.Length > 0 AndAlso IsNumeric(eic.P2_Particulars_MaxDemandLoad) Then
                If CInt(eic.P2_Particulars_MaxDemandLoad) <= 100 Then
                    eic.Category = CertificateBase.EnumCertificateCategory.Standard
                End If
            End If

        Catch ex As Exception

        End Try

        SetStingXValue(eic.P2_Particulars_ProtectiveMeasuresAgainstElectricShock, x.Element("Method_OPAIC"))
        SetStingXValue(eic.P2_Bonding_EarthingConductorMaterial, x.Element("EarthConductorMaterial"))
        SetStingXValue(eic.P2_Bonding_EarthingConductorCSA, x.Element("EarthConductorCSA"))
        If x.Element("EarthConnectionCheck") IsNot Nothing AndAlso x.Element("EarthConnectionCheck").Value = "true" Then eic.P2_Bonding_EarthingConductorContinuity = TickSymbol()
        SetStingXValue(eic.P2_Bonding_BondingConductorMaterial, x.Element("BondingConductorMaterial"))
        SetStingXValue(eic.P2_Bonding_BondingConductorCSA, x.Element("BondingCSA"))
        If x.Element("BondingConnectionCheck") IsNot Nothing AndAlso x.Element("BondingConnectionCheck").Value = "true" Then eic.P2_Bonding_BondingConductorContinuity = TickSymbol()
        ' Each service code "1" ticks the bonding box and "4" writes N/A; any other code leaves
        ' the field untouched.
        If x.Element("WaterService") IsNot Nothing Then
            If x.Element("WaterService").Value = "1" Then
                eic.P2_Bonding_Water = TickSymbol()
            ElseIf x.Element("WaterService").Value = "4" Then
                eic.P2_Bonding_Water = "N/A"
            End If
        End If
        If x.Element("GasService") IsNot Nothing Then
            If x.Element("GasService").Value = "1" Then
                eic.P2_Bonding_Gas = TickSymbol()
            ElseIf x.Element("GasService").Value = "4" Then
                eic.P2_Bonding_Gas = "N/A"
            End If
        End If
        If x.Element("OilService") IsNot Nothing Then
            If x.Element("OilService").Value = "1" Then
                eic.P2_Bonding_Oil = TickSymbol()
            ElseIf x.Element("OilService").Value = "4" Then
                eic.P2_Bonding_Oil = "N/A"
            End If
        End If
        If x.Element("SteelService") IsNot Nothing Then
            If x.Element("SteelService").Value = "1" Then
                eic.P2_Bonding_Stactural = TickSymbol()
            ElseIf x.Element("SteelService").Value = "4" Then
                eic.P2_Bonding_Stactural = "N/A"
            End If
        End If
        If x.Element("LightningProtection") IsNot Nothing Then
            If x.Element("LightningProtection").Value = "1" Then
                eic.P2_Bonding_Lighting = TickSymbol()
            ElseIf x.Element("LightningProtection").Value = "4" Then
                eic.P2_Bonding_Lighting = "N/A"
            End If
        End If
        ' MainSwitchDevice is preferred and MainSwitchBSEN is read only when it is absent, so an
        ' empty MainSwitchDevice still wins.
        If x.Element("MainSwitchDevice") IsNot Nothing Then
            SetStingXValue(eic.P2_Particulars_MainBSEN, x.Element("MainSwitchDevice"))
        Else
            SetStingXValue(eic.P2_Particulars_MainBSEN, x.Element("MainSwitchBSEN"))
        End If
        SetStingXValue(eic.P2_Particulars_MainPoles, x.Element("MainSwitchNoPoles"))
        SetStingXValue(eic.P2_Particulars_MainCurrentRating, x.Element("MainSwitchCurrentRating"))
        SetStingXValue(eic.P2_Particulars_MainFuseDeviceVoltageRating, x.Element("MainSwitchvoltageRating"))
        SetStingXValue(eic.P2_Particulars_SupplyCondtuctorsMaterial, x.Element("MainSwitchConductorMaterial"))
        SetStingXValue(eic.P2_Particulars_SupplyCondtuctorsCSA, x.Element("MainSwitchConductorCSA"))
        SetStingXValue(eic.P2_Particulars_RCD_Main_mA, x.Element("MainSwitchRCDOpCurrent"))
        SetStingXValue(eic.P2_Particulars_RCD_Main_Delay, x.Element("MainSwitchRCDOpTime"))
        ' The same operating-time element fills both RCD delay fields.
        SetStingXValue(eic.P2_Particulars_RCD_Main_Delay_at_IDN, x.Element("MainSwitchRCDOpTime"))
        SetStingXValue(eic.P2_Comments, x.Element("Comments"))
        SetStingXValue(eic.P2_Bonding_Other, x.Element("OtherBonding"))
    End Sub


    ''' <summary>
    ''' Fills the EICR supply and bonding section with the same mappings as setEIC_Page2, but sets
    ''' no certificate category and reads no Comments.
    ''' </summary>
    Public Sub setEICR_Page3(ByVal eic As ElectricalInstallationConditionReport, ByVal x As XElement)

        If x.Element("TNS") IsNot Nothing AndAlso x.Element("TNS").Value.ToLower = "true" Then
            eic.SupplySettings.P2_EarthingArrangement = CertificateBase.EarthingArrangement.TNS
        ElseIf x.Element("TNCS") IsNot Nothing AndAlso x.Element("TNCS").Value.ToLower = "true" Then
            eic.SupplySettings.P2_EarthingArrangement = CertificateBase.EarthingArrangement.TNCS
        ElseIf x.Element("TNC") IsNot Nothing AndAlso x.Element("TNC").Value.ToLower = "true" Then
            eic.SupplySettings.P2_EarthingArrangement = CertificateBase.EarthingArrangement.TNC
        ElseIf x.Element("TT") IsNot Nothing AndAlso x.Element("TT").Value.ToLower = "true" Then
            eic.SupplySettings.P2_EarthingArrangement = CertificateBase.EarthingArrangement.TT
        ElseIf x.Element("IT") IsNot Nothing AndAlso x.Element("IT").Value.ToLower = "true" Then
            eic.SupplySettings.P2_EarthingArrangement = CertificateBase.EarthingArrangement.IT
        End If
        '   'Code to set TN Etc
        SetStingXValue(eic.SupplySettings.P2_AC_Other_text, x.Element("TypeOfConductorOther"))

        SetStingXValue(eic.SupplySettings.P2_Nature_of_Supply_Parameters_U, x.Element("VoltageU"))
        SetStingXValue(eic.SupplySettings.P2_Nature_of_Supply_Parameters_Uo, x.Element("VoltageUo"))
        SetStingXValue(eic.SupplySettings.P2_Nature_of_Supply_Parameters_Freq, x.Element("Frequency"))
        SetStingXValue(eic.SupplySettings.P2_Nature_of_Supply_Parameters_Prospective_fault, x.Element("FaultCurrent"))

        SetStingXValue(eic.SupplySettings.P2_Nature_of_Supply_Parameters_Ze, x.Element("ExtEarthLoopImp_Measured"))

        SetStingXValue(eic.SupplySettings.P2_Supply_Protective_Device_BSEN, x.Element("BSENDevice"))
        SetStingXValue(eic.SupplySettings.P2_Supply_Protective_Device_Type, x.Element("OverCurrentType"))
        SetStingXValue(eic.SupplySettings.P2_Supply_Protective_Device_RatedCurrent, x.Element("OverCurrentRating"))

        SetStingXValue(eic.SupplySettings.P2_Supply_Protective_Device_ShortCapacity, x.Element("PDShortCircuitCapacity"))
        eic.SupplySettings.P2_SupplyPolarity = TickSymbol()
        If x.Element("MeansOfEarthing") IsNot Nothing Then
            If x.Element("MeansOfEarthing").Value = "3" Then
                eic.P2_Particulars_MeansOfEarthing = CertificateBase.MeansOfEarthing.DistributorsFacility
            Else
                eic.P2_Particulars_MeansOfEarthing = CertificateBase.MeansOfEarthing.EarthingElectrode
            End If
        End If
        SetStingXValue(eic.P2_EarthElectrodeType, x.Element("EarthElectrodeType"))
        SetStingXValue(eic.P2_EarthElectrodeLocation, x.Element("EarthElectrodeLocation"))
        SetStingXValue(eic.P2_EarthElectrodeResistance, x.Element("ElectrodeResistance"))
        If x.Element("MaximumDemand") IsNot Nothing Then
            SetStingXValue(eic.P2_Particulars_MaxDemandLoad, x.Element("MaximumDemand"))
        ElseIf x.Element("MaxDemand") IsNot Nothing Then
            SetStingXValue(eic.P2_Particulars_MaxDemandLoad, x.Element("MaxDemand"))
        End If
        If x.Element("MaxDemandUnits") IsNot Nothing Then
            If x.Element("MaxDemandUnits").Value = "false" Then
                eic.P2_Particulars_MaxDemandLoad_A = True
            End If
        End If
        SetStingXValue(eic.P2_Particulars_ProtectiveMeasuresAgainstElectricShock, x.Element("Method_OPAIC"))
        SetStingXValue(eic.P2_Bonding_EarthingConductorMaterial, x.Element("EarthConductorMaterial"))
        SetStingXValue(eic.P2_Bonding_EarthingConductorCSA, x.Element("EarthConductorCSA"))
        If x.Element("EarthConnectionCheck") IsNot Nothing AndAlso x.Element("EarthConnectionCheck").Value = "true" Then eic.P2_Bonding_EarthingConductorContinuity = TickSymbol()
        SetStingXValue(eic.P2_Bonding_BondingConductorMaterial, x.Element("BondingConductorMaterial"))
        SetStingXValue(eic.P2_Bonding_BondingConductorCSA, x.Element("BondingCSA"))
        If x.Element("BondingConnectionCheck") IsNot Nothing AndAlso x.Element("BondingConnectionCheck").Value = "true" Then eic.P2_Bonding_BondingConductorContinuity = TickSymbol()
        If x.Element("WaterService") IsNot Nothing Then
            If x.Element("WaterService").Value = "1" Then
                eic.P2_Bonding_Water = TickSymbol()
            ElseIf x.Element("WaterService").Value = "4" Then
                eic.P2_Bonding_Water = "N/A"
            End If
        End If
        If x.Element("GasService") IsNot Nothing Then
            If x.Element("GasService").Value = "1" Then
                eic.P2_Bonding_Gas = TickSymbol()
            ElseIf x.Element("GasService").Value = "4" Then
                eic.P2_Bonding_Gas = "N/A"
            End If
        End If
        If x.Element("OilService") IsNot Nothing Then
            If x.Element("OilService").Value = "1" Then
                eic.P2_Bonding_Oil = TickSymbol()
            ElseIf x.Element("OilService").Value = "4" Then
                eic.P2_Bonding_Oil = "N/A"
            End If
        End If
        If x.Element("SteelService") IsNot Nothing Then
            If x.Element("SteelService").Value = "1" Then
                eic.P2_Bonding_Stactural = TickSymbol()
            ElseIf x.Element("SteelService").Value = "4" Then
                eic.P2_Bonding_Stactural = "N/A"
            End If
        End If
        If x.Element("LightningProtection") IsNot Nothing Then
            If x.Element("LightningProtection").Value = "1" Then
                eic.P2_Bonding_Lighting = TickSymbol()
            ElseIf x.Element("LightningProtection").Value = "4" Then
                eic.P2_Bonding_Lighting = "N/A"
            End If
        End If
        If x.Element("MainSwitchDevice") IsNot Nothing Then
            SetStingXValue(eic.P2_Particulars_MainBSEN, x.Element("MainSwitchDevice"))
        Else
            SetStingXValue(eic.P2_Particulars_MainBSEN, x.Element("MainSwitchBSEN"))
        End If
        SetStingXValue(eic.P2_Particulars_MainPoles, x.Element("MainSwitchNoPoles"))
        SetStingXValue(eic.P2_Particulars_MainCurrentRating, x.Element("MainSwitchCurrentRating"))
        SetStingXValue(eic.P2_Particulars_MainFuseDeviceVoltageRating, x.Element("MainSwitchvoltageRating"))
        SetStingXValue(eic.P2_Particulars_SupplyCondtuctorsMaterial, x.Element("MainSwitchConductorMaterial"))
        SetStingXValue(eic.P2_Particulars_SupplyCondtuctorsCSA, x.Element("MainSwitchConductorCSA"))
        SetStingXValue(eic.P2_Particulars_RCD_Main_mA, x.Element("MainSwitchRCDOpCurrent"))
        SetStingXValue(eic.P2_Particulars_RCD_Main_Delay, x.Element("MainSwitchRCDOpTime"))
        SetStingXValue(eic.P2_Particulars_RCD_Main_Delay_at_IDN, x.Element("MainSwitchRCDOpTime"))
        SetStingXValue(eic.P2_Bonding_Other, x.Element("OtherBonding"))
    End Sub
    ''' <summary>
    ''' A PhaseID sets the phase and also the cable; the Phases element is a fallback that sets the
    ''' phase only, leaving the cable untouched. With neither element, nothing changes.
    ''' </summary>
    Public Sub SetPhase(ByVal el As element, ByVal xCircuit As XElement)
        If xCircuit.Element("PhaseID") IsNot Nothing Then
            SetPhaseFromPhaseID(el, xCircuit.Element("PhaseID").Value)
            setCable(el, xCircuit)

        ElseIf xCircuit.Element("Phases") IsNot Nothing Then
            SetPhaseFromPhaseID(el, xCircuit.Element("Phases").Value)
        End If
    End Sub

    ''' <summary>
    ''' The numbers are matched against the CertFormatID values in the export; the member name
    ''' appears in certificate node text.
    ''' </summary>
    Public Enum FTCertFormat
        EIC = 6
        EICR = 41
        ElectricalSafetyWarning = 40
        EICR_A1 = 39
        EIC_A1 = 25
        EIC_A2 = 2
        EICR_17th = 31
        EICR_NICEIC = 34
        MW = 23
        EIC_NICEIC = 9
    End Enum
    ''' <summary>
    ''' PhaseID "1" makes the element three-phase with three CPD poles. "2", "3" and "4" make it
    ''' single phase with different colours, and any other non-null value, including empty, behaves
    ''' like "2". Nothing leaves the element unchanged.
    ''' </summary>
    Public Sub SetPhaseFromPhaseID(ByVal el As element, ByVal PhaseID As String)
        If PhaseID IsNot Nothing Then
            If PhaseID = "1" Then
                el._type = element.cnPh3
                el.__color = Color.White
                el._CPDPoles = 3
            ElseIf PhaseID = "2" Then
                el._type = element.cnPh1
                el.__color = Color.Sienna
            ElseIf PhaseID = "3" Then
                el._type = element.cnPh1
                el.__color = Color.Black
            ElseIf PhaseID = "4" Then
                el._type = element.cnPh1
                el.__color = Color.Gray
            Else
                el._type = element.cnPh1
                el.__color = Color.Sienna
            End If
            ' Single-phase nodes are labelled with their switch-board phase, while three-phase
            ' nodes show the type value followed by "Ph", both before the plan prefix.
            If el.type = element.cnPh1 Then
                el.Text = "[" & el.phaseForSwitchBoard & "] " & el._PlanPrefix
            Else
                el.Text = "[" & el.type & "Ph] " & el._PlanPrefix
            End If
        End If
    End Sub

    ''' <summary>
    ''' Replaces the board's test list with a single new DBTest. Description fields come from the
    ''' board record. Measured values come from the stored board test when createDB_From_Main
    ''' attached one, and otherwise from the board record too.
    ''' </summary>
    Public Sub SetDBTestResult(ByVal db As db, ByVal xTest As XElement)
        Dim t As New DBTest(db, Nothing, False, db.type)
        db.MobileEOM_DBTests = New List(Of DBTest)
        db.MobileEOM_DBTests.Add(t)
        t.Location = getValueForTest(xTest, "Location")
        t.Description = getValueForTest(xTest, "BoardName")
        t.Tested_by_name = getValueForTest(xTest, "InspectorName")
        t.NoOfPhases = getValueForTest(xTest, "Phases")
        ' Phases codes convert to display text: 1 gives "3", 2 gives "1(L1)", 3 gives "1(L2)", 4
        ' gives "1(L3)", and anything else gives empty.
        If t.NoOfPhases = "1" Then
            t.NoOfPhases = "3"
        ElseIf t.NoOfPhases = "2" Then
            t.NoOfPhases = "1(L1)"
        ElseIf t.NoOfPhases = "3" Then
            t.NoOfPhases = "1(L2)"
        ElseIf t.NoOfPhases = "4" Then
            t.NoOfPhases = "1(L3)"
        Else
            t.NoOfPhases = ""
        End If
        t.Nominal_Voltage = getValueForTest(xTest, "Voltage")
        t.OCPD_BSEN = getValueForTest(xTest, "ProtectionBS")
        t.OCPD_Rating = getValueForTest(xTest, "ProtectionRating")
        t.RCD_mA = getValueForTest(xTest, "RCDRating")
        t.RCD_Poles = getValueForTest(xTest, "RCDNoOfPoles")
        t.RCD_BSEN = getValueForTest(xTest, "RCDDevice")
        ' From here on, values are read from the stored test record, which is why
        ' createDB_From_Main must set FTXelement_TMP_DBTest before calling this routine.
        If db.FTXelement_TMP_DBTest IsNot Nothing Then
            xTest = db.FTXelement_TMP_DBTest
        End If
        t.RCD_iDn = getValueForTest(xTest, "RCD_Time_In")
        t.RCD_5iDn = getValueForTest(xTest, "RCD_Time_150mA")
        t.Zs = getValueForTest(xTest, "ImpedenceZs")
        t.Ipf = getValueForTest(xTest, "ProspectiveFault")
        t.Supply_Polarity = getValueForTest(xTest, "ConfirmationOfSupplyPolarity")
        t.Phase_Sequence = getValueForTest(xTest, "PhaseRotation")
        If t.Supply_Polarity = "true" Then
            t.Supply_Polarity = TickSymbol()
        ElseIf t.Supply_Polarity = "false" Then
            t.Supply_Polarity = XSymbol()
        End If
        ' Boards whose type equals 1 get N/A for phase sequence regardless of the recorded value;
        ' otherwise "true" and "false" become tick and cross symbols.
        If db.type = 1 Then
            t.Phase_Sequence = "N/A"
        ElseIf t.Phase_Sequence = "true" Then
            t.Phase_Sequence = TickSymbol()
        ElseIf t.Phase_Sequence = "false" Then
            t.Phase_Sequence = XSymbol()
        End If
        Try
            Dim xDate As String = getValueForTest(xTest, "Date")
            Dim dCompletion As Date
            ' Only a non-empty date that TryParse accepts is stored; otherwise Tested_by_date
            ' keeps its default.
            If xDate IsNot Nothing AndAlso xDate.Length > 0 AndAlso Date.TryParse(xDate, dCompletion) Then
                t.Tested_by_date = dCompletion
            End If
        Catch ex As Exception

        End Try

        t.Test_InsulationResistance_Instrument = getValueForTest(xTest, "Instrument_Insulation_SN")
        t.Test_Continuity_Instrument = getValueForTest(xTest, "Instrument_Cont_SN")
        t.Test_EarthFaultLoop_Instrument = getValueForTest(xTest, "Instrument_Loop_SN")
        t.Test_RCD_Instrument = getValueForTest(xTest, "Instrument_RCD_SN")
        t.Test_MultiFunctional_Instrument = getValueForTest(xTest, "Instrument_MultiFunc_SN")
        t.Test_ElectrodeResistance_Instrument = getValueForTest(xTest, "Instrument_Electrode_SN")
    End Sub



    ''' <summary>
    ''' Cache from cable code to the size list of that cable's table, filled on first use and kept
    ''' for the module's lifetime.
    ''' </summary>
    Private DicCableIDArray As Dictionary(Of String, ArrayList)
    ''' <summary>
    ''' Sets the cable, installation method, conductor sizes and CPC arrangement of an element from
    ''' a circuit record. The wiring type picks a cable code, the cable's tables give its size list,
    ''' and the reference method picks the first matching installation method. Live and CPC size
    ''' texts such as "2x16" give size and parallel count.
    ''' </summary>
    Public Sub setCable(ByVal eom As element, ByVal xe As XElement)
        InitDicCableIDCode()
        Dim wTypeV As String = ""
        If xe.Element("WiringType") IsNot Nothing Then
            wTypeV = xe.Element("WiringType").Value ' "C"
        End If
        eom.CPC_Installation = "Separate conductor"
        ' Exact codes are tested before the Contains check, so "FP100" gets its own code while an
        ' unlisted code containing FP or FR falls back to the FP200 code. An unmatched type such
        ' as "C" or empty leaves cable_code as it was.
        If wTypeV = "F" Then
            eom.cable_code = "SWAPVC70/M/Cu"
        ElseIf wTypeV = "A" Then
            eom.cable_code = "TWINPVC70/M/Cu"
        ElseIf wTypeV = "G" Then
            eom.cable_code = "XLPE90/M/Cu"
        ElseIf wTypeV = "FP100" Then
            eom.cable_code = "PirelliFP100/S/Cu"
        ElseIf wTypeV = "FP200" Then
            eom.cable_code = "PirelliFP200/M/Cu"
        ElseIf wTypeV = "FP400" Then
            eom.cable_code = "PirelliFP400/M/Cu"
        ElseIf wTypeV = "LSX" Then
            eom.cable_code = "PirelliLSXScreened/M/Cu"
        ElseIf wTypeV = "FP600" Then
            eom.cable_code = "PirelliFP600S/M/Cu"
        ElseIf wTypeV.Contains("FP") OrElse wTypeV.Contains("FR") Then
            eom.cable_code = "PirelliFP200/M/Cu"
        ElseIf wTypeV = "H" Then
            eom.cable_code = "MineralHeavyCoveredExp/M/Cu"
        End If
        eom.CableActualCode = eom.cable_code
        ' The cable code must exist in DicCableIDCode; its entry in cables supplies core, table,
        ' methods and armour data used below.
        eom.cable = DicCableIDCode(eom.cable_code)
        If cables(eom.cable)("core") = "M" Then eom.cable_core = 1

        ' The first ArrayList found in the cable's table is taken as its size list and cached per
        ' cable code.
        Dim table_C As Hashtable = load_data_tables.getTableOfCable(cables(eom.cable)("table_A"))
        If DicCableIDArray Is Nothing Then DicCableIDArray = New Dictionary(Of String, ArrayList)
        If Not DicCableIDArray.ContainsKey(eom.CableActualCode) Then
            For Each key In table_C.Keys
                If TypeOf table_C(key) Is ArrayList Then
                    DicCableIDArray.Add(eom.CableActualCode, table_C(key))
                    Exit For
                End If
            Next
        End If
        Dim cableSizes As ArrayList = DicCableIDArray(eom.CableActualCode)

        ' Old size indexes beyond the new cable's size list are reset to 0 before the sizes are
        ' parsed.
        If cableSizes.Count <= eom.s1_index Then eom.s1_index = 0
        If cableSizes.Count <= eom.s2_index Then eom.s2_index = 0
        Dim includeCPC As Boolean = False
        Dim isTrunking As Boolean = False
        Dim isConduit As Boolean = False
        Dim CPCisTrunking As Boolean = False
        Dim CPCisConduit As Boolean = False
        Dim ConductorCPCSize As String = ""
        If xe.Element("ConductorCPCSize") IsNot Nothing Then
            ConductorCPCSize = xe.Element("ConductorCPCSize").Value
        End If
        ' CPC text mentioning trunk or conduit, or wiring type D or B, asks for a trunking or
        ' conduit method; armour or SWA text makes the armour the CPC, and MICC text makes the
        ' sheath the CPC.
        If ConductorCPCSize.ToLower.Contains("trunk") OrElse wTypeV = "D" Then
            isTrunking = True
            If ConductorCPCSize.ToLower.Contains("trunk") Then CPCisTrunking = True
        ElseIf ConductorCPCSize.ToLower.Contains("cond") OrElse wTypeV = "B" Then
            isConduit = True
            If ConductorCPCSize.ToLower.Contains("cond") Then CPCisConduit = True
        ElseIf ConductorCPCSize.ToLower.Contains("arm") OrElse ConductorCPCSize.ToLower.Contains("swa") Then
            eom.CPC_Installation = "Cable armour"
        ElseIf ConductorCPCSize.ToLower.Contains("micc") Then
            eom.CPC_Installation = "Cable sheath"
        End If

        Dim ConductorReferenceMethodv As String = ""
        If xe.Element("ReferenceMethod") IsNot Nothing Then
            ConductorReferenceMethodv = xe.Element("ReferenceMethod").Value ' "C"
        End If
        ' Methods are tried in the cable's listed order; the first with the element's phase and
        ' the same reference method wins. For trunking or conduit, the method must also offer that
        ' setting. When nothing matches, the method codes stay unchanged.
        For Each m As String In CType(cables(eom.cable)("methods"), String())
            Dim isOK As Boolean = False
            Dim method As Hashtable = methods(m)
            If method("phase") = eom.type AndAlso method("reference17") = ConductorReferenceMethodv Then
                If isConduit OrElse isTrunking Then
                    If method.ContainsKey("Settings") Then
                        If isConduit AndAlso method("Settings").ContainsKey("Conduit") Then
                            isOK = True
                            eom.InstallationSetting = "Metallic Conduit"
                            If CPCisConduit Then eom.CPC_Installation = "Metallic Conduit"

                        ElseIf isTrunking AndAlso method("Settings").ContainsKey("Trunking") Then
                            isOK = True
                            eom.InstallationSetting = "Metallic Trunking"
                            If CPCisTrunking Then eom.CPC_Installation = "Metallic Trunking"

                        End If
                    End If
                Else
                    isOK = True
                End If
            End If
            If isOK Then
                eom._MethodCode = m
                eom.install_method_code = method("method") & "/" & method("submethod") & "/" & method("phase")
                Exit For
            End If
        Next

        Dim ConductorLiveSizev As String = ""
        If xe.Element("ConductorLiveSize") IsNot Nothing Then
            ConductorLiveSizev = xe.Element("ConductorLiveSize").Value.Replace(" ", "")
        End If
        Dim ParallelCablesv As String = "1"
        ' Spaces are removed first, so "2 x 16" reads as 2 parallel cables of size 16; a plain
        ' "16" keeps one cable. Both lower- and upper-case x are accepted.
        If ConductorLiveSizev.Contains("x") Then
            ParallelCablesv = ConductorLiveSizev.Split("x")(0)
            ConductorLiveSizev = ConductorLiveSizev.Split("x")(1)
        ElseIf ConductorLiveSizev.Contains("X") Then
            ParallelCablesv = ConductorLiveSizev.Split("X")(0)
            ConductorLiveSizev = ConductorLiveSizev.Split("X")(1)
        End If
        If ConductorLiveSizev.Length > 0 AndAlso IsNumeric(ConductorLiveSizev) Then
            eom.s1 = CDbl(ConductorLiveSizev)
            ' IndexOf gives -1 when the size is not in the cable's size list.
            eom.s1_index = cableSizes.IndexOf(eom.s1)
            If eom.SPD Then
                eom.SPDSettings.ConductorSize = eom.s1
            End If
            If ParallelCablesv.Length > 0 AndAlso IsNumeric(ParallelCablesv) AndAlso CInt(ParallelCablesv) > 1 Then
                eom.useParallelCables = True
                eom.ParallelCables = CInt(ParallelCablesv)
            End If
        End If
        Dim ConductorCPCSizev As String = ConductorCPCSize.Replace(" ", "")
        Dim ParallelCPCv As String = "1"
        If ConductorCPCSizev.Contains("x") Then
            ParallelCPCv = ConductorCPCSizev.Split("x")(0)
            ConductorCPCSizev = ConductorCPCSizev.Split("x")(1)
        ElseIf ConductorCPCSizev.Contains("X") Then
            ParallelCPCv = ConductorCPCSizev.Split("X")(0)
            ConductorCPCSizev = ConductorCPCSizev.Split("X")(1)
        End If
        If ConductorCPCSizev.Length > 0 AndAlso IsNumeric(ConductorCPCSizev) Then
            eom.s2 = CDbl(ConductorCPCSizev)
            eom.s2_index = cableSizes.IndexOf(eom.s2)
            ' For an armoured cable, a CPC size not found in the size list makes the armour the
            ' CPC. A size that is found keeps the separate conductor and adds the armour alongside
            ' it. Parallel CPCs are set only in that second case.
            If eom.s2_index < 0 AndAlso Not cables(eom.cable)("armour_en") = "No" Then
                eom.CPC_Installation = "Cable armour"
            Else
                If Not cables(eom.cable)("armour_en") = "No" AndAlso eom.CPC_Installation = "Separate conductor" Then
                    eom.CPC_Installation = "Cable armour and separate conductor"
                End If
                If ParallelCPCv.Length > 0 AndAlso IsNumeric(ParallelCPCv) AndAlso CInt(ParallelCPCv) > 1 Then
                    eom.UseParallelCPC = True
                    eom.ParallelCPC = CInt(ParallelCPCv)
                End If
            End If
        End If

        ' Description and symbol are refreshed last, after cable, method and sizes are final.
        eom._CableShortDiscription = getCableShortDescription(eom.cable)
        setCableSymbolization(eom, False, 0, 0, -1)
    End Sub
    ''' <summary>
    ''' Adds one test row only when the record has a Polarity element. Each call inserts at index 0,
    ''' so the most recent call's row comes first. The other readings are copied as text through
    ''' getValueForTest.
    ''' </summary>
    Public Sub SetTestResult(ByVal el As element, ByVal xTest As XElement)
        If xTest.Element("Polarity") IsNot Nothing Then
            Dim mR As New DBRow
            mR.ImportSource = DBRow.ImportSourceEnum.MobileEOM
            If el.MobileEOM_Test Is Nothing Then el.MobileEOM_Test = New List(Of DBRow)
            el.MobileEOM_Test.Insert(0, mR)
            ' The row dates come from the parent board's first DB test, so they are filled only
            ' when the element already sits under a db with tests; setElements_From_TestResult
            ' adds circuits to their board before this runs.
            If el.Parent IsNot Nothing AndAlso TypeOf el.Parent Is db Then
                Dim xDB As db = CType(el.Parent, db)
                If xDB.MobileEOM_DBTests IsNot Nothing AndAlso xDB.MobileEOM_DBTests.Count > 0 Then
                    mR.DateCreatedMobileEOM = xDB.MobileEOM_DBTests.Item(0).Tested_by_date.ToShortDateString
                    mR.DateModifiedMobileEOM = mR.DateCreatedMobileEOM
                End If
            End If
            If xTest.Element("Polarity") IsNot Nothing Then
                Try
                    mR.Polarity = BoolToTickOrXSymbol(CBool(xTest.Element("Polarity").Value))
                Catch ex As Exception
                End Try
            End If
            ' A true IsExistingCircuit marks the row as not tested and renames the element's plan
            ' prefix; a value that cannot convert to Boolean sets NotTested to False.
            If xTest.Element("IsExistingCircuit") IsNot Nothing Then
                Try
                    mR.NotTested = CBool(xTest.Element("IsExistingCircuit").Value)
                    If mR.NotTested Then
                        el._PlanPrefix = "Circuit Νot Τested"
                    End If
                Catch ex As Exception
                    mR.NotTested = False
                End Try
            End If

            mR.RingR1 = getValueForTest(xTest, "Impedance_R1")
            mR.RingRN = getValueForTest(xTest, "Impedance_RN")
            mR.RingR2 = getValueForTest(xTest, "Impedance_R2CPC")
            mR.ALL_R1R2 = getValueForTest(xTest, "Impedance_R1R2")
            mR.ALL_R2 = getValueForTest(xTest, "Impedance_R2")
            mR.MOhms_LL = getValueForTest(xTest, "Insulation_PP")
            mR.MOhms_LE = getValueForTest(xTest, "Insulation_PE")
            mR.MOhms_LN = getValueForTest(xTest, "Insulation_PN")
            mR.MOhms_NE = getValueForTest(xTest, "Insulation_NE")
            mR.Zs = getValueForTest(xTest, "MaxEarthImpedance")
            mR.RCD_t_IDn = getValueForTest(xTest, "RCD_Time_In")
            mR.RCD_t_5IDn = getValueForTest(xTest, "RCD_Time_150mA")

            mR.InsulationVoltage = getValueForTest(xTest, "InsulationResistanceTestVoltage")
            ' An empty insulation test voltage defaults to "500" except on SPARE circuits, which
            ' are filled with N/A at the end instead.
            If mR.InsulationVoltage.Length = 0 AndAlso el._PlanPrefix <> "SPARE" Then
                mR.InsulationVoltage = "500"
            End If
            ' Button code "1" becomes a tick and "2" a cross; "0", a missing value or any other
            ' code becomes N/A. The AFDD button below follows the same rule.
            Dim v As String = getValueForTest(xTest, "TestButton")
            If v = "0" Then
                mR.RCD_test = "N/A"
            ElseIf v = "1" Then
                mR.RCD_test = TickSymbol()
            ElseIf v = "2" Then
                mR.RCD_test = XSymbol()
            Else
                mR.RCD_test = "N/A"
            End If
            v = getValueForTest(xTest, "TestButtonAFDD")
            If v = "0" Then
                mR.AFDD = "N/A"
            ElseIf v = "1" Then
                mR.AFDD = TickSymbol()
            ElseIf v = "2" Then
                mR.AFDD = XSymbol()
            Else
                mR.AFDD = "N/A"
            End If
            mR.Remarks = getValueForTest(xTest, "Remarks")
            If el._PlanPrefix = "SPARE" Then mR.MakeAllNAIfEmpty()
        End If
    End Sub
    ''' <summary>
    ''' When the board's Tag holds its layout, switches it to compacted mode, hides circuits that
    ''' the helper reports as not shown, and regrows the layout; a board without a Tag is left as it
    ''' is.
    ''' </summary>
    Public Sub MakeDBCompacted(ByVal db As db)
        If db.Tag IsNot Nothing Then
            Dim lay As LayoutOM = db.Tag
            lay.Small3ph = GlobalData.UseSmall3ph
            lay.CompactedMode = True
            For Each Pinfo As PositionInformation In lay._position_information(False)
                If Pinfo._circuit IsNot Nothing AndAlso PelmeRa.Elements.Functions._circuit_not_shown(Pinfo._circuit, True) Then
                    Pinfo._circuit._make_invisible()
                End If
            Next
            lay.Regrow()
        End If
    End Sub

    ''' <summary>
    ''' Builds a switch-board db from a board record and attaches the board's stored test by
    ''' BoardID. Phase, cable, test data and protective device are then filled in, with the same
    ''' load rule as circuit switch nodes (a 32 rating gives 7.36 per line).
    ''' </summary>
    Public Function createDB_From_Main(ByVal x As XElement, tests As Dictionary(Of String, XElement)) As db
        Dim newBoard As New db
        newBoard.use_isolating_switch = False

        newBoard.FTXelement_TMP_DB = x
        ' The stored test must be attached before SetDBTestResult runs, because that routine
        ' switches to it for the measured values.
        If x.Element("BoardID") IsNot Nothing AndAlso tests.ContainsKey(x.Element("BoardID").Value) Then
            newBoard.FTXelement_TMP_DBTest = tests(x.Element("BoardID").Value)
        End If
        newBoard.Name = "DB_" & getGUID(False)
        newBoard._isSwitchBoard = True
        newBoard._PlanPrefix = x.Element("BoardName").Value
        newBoard.Text = newBoard._PlanPrefix
        ' A looped board hides its conductor; IsLooped must convert to Boolean or CBool throws.
        If x.Element("IsLooped") IsNot Nothing AndAlso CBool(x.Element("IsLooped").Value) = True Then
            newBoard._HideConductor = True
        End If
        SetPhase(newBoard, x)
        SetDBTestResult(newBoard, x)

        If x.Element("ProtectionBS") IsNot Nothing Then
            Dim dvID = FTImport.getprotectiveDevice(x)
            If dvID IsNot Nothing Then
                newBoard._PDSCId = dvID
                If newBoard.DeviceInSC IsNot Nothing Then
                    newBoard.useDForPreDefineLoad = 1
                    newBoard.PreDefineLoad_L1 = Math.Round(230 * newBoard.DeviceInSC.Rating / 1000, 2)
                    newBoard.PreDefineLoad_L2 = newBoard.PreDefineLoad_L1
                    newBoard.PreDefineLoad_L3 = newBoard.PreDefineLoad_L1
                End If
            End If
        End If
        Return newBoard
    End Function
    ''' <summary>
    ''' Creates a circuit element from a circuit record, adds it under the given board and returns
    ''' it. The board's phase must already be set, because a three-phase circuit on a single-phase
    ''' board is turned into a single-phase one.
    ''' </summary>
    Public Function setElements_From_TestResult(ByVal x As XElement, ByVal db As db) As element
        Dim newCircuit As New element
        newCircuit.FTXelement_TMP = x
        newCircuit.Name = "ELEMENT_" & getGUID(False)
        newCircuit._PlanPrefix = x.Element("CircuitName").Value
        newCircuit._num = 1
        SetPhase(newCircuit, x)
        If newCircuit.type = element.cnPh3 Then
            If db.type = element.cnPh1 Then
                newCircuit.type = element.cnPh1
            End If
        End If

        If x.Element("NoOfPoints") IsNot Nothing AndAlso x.Element("NoOfPoints").Value IsNot Nothing AndAlso IsNumeric(x.Element("NoOfPoints").Value) Then
            newCircuit._num = CInt(x.Element("NoOfPoints").Value)
        End If
        ' The point count defaults to 1; a numeric NoOfPoints replaces it, and a value of 0 is
        ' raised back to 1, so "6" gives 6 while "0" or "abc" give 1.
        If newCircuit._num = 0 Then newCircuit._num = 1
        If x.Element("ProtectionBS") IsNot Nothing Then
            Dim dvID = FTImport.getprotectiveDevice(x)
            If dvID IsNot Nothing Then newCircuit._PDSCId = dvID
        End If
        If x.Element("IsArcFaultDetectionDevice") IsNot Nothing Then
            ' An AFDD value that cannot convert to Boolean is ignored, leaving _AFDD as it was.
            Try
                Dim IsArcFaultDetectionDeviceV As Boolean = CBool(x.Element("IsArcFaultDetectionDevice").Value)
                newCircuit._AFDD = IsArcFaultDetectionDeviceV
            Catch ex As Exception

            End Try
        End If
        ' The element is added to the board before returning, so callers must not add it again;
        ' SetTestResult relies on this parent link to copy the board test date.
        db.Nodes.Add(newCircuit)
        Return newCircuit
    End Function

    ''' <summary>
    ''' Chooses the load kind and wattage from the circuit name, its phase and test impedances.
    ''' SPARE circuits get no load and stop early. Sub-main circuits get a fixed kind, and other
    ''' single-phase circuits are classified by impedance readings first and name keywords second. A
    ''' known protective device then sets the load to 230 times its rating.
    ''' </summary>
    Public Sub setKind(ByVal eom As element, ByVal xe As XElement, ByVal xetest As XElement)
        If xe.Element("CircuitName").Value = "SPARE" Then
            eom._kind = "1000"
            eom._watt = 0
            eom._useCPD = False
            Exit Sub
        End If
        ' A db placed for a sub-main keeps its own kind; only ordinary elements get a kind here,
        ' and the device-based load below is not applied on this path.
        If xe.Element("CircuitName").Value.Contains("Sub Mains(") Then
            If Not TypeOf eom Is db Then
                If eom.type = element.cnPh1 Then
                    eom._kind = "25"
                    eom._watt = 230
                Else
                    eom._kind = "7"
                    eom._watt = 230
                End If
            End If

        Else
            If eom.type = element.cnPh1 Then
                ' Any numeric R1, RN or R2 reading classifies a single-phase circuit as kind "1"
                ' before the name is looked at.
                If xetest IsNot Nothing AndAlso xetest.Element("Impedance_R1") IsNot Nothing AndAlso xetest.Element("Impedance_R1").Value IsNot Nothing AndAlso xetest.Element("Impedance_R1").Value.Length > 0 AndAlso IsNumeric(xetest.Element("Impedance_R1").Value) Then
                    eom._kind = "1"
                    eom._watt = 200
                ElseIf xetest IsNot Nothing AndAlso xetest.Element("Impedance_RN") IsNot Nothing AndAlso xetest.Element("Impedance_RN").Value IsNot Nothing AndAlso xetest.Element("Impedance_RN").Value.Length > 0 AndAlso IsNumeric(xetest.Element("Impedance_RN").Value) Then
                    eom._kind = "1"
                    eom._watt = 200
                ElseIf xetest IsNot Nothing AndAlso xetest.Element("Impedance_R2CPC") IsNot Nothing AndAlso xetest.Element("Impedance_R2CPC").Value IsNot Nothing AndAlso xetest.Element("Impedance_R2CPC").Value.Length > 0 AndAlso IsNumeric(xetest.Element("Impedance_R2CPC").Value) Then
                    eom._kind = "1"
                    eom._watt = 200
                ElseIf eom._PlanPrefix.ToLower.Contains("light") OrElse eom._Description.ToLower.Contains("spots") OrElse eom._Description.ToLower.Contains("emergency") Then
                    eom._kind = "0"
                    eom._watt = 100
                ElseIf eom._PlanPrefix.ToLower.Contains("ring") Then
                    eom._kind = "1"
                    eom._watt = 200
                ElseIf eom._PlanPrefix.ToLower.Contains("socket") Then
                    eom._kind = "2"
                    eom._watt = 200
                ElseIf eom._PlanPrefix.ToLower.Contains("cooker") Then
                    eom._kind = "9"
                    eom._watt = 6000
                ElseIf eom._PlanPrefix.ToLower.Contains("heater") Then
                    eom._kind = "11"
                    eom._watt = 3000
                Else
                    eom._kind = "25"
                    eom._watt = 230
                End If
            Else
                eom._kind = "7"
                eom._watt = 1000
            End If
            ' With a protective device known, the whole circuit load is 230 times its rating, so a
            ' 32 rating gives 7360.
            If eom.DeviceInSC IsNot Nothing Then
                eom.TotalCircuitLoad = True
                eom.watt = 230 * eom.DeviceInSC.Rating

            End If
        End If

    End Sub

    ''' <summary>
    ''' Imports the cable-based export chosen in a file dialog into a new project window. Every
    ''' CABLE record becomes an element, or a db when it feeds a known DB. Elements are then
    ''' attached to their source boards by way number, and the import is finalised with layout and
    ''' redraw restored.
    ''' </summary>
    Public Sub ImportFT()

        Dim ofd As New OpenFileDialog
        ofd.Filter = "Amtech FastTest export|*.PD2FT"
        ofd.Title = "Import Amtech FastTest Export"

        Dim dicBoard As New Dictionary(Of String, XElement)
        Dim dicCables As New Dictionary(Of String, XElement)
        Dim dicSupplies As New Dictionary(Of String, XElement)
        Dim dicCreatedElements As New Dictionary(Of String, element)
        Dim dicCreatedDBs As New Dictionary(Of String, db)
        Dim dicConnectTo As New Dictionary(Of String, List(Of List(Of String)))
        Dim dicConnectDBToElement As New Dictionary(Of db, Dictionary(Of element, String))
        Dim MainDB As db = Nothing

        If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim doc As XDocument = XDocument.Load(ofd.FileName)
            ' The new supply starts three-phase and becomes the active supply of the new project.
            Dim supply As New ElectricalOMCommon.supply() With {.type = element.cnPh3}
            Dim main As New main
            CType(main, ContainerControl).AutoScaleDimensions = New SizeF(96.0!, 96.0!)
            CType(main, ContainerControl).AutoScaleMode = AutoScaleMode.Dpi
            _MainForm.ShowNewForm(main, Nothing)
            ElectricalOMCommon.Functions._GlobalData.AddProjectData(New ProjectData(ElectricalOMCommon.Functions._GlobalData), main)
            main.ProjectData.SaveSerialNumber = LicenseManager.SerialNumber(True)
            main.ProjectData.SaveLicensePower = stateVars("Power")
            main.isChanged = 0
            main.isSave = ""
            main.TreeView1.Nodes.Add(supply)
            main.ActiveSupply = supply
            ' Layout and redraw are suspended while elements are created and inserted; the layout
            ' lock is released before finalising, and the redraw lock is handed to
            ' FinalizeE2OMImport.
            Dim layLock As Guid = main.__schematics_control._ptr_root.DisableLayout
            Dim layRedr As Guid = main.__schematics_control._ptr_root.DisableRedraw

            ' Only direct children of the root are read; each kind is keyed by its Id, and a
            ' repeated Id throws on Add.
            For Each el In doc.Root.Elements

                If el.Name = "SUPPLY" Then
                    dicSupplies.Add(el.Element("Id").Value, el)
                ElseIf el.Name = "CABLE" Then
                    dicCables.Add(el.Element("Id").Value, el)
                ElseIf el.Name = "DB" Then
                    dicBoard.Add(el.Element("Id").Value, el)
                End If
            Next

            '   Creating elements
            For Each id In dicCables.Keys
                ' FTCreateElement also records the cable under its source Id in dicConnectTo, and
                ' registers a db when the cable feeds a board.
                dicCreatedElements.Add(id, FTCreateElement(dicCables(id), dicBoard, dicCreatedDBs, MainDB, dicConnectTo))
                Dim x As XElement = dicCables(id)
                ' A cable coming from a source or supply becomes MainDB and is placed directly
                ' under the supply; if several do, each is added and MainDB ends as the last one.
                If x.Element("SrcType").Value.Contains("Source") Or x.Element("SrcType").Value.Contains("Supply") Then
                    MainDB = dicCreatedElements(id)
                    supply.Nodes.Add(MainDB)
                End If
            Next


            '    Connecting elements

            For Each dbid In dicConnectTo.Keys
                ' Connections from sources that are not created boards, such as the supply, are
                ' skipped here.
                If dicCreatedDBs.ContainsKey(dbid) Then

                    Dim db As db = dicCreatedDBs(dbid)
                    Dim lst = dicConnectTo(dbid)
                    ' Connections are sorted by Way ascending so elements are added or inserted in
                    ' way order.
                    lst.Sort(Function(Xx As List(Of String), Y As List(Of String)) As Integer
                                 If CInt(Xx(1)) < CInt(Y(1)) Then Return -1
                                 Return 1
                             End Function)
                    For Each connection As List(Of String) In dicConnectTo(dbid)
                        Dim el As element = dicCreatedElements(connection(0))
                        Dim connectToIndex As Integer = CInt(connection(1))
                        If db.isSwitchboard Then
                            db.Nodes.Add(el)
                        Else
                            ' Ways are counted across existing nodes: on a single-phase board
                            ' every node is a way, while on a three-phase board only gray or
                            ' three-phase nodes count. When the count reaches Way, the element
                            ' replaces the node there. On a single-phase board Way 3 lands at
                            ' index 2.
                            Dim newway As Integer = 0
                            For i = 0 To db.Nodes.Count - 1
                                If db.type = element.cnPh1 Then
                                    newway += 1
                                Else
                                    Dim x As element = db.Nodes(i)
                                    If x.__color = Color.Gray Or x.type = element.cnPh3 Then
                                        newway += 1
                                    End If
                                End If
                                If newway = connectToIndex Then
                                    db.Nodes.Insert(i, el)
                                    ' The inserted element takes the place of the space node after
                                    ' it; a three-phase element also removes the following name
                                    ' and description nodes.
                                    db.Nodes.RemoveAt(i + 1)      '   remove space
                                    If el.type <> element.cnPh3 Then Exit For
                                    db.Nodes.RemoveAt(i + 1)      '   remove Circuit Name
                                    db.Nodes.RemoveAt(i + 1)      '   remove Circuit Description
                                    Exit For
                                End If
                            Next
                        End If

                    Next
                End If
            Next

            main.__schematics_control._ptr_root.EnableLayout(layLock)
            Dim supplies As New List(Of supply)
            supplies.Add(supply)
            FinalizeE2OMImport(main, layRedr, supplies, False, False, "ELECTRICAL2 OM edition")
            ' The first supply node, normally MainDB, is laid out in manual mode after finalising.
            If supply.Nodes.Count > 0 Then main.ManualModeLayoutDb(supply.Nodes(0))

            Try
                ' Closing the splash form is best effort; an error here is ignored.
                If _MainForm.SplashScreenManager1.IsSplashFormVisible Then _MainForm.SplashScreenManager1.CloseWaitForm()
            Catch ex As Exception

            End Try
        End If

    End Sub
    ''' <summary>
    ''' Creates the model element for one cable. A cable whose destination is a known board of type
    ''' DistBoard, SwitchBoard or ConsumerUnit becomes a switch-board db registered under DstId; any
    ''' other becomes a 1000 W element. Either way, the pair (cable Id, Way) is appended under SrcId
    ''' for the connecting step.
    ''' </summary>
    Public Function FTCreateElement(ByVal Cable As XElement, ByVal DBs As Dictionary(Of String, XElement), ByRef EOMDbs As Dictionary(Of String, db), ByRef MainDB As db, ByRef Connections As Dictionary(Of String, List(Of List(Of String)))) As element
        Dim e As element
        If DBs.ContainsKey(Cable.Element("DstId").Value) AndAlso (Cable.Element("DstType").Value = "DistBoard" Or Cable.Element("DstType").Value = "SwitchBoard" Or Cable.Element("DstType") = "ConsumerUnit") Then
            e = New db()
            SetElementFromCable(e, Cable)
            Dim eDB As db = e
            eDB._isSwitchBoard = True
            EOMDbs.Add(Cable.Element("DstId").Value, eDB)
        Else
            e = New element()
            SetElementFromCable(e, Cable)
            ' Motors get kind "16" when single phase and "0" otherwise; other loads get "25" or
            ' "7" by phase, all at 1000 W.
            If Cable.Element("DstType").Value = "Motor" Then
                e._watt = 1000
                If e.type = element.cnPh1 Then
                    e._kind = "16"
                Else
                    e._kind = "0"
                End If
            Else
                e._watt = 1000
                If e.type = element.cnPh1 Then
                    e._kind = "25"
                Else
                    e._kind = "7"
                End If

            End If
        End If

        ' The source's list is created on first use, so several cables from one source accumulate
        ' in file order until ImportFT sorts them by way.
        If Not Connections.ContainsKey(Cable.Element("SrcId").Value) Then Connections.Add(Cable.Element("SrcId").Value, New List(Of List(Of String)))

        Connections(Cable.Element("SrcId").Value).Add(New List(Of String)(New String() {Cable.Element("Id").Value, Cable.Element("Way").Value}))
        Return e
    End Function
    ''' <summary>
    ''' Sets phase, colour, plan prefix and cable ID from a cable record; a Phase value matching
    ''' none of the branches leaves the element's type and colour unchanged.
    ''' </summary>
    Public Sub SetElementFromCable(ByRef e As element, ByVal Cable As XElement)
        ' The exact "3" test comes first, so "3" means three phase while a value like "L3" only
        ' ends in 3 and becomes single phase in gray; endings 1 and 2 give Sienna and Black.
        If Cable.Element("Phase").Value = "3" Then
            e._type = element.cnPh3
            e.__color = Color.White
        ElseIf Cable.Element("Phase").Value.EndsWith("1") Then
            e._type = element.cnPh1
            e.__color = Color.Sienna
        ElseIf Cable.Element("Phase").Value.EndsWith("2") Then
            e._type = element.cnPh1
            e.__color = Color.Black
        ElseIf Cable.Element("Phase").Value.EndsWith("3") Then
            e._type = element.cnPh1
            e.__color = Color.Gray
        End If
        ' The elements are converted to their text, so the plan prefix and cable ID take
        ' DstRefText and Reference values.
        e._PlanPrefix = Cable.Element("DstRefText")
        e._CableID = Cable.Element("Reference")
    End Sub


End Module
