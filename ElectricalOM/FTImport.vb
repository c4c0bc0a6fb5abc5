' Reads a .zip export, extracts it into the folder from FTDirectory, and passes its XML to
' FTimportFunctions. FTimportFunctions fills the client combo box and, for the chosen client, the
' tree of certificates and boards. From that tree the user can copy a board hierarchy into the
' active project's schematic (AddDb), building a supply from certificate XML when the project is
' empty. The user can also create a certificate from a selected certificate node, or add board
' test sheets to a certificate (AddDbTest). The parsed XML lives in shared tables on
' FTimportFunctions, so an archive must be loaded before any insert action, and closing the form
' clears those tables.
Imports System.ComponentModel
Imports System.IO
Imports System.IO.Compression
Imports System.Xml.Linq
Imports DevExpress.XtraPrinting
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports JalnoRix
Imports JalnoRix.mainFunctions

Public Class FTImport
    ''' <summary>
    ''' Cache from a device key string to the code returned by getEomCodeFromPDdevice.
    ''' getprotectiveDevice creates it on first use and reuses it on later calls, so repeated
    ''' circuits with the same device do only one lookup.
    ''' </summary>
    Friend DicFTtoEOMPDId As Dictionary(Of String, String)

    ''' <summary>
    ''' Returns the project device code for a circuit XElement. Returns Nothing when ProtectionBS or
    ''' ProtectionRating is missing or when the lookup finds no device. The local named Rating holds
    ''' the ProtectionBS text and ProtectionRating holds the rating, and each is passed to the
    ''' lookup in those positions.
    ''' </summary>
    Public Shared Function getprotectiveDevice(x As XElement) As String
        ' The cache is created lazily, so the first call after it is set to Nothing starts empty.
        If FTImport.DicFTtoEOMPDId Is Nothing Then
            FTImport.DicFTtoEOMPDId = New Dictionary(Of String, String)
        End If

        ' Fixed first part of the cache key and first argument of the device lookup.
        Dim BS = "Generic"
        ' Both elements must be present. Otherwise the result is Nothing and nothing is cached.
        If x.Element("ProtectionBS") IsNot Nothing AndAlso x.Element("ProtectionRating") IsNot Nothing Then
            Dim Rating = x.Element("ProtectionBS").Value
            Dim ProtectionRating = x.Element("ProtectionRating").Value
            Dim Type = ""
            If x.Element("ProtectionType") IsNot Nothing Then
                Type = "Type " & x.Element("ProtectionType").Value
            End If

            ' Capacity defaults to "10" when the element is absent. It is passed to the lookup but
            ' is not part of the cache key built below.
            Dim ShortCircuitCapacity = "10"
            If x.Element("Capacity") IsNot Nothing Then
                ShortCircuitCapacity = x.Element("Capacity").Value
            End If

            Dim RCDcurrentWrite = ""
            If x.Element("RCDOperatingCurrent") IsNot Nothing Then
                RCDcurrentWrite = x.Element("RCDOperatingCurrent").Value
                ' An RCD operating current is appended to the Rating text, e.g. "ABC" with
                ' RCDOperatingCurrent "30" becomes "ABC30mA". This gives RCD devices their own key
                ' and lookup text.
                Rating &= RCDcurrentWrite & "mA"
            End If

            ' Key example: Rating "ABC", ProtectionType "B" and ProtectionRating "32" give
            ' "Generic_ABC_Type B_32". Without a ProtectionType element the key becomes
            ' "Generic_ABC__32".
            Dim RatingTEMP = BS & "_" & Rating & "_" & Type & "_" & ProtectionRating
            If FTImport.DicFTtoEOMPDId.ContainsKey(RatingTEMP) Then
                Return FTImport.DicFTtoEOMPDId(RatingTEMP)
            Else
                Dim CodeTMP = PDimportFunctions.PDEntity.getEomCodeFromPDdevice(BS, Rating, "", Type, ProtectionRating, ShortCircuitCapacity)
                ' Only successful lookups are cached, so a key that found nothing is looked up
                ' again on every later call.
                If CodeTMP IsNot Nothing Then
                    FTImport.DicFTtoEOMPDId.Add(RatingTEMP, CodeTMP)
                    Return CodeTMP
                Else
                    Return Nothing
                End If
            End If
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Starts the search mode at the first enum value, JobID, so Find always casts a valid index.
    ''' </summary>
    Private Sub FTImport_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ToolStripComboBox1.SelectedIndex = 0
    End Sub


    ''' <summary>
    ''' Copies board copy and, recursively, all of its children under to_node. Every created board,
    ''' but not circuits, is appended to nodes so the caller can run layout on each one afterwards.
    ''' Each non-board child is copied as a circuit, takes the current RCD backup option and, unless
    ''' its plan prefix is "SPARE", gets calculations applied and its first mobile test bound to it.
    ''' </summary>
    Public Sub AddDb(_main As main, ByVal to_node As Tree.TreeNode, ByVal copy As db, ByRef nodes As List(Of element))
        Dim newBoard As Tree.TreeNode = _main.copy_db(copy, False, False, False, True, Nothing, False, Nothing, Nothing, Nothing, 0)
        Dim regrowToken As Object = Nothing
        ' targetLayout keeps the layout object whose regrow was disabled, so the same object gets
        ' the token back at the end.
        Dim targetLayout As PelmeRa.Primitives.LayoutOM = Nothing

        ' Regrow is disabled only when the target is a board drawn by a LayoutOM. regrowToken stays
        ' Nothing otherwise, and the re-enable step at the end depends on that.
        If TypeOf to_node Is db AndAlso to_node.ExtendedTag IsNot Nothing AndAlso TypeOf to_node.ExtendedTag Is PelmeRa.Primitives.LayoutOM Then
            Dim root As Tree.TreeNode = to_node
            ' Regrow is switched off only for this board's layout while its children are inserted.
            ' The returned token is required to switch it on again.
            regrowToken = CType(root.ExtendedTag, PelmeRa.Primitives.ExposedLayoutOM).DisableRegrow()
            targetLayout = root.ExtendedTag
        End If

        ' Any open wait form is closed first so ShowWaitForm never meets one already showing. Each
        ' recursive call repeats this, so after the first sub-board returns, the parent continues
        ' without a wait form.
        If Functions._MainForm.SplashScreenManager1.IsSplashFormVisible Then Functions._MainForm.SplashScreenManager1.CloseWaitForm()
        Functions._MainForm.SplashScreenManager1.ShowWaitForm()
        Functions._MainForm.SplashScreenManager1.SetWaitFormDescription(CType(newBoard, element)._PlanPrefix)

        ' The new board is attached to the target before its children are copied, so recursive
        ' calls add sub-boards to a node that is already in the tree.
        to_node.Nodes.Add(newBoard)
        nodes.Add(newBoard)

        ' Loads are initialised and the board compacted before ApplyCalcs runs on it.
        CType(newBoard, db).InitLoads()
        FTimportFunctions.MakeDBCompacted(CType(newBoard, db))

        ' Board and circuit copies take the RCD backup setting from the current options, not from
        ' the source.
        CType(newBoard, element)._RCD_Backup = _main.Options.CheckBoxRCDBackUp.Checked
        PDimportFunctions.ApplyCalcs(newBoard, _main, True, False, False)

        ' Only the first mobile test entry is bound to the new board and marked as a board row.
        ' Boards without entries are left as they are.
        If CType(newBoard, element).MobileEOM_Test IsNot Nothing AndAlso CType(newBoard, element).MobileEOM_Test.Count > 0 Then
            CType(newBoard, element).MobileEOM_Test(0).SetAssignment(CType(newBoard, element))
            CType(newBoard, element).MobileEOM_Test(0).SetDBRow(True)
        End If


        ' Board children recurse with newBoard as the target, so the hierarchy depth is kept.
        ' Every other child is copied as a circuit of newBoard.
        For Each child As Tree.TreeNode In copy.Nodes
            If TypeOf child Is db Then
                AddDb(_main, newBoard, child, nodes)
            Else
                ' The circuit copy is added to the new board before its calculations run.
                Dim node As element = _main.copy_any(child, False, False)
                CType(newBoard, db).Nodes.Add(node)

                node._RCD_Backup = _main.Options.CheckBoxRCDBackUp.Checked

                ' SPARE circuits skip calculations and have their mobile test data removed
                ' entirely.
                If node._PlanPrefix <> "SPARE" Then
                    PDimportFunctions.ApplyCalcs(node, _main, True, False, False)

                    If node.MobileEOM_Test IsNot Nothing AndAlso node.MobileEOM_Test.Count > 0 Then
                        node.MobileEOM_Test(0).SetAssignment(node)
                        node.MobileEOM_Test(0).SetDBRow(True)
                    End If
                Else
                    node.MobileEOM_Test = Nothing
                End If
            End If
        Next


        ' Runs only when regrow was disabled at the start. It re-enables regrow with the same
        ' token, regrows, then resets connections from the index of every circuit of the target
        ' board, including circuits that were there before this call.
        If regrowToken IsNot Nothing Then
            Dim db As db = to_node
            CType(targetLayout, PelmeRa.Primitives.ExposedLayoutOM).EnableRegrow(regrowToken)
            targetLayout.Regrow()
            For Each circ As element In db.Nodes
                ' Each child's ExtendedTag is treated as its circuit object. Its index within the
                ' target board's group is where the connection reset starts.
                Dim c As PelmeRa.Primitives.CircuitOM = circ.ExtendedTag
                Dim idx As Integer = CType(db.ExtendedTag, PelmeRa.Primitives.ExposedGroupOM)._index_of(c)
                targetLayout._reset_connections_from_index(idx)
            Next
        End If

        ' Closes the wait form opened by this call, if one is still visible.
        If Functions._MainForm.SplashScreenManager1.IsSplashFormVisible Then Functions._MainForm.SplashScreenManager1.CloseWaitForm()
    End Sub

    ''' <summary>
    ''' Selections raised while the tree is being rebuilt are ignored through the building flag.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles TreeView1.AfterSelect
        If building Then Return
        If Not FTimportFunctions.UnderFTLoad Then
        End If
    End Sub

    ''' <summary>
    ''' Asks for a .zip export, extracts every entry into the FT directory, rebuilds the client list
    ''' from the archive's XML and resets the search state.
    ''' </summary>
    Private Sub Button1_Click_1(sender As Object, e As EventArgs) Handles Button1.Click
        Dim _main As main

        ' A throwing _ActiveMain and one returning Nothing both mean there is no project, and both
        ' show the same message.
        Try
            _main = ElectricalOMCommon.Functions._ActiveMain()
        Catch ex As Exception
            MessageBox.Show("Active Project not found. Please create a project first", "Message", MessageBoxButtons.OK,
                                MessageBoxIcon.Error)
            Return
        End Try
        If _main Is Nothing Then
            MessageBox.Show("Active Project not found. Please create a project first", "Message", MessageBoxButtons.OK,
                                MessageBoxIcon.Error)
            Return
        End If

        ' Only .zip files are offered. Cancelling the dialog leaves the form unchanged.
        Dim openFileDialog1 As New OpenFileDialog With {.Filter = "FastTest Export|*.zip"}
        Dim result As DialogResult = openFileDialog1.ShowDialog()
        If result = DialogResult.OK Then
            Cursor = Cursors.WaitCursor
            _main.Cursor = Cursors.WaitCursor
            Try
                Dim xmlPath As String = ""
                Using archive As ZipArchive = ZipFile.OpenRead(openFileDialog1.FileName)
                    ' If the archive holds several .xml entries, the last one in archive order is
                    ' the one imported.
                    For Each entry As ZipArchiveEntry In archive.Entries
                        If entry.FullName.EndsWith(".xml", StringComparison.OrdinalIgnoreCase) Then
                            xmlPath = entry.FullName
                        End If
                    Next

                    ' The extraction folder is created when it does not exist yet.
                    Dim extractPath As String = ElectricalOMCommon.Functions.FTDirectory()
                    If Not Directory.Exists(extractPath) Then
                        Directory.CreateDirectory(extractPath)
                    End If
                    ' The root gets a trailing separator so that the StartsWith test below rejects
                    ' sibling folders that share its prefix, e.g. root "C:\FT\" does not match
                    ' "C:\FT2\a.xml".
                    Dim extractRoot As String = Path.GetFullPath(extractPath)
                    If Not extractRoot.EndsWith(Path.DirectorySeparatorChar) Then
                        extractRoot &= Path.DirectorySeparatorChar
                    End If
                    For Each entry As ZipArchiveEntry In archive.Entries
                        ' Each entry is resolved to a full path. One that leads outside the root,
                        ' for example through "..", throws, and the outer Catch reports it and
                        ' stops the import.
                        Dim destinationPath As String = Path.GetFullPath(Path.Combine(extractPath, entry.FullName))
                        If Not destinationPath.StartsWith(extractRoot, StringComparison.OrdinalIgnoreCase) Then
                            Throw New IOException("The entry '" & entry.FullName & "' lies outside the extraction folder.")
                        End If
                        Dim destinationDirectory As String = Path.GetDirectoryName(destinationPath)
                        If Not String.IsNullOrEmpty(destinationDirectory) AndAlso Not Directory.Exists(destinationDirectory) Then
                            Directory.CreateDirectory(destinationDirectory)
                        End If
                        ' Entries with an empty Name are folder entries, whose folder was already
                        ' created above, so there is no file to extract. Existing files are
                        ' overwritten.
                        If Not String.IsNullOrEmpty(entry.Name) Then
                            entry.ExtractToFile(destinationPath, overwrite:=True)
                        End If
                    Next
                End Using

                ' The archive path is shown only after extraction succeeds.
                TextBoxFTExport.Text = openFileDialog1.FileName

                ' The job-id index and the tree are cleared before the new clients load, so Find
                ' cannot return nodes from a previous archive.
                TreeNoode_JobID = New Dictionary(Of Tree.TreeNode, String)
                ComboBoxClients.Text = ""
                TreeView1.BeginUpdate()
                TreeView1.Nodes.Clear()
                TreeView1.EndUpdate()

                If Not String.IsNullOrEmpty(xmlPath) Then
                    ' The path is built by plain concatenation, so this relies on FTDirectory
                    ' returning a path that ends with a separator.
                    FTimportFunctions.ImportFTClients(ElectricalOMCommon.Functions.FTDirectory() & xmlPath, Me)
                Else
                    MessageBox.Show("No .xml file was found in the selected .zip.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' Exit Try skips client selection but still reaches the search reset and
                    ' cursor restore after End Try.
                    Exit Try
                End If
                ' A single client is selected at once, which raises
                ' ComboBoxClients_SelectedIndexChanged and builds its tree. With several clients,
                ' the user picks one.
                If ComboBoxClients.Items.Count = 1 Then
                    ComboBoxClients.SelectedIndex = 0
                ElseIf ComboBoxClients.Items.Count > 0 Then
                    MessageBox.Show("Successfully loaded " & ComboBoxClients.Items.Count & " Clients!" & vbNewLine &
                                    "Please select a client from the list to see the relevant certificates", "Message",
                                    MessageBoxButtons.OK,
                                    MessageBoxIcon.Information)
                End If


            Catch ex As Exception
                MessageBox.Show("There was an error accessing the file:" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

            ' Runs after both success and error, so the next Find always searches afresh.
            Found = Nothing
            nextFind = Nothing
            ToolStripButtonNext.Text = "Find"

            _main.Cursor = Cursors.Default
            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Builds a schematic from the export board selected in this form. If the project tree is
    ''' empty, it first creates a supply whose values come from the board's certificate XML. It then
    ''' copies the board hierarchy under the supply or switchboard selected in the project tree.
    ''' </summary>
    Private Sub ToolStripButtonInsertDBSchematic_Click(sender As Object, e As EventArgs) Handles ToolStripButtonInsertDBSchematic.Click
        If TreeView1.SelectedNode IsNot Nothing Then
            Dim _main As main

            Try
                _main = ElectricalOMCommon.Functions._ActiveMain()
            Catch ex As Exception
                MessageBox.Show("Active Project not found. Please create a project first", "Message", MessageBoxButtons.OK,
                                MessageBoxIcon.Error)
                Return
            End Try
            If _main Is Nothing Then
                MessageBox.Show("Active Project not found. Please create a project first", "Message", MessageBoxButtons.OK,
                                MessageBoxIcon.Error)
                Return
            End If

            ' selectedBoard is the export board being copied. The project tree's selection is
            ' where it goes.
            Dim selectedBoard As db
            If TypeOf TreeView1.SelectedNode Is db Then
                selectedBoard = TreeView1.SelectedNode
                ' A supply is created only when the project tree has no selection and no nodes. A
                ' non-empty tree with nothing selected is refused with a message.
                If _main.TreeView1.SelectedNode Is Nothing Then
                    If _main.TreeView1.Nodes.Count = 0 Then
                        _main.TreeView1.SkipTreeSelectEvent = True
                        ' The new supply takes the board's type, which satisfies the same-type
                        ' check further down.
                        Dim sup As New supply With {.type = selectedBoard.type}

                        ' Certificate data is read only when the board sits in a "Boards" folder.
                        ' The folder's parent holds the certificate XElement in its XTag.
                        If TreeView1.SelectedNode.Parent.Text = "Boards" Then
                            Dim bn As Tree.TreeNode = TreeView1.SelectedNode.Parent
                            If bn.Parent.XTag IsNot Nothing Then
                                Dim certDetails As XElement = bn.Parent.XTag
                                ' Source of supply data, in order: the electrical-conditions entry
                                ' for the certificate's CertificateDetailID if one was loaded,
                                ' else its ElectricalWorksPage2 child, else none.
                                If certDetails.Element("CertificateDetailID") IsNot Nothing AndAlso
                                   FTimportFunctions.xElectricalConditions.ContainsKey(
                                       certDetails.Element("CertificateDetailID").Value) Then
                                    certDetails = FTimportFunctions.xElectricalConditions(
                                        certDetails.Element("CertificateDetailID").Value)
                                ElseIf certDetails.Element("ElectricalWorksPage2") IsNot Nothing Then
                                    certDetails = certDetails.Element("ElectricalWorksPage2")
                                Else
                                    certDetails = Nothing
                                End If

                                If certDetails IsNot Nothing Then
                                    ' The first earthing flag that reads "true" (any case) wins,
                                    ' checked in the order TNS, TNCS, TNC, TT, IT. TNS sets
                                    ' TN_Type 1, TNCS and TNC set 0, and TT and IT set other
                                    ' fields instead.
                                    If certDetails.Element("TNS") IsNot Nothing AndAlso
                                       certDetails.Element("TNS").Value.ToLower = "true" Then
                                        sup.TN_Type = 1
                                    ElseIf certDetails.Element("TNCS") IsNot Nothing AndAlso
                                           certDetails.Element("TNCS").Value.ToLower = "true" Then
                                        sup.TN_Type = 0
                                    ElseIf certDetails.Element("TNC") IsNot Nothing AndAlso
                                           certDetails.Element("TNC").Value.ToLower = "true" Then
                                        sup.TN_Type = 0
                                    ElseIf certDetails.Element("TT") IsNot Nothing AndAlso
                                           certDetails.Element("TT").Value.ToLower = "true" Then
                                        sup.systima_paroxis_index = 1
                                    ElseIf certDetails.Element("IT") IsNot Nothing AndAlso
                                           certDetails.Element("IT").Value.ToLower = "true" Then
                                        sup._ITSystem = True
                                    End If

                                    ' fieldText is reset to Nothing before each read, so a read
                                    ' that sets nothing cannot reuse the previous field's text. r
                                    ' is reused for each parse.
                                    Dim fieldText As String = Nothing
                                    Dim r As Double
                                    FTimportFunctions.SetStingXValue(fieldText, certDetails.Element("FaultCurrent"))
                                    If Double.TryParse(fieldText, r) Then
                                        sup.imax1 = r
                                        sup.pf1 = 1
                                        ' The parsed value r is stored as imax1 and also turned
                                        ' into 230/(1000*r) rounded to 4 places. For example, r =
                                        ' 16 gives 230/16000 = 0.014375, stored as 0.0144.
                                        ' Reactance is zero, and the neutral-path values copy
                                        ' these.
                                        sup.Re_circuit = Math.Round(230.0 / (1000.0 * r), 4)
                                        sup.Xe_circuit = 0
                                        sup.imax1n = sup.imax1
                                        sup.pf1n = sup.pf1
                                        sup.Rpn_circuit = sup.Re_circuit
                                        sup.Xpn_circuit = sup.Xe_circuit
                                    End If
                                    fieldText = Nothing
                                    FTimportFunctions.SetStingXValue(fieldText,
                                                                     certDetails.Element("ExtEarthLoopImp_Measured"))
                                    If Double.TryParse(fieldText, r) Then
                                        ' The measured loop value is kept as Re_earth and inverted
                                        ' the same way into imax2. For example, r = 0.35 gives
                                        ' 230/0.35/1000 = 0.6571.
                                        sup.imax2 = Math.Round(230.0 / r / 1000.0, 4)
                                        sup.pf2 = 1
                                        sup.Re_earth = r
                                        sup.Xe_earth = 0
                                    End If
                                    fieldText = Nothing
                                    FTimportFunctions.SetStingXValue(fieldText, certDetails.Element("EarthConductorCSA"))
                                    If Double.TryParse(fieldText, r) Then
                                        ' EarthConductorCSA is read here as a plain number for the
                                        ' bonding size. The same field is read again below, with
                                        ' "x" handling, for the board's cpc.
                                        sup.BondingConductor_CSA = r
                                    End If

                                    'DB
                                    Dim BS = If(certDetails.Element("BSENDevice") Is Nothing, Nothing, certDetails.Element("BSENDevice").Value)
                                    ' OverCurrentRating may be Nothing. The device lookup below
                                    ' runs only when both the BS and rating texts are present.
                                    Dim Rating = If(certDetails.Element("OverCurrentRating") Is Nothing, Nothing, certDetails.Element("OverCurrentRating").Value)
                                    Dim Type = ""
                                    If certDetails.Element("OverCurrentType") IsNot Nothing Then
                                        Type = "Type " & certDetails.Element("OverCurrentType").Value
                                    End If


                                    Dim ShortCircuitCapacity = "10"
                                    If certDetails.Element("PDShortCircuitCapacity") IsNot Nothing Then
                                        ShortCircuitCapacity = certDetails.Element("PDShortCircuitCapacity").Value
                                    End If

                                    Dim RatingTEMP = "Generic_" & BS & "_" & Type & "_" & Rating

                                    Dim CodeTMP As String = Nothing
                                    ' Passes "Generic", the BS text and the rating in the same
                                    ' positions getprotectiveDevice uses, with Capacity defaulting
                                    ' to "10". This call does not go through the cache.
                                    If BS IsNot Nothing AndAlso Rating IsNot Nothing Then CodeTMP = PDimportFunctions.PDEntity.getEomCodeFromPDdevice("Generic", BS, "", Type, Rating, ShortCircuitCapacity)
                                    If CodeTMP IsNot Nothing Then
                                        selectedBoard._PDSCId = CodeTMP

                                        ' When the device code resolves to a device, each phase's
                                        ' predefined load becomes 230 × rating / 1000, rounded to
                                        ' 2 places. For example, a rating of 63 gives 14.49.
                                        If selectedBoard.DeviceInSC IsNot Nothing Then
                                            selectedBoard.useDForPreDefineLoad = 1
                                            selectedBoard.PreDefineLoad_L1 = Math.Round(230.0 * selectedBoard.DeviceInSC.Rating / 1000.0, 2)
                                            selectedBoard.PreDefineLoad_L2 = selectedBoard.PreDefineLoad_L1
                                            selectedBoard.PreDefineLoad_L3 = selectedBoard.PreDefineLoad_L1
                                        End If
                                    End If

                                    ' Max demand overrides that load. MaxDemand is tried first,
                                    ' then MaximumDemand. When MaxDemandUnits is exactly "false",
                                    ' the number is converted by 230 × value / 1000 (100 gives
                                    ' 23); otherwise it is used as it is. Errors here are
                                    ' swallowed so the rest of the supply still imports.
                                    Try
                                        fieldText = Nothing
                                        FTimportFunctions.SetStingXValue(fieldText, certDetails.Element("MaxDemand"))
                                        If fieldText Is Nothing Then FTimportFunctions.SetStingXValue(fieldText, certDetails.Element("MaximumDemand"))
                                        If fieldText IsNot Nothing AndAlso fieldText.Length > 0 AndAlso IsNumeric(fieldText) Then
                                            If certDetails.Element("MaxDemandUnits") IsNot Nothing AndAlso certDetails.Element("MaxDemandUnits").Value = "false" Then
                                                selectedBoard.PreDefineLoad_L1 = Math.Round(230 * CDbl(fieldText) / 1000, 2)
                                            Else
                                                selectedBoard.PreDefineLoad_L1 = CDbl(fieldText)
                                            End If
                                            selectedBoard.PreDefineLoad_L2 = selectedBoard.PreDefineLoad_L1
                                            selectedBoard.PreDefineLoad_L3 = selectedBoard.PreDefineLoad_L1
                                        End If
                                    Catch ex As Exception

                                    End Try

                                    fieldText = Nothing
                                    FTimportFunctions.SetStingXValue(fieldText, certDetails.Element("MainSwitchBSEN"))
                                    ' Either main switch field containing "60947" turns the
                                    ' isolating switch on. Neither field can turn it off.
                                    If fieldText IsNot Nothing AndAlso fieldText.Contains("60947") Then
                                        selectedBoard._use_isolating_switch = True
                                    End If

                                    fieldText = Nothing
                                    FTimportFunctions.SetStingXValue(fieldText, certDetails.Element("MainSwitchDevice"))
                                    If fieldText IsNot Nothing AndAlso fieldText.Contains("60947") Then
                                        selectedBoard._use_isolating_switch = True
                                    End If

                                    fieldText = Nothing
                                    FTimportFunctions.SetStingXValue(fieldText, certDetails.Element("MainSwitchCurrentRating"))
                                    ' Only positive numeric ratings are taken. Empty, zero or
                                    ' non-numeric text leaves the board's current value.
                                    If fieldText IsNot Nothing AndAlso fieldText.Length > 0 AndAlso IsNumeric(fieldText) AndAlso
                                       CDbl(fieldText) > 0 Then
                                        selectedBoard._isolating_switch_ampare = CDbl(fieldText)
                                    End If

                                    ' Parses text such as "2 x 25mm". It is lower-cased, the text
                                    ' before "x" without spaces gives a parallel count of 2, and
                                    ' the text after it without spaces and "mm" gives s1 = 25. A
                                    ' plain number sets s1 only. Any exception skips the remaining
                                    ' cable fields.
                                    Try
                                        fieldText = Nothing
                                        FTimportFunctions.SetStingXValue(fieldText, certDetails.Element("MainSwitchConductorCSA"))
                                        If fieldText IsNot Nothing AndAlso fieldText.Length > 0 Then
                                            fieldText = fieldText.ToLower
                                            If fieldText.Contains("x") Then
                                                Dim ParallelCables As String = fieldText.Split("x")(0).Replace(" ", "")
                                                Dim s1 As String = fieldText.Split("x")(1).Replace(" ", "").Replace("mm", "")

                                                If ParallelCables.Length > 0 AndAlso IsNumeric(ParallelCables) Then
                                                    selectedBoard.ParallelCables = CInt(ParallelCables)
                                                    selectedBoard.useParallelCables = True
                                                End If

                                                If s1.Length > 0 AndAlso IsNumeric(s1) Then
                                                    selectedBoard.s1 = CDbl(s1)
                                                End If
                                            Else
                                                If IsNumeric(fieldText) Then
                                                    selectedBoard.s1 = CDbl(fieldText)
                                                End If
                                            End If
                                            ' The installation method and its code are set
                                            ' whenever conductor text exists, even if it did not
                                            ' parse. Type 1 boards get "1/1/1" and all other types
                                            ' get "1/2/3".
                                            selectedBoard.install_method = 1
                                            If selectedBoard.type = 1 Then
                                                selectedBoard.install_method_code = "1/1/1"
                                            Else
                                                selectedBoard.install_method_code = "1/2/3"
                                            End If

                                            fieldText = Nothing
                                            ' Same "count x size" parsing for the earth conductor,
                                            ' which fills ParallelCPC, UseParallelCPC and s2.
                                            FTimportFunctions.SetStingXValue(fieldText, certDetails.Element("EarthConductorCSA"))
                                            If fieldText IsNot Nothing AndAlso fieldText.Length > 0 Then
                                                fieldText = fieldText.ToLower
                                                If fieldText.Contains("x") Then
                                                    Dim ParallelCables As String = fieldText.Split("x")(0).Replace(" ", "")
                                                    Dim s2 As String = fieldText.Split("x")(1).Replace(" ", "").Replace("mm", "")

                                                    If ParallelCables.Length > 0 AndAlso IsNumeric(ParallelCables) Then
                                                        selectedBoard.ParallelCPC = CInt(ParallelCables)
                                                        selectedBoard.UseParallelCPC = True
                                                    End If

                                                    If s2.Length > 0 AndAlso IsNumeric(s2) Then
                                                        selectedBoard.s2 = CDbl(s2)
                                                    End If
                                                Else
                                                    If IsNumeric(fieldText) Then
                                                        selectedBoard.s2 = CDbl(fieldText)
                                                    End If
                                                End If
                                            End If
                                            ' The cable description and symbolisation are
                                            ' regenerated after s1 and s2 are set.
                                            selectedBoard._CableShortDiscription = Electrical2OMeditionFunctions.getCableShortDescription(selectedBoard.cable)
                                            Electrical2OMeditionFunctions.setCableSymbolization(selectedBoard, False, 0, 0, -1)

                                        End If

                                    Catch ex As Exception

                                    End Try

                                End If
                            End If
                        End If

                        ' The supply is added even when no certificate data was found, with only
                        ' its type copied from the board. Selecting it makes it the target of the
                        ' branch below.
                        _main.TreeView1.Nodes.Add(sup)
                        _main.TreeView1.SelectedNode = sup
                    Else
                        MessageBox.Show("Please select the schematic supply point, board or way to add the DB", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return
                    End If
                End If

                ' Collects every board AddDb creates so that _RunLayout can run on each one once
                ' layout is enabled again.
                Dim nodes As New List(Of element)

                ' A supply target must have no board yet and the same type as the export board.
                ' Either mismatch is refused with a message.
                If TypeOf _main.TreeView1.SelectedNode Is supply Then
                    If _main.TreeView1.SelectedNode.Nodes.Count = 0 Then
                        _main.TreeView1.SkipTreeSelectEvent = True
                        Dim sup_node = CType(_main.TreeView1.SelectedNode, supply)
                        If sup_node.type = selectedBoard.type Then
                            _main.Cursor = Cursors.WaitCursor
                            ' Layout and redraw are disabled with tokens while the hierarchy is
                            ' inserted. Layout is re-enabled before the per-board _RunLayout
                            ' calls, and redraw after them.
                            Dim layoutGuid = _main._schematics_control._ptr_root.DisableLayout
                            Dim redrawGuid = _main._schematics_control._ptr_root.DisableRedraw
                            AddDb(_main, sup_node, TreeView1.SelectedNode, nodes)
                            _main._schematics_control._ptr_root.EnableLayout(layoutGuid)
                            If Functions._MainForm.SplashScreenManager1.IsSplashFormVisible Then Functions._MainForm.SplashScreenManager1.CloseWaitForm()
                            Functions._MainForm.SplashScreenManager1.ShowWaitForm()
                            Functions._MainForm.SplashScreenManager1.SetWaitFormDescription("Layout")
                            For Each node In nodes
                                node.Tag._RunLayout()
                            Next
                            _main._schematics_control._ptr_root.EnableRedraw(redrawGuid, True)
                            If sup_node.Nodes.Count > 0 Then
                                ' Manual-mode layout runs on the supply's first board, which is
                                ' the one just added because the supply was empty.
                                _main.ManualModeLayoutDb(CType(sup_node.Nodes(0), db))
                            End If

                            _main.Cursor = Cursors.Default
                            If Functions._MainForm.SplashScreenManager1.IsSplashFormVisible Then Functions._MainForm.SplashScreenManager1.CloseWaitForm()
                        Else
                            MessageBox.Show("The main supply must have the same phase as the main DB", "Message",
                                            MessageBoxButtons.OK,
                                            MessageBoxIcon.Error)
                            _main.TreeView1.SkipTreeSelectEvent = False
                            Return
                        End If
                        _main.TreeView1.SkipTreeSelectEvent = False
                    Else
                        MessageBox.Show("The main supply has already a main DB", "Message", MessageBoxButtons.OK,
                                        MessageBoxIcon.Error)
                        Return
                    End If
                ElseIf TypeOf _main.TreeView1.SelectedNode Is db Then
                    Dim db_node = CType(_main.TreeView1.SelectedNode, db)
                    ' Only switchboards accept inserted boards. Any other board only shows a
                    ' message.
                    If db_node.isSwitchboard Then
                        _main.Cursor = Cursors.WaitCursor
                        Dim layoutGuid = _main._schematics_control._ptr_root.DisableLayout
                        Dim redrawGuid = _main._schematics_control._ptr_root.DisableRedraw

                        ' For type 1 targets, the export board takes the target's colour before
                        ' copying, so the copies carry that colour.
                        If db_node.type = 1 Then
                            CType(TreeView1.SelectedNode, db).__color = db_node.__color
                        End If
                        AddDb(_main, db_node, TreeView1.SelectedNode, nodes)

                        ' The target board's drawing is updated and its conductor redrawn before
                        ' layout is enabled again.
                        db_node.Tag.Update()
                        CType(db_node.Tag, PelmeRa.Primitives.CircuitOM).RaiseDrawConductor()
                        _main._schematics_control._ptr_root.EnableLayout(layoutGuid)
                        If Functions._MainForm.SplashScreenManager1.IsSplashFormVisible Then Functions._MainForm.SplashScreenManager1.CloseWaitForm()
                        Functions._MainForm.SplashScreenManager1.ShowWaitForm()
                        Functions._MainForm.SplashScreenManager1.SetWaitFormDescription("Layout")
                        For Each node In nodes
                            node.Tag._RunLayout()
                        Next

                        If Functions._MainForm.SplashScreenManager1.IsSplashFormVisible Then Functions._MainForm.SplashScreenManager1.CloseWaitForm()
                        _main._schematics_control._ptr_root.EnableRedraw(redrawGuid, True)
                        _main.Cursor = Cursors.Default
                    Else
                        MessageBox.Show("Insert to Distribution Board elements is not supported at the moment", "Message", MessageBoxButtons.OK,
                                    MessageBoxIcon.Information)
                    End If
                End If

            Else
                MessageBox.Show("Please select a DB first!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If

            ' Runs on every path that reaches here, including one where the project selection was
            ' neither a supply nor a board and nothing was inserted.
            _main._schematics_control.ActiveDoc.ZoomExtents()
            _main._schematics_control.ActiveDoc.Redraw(True)
            _main.updatecalcs(False)

            _main.TreeView1.ExpandAll()
            If _main.TreeView1.SelectedNode IsNot Nothing Then
                _main.TreeView1.SelectedNode.EnsureVisible()
            End If
            _main.TreeView1.SkipTreeSelectEvent = False
        End If

    End Sub


    ''' <summary>
    ''' Order must match the items of ToolStripComboBox1, because Find casts its SelectedIndex
    ''' directly to this enum.
    ''' </summary>
    Enum FindOptions
        JobID
        InstallationTel
        InstallationPostCode
        Year
    End Enum

    ''' <summary>
    ''' Found holds the current hits and nextFind the hit on show. Found is Nothing when no search
    ''' has run since the text, mode or loaded data changed.
    ''' </summary>
    Dim Found As List(Of Tree.TreeNode)
    Dim nextFind As Tree.TreeNode
    ''' <summary>
    ''' True only while a client's nodes are added to the tree.
    ''' </summary>
    Private building As Boolean

    ''' <summary>
    ''' Searches case-insensitively. Job id and year use the node dictionaries, with year matched as
    ''' a prefix. Telephone and postcode scan only the second tree level and compare node text with
    ''' spaces removed, e.g. "12 34" finds a node whose text contains "Tel: 1234".
    ''' </summary>
    Public Sub Find()
        nextFind = Nothing
        Found = New List(Of Tree.TreeNode)
        ' An index of -1 or beyond the enum matches no branch and leaves Found empty.
        Dim Search As FindOptions = CType(ToolStripComboBox1.SelectedIndex, FindOptions)

        If Search = FindOptions.JobID Then
            For Each node In TreeNoode_JobID.Keys
                If TreeNoode_JobID(node).ToLower.Contains(TextFind.Text.ToLower) Then
                    Found.Add(node)
                End If
            Next
        ElseIf Search = FindOptions.InstallationTel Then
            For Each topNode As Tree.TreeNode In TreeView1.Nodes
                For Each childNode As Tree.TreeNode In topNode.Nodes
                    Dim chi As Tree.TreeNode = childNode
                    If chi.Text.ToLower.Replace(" ", "").Contains(("tel: " & TextFind.Text.ToLower).Replace(" ", "")) Then
                        Found.Add(chi)
                    End If
                Next
            Next
        ElseIf Search = FindOptions.InstallationPostCode Then
            For Each topNode As Tree.TreeNode In TreeView1.Nodes
                For Each childNode As Tree.TreeNode In topNode.Nodes
                    Dim chi As Tree.TreeNode = childNode
                    If chi.Text.ToLower.Replace(" ", "").Contains(("postcode: " & TextFind.Text.ToLower).Replace(" ", "")) Then
                        Found.Add(chi)
                    End If
                Next
            Next
        ElseIf Search = FindOptions.Year Then
            For Each node In TreeNoode_Year.Keys
                If TreeNoode_Year(node).ToLower.StartsWith(TextFind.Text.ToLower) Then
                    Found.Add(node)
                End If
            Next
        End If

        ' The first hit is selected, or the selection is cleared when there is none. The label
        ' shows "Next 1/n", "Found 1" or "Found 0".
        If Found.Count > 0 Then nextFind = Found(0)
        If Found.Count > 1 Then
            ToolStripButtonNext.Text = "Next 1/" & Found.Count
        ElseIf Found.Count = 1 Then
            ToolStripButtonNext.Text = "Found 1"
        Else
            ToolStripButtonNext.Text = "Found 0"
        End If
        TreeView1.SelectedNode = nextFind
        ToolStripButtonNext.Visible = True
    End Sub

    ''' <summary>
    ''' The first click after any change runs Find. Later clicks cycle through the hits and wrap
    ''' from last to first, e.g. with 3 hits, "Next 3/3" is followed by "Next 1/3". With one or no
    ''' hit, further clicks do nothing.
    ''' </summary>
    Private Sub ToolStripButtonNext_Click(sender As Object, e As EventArgs) Handles ToolStripButtonNext.Click
        If Found Is Nothing Then
            Find()
            Return
        End If

        If Found.Count > 1 Then
            Dim i As Integer = Found.IndexOf(nextFind)
            ' A nextFind that is no longer in Found restarts the cycle at the first hit.
            If i < 0 Then
                i = 0
            ElseIf i = Found.Count - 1 Then
                i = 0
            Else
                i += 1
            End If
            If i = Found.Count Then i = 0
            ToolStripButtonNext.Text = "Next " & (i + 1) & "/" & Found.Count
            nextFind = Found(i)
            TreeView1.SelectedNode = nextFind
        End If
    End Sub

    ''' <summary>
    ''' Enter acts like the Next button. Setting Handled stops the key from also reaching the text
    ''' box.
    ''' </summary>
    Private Sub TextFind_KeyDown(sender As Object, e As KeyEventArgs) Handles TextFind.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            ToolStripButtonNext.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Editing the search text discards the results, so the next click searches again.
    ''' </summary>
    Private Sub TextFind_TextChanged(sender As Object, e As EventArgs) Handles TextFind.TextChanged
        Found = Nothing
        nextFind = Nothing
        ToolStripButtonNext.Text = "Find"
    End Sub

    ''' <summary>
    ''' Changing the search mode discards the results in the same way.
    ''' </summary>
    Private Sub ToolStripComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged
        Found = Nothing
        nextFind = Nothing
        ToolStripButtonNext.Text = "Find"
    End Sub

    ''' <summary>
    ''' Shared by two menu items, told apart by sender. It creates a certificate from the selected
    ''' certificate node and, for the "with DBs" item, adds test sheets for that certificate's
    ''' boards. Any error from the whole process is turned into a single message.
    ''' </summary>
    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles InsertSelectedCertificateToolStripMenuItem.Click, InsertSelectedCertificateWithDBsToolStripMenuItem.Click
        Try
            Dim _main As main
            Try
                _main = ElectricalOMCommon.Functions._ActiveMain()
            Catch ex As Exception
                MessageBox.Show("Active Project not found. Please create a project first", "Message", MessageBoxButtons.OK,
                                MessageBoxIcon.Error)
                Return
            End Try
            If _main Is Nothing Then
                MessageBox.Show("Active Project not found. Please create a project first", "Message", MessageBoxButtons.OK,
                                MessageBoxIcon.Error)
                Return
            End If

            If _main IsNot Nothing Then
                ' The certificate is added and refreshed through UKForms, so nothing proceeds
                ' without it.
                If _main.UKForms Is Nothing Then
                    MessageBox.Show("You need the UK Forms add-on for this action!", "Message", MessageBoxButtons.OK,
                                  MessageBoxIcon.Warning)
                    Return
                End If

                If TreeView1.SelectedNode IsNot Nothing Then
                    If TypeOf CObj(TreeView1.SelectedNode).XTag Is XElement Then
                        Dim ele As XElement = CObj(TreeView1.SelectedNode).XTag

                        If ele.Name.LocalName = "CertificateDetails" Then
                            Dim c As CertificateBase = Nothing
                            ' CertFormatID text is converted straight to the enum. A value outside
                            ' the listed cases leaves c as Nothing and the certificate is refused.
                            ' A missing or non-numeric element throws, which the outer Catch
                            ' reports.
                            Dim certFormat As FTimportFunctions.FTCertFormat = CType(CObj(TreeView1.SelectedNode).XTag.Element("CertFormatID").Value, FTimportFunctions.FTCertFormat)

                            Select Case certFormat
                                Case FTimportFunctions.FTCertFormat.EIC, FTimportFunctions.FTCertFormat.EIC_A1, FTimportFunctions.FTCertFormat.EIC_A2, FTimportFunctions.FTCertFormat.EIC_NICEIC
                                    c = New ElectricalInstallationCertificate With {.Category = CertificateBase.EnumCertificateCategory.ElectricalInstallationCertificate}
                                Case FTimportFunctions.FTCertFormat.EICR, FTimportFunctions.FTCertFormat.EICR_A1, FTimportFunctions.FTCertFormat.EICR_17th, FTimportFunctions.FTCertFormat.EICR_NICEIC
                                    c = New ElectricalInstallationConditionReport With {.Category = CertificateBase.EnumCertificateCategory.DomesticElectricalInstallationConditionReport}
                            End Select

                            If c Is Nothing Then
                                MessageBox.Show("This type of Certificate is not supported", "Message",
                                                MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Return
                            End If

                            ' The certificate number is CertPrefix followed by CertificateNumber,
                            ' e.g. "EI" and "123" give "EI123". Both parts start empty so an
                            ' absent element adds nothing.
                            c.ProjectID = ""
                            FTimportFunctions.SetStingXValue(c.ProjectID, ele.Element("JobID"))
                            c.CertificateNumber = ""
                            FTimportFunctions.SetStingXValue(c.CertificateNumber, ele.Element("CertPrefix"))
                            Dim CertificateNumber As String = ""
                            FTimportFunctions.SetStingXValue(CertificateNumber, ele.Element("CertificateNumber"))
                            c.CertificateNumber &= CertificateNumber
                            ' A missing Date element throws on .Value, and that error is swallowed
                            ' here. Text that does not parse leaves CertificateDate at TryParse's
                            ' failure value, DateTime.MinValue.
                            Try
                                Date.TryParse(ele.Element("Date").Value, c.CertificateDate)
                            Catch ex As Exception

                            End Try


                            Select Case certFormat
                                Case FTimportFunctions.FTCertFormat.EIC, FTimportFunctions.FTCertFormat.EIC_A1, FTimportFunctions.FTCertFormat.EIC_A2, FTimportFunctions.FTCertFormat.EIC_NICEIC
                                    If ele.Element("ElectricalWorks") IsNot Nothing Then
                                        FTimportFunctions.setEIC_Page1(c, ele.Element("ElectricalWorks"))
                                    End If
                                    If ele.Element("ElectricalWorksPage2") IsNot Nothing Then
                                        FTimportFunctions.setEIC_Page2(c, ele.Element("ElectricalWorksPage2"))
                                    End If
                                Case FTimportFunctions.FTCertFormat.EICR, FTimportFunctions.FTCertFormat.EICR_A1, FTimportFunctions.FTCertFormat.EICR_17th, FTimportFunctions.FTCertFormat.EICR_NICEIC
                                    ' Condition-report page data comes from the
                                    ' electrical-conditions table, or otherwise from the
                                    ' periodic-inspection table, both keyed by
                                    ' CertificateDetailID. With neither, only the header fields
                                    ' above are set.
                                    If FTimportFunctions.xElectricalConditions.ContainsKey(ele.Element("CertificateDetailID").Value) OrElse FTimportFunctions.xPeriodicInspection.ContainsKey(ele.Element("CertificateDetailID").Value) Then
                                        Dim Page3 As XElement
                                        If FTimportFunctions.xElectricalConditions.ContainsKey(ele.Element("CertificateDetailID").Value) Then
                                            Page3 = FTimportFunctions.xElectricalConditions(ele.Element("CertificateDetailID").Value)
                                        Else
                                            Page3 = FTimportFunctions.xPeriodicInspection(ele.Element("CertificateDetailID").Value)
                                        End If
                                        ' This cast holds because every format in this Case
                                        ' created an ElectricalInstallationConditionReport above.
                                        Dim eicr As ElectricalInstallationConditionReport = c
                                        eicr.P1_B_Purpose = MobileEOMFunctions.getValueForTest(Page3, "Purpose")
                                        ' CBool converts boolean text such as "true". Other text
                                        ' throws, and the outer Catch then abandons the whole
                                        ' insert.
                                        eicr.P1_C_Premises_Domestic = CBool(MobileEOMFunctions.getValueForTest(Page3, "IsDomestic"))
                                        ' The domestic flag decides the category, replacing the
                                        ' one set when the report was created.
                                        If eicr.P1_C_Premises_Domestic Then
                                            c.Category = CertificateBase.EnumCertificateCategory.DomesticElectricalInstallationConditionReport
                                        Else
                                            c.Category = CertificateBase.EnumCertificateCategory.NonDomesticElectricalInstallationConditionReport
                                        End If
                                        eicr.P1_C_Premises_Commercial = CBool(MobileEOMFunctions.getValueForTest(Page3, "IsCommercial"))
                                        eicr.P1_C_Premises_Industrial = CBool(MobileEOMFunctions.getValueForTest(Page3, "IsIndustrial"))
                                        eicr.P1_C_Premises_Other_Description = MobileEOMFunctions.getValueForTest(Page3, "DescOfPremises")
                                        ' The other-premises box is ticked whenever a premises
                                        ' description is present.
                                        If eicr.P1_C_Premises_Other_Description.Length > 0 Then eicr.P1_C_Premises_Other = True
                                        eicr.P1_C_AgeOfInstallation = MobileEOMFunctions.getValueForTest(Page3, "EstAgeOfOrigin")
                                        eicr.P1_C_EvidenceOfAletrnation = CBool(MobileEOMFunctions.getValueForTest(Page3, "EvidenceOfAlterations"))
                                        eicr.P1_C_EvidenceOfAletrnation_Years = MobileEOMFunctions.getValueForTest(Page3, "EstAgeOfAlterations")
                                        eicr.NAPrevInspectionDate = CBool(MobileEOMFunctions.getValueForTest(Page3, "DateInspectedUnknown"))
                                        eicr.P1_C_Prev_Cert_No = MobileEOMFunctions.getValueForTest(Page3, "PreviousCertNo")
                                        eicr.P1_C_Records_Available = CBool(MobileEOMFunctions.getValueForTest(Page3, "RecordsAvailable"))
                                        eicr.P1_C_Records_HeldBy = MobileEOMFunctions.getValueForTest(Page3, "RecordsHeldBy")
                                        eicr.P1_D_Extend = MobileEOMFunctions.getValueForTest(Page3, "Extent")
                                        eicr.P1_D_AgreedLimitations = MobileEOMFunctions.getValueForTest(Page3, "Limitations")
                                        eicr.P1_D_AgreedWith = MobileEOMFunctions.getValueForTest(Page3, "AgreedWithName")
                                        eicr.P1_D_OperationalLimitations = MobileEOMFunctions.getValueForTest(Page3, "OperationalLimitations")
                                        eicr.P1_E_Summary = MobileEOMFunctions.getValueForTest(Page3, "GeneralCondition")
                                        ' Interval unit: "1" gives months, "2" gives weeks, and
                                        ' anything else gives years. The interval value itself is
                                        ' prefixed, so "5" gives "5 years" and "1" gives "1
                                        ' Month(s)".
                                        Dim NextInspectionYearMonth As String = " years"
                                        If MobileEOMFunctions.getValueForTest(Page3, "NextTestInterval") = "1" Then
                                            NextInspectionYearMonth = " Month(s)"
                                        ElseIf MobileEOMFunctions.getValueForTest(Page3, "NextTestInterval") = "2" Then
                                            NextInspectionYearMonth = " Week(s)"
                                        End If
                                        eicr.P3_I_NextInspection = MobileEOMFunctions.getValueForTest(Page3, "NextTestInterval") & NextInspectionYearMonth
                                        FTimportFunctions.setEICR_Page3(c, Page3)
                                        If FTimportFunctions.xEICRRecommendations.ContainsKey(ele.Element("CertificateDetailID").Value) Then
                                            ' Recommendations for this certificate are turned into
                                            ' observations linked back to the report through _Ref.
                                            Dim observations As New List(Of DBObservation)
                                            For Each x In FTimportFunctions.xEICRRecommendations(ele.Element("CertificateDetailID").Value)
                                                Dim item As DBObservation = New DBObservation
                                                item._Ref = eicr
                                                item.Observation = MobileEOMFunctions.getValueForTest(x, "Recommendation")
                                                item.ClassificationCode = MobileEOMFunctions.getValueForTest(x, "Code")
                                                item.ItemNo = MobileEOMFunctions.getValueForTest(x, "ItemNo")
                                                ' Codes "1" to "3" become "C1" to "C3" and "4"
                                                ' becomes "FI". A true FIR flag then forces "FI"
                                                ' whatever the code was.
                                                If item.ClassificationCode = "1" Then
                                                    item.ClassificationCode = "C1"
                                                ElseIf item.ClassificationCode = "2" Then
                                                    item.ClassificationCode = "C2"
                                                ElseIf item.ClassificationCode = "3" Then
                                                    item.ClassificationCode = "C3"
                                                ElseIf item.ClassificationCode = "4" Then
                                                    item.ClassificationCode = "FI"
                                                End If
                                                If CBool(MobileEOMFunctions.getValueForTest(x, "FIR")) Then item.ClassificationCode = "FI"
                                                observations.Add(item)
                                            Next

                                            ' Observations are sorted ascending by ItemNo, using
                                            ' that property's own comparison, before being added
                                            ' to the report.
                                            If observations.Count > 1 Then
                                                observations.Sort(Function(a As DBObservation, b As DBObservation) As Integer
                                                             If a.ItemNo > b.ItemNo Then
                                                                 Return 1

                                                             ElseIf a.ItemNo < b.ItemNo Then
                                                                 Return -1
                                                             Else
                                                                 Return 0
                                                             End If

                                                         End Function)
                                            End If
                                            For Each x In observations
                                                eicr.Observations.Add(x)
                                            Next
                                        End If
                                    End If
                            End Select

                            ' With the "with DBs" item, a certificate node without children takes
                            ' its boards from the first child of its great-grandparent. Otherwise
                            ' it takes them from every "Boards" child of the certificate node.
                            ' all=True adds nested boards too, and totalBoards counts the sheets
                            ' created.
                            Dim totalBoards As Integer = 0
                            If sender Is InsertSelectedCertificateWithDBsToolStripMenuItem Then
                                If TreeView1.SelectedNode.Nodes.Count = 0 Then
                                    For Each nd As Tree.TreeNode In TreeView1.SelectedNode.Parent.Parent.Parent.Nodes(0).Nodes
                                        If TypeOf nd Is db Then
                                            AddDbTest(nd, c, True, totalBoards)
                                        End If
                                    Next
                                Else
                                    For Each mainNode As Tree.TreeNode In TreeView1.SelectedNode.Nodes
                                        If mainNode.Text = "Boards" Then
                                            For Each nd As Tree.TreeNode In mainNode.Nodes
                                                If TypeOf nd Is db Then
                                                    AddDbTest(nd, c, True, totalBoards)
                                                End If
                                            Next
                                        End If
                                    Next
                                End If
                            End If

                            ' The certificate joins the project only after all its test sheets are
                            ' attached, and the forms list is refreshed to show it.
                            _main.ProjectData.Certificates.Add(c)
                            _main.UKForms.RefreshCerts()

                            If sender Is InsertSelectedCertificateWithDBsToolStripMenuItem Then
                                MessageBox.Show("Certificate added!" & vbNewLine & "Total DBs: " & totalBoards, "Message",
                                                MessageBoxButtons.OK,
                                                MessageBoxIcon.Information)
                            Else
                                MessageBox.Show("Certificate added!", "Message",
                                                MessageBoxButtons.OK,
                                                MessageBoxIcon.Information)
                            End If
                            Return
                        End If
                    End If
                End If
                ' Reached when nothing is selected, the node has no XElement, or the element is
                ' not CertificateDetails.
                MessageBox.Show("Please select a certificate first!", "Message", MessageBoxButtons.OK,
                                MessageBoxIcon.Warning)
            Else
                MessageBox.Show("No active project found! Please create a new project first!", "Message",
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Warning)
            End If
        Catch ex As Exception
            MessageBox.Show("Error! " & ex.Message, "Message",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Adds test sheets to the certificate open in the certificate form, which must be an
    ''' installation certificate or a condition report. A selected board adds only itself
    ''' (all=False). A "Boards" folder adds each of its boards together with their nested boards.
    ''' </summary>
    Private Sub ToolStripButtonAddBoardsToCert_Click(sender As Object, e As EventArgs) Handles InsertSelectedDBToTheActiveCertificateToolStripMenuItem.Click
        If TreeView1.SelectedNode IsNot Nothing Then
            Dim _main As main

            Try
                _main = ElectricalOMCommon.Functions._ActiveMain()
            Catch ex As Exception
                MessageBox.Show("Active Project not found. Please create a project first", "Message", MessageBoxButtons.OK,
                                MessageBoxIcon.Error)
                Return
            End Try
            If _main Is Nothing Then
                MessageBox.Show("Active Project not found. Please create a project first", "Message", MessageBoxButtons.OK,
                                MessageBoxIcon.Error)
                Return
            End If

            If _main IsNot Nothing AndAlso
               _main.UKForms IsNot Nothing AndAlso
               _main.UKForms.ActiveCertificateForm IsNot Nothing Then
                If TypeOf _main.UKForms.ActiveCertificateForm.c Is ElectricalInstallationCertificate OrElse TypeOf _main.UKForms.ActiveCertificateForm.c Is ElectricalInstallationConditionReport Then
                    If TypeOf TreeView1.SelectedNode Is db Then
                        Dim totalBoards As Integer = 0
                        AddDbTest(TreeView1.SelectedNode, _main.UKForms.ActiveCertificateForm.c, False, totalBoards)
                        MessageBox.Show("The DBs are added to the active certificate!", "Message", MessageBoxButtons.OK,
                                        MessageBoxIcon.Information)
                    Else
                        If TreeView1.SelectedNode.Text = "Boards" AndAlso TreeView1.SelectedNode.Nodes.Count > 0 Then
                            Dim totalBoards As Integer = 0
                            For Each nd As Tree.TreeNode In TreeView1.SelectedNode.Nodes
                                If TypeOf nd Is db Then
                                    AddDbTest(nd, _main.UKForms.ActiveCertificateForm.c, True, totalBoards)
                                End If
                            Next

                            MessageBox.Show("The DBs are added to the active certificate!" & vbNewLine & "Total DBs:" & totalBoards, "Message", MessageBoxButtons.OK,
                                            MessageBoxIcon.Information)
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Creates a DBTest on c for db, fills it from the board's export XML and adds one row per
    ''' child node. Boards whose plan prefix starts with "Sub Mains(" get no sheet, but their
    ''' sub-boards are still visited when all is True. totalBoards goes up by one for each sheet
    ''' created.
    ''' </summary>
    Public Sub AddDbTest(db As db, c As CertificateBase, all As Boolean, ByRef totalBoards As Integer)
        If Not db._PlanPrefix.StartsWith("Sub Mains(") Then
            ' The sheet is attached to c before its fields are filled. Description is first taken
            ' from the board and then replaced by BoardName from the XML.
            Dim dbTest As New DBTest(Nothing, c, False, db.type)
            dbTest.Description = db.Description
            c.AddDBTest(dbTest)
            totalBoards += 1

            ' Page3 starts as the board's own export element and is later switched to the test
            ' element and then to each circuit's element.
            Dim Page3 As XElement = CType(db, element).FTXelement_TMP_DB
            dbTest.Location = MobileEOMFunctions.getValueForTest(Page3, "Location")
            dbTest.Description = MobileEOMFunctions.getValueForTest(Page3, "BoardName")
            dbTest.Tested_by_name = MobileEOMFunctions.getValueForTest(Page3, "InspectorName")

            dbTest.RCD_mA = MobileEOMFunctions.getValueForTest(Page3, "RCDRating")
            dbTest.RCD_Poles = MobileEOMFunctions.getValueForTest(Page3, "RCDNoOfPoles")
            dbTest.RCD_BSEN = MobileEOMFunctions.getValueForTest(Page3, "RCDDevice")

            ' Export phase codes map as "1" to "3", "2" to "1(L1)", "3" to "1(L2)" and "4" to
            ' "1(L3)". Any other value empties the field.
            dbTest.NoOfPhases = MobileEOMFunctions.getValueForTest(Page3, "Phases")
            If dbTest.NoOfPhases = "1" Then
                dbTest.NoOfPhases = "3"
            ElseIf dbTest.NoOfPhases = "2" Then
                dbTest.NoOfPhases = "1(L1)"
            ElseIf dbTest.NoOfPhases = "3" Then
                dbTest.NoOfPhases = "1(L2)"
            ElseIf dbTest.NoOfPhases = "4" Then
                dbTest.NoOfPhases = "1(L3)"
            Else
                dbTest.NoOfPhases = ""
            End If

            dbTest.Nominal_Voltage = MobileEOMFunctions.getValueForTest(Page3, "Voltage")
            dbTest.OCPD_BSEN = MobileEOMFunctions.getValueForTest(Page3, "ProtectionBS")
            dbTest.OCPD_Rating = MobileEOMFunctions.getValueForTest(Page3, "ProtectionRating")

            ' Test-result fields are read from the board's separate test element when one was
            ' stored, otherwise from the board element used above.
            If CType(db, element).FTXelement_TMP_DBTest IsNot Nothing Then
                Page3 = CType(db, element).FTXelement_TMP_DBTest
            End If
            dbTest.RCD_iDn = MobileEOMFunctions.getValueForTest(Page3, "RCD_Time_In")
            dbTest.RCD_5iDn = MobileEOMFunctions.getValueForTest(Page3, "RCD_Time_150mA")
            dbTest.Zs = MobileEOMFunctions.getValueForTest(Page3, "ImpedenceZs")
            dbTest.Ipf = MobileEOMFunctions.getValueForTest(Page3, "ProspectiveFault")

            dbTest.Supply_Polarity = MobileEOMFunctions.getValueForTest(Page3, "ConfirmationOfSupplyPolarity")
            dbTest.Phase_Sequence = MobileEOMFunctions.getValueForTest(Page3, "PhaseRotation")
            ' "true" and "false" become the tick and cross symbols, and any other text is kept as
            ' it is. Type 1 boards always get "N/A" for phase sequence.
            If dbTest.Supply_Polarity = "true" Then
                dbTest.Supply_Polarity = ElectricalOMCommon.Functions.TickSymbol
            ElseIf dbTest.Supply_Polarity = "false" Then
                dbTest.Supply_Polarity = ElectricalOMCommon.Functions.XSymbol
            End If
            If CType(db, element).type = 1 Then
                dbTest.Phase_Sequence = "N/A"
            ElseIf dbTest.Phase_Sequence = "true" Then
                dbTest.Phase_Sequence = ElectricalOMCommon.Functions.TickSymbol
            ElseIf dbTest.Phase_Sequence = "false" Then
                dbTest.Phase_Sequence = ElectricalOMCommon.Functions.XSymbol
            End If

            ' dateCreated keeps the raw text even when it does not parse, because each row below
            ' stores it as its created and modified date.
            Dim dateCreated As String = ""
            Try
                dateCreated = MobileEOMFunctions.getValueForTest(Page3, "Date")
                Dim d As DateTime
                If dateCreated IsNot Nothing AndAlso dateCreated.Length > 0 AndAlso DateTime.TryParse(dateCreated, d) Then
                    dbTest.Tested_by_date = d
                End If
            Catch ex As Exception

            End Try
            ' Instrument serial numbers come from the same element as the test results above.
            dbTest.Test_InsulationResistance_Instrument = MobileEOMFunctions.getValueForTest(Page3, "Instrument_Insulation_SN")
            dbTest.Test_Continuity_Instrument = MobileEOMFunctions.getValueForTest(Page3, "Instrument_Cont_SN")
            dbTest.Test_EarthFaultLoop_Instrument = MobileEOMFunctions.getValueForTest(Page3, "Instrument_Loop_SN")
            dbTest.Test_RCD_Instrument = MobileEOMFunctions.getValueForTest(Page3, "Instrument_RCD_SN")
            dbTest.Test_MultiFunctional_Instrument = MobileEOMFunctions.getValueForTest(Page3, "Instrument_MultiFunc_SN")
            dbTest.Test_ElectrodeResistance_Instrument = MobileEOMFunctions.getValueForTest(Page3, "Instrument_Electrode_SN")

            ' SupplyFrom names the parent board. When that parent is a "Sub Mains(" board under
            ' another board, the grandparent's prefix is used instead. A board whose parent is not
            ' a board gets no SupplyFrom.
            If TypeOf db.Parent Is db Then
                Dim mainDB As db = db.Parent
                If mainDB._PlanPrefix.StartsWith("Sub Mains(") AndAlso TypeOf mainDB.Parent Is db Then
                    mainDB = mainDB.Parent
                    dbTest.SupplyFrom = CType(mainDB, element)._PlanPrefix
                Else
                    dbTest.SupplyFrom = CType(mainDB, element)._PlanPrefix
                End If
            End If

            ' Every child node becomes a row, sub-boards included, since each one is cast to
            ' element without a type check.
            For Each circuit As Tree.TreeNode In db.Nodes
                Dim circ As element = circuit
                ' Each row takes the circuit's type, so single- and multi-phase rows are built to
                ' match.
                Dim eicR As DBRow = New DBRow(Nothing, dbTest, circ.type)
                dbTest.AddDBRow(eicR)
                ' Mobile test results are copied in first, and the circuit's XML fields are
                ' assigned after them.
                If circ.MobileEOM_Test IsNot Nothing AndAlso circ.MobileEOM_Test.Count > 0 Then
                    eicR.CopyTestResultsFromMobileEOM(circ.MobileEOM_Test(0))
                End If

                eicR.DateCreatedMobileEOM = dateCreated
                eicR.DateModifiedMobileEOM = dateCreated

                ' Page3 now points at the circuit's own export element for the rest of this row.
                Page3 = circ.FTXelement_TMP
                eicR.CircuitNo = MobileEOMFunctions.getValueForTest(Page3, "CircuitNumber")

                ' Phase suffix: "1" adds ".TP", "2" adds ".L1", "3" adds ".L2" and "4" adds ".L3".
                ' For example, CircuitNumber "3" with PhaseID "2" gives "3.L1". Any other id adds
                ' nothing.
                Select Case MobileEOMFunctions.getValueForTest(Page3, "PhaseID")
                    Case "1"
                        eicR.CircuitNo &= ".TP"
                    Case "2"
                        eicR.CircuitNo &= ".L1"
                    Case "3"
                        eicR.CircuitNo &= ".L2"
                    Case "4"
                        eicR.CircuitNo &= ".L3"
                End Select

                eicR.Description = MobileEOMFunctions.getValueForTest(Page3, "CircuitName")
                eicR.TypeOfWiring = MobileEOMFunctions.getValueForTest(Page3, "WiringType")
                eicR.ReferenceMethod = MobileEOMFunctions.getValueForTest(Page3, "ReferenceMethod")
                eicR.NoOfPointsServed = MobileEOMFunctions.getValueForTest(Page3, "NoOfPoints")
                eicR.maxTime = MobileEOMFunctions.getValueForTest(Page3, "MaxDisconnectTime")
                eicR.OPD_BSEN = MobileEOMFunctions.getValueForTest(Page3, "ProtectionBS")
                eicR.OPD_Type = MobileEOMFunctions.getValueForTest(Page3, "ProtectionType")
                eicR.OPD_Rating = MobileEOMFunctions.getValueForTest(Page3, "ProtectionRating")
                eicR.OPD_Capacity = MobileEOMFunctions.getValueForTest(Page3, "Capacity")
                eicR.RCD_mA = MobileEOMFunctions.getValueForTest(Page3, "RCDOperatingCurrent")
                eicR.MaxZs = MobileEOMFunctions.getValueForTest(Page3, "MaxZs")
                eicR.Live = MobileEOMFunctions.getValueForTest(Page3, "ConductorLiveSize")
                eicR.cpc = MobileEOMFunctions.getValueForTest(Page3, "ConductorCPCSize")

                ' Rows described as "SPARE" call MakeAllNAIfEmpty after their fields are filled.
                If eicR.Description = "SPARE" Then
                    eicR.MakeAllNAIfEmpty()

                End If

            Next
        End If

        ' The recursion sits outside the "Sub Mains(" check, so boards nested under a skipped
        ' board still get sheets.
        If all Then
            For Each nd As Tree.TreeNode In db.Nodes
                If TypeOf nd Is db Then
                    AddDbTest(nd, c, all, totalBoards)
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Clears the shared XML tables in FTimportFunctions when the form closes. Insert actions after
    ''' the form is reopened therefore need an archive loaded again.
    ''' </summary>
    Private Sub FTImport_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        FTimportFunctions.xElectricalConditions = Nothing
        FTimportFunctions.xEICRRecommendations = Nothing
        FTimportFunctions.xClients = Nothing
        FTimportFunctions.xCompanies = Nothing
        FTimportFunctions.xEngineers = Nothing
        FTimportFunctions.xInstallations = Nothing
        FTimportFunctions.xTowns = Nothing
        FTimportFunctions.xCounties = Nothing
        FTimportFunctions.xAddresses = Nothing
        FTimportFunctions.xBoards = Nothing
        FTimportFunctions.xMasterBoards = Nothing
        FTimportFunctions.xCertificates = Nothing
        FTimportFunctions.xCircuits = Nothing
        FTimportFunctions.xMasterCircuits = Nothing
        FTimportFunctions.xEICPage1 = Nothing
        FTimportFunctions.xEICPage2 = Nothing
        FTimportFunctions.xTestResultsLast = Nothing
        FTimportFunctions.xDBTestResultsLast = Nothing
        FTimportFunctions.xPeriodicInspection = Nothing
    End Sub

    ''' <summary>
    ''' Rebuilds the tree for the chosen client, returning early while FTimportFunctions reports a
    ''' load in progress. xClients is indexed by SelectedIndex, so the combo items must be in the
    ''' same order as xClients.
    ''' </summary>
    Private Sub ComboBoxClients_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxClients.SelectedIndexChanged
        If FTimportFunctions.UnderFTLoad Then Return
        If ComboBoxClients.SelectedIndex >= 0 Then
            TreeView1.Nodes.Clear()
            Dim _main As main
            Try
                _main = ElectricalOMCommon.Functions._ActiveMain()
            Catch ex As Exception
                MessageBox.Show("Active Project not found. Please create a project first", "Message", MessageBoxButtons.OK,
                                MessageBoxIcon.Error)
                Return
            End Try
            If _main Is Nothing Then
                MessageBox.Show("Active Project not found. Please create a project first", "Message", MessageBoxButtons.OK,
                                MessageBoxIcon.Error)
                Return
            End If
            Cursor = Cursors.WaitCursor
            _main.Cursor = Cursors.WaitCursor
            ' The job-id index is reset before ImportFT builds the new nodes, so Find by job id
            ' cannot return nodes from a previous client.
            TreeNoode_JobID = New Dictionary(Of Tree.TreeNode, String)
            Dim client As XElement = FTimportFunctions.xClients(ComboBoxClients.SelectedIndex)
            Dim importedNodes As List(Of Tree.TreeNode) = FTimportFunctions.ImportFT(client, Me)
            ' building is set only while the nodes are added, so AfterSelect ignores the
            ' selections this causes.
            building = True
            TreeView1.BeginUpdate()
            TreeView1.Nodes.Clear()
            For Each node In importedNodes
                TreeView1.Nodes.Add(node)
                node.Expand()
            Next
            TreeView1.EndUpdate()
            building = False
            ' The search is reset because the tree it indexed has been replaced.
            Found = Nothing
            nextFind = Nothing
            ToolStripButtonNext.Text = "Find"
            _main.Cursor = Cursors.Default
            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Passes the loaded client, address, installation, county and town tables to the forms add-on.
    ''' Does nothing before an archive is loaded, and nothing when UKForms is missing.
    ''' </summary>
    Private Sub ImportClientsAddressesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportClientsAddressesToolStripMenuItem.Click
        If FTimportFunctions.xClients IsNot Nothing Then
            Dim _main As main
            Try
                _main = ElectricalOMCommon.Functions._ActiveMain()
            Catch ex As Exception
                MessageBox.Show("Active Project not found. Please create a project first", "Message", MessageBoxButtons.OK,
                                MessageBoxIcon.Error)
                Return
            End Try
            If _main Is Nothing Then
                MessageBox.Show("Active Project not found. Please create a project first", "Message", MessageBoxButtons.OK,
                                MessageBoxIcon.Error)
                Return
            End If
            Cursor = Cursors.WaitCursor
            _main.Cursor = Cursors.WaitCursor
            If _main.UKForms IsNot Nothing Then
                _main.UKForms.AddClients(FTimportFunctions.xClients, FTimportFunctions.xAddresses, FTimportFunctions.xInstallations, FTimportFunctions.xCounties, FTimportFunctions.xTowns)
            End If
            _main.Cursor = Cursors.Default
            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Passes the company and engineer tables, with the shared address, county and town tables, to
    ''' the forms add-on. The guard checks xClients to tell whether an archive has been loaded.
    ''' </summary>
    Private Sub ImportCompaniesEngineersToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportCompaniesEngineersToolStripMenuItem.Click
        If FTimportFunctions.xClients IsNot Nothing Then
            Dim _main As main
            Try
                _main = ElectricalOMCommon.Functions._ActiveMain()
            Catch ex As Exception
                MessageBox.Show("Active Project not found. Please create a project first", "Message", MessageBoxButtons.OK,
                                MessageBoxIcon.Error)
                Return
            End Try
            If _main Is Nothing Then
                MessageBox.Show("Active Project not found. Please create a project first", "Message", MessageBoxButtons.OK,
                                MessageBoxIcon.Error)
                Return
            End If
            Cursor = Cursors.WaitCursor
            _main.Cursor = Cursors.WaitCursor
            If _main.UKForms IsNot Nothing Then
                _main.UKForms.AddCompanies(FTimportFunctions.xCompanies, FTimportFunctions.xEngineers, FTimportFunctions.xAddresses, FTimportFunctions.xCounties, FTimportFunctions.xTowns)
            End If
            _main.Cursor = Cursors.Default
            Cursor = Cursors.Default
        End If
    End Sub

    Private Sub FTImport_Closing(sender As Object, e As CancelEventArgs) Handles MyBase.Closing

    End Sub

    ''' <summary>
    ''' Maps tree nodes to their job id and year text for Find. This form resets TreeNoode_JobID
    ''' when a new archive or client loads, but does not reset TreeNoode_Year.
    ''' </summary>
    Friend TreeNoode_JobID As New Dictionary(Of Tree.TreeNode, String)
    Friend TreeNoode_Year As New Dictionary(Of Tree.TreeNode, String)

End Class
