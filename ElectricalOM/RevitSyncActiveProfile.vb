' Lists the families of the active EOM profile and copies one family's settings onto chosen
' circuits. On load, the map file at GlobalData.REVIT_EOM_MAP_File is read and the first profile
' marked Selected is found. Each of its family elements is shown in ListBox1 and kept in Families
' at the same position. Picking a family fills ListBox2 with the boards and final circuits from
' _main.MultiThreadDbs whose Rvt_Fam matches it. The sync button reloads the profile, writes the
' attribute groups whose menu items are ticked onto each selected circuit, and then runs each
' circuit through the matching editor on _main.
Imports ElectricalOMCommon

Public Class RevitSyncActiveProfile

    Friend _main As main
    ''' <summary>
    ''' Holds family elements in the same order as the ListBox1 entries, so a ListBox1 index
    ''' addresses this list directly. Both the Load handler and RefreshFamilies fill it in profile,
    ''' group, family order.
    ''' </summary>
    Private Families As New List(Of XElement)

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub RevitSyncActiveProfile_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' When the map file is missing, only a warning is shown and ListBox1 stays empty, so
        ' nothing can be synced.
        If IO.File.Exists(GlobalData.REVIT_EOM_MAP_File) = True Then

            Dim doc As XDocument
            Try
                doc = XDocument.Load(GlobalData.REVIT_EOM_MAP_File)
            Catch ex As Exception
                MessageBox.Show("Error reading EOM family profiles")
                Exit Sub
            End Try

            Dim profile As XElement = Nothing
            ' Only the first profile whose Selected text equals Boolean.TrueString ("True") is
            ' used, and the comparison is case-sensitive. Each profile checked before it must
            ' carry a Selected attribute. If none matches, profile stays Nothing and the list
            ' stays empty.
            For Each profile_ In doc.Root.Elements
                If profile_.Attribute("Selected").Value = Boolean.TrueString Then
                    profile = profile_
                    Exit For
                End If
            Next

            ListBox1.BeginUpdate()

            If profile IsNot Nothing Then
                For Each family_ In profile.Elements
                    ' Example: Phase "3" with FC "True" builds the prefix "[3Ph FinalCircuit] - ".
                    ' Any FC value other than "True" gives DistrCircuit. Every family in the group
                    ' shares this prefix.
                    Dim PhStr As String = "[" & family_.Attribute("Phase").Value & "Ph " & If(family_.Attribute("FC").Value = Boolean.TrueString, "FinalCircuit", "DistrCircuit") & "] - "
                    For Each family In family_.Elements
                        Families.Add(family)
                        ListBox1.Items.Add(PhStr & family.Attribute("Family").Value)
                    Next
                Next
            End If

            ListBox1.EndUpdate()

            ' Setting index 0 raises SelectedIndexChanged, which fills ListBox2 for the first
            ' family.
            If ListBox1.Items.Count > 0 Then
                ListBox1.SelectedIndex = 0
            End If
        Else
            MessageBox.Show("No families profiles found! Please define the EOM family profiles within Revit ElectricalOM plug-in", "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds Families from the file but leaves ListBox1 untouched. If the file changed after
    ''' load, an index may point to a different family than the one shown. If loading fails,
    ''' Families is left empty because it was cleared first.
    ''' </summary>
    Public Sub RefreshFamilies()

        Families.Clear()

        Dim doc As XDocument
        Try
            doc = XDocument.Load(GlobalData.REVIT_EOM_MAP_File)
        Catch ex As Exception
            MessageBox.Show("Error reading EOM family profiles")
            Exit Sub
        End Try

        Dim profile As XElement = Nothing
        For Each profile_ In doc.Root.Elements
            If profile_.Attribute("Selected").Value = Boolean.TrueString Then
                profile = profile_
                Exit For
            End If
        Next

        If profile IsNot Nothing Then
            For Each family_ In profile.Elements
                Dim PhStr As String = "[" & family_.Attribute("Phase").Value & "Ph " & If(family_.Attribute("FC").Value = Boolean.TrueString, "FinalCircuit", "DistrCircuit") & "] - "
                For Each family In family_.Elements
                    Families.Add(family)
                Next
            Next
        End If

    End Sub

    Private Sub ListBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox1.SelectedIndexChanged

        If ListBox1.SelectedIndex >= 0 Then
            ' The family name comes from Families by position, which depends on the list order
            ' matching ListBox1.
            Dim fam As String = Families.Item(ListBox1.SelectedIndex).Attribute("Family").Value

            ListBox2.BeginUpdate()
            ListBox2.Items.Clear()
            ' A board is added when its own Rvt_Fam matches. Each of its DBLine nodes is checked
            ' on its own, so one board can contribute both itself and its final circuits.
            For Each db In _main.MultiThreadDbs
                If db.Rvt_Fam = fam Then
                    ListBox2.Items.Add(db)
                End If
                For Each el As element In db.Nodes
                    If el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DBLine AndAlso el.Rvt_Fam = fam Then
                        ListBox2.Items.Add(el)
                    End If
                Next
            Next
            ListBox2.EndUpdate()
        End If

    End Sub

    Private Sub ButtonSyncSelected_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click

        ' A family must be selected and at least one circuit chosen, otherwise nothing happens.
        If ListBox1.SelectedIndex >= 0 AndAlso ListBox2.SelectedIndices.Count <> 0 Then

            'updates Families Profile
            RefreshFamilies()
            ' Guards against a profile that shrank since load. With an empty Families, for example
            ' after a read error, the count is 0, so any index exits here.
            If ListBox1.SelectedIndex >= Families.Count Then Exit Sub

            Dim family = Families.Item(ListBox1.SelectedIndex)

            'run an apply process for each selected circuit
            If _MainForm.SplashScreenManager1.IsSplashFormVisible Then
                _MainForm.SplashScreenManager1.CloseWaitForm()
            End If

            _MainForm.SplashScreenManager1.ShowWaitForm()

            For Each circuit As element In ListBox2.SelectedItems

                SetWaitFormText("Applying:" + circuit.Description)

                ' True only for a board whose parent is a Source. Such circuits skip the wiring
                ' and protective device steps, while other boards and every final circuit take
                ' them.
                Dim IsDistrCircuit As Boolean = If(circuit.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB AndAlso circuit.Parent IsNot Nothing AndAlso circuit.Parent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Source, True, False)

                If WiringToolStripMenuItem.Checked = True AndAlso Not IsDistrCircuit Then
                    'wiring
                    If family.Attribute("M_ID") IsNot Nothing Then
                        Dim M_ID As String = family.Attribute("M_ID").Value
                        Dim W_ID As String = family.Attribute("W_ID").Value
                        ' Keeps the text before the first "|", so "A|B" gives "A". A value with no
                        ' "|" is used whole.
                        Dim _StandardForCable As String = family.Attribute("W").Value.Split({"|"}, StringSplitOptions.None)(0)
                        Dim _CPC_INST As String = family.Attribute("CPC_INST").Value

                        circuit.cable = CInt(W_ID)
                        circuit.CableActualCode = Electrical2OMeditionFunctions.cables(circuit.cable)("code")
                        circuit.cable_code = Electrical2OMeditionFunctions.cables(circuit.cable)("code")
                        circuit._StandardForCable = _StandardForCable
                        circuit.cable_element_temp_factor = 0.004

                        ' Cable material "Al" sets both fields to 1. Any other material sets them
                        ' to 0.
                        If Electrical2OMeditionFunctions.cables(circuit.cable)("element") = "Al" Then
                            circuit.FilterElement = 1
                            circuit.cable_element = 1
                        Else
                            circuit.FilterElement = 0
                            circuit.cable_element = 0
                        End If

                        circuit._CableShortDiscription = Electrical2OMeditionFunctions.getCableShortDescription(circuit.cable)

                        circuit.MethodCode = M_ID
                        ' Joins the method, submethod and phase entries with "/". For example, A,
                        ' 1 and 3 give "A/1/3".
                        circuit.install_method_code = Electrical2OMeditionFunctions.methods(circuit.MethodCode)("method") & "/" & Electrical2OMeditionFunctions.methods(circuit.MethodCode)("submethod") & "/" & Electrical2OMeditionFunctions.methods(circuit.MethodCode)("phase")
                        circuit.CPC_Installation = _CPC_INST

                        If Electrical2OMeditionFunctions.cables(circuit.cable)("core") = "M" Then
                            circuit.cable_core = 1
                        Else
                            circuit.cable_core = 0
                        End If

                        ' Double.TryParse writes 0 into the target when the text does not parse. A
                        ' present but non-numeric SIZE or CPC therefore sets s1 or s2 to 0.
                        If family.Attribute("SIZE") IsNot Nothing Then _
                            Double.TryParse(family.Attribute("SIZE").Value, circuit.s1)

                        If family.Attribute("CPC") IsNot Nothing Then _
                            Double.TryParse(family.Attribute("CPC").Value, circuit.s2)

                        If _main.Options.CheckBoxRunTo70.Checked = True Then
                            circuit._IsRunTo70 = True

                            ' cable_code is looked up from the Run70 cable while circuit.cable
                            ' still holds the original id. Swapping these two lines would follow
                            ' Run70 from the replacement cable instead. CableActualCode keeps the
                            ' original code.
                            If Electrical2OMeditionFunctions.cables(circuit.cable).ContainsKey("Run70") Then
                                'cavo non 105
                                circuit.cable_code = Electrical2OMeditionFunctions.cables(Electrical2OMeditionFunctions.cables(circuit.cable)("Run70"))("code")
                                circuit.cable = Electrical2OMeditionFunctions.cables(circuit.cable)("Run70")
                            End If

                        End If

                        ' These flags are only ever set to True here. An unticked option leaves
                        ' the circuit's earlier value in place.
                        If _main.Options.CheckBoxLSFCable.Checked = True Then
                            circuit._IsLSF = True
                        End If

                        If _main.Options.CheckBoxLSZHCable.Checked = True Then
                            circuit._IsLSZH = True
                        End If
                    End If
                End If

                If ProtectiveDeviceToolStripMenuItem.Checked = True AndAlso Not IsDistrCircuit Then
                    'protective device
                    If family.Attribute("PD_ID") IsNot Nothing AndAlso family.Attribute("PD_ID").Value <> "None" Then
                        circuit._PDSCId = family.Attribute("PD_ID").Value

                        circuit.DeviceSettings = DeviceIn.CopySettings(circuit.DeviceInSC, circuit.DeviceInSC.Settings, True)

                        ' With device settings present, Inn comes from getIr. With none or an
                        ' empty set, the device rating is used.
                        If circuit.DeviceSettings IsNot Nothing AndAlso circuit.DeviceSettings.Count > 0 Then
                            circuit.Inn = circuit.DeviceInSC.getIr(circuit.DeviceSettings, False, False)
                        Else
                            circuit.Inn = circuit.DeviceInSC.Rating
                        End If

                        circuit.ResetTimeAmperesCurve()
                        circuit.ResetTimeAmperesCurveEarth()

                        circuit.RaiseCPDRequired = True
                    End If
                End If

                If BoardRatingsToolStripMenuItem.Checked = True AndAlso circuit.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
                    Revit.rvt_setBoardRatings(family, DirectCast(circuit, db), "")
                End If

                If FinalCircuitLoadToolStripMenuItem.Checked = True AndAlso circuit.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DBLine Then
                    ' IsNumeric guards each CDbl. A missing or non-numeric value leaves the
                    ' existing field unchanged, unlike SIZE and CPC above.
                    If family.Attribute("pf") IsNot Nothing AndAlso IsNumeric(family.Attribute("pf").Value) Then _
                        circuit._pf = CDbl(family.Attribute("pf").Value)

                    If family.Attribute("df") IsNot Nothing AndAlso IsNumeric(family.Attribute("df").Value) Then
                        circuit._dfSaved = CDbl(family.Attribute("df").Value)
                        circuit.df = circuit._dfSaved
                    End If

                    If family.Attribute("harmonics") IsNot Nothing AndAlso IsNumeric(family.Attribute("harmonics").Value) Then _
                        circuit._Harmonic = CDbl(family.Attribute("harmonics").Value)

                    If family.Attribute("watts") IsNot Nothing AndAlso IsNumeric(family.Attribute("watts").Value) Then
                        circuit._watt = CDbl(family.Attribute("watts").Value)
                        ' Giving explicit watts turns off _TotalCircuitLoad for this circuit.
                        circuit._TotalCircuitLoad = False

                        ' A final circuit's parent is cast to db, so it must be a board.
                        Dim dbp = DirectCast(circuit.Parent, db)

                        ' Starts from the phase voltage, which phase-to-phase boards keep. A board
                        ' whose type equals 3 and is not phase-to-phase uses VoltsThreePhase
                        ' instead.
                        Dim V As Double = dbp.VoltsPhase

                        If dbp.IsPhPh() Then
                            V = dbp.VoltsPhase
                        ElseIf dbp.type = 3 Then
                            V = dbp.VoltsThreePhase
                        End If

                        ' The current is rounded to two places, so 12.3456 becomes 12.35.
                        circuit._MotorStarterRating = Math.Round(circuit.getAmps(circuit.type, V), 2)

                    End If
                End If

                If FinalCircuitKindToolStripMenuItem.Checked = True AndAlso circuit.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DBLine AndAlso family.Attribute("KIND_ID") IsNot Nothing Then
                    'final circuit kind
                    circuit.kind = family.Attribute("KIND_ID").Value
                    Revit.mapValvanixKind(circuit)
                End If

                'update circuit
                If circuit.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DBLine Then
                    ' FromCableChange is set only around the editor calls. Dialog1_Load reads the
                    ' circuit into the editor, and Button1_Click applies it, so the edits made
                    ' above are processed as an editor save.
                    _main.FinalCircuitEditorForGrid.FromCableChange = True
                    _main.FinalCircuitEditorForGrid.this = circuit
                    _main.FinalCircuitEditorForGrid.Dialog1_Load()
                    _main.FinalCircuitEditorForGrid.Button1_Click(Nothing, Nothing)
                    _main.FinalCircuitEditorForGrid.FromCableChange = False
                ElseIf circuit.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
                    _main.DBCircuitEditor1.FromCableChange = True
                    _main.DBCircuitEditor1.this = DirectCast(circuit, db)
                    _main.DBCircuitEditor1.Dialog1_Load()
                    _main.DBCircuitEditor1.Button1_Click(Nothing, Nothing)
                    _main.DBCircuitEditor1.FromCableChange = False
                End If
            Next

            If _MainForm.SplashScreenManager1.IsSplashFormVisible Then
                _MainForm.SplashScreenManager1.CloseWaitForm()
            End If

            ' Re-raises the tree selection for the current node so the main view shows the updated
            ' values.
            _main.TreeView1_AfterSelect(_main.TreeView1, New TreeViewEventArgs(_main.TreeView1.SelectedNode))
        End If

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click

        ListBox2.SuspendLayout()
        ' Adds every index to the selection so a single sync applies to all listed circuits.
        For index As Integer = 0 To ListBox2.Items.Count - 1
            ListBox2.SelectedIndices.Add(index)
        Next
        ListBox2.ResumeLayout()
        ListBox2.Refresh()

    End Sub

    Private Sub RevitSyncActiveProfile_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Drops the reference to the main form once this form closes.
        _main = Nothing
    End Sub
End Class
