' Edits protective-device data held in XML: the form loads device libraries into a four-level tree
' whose nodes carry their XElements, and a relay dialog edits the curve and setting values of a
' device family through a DeviceFamelyXBinder. The Load handler calls LoadDevs for one or two
' XDocuments, and LoadDevs normalises Id attributes in place while it builds nodes. The relay
' handler reads the binder, lets the user edit per-stage curve sets in RelayDetailsForm, and
' validates every text field before writing anything back, so a rejected entry leaves the binder
' unchanged. Fields at the end hold lists and flags, all starting empty or False except
' underTreeSelect.
Partial Public Class PDEditor
    Inherits System.Windows.Forms.Form

    Private Sub ButtonRelayCurves_Click(sender As Object, e As EventArgs)

        ' Without a binder there is nothing to edit, so the click does nothing.
        Dim rfb As DeviceFamelyXBinder = RelayFamilyBinder()
        If rfb Is Nothing Then Return


            ' The order of this list is the shared index: checklist item i, CheckedIndices and the
            ' loops below all map position i to relayTypes(i).
            Dim relayTypes As List(Of DeviceFamely.EnumRelayType) = [Enum].GetValues(GetType(DeviceFamely.EnumRelayType)).Cast(Of DeviceFamely.EnumRelayType).Where(Function(t) t <> DeviceFamely.EnumRelayType.None).OrderBy(Function(t) CInt(t)).ToList

            ' Integer values of the types for which neither IsCurveFrom12Is nor IsLibCurve holds;
            ' used below to decide when the stored overcurrent string can be left empty.
            Dim singleCurves As HashSet(Of Integer) = New HashSet(Of Integer)(relayTypes.Where(Function(t) Not (DeviceFamely.IsCurveFrom12Is(t)) AndAlso Not (DeviceFamely.IsLibCurve(t))).Select(Function(t) CInt(t)))
            Dim overcurrentStages As Integer = rfb.DigitalRelayCurveNum

            ' One set per stage: indices 0 to overcurrentStages-1 are overcurrent stages, and the
            ' next four are earth fault stages, matching the order of items added to f.Stage.
            Dim curves As List(Of HashSet(Of Integer)) = New List(Of HashSet(Of Integer))
            Dim add = Sub(stageCurves As String, count As Integer)
                          ' Split always returns at least one element, so parts.Length - 1 is
                          ' never negative; Nothing is treated as an empty string.
                          Dim parts As String() = If(stageCurves, "").Split("|"c)
                          For stage As Integer = 0 To count - 1
                              ' A stage with no part of its own reuses the last part, e.g. "1,2|3"
                              ' with count 4 gives {1,2}, {3}, {3}, {3}; serializeCurves relies on
                              ' this when it drops repeated trailing stages.
                              curves.Add(DeviceFamely.ParseCurvesForEditor(parts(Math.Min(stage, parts.Length - 1)), relayTypes))
                          Next
                      End Sub

            add(rfb.RelayCurves, overcurrentStages)
            ' A blank earth fault string falls back to the overcurrent string, which is why the
            ' save step blanks efc when it equals occ.
            add(If(String.IsNullOrWhiteSpace(rfb.RelayCurvesEF), rfb.RelayCurves, rfb.RelayCurvesEF), 4)

            Using f As New RelayDetailsForm(rfb.Name)

                For Each r As DeviceFamely.EnumRelayType In relayTypes
                    f.List.Items.Add(r.ToString() & " - " & Functions.GetPropertyDescription(r))
                Next


                For s As Integer = 1 To overcurrentStages
                    f.Stage.Items.Add("Overcurrent stage " & s)
                Next
                For s As Integer = 1 To 4
                    f.Stage.Items.Add("Earth fault stage " & s)
                Next
                Dim currentStage As Integer = -1
                ' Copies the ticks currently shown into the set of currentStage, replacing what
                ' was there; it must run before the list is reloaded for another stage.
                Dim changeStage = Sub()
                                      Dim chosen As HashSet(Of Integer) = curves(currentStage)
                                      chosen.Clear()
                                      For Each index As Integer In f.List.CheckedIndices
                                          chosen.Add(CInt(relayTypes(index)))
                                      Next
                                  End Sub
                AddHandler f.Stage.SelectedIndexChanged,
                    Sub(ssf As Object, seg As EventArgs)
                        ' currentStage is -1 only on the first selection, when there are no shown
                        ' ticks to keep yet.
                        If currentStage >= 0 Then changeStage()
                        currentStage = f.Stage.SelectedIndex
                        Dim shown As HashSet(Of Integer) = curves(currentStage)
                        For index As Integer = 0 To relayTypes.Count - 1
                            f.List.SetItemChecked(index, shown.Contains(CInt(relayTypes(index))))
                        Next
                    End Sub
                ' Setting the index raises SelectedIndexChanged, which loads the ticks of the
                ' first stage into the list.
                f.Stage.SelectedIndex = 0

                f.SatIs.Value = rfb.RelaySatIs
                f.SatIn.Value = rfb.RelaySatIn
                f.SatIn0.Value = rfb.RelaySatIn0
                f.MinOp.Value = rfb.RelayMinOpTime
                f.EFStages.Value = rfb.DigitalRelayEFCurveNum
                ' The time dial scale is shown as at least 1, and the IDMT start is clamped to the
                ' range 1 to 2.
                f.TDScale.Value = Math.Max(1, rfb.RelayTDScale)
                f.IdmtStart.Value = Math.Min(2, Math.Max(1, rfb.RelayIdmtStart))
                ' Stored limits are shown as TypeName=multiple pairs so that they can be edited by
                ' name and parsed back below.
                f.SatCurves.Text = String.Join(", ", DeviceFamely.ParseRelaySatCurves(rfb.RelaySatCurves).Select(
                    Function(kv) CType(kv.Key, DeviceFamely.EnumRelayType).ToString() & "=" & kv.Value.ToString(System.Globalization.CultureInfo.InvariantCulture)))
                f.MinOpRange.Text = rfb.RelayMinOpRange
                f.Tolerance.Text = rfb.RelayTol.Replace(",", ", ")
                f.Labels.Text = rfb.RelayLabels
                f.LabelsEF.Text = rfb.RelayLabelsEF
                f.LibCurves.Text = rfb.RelayLibCurves

                ' Cancel returns before anything is written to rfb.
                If f.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Return
                ' The stage still on screen is never saved by a selection change, so its ticks are
                ' captured here.
                changeStage()

                Dim satCurveLimits As List(Of String) = New List(Of String)
                For Each p As String In f.SatCurves.Text.Split(","c).Select(Function(s) s.Trim()).Where(Function(s) s <> "")
                    Dim kv = p.Split("="c)

                    Dim t As DeviceFamely.EnumRelayType
                    Dim mult As Double
                    ' An entry is accepted only as exactly one "=", an enum name parsed
                    ' case-insensitively other than None, and an invariant-culture multiple above
                    ' 1; e.g. "EI=20" is stored as EI's integer value followed by ":20".
                    If kv.Length <> 2 OrElse Not ([Enum].TryParse(kv(0).Trim(), True, t) AndAlso t <> DeviceFamely.EnumRelayType.None AndAlso Double.TryParse(kv(1).Trim(), Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, mult)) OrElse mult <= 1 Then
                        MessageBox.Show(Me, "Limit per curve: """ & p & """ is not a curve type = multiple (e.g. EI=20).", "Relay details", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return
                    End If
                    satCurveLimits.Add(CStr(CInt(t)) & ":" & mult.ToString(System.Globalization.CultureInfo.InvariantCulture))
                Next

                Dim tolStr = ""
                If f.Tolerance.Text.Trim() <> "" Then
                    Dim tol As RelayToleranceSpec = RelayToleranceSpec.Parse(f.Tolerance.Text)
                    ' Percentage bounds must lie within ±50 and the millisecond bounds within
                    ' ±1000; a blank box stores an empty tolerance.
                    If tol Is Nothing OrElse {tol.CurrentMin, tol.CurrentMax, tol.TimeMin, tol.TimeMax}.Any(Function(d) Math.Abs(d) > 50) OrElse
                        Math.Abs(tol.MsMin) > 1000 OrElse Math.Abs(tol.MsMax) > 1000 Then
                        MessageBox.Show(Me, "Tolerance: I min %, I max %, t min %, t max %, and optionally t min ms, t max ms, or / add (e.g. -1.5, 1.5, -5, 5, -20, 20, or), or none.", "Relay details", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return
                    End If
                    ' The stored text comes from tol.ToString(), so it is a reformatted version of
                    ' what was typed.
                    tolStr = tol.ToString()
                End If

                Dim mor As String = f.MinOpRange.Text.Trim()
                Dim vals As String() = mor.Split("|"c)
                ' At most two parts, phase then earth fault; a blank part is allowed, and every
                ' other part must parse as a RelayValueSet.
                If mor <> "" AndAlso (vals.Length > 2 OrElse vals.Any(Function(p) p.Trim() <> "" AndAlso RelayValueSet.Parse(p) Is Nothing)) Then
                    MessageBox.Show(Me, "Minimum operate time setting: ranges with their steps and values in seconds (e.g. 0.02-60/0.001), phase|earth fault where they differ (e.g. 0.03-10| for phase only), or none.", "Relay details", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If

                Dim efStages As Integer = Convert.ToInt32(f.EFStages.Value)
                ' Earth fault sets past the chosen EF stage count are dropped, so their ticks are
                ' not saved.
                Dim overcurrentCurves = curves.GetRange(0, overcurrentStages)
                Dim efCurves = curves.GetRange(overcurrentStages, efStages)

                If overcurrentCurves.Concat(efCurves).Any(Function(s) s.Count = 0) Then
                    MessageBox.Show(Me, "Tick at least one curve type on every stage.", "Relay details", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If

                Dim serializeCurves = Function(sets As List(Of HashSet(Of Integer)))
                                          Dim c As Integer = sets.Count

                                          ' Trailing stages equal to the one before them are
                                          ' removed, keeping at least one, e.g. {1,2}, {3}, {3},
                                          ' {3} becomes "1,2|3"; the add lambda expands this back
                                          ' on load.
                                          While c > 1 AndAlso sets(c - 1).SetEquals(sets(c - 2))
                                              c -= 1
                                          End While

                                          ' Values are sorted within each stage, so equal sets
                                          ' always give equal text and the string comparisons
                                          ' below work.
                                          Return String.Join("|", sets.Take(c).Select(Function(s) String.Join(",", s.OrderBy(Function(v) v))))
                                      End Function

                Dim occ As String = serializeCurves(overcurrentCurves)
                Dim efc As String = serializeCurves(efCurves)

                Dim singleEF As String = serializeCurves(New List(Of HashSet(Of Integer)) From {singleCurves})


                ' This comparison must run before occ can be blanked on the next line, otherwise a
                ' matching earth fault string would be kept.
                If efc = occ Then efc = ""

                ' The overcurrent string is left empty only when it is a single stage equal to
                ' singleCurves and the earth fault string is already empty.
                If occ = singleEF AndAlso efc = "" Then occ = ""

                Dim libCurves As String = f.LibCurves.Text.Trim()
                ' ParseRelayLibCurves may drop entries it cannot read, so a count lower than the
                ' number of non-blank entries rejects the whole field.
                If libCurves.Split("|"c).Count(Function(p) p.Trim() <> "") <> DeviceFamely.ParseRelayLibCurves(libCurves).Count Then
                    MessageBox.Show(Me, "Relay curves: every entry is slot:form:name:constants[:key], slot 31 to 54 (e.g. 31:pow:IEEE EI (ABB):6.407,0.025,2,1:md).", "Relay details", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If

                ' All validation has passed by this point; only now is the binder changed.
                rfb.RelayCurves = occ
                rfb.RelayCurvesEF = efc
                rfb.RelaySatIs = Convert.ToDouble(f.SatIs.Value)
                rfb.RelaySatIn = Convert.ToDouble(f.SatIn.Value)
                rfb.RelaySatIn0 = Convert.ToDouble(f.SatIn0.Value)
                rfb.RelayMinOpTime = Convert.ToDouble(f.MinOp.Value)
                rfb.RelayMinOpRange = mor
                rfb.DigitalRelayEFCurveNum = Convert.ToInt32(f.EFStages.Value)
                rfb.RelayTDScale = Convert.ToDouble(f.TDScale.Value)
                rfb.RelayIdmtStart = Convert.ToDouble(f.IdmtStart.Value)
                rfb.RelaySatCurves = String.Join(",", satCurveLimits)
                rfb.RelayTol = tolStr
                rfb.RelayLabels = f.Labels.Text.Trim()
                rfb.RelayLabelsEF = f.LabelsEF.Text.Trim()

                rfb.RelayLibCurves = libCurves


            End Using

    End Sub


    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        DataGridViewControlHelper.CreateTopLeftHeaderCells(Me)
    End Sub

    ''' <summary>
    ''' A single library dialog is created with the form and reused for every symbol pick.
    ''' </summary>
    Dim opens As SymbolsLibrary = New SymbolsLibrary

    Private Sub PictureBox6_Click(sender As Object, e As EventArgs) Handles PictureBox6.Click
        ' The tip dialog is modal and disposed when it closes.
        Using st As Slope_Tip = New Slope_Tip
            st.ShowDialog()
        End Using
    End Sub

    Private Sub PictureBoxSymbol_Click(sender As Object, e As EventArgs) Handles PictureBoxSymbol.Click
        If opens.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' The image is looked up by the Name of the item selected in the dialog, and only
            ' after it returns OK.
            PictureBoxSymbol.Image = opens.getImageFromName(opens.selectedListViewItem.Name)
        End If

    End Sub

    ''' <summary>
    ''' Adds one root node per child of the document root, with three levels below it; each node's
    ''' Tag is its XElement, and its Name is its FullPath, which is read only after the node has
    ''' been added to the tree.
    ''' </summary>
    Private Sub LoadDevs(x As XDocument)
        For Each cf As XElement In x.Root.Elements

            Dim node1 As TreeNode
            node1 = TreeView1.Nodes.Add(cf.Attribute("Name").Value)
            node1.Tag = cf
            node1.Name = node1.FullPath

            For Each c As XElement In cf.Elements
                ' A missing Id gets a new one, and an Id containing "-" is replaced; other Ids are
                ' kept, and the document is changed in place.
                If c.Attribute("Id") Is Nothing Then
                    c.Add(New XAttribute("Id", getGUID(False)))
                ElseIf c.Attribute("Id").Value.Contains("-") Then
                    c.Attribute("Id").Value = getGUID(False)
                End If

                Dim node2 As TreeNode = node1.Nodes.Add(c.Attribute("Name").Value)
                node2.Tag = c
                node2.Name = node2.FullPath

                For Each td As XElement In c.Elements
                    If td.Attribute("Id") Is Nothing Then
                        td.Add(New XAttribute("Id", getGUID(False)))
                    ElseIf td.Attribute("Id").Value.Contains("-") Then
                        td.Attribute("Id").Value = getGUID(False)
                    End If

                    Dim node3 As TreeNode = node2.Nodes.Add(td.Attribute("Name").Value)
                    node3.Tag = td
                    node3.Name = node3.FullPath

                    ' Every element at this level needs a Devices child, and each device needs a
                    ' Rating attribute, because both are read without a check.
                    For Each dep As XElement In td.Element("Devices").Elements
                        If Not dep.Attribute("Id") Is Nothing Then
                            ' A device Id is replaced when it is numeric or contains "-"; a device
                            ' without an Id keeps none.
                            If IsNumeric(dep.Attribute("Id").Value) Then
                                dep.Attribute("Id").Value = getGUID(False)
                            ElseIf dep.Attribute("Id").Value.Contains("-") Then
                                dep.Attribute("Id").Value = getGUID(False)
                            End If
                        End If
                        Dim label = dep.Attribute("Rating").Value & " A"
                        Dim otc = New DeviceInXBinder(dep)
                        If otc.MotorR > 0 Then
                            ' A positive MotorR prefixes the rating, e.g. MotorR 25 and Rating 32
                            ' give "25M32 A".
                            label = otc.MotorR & "M" & label
                        End If
                        Dim node4 As TreeNode = node3.Nodes.Add(label)
                        node4.Tag = dep
                        node4.Name = node4.FullPath
                    Next

                Next
            Next



        Next
    End Sub
    ''' <summary>
    ''' File read when ForCopy is set, in place of the two fixed device files.
    ''' </summary>
    Friend LoadPathManufacturesForCopy As String = "c:\tmp\devs.xml"
    Private Sub PDEditor_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ToolStripButtonSaveGenerics.Visible = False
        ToolStripButtonPublish.Visible = False
        ToolStripButtonSaveDevsForPublsh.Visible = False

        SetCulture(True)
        ' pdselector is created at most once, as a single instance, and is initialised before the
        ' devices are loaded.
        If pdselector Is Nothing Then
            pdselector = New pdselector2
            pdselector._SingleInstance = True
        End If


        If Not ForCopy Then

            ' BeginUpdate and EndUpdate wrap the loading, so the tree redraws once after all nodes
            ' have been added.
            TreeView1.BeginUpdate()

            pdselector.Init()

            ' Generic devices are loaded first and the other devices after them, so their root
            ' nodes appear in that order.
            genDevs = XDocument.Load("c:\tmp\gdevs.xml")
            LoadDevs(genDevs)

            Devs = XDocument.Load("c:\tmp\devs.xml")
            LoadDevs(Devs)
            TreeView1.EndUpdate()
        Else
            ' In copy mode the main toolbar and the second panel are hidden, and only one document
            ' is loaded.
            ToolStripMain.Visible = False
            SplitContainer1.Panel2Collapsed = True
            TreeView1.BeginUpdate()

            pdselector.Init()

            Devs = XDocument.Load(LoadPathManufacturesForCopy)
            LoadDevs(Devs)
            TreeView1.EndUpdate()
        End If


        ' The combo items follow the enum's declaration order, so an item's index lines up with
        ' the position of its value in that enum.
        For Each e1 As [Enum] In [Enum].GetValues(GetType(DeviceType.EnumDeviceInType))
            ComboBoxType.Items.Add(GetPropertyDescription(e1))
        Next
    End Sub


    Friend underTreeSelect As Boolean = True

    Private LTs As List(Of XElement) = New List(Of XElement)
    Private UnderFillSettingsLT As Boolean = False
    Private LCPlugs As List(Of XElement) = New List(Of XElement)
    Private LCs As List(Of XElement) = New List(Of XElement)
    Private UnderFillSettingsLC As Boolean = False
    Private underFillAttachments As Boolean = False


    Private DeviceFamelyXBindersDiscimination As List(Of DeviceFamelyXBinder) = New List(Of DeviceFamelyXBinder)


    Private SettingsListToPaste As List(Of XElement) = New List(Of XElement)
    ''' <summary>
    ''' Keyed by a Double, so each key value holds at most one element.
    ''' </summary>
    Private SingleSettingListToPaste As Dictionary(Of Double, XElement) = New Dictionary(Of Double, XElement)
    Private GSettingsToPaste As List(Of XElement) = New List(Of XElement)
    Private ArmsSettingsToPaste As List(Of XElement) = New List(Of XElement)


    Private underOriginalTypeSelectionForDiscriminationTablesFix As Boolean = False

    Private underOriginalTypeSelectionForCascadingFix As Boolean = False
    Private underOriginalTypeSelectionForDiscriminationTablesCopy As Boolean = False
    Private underCopyCascadingFromDevice As Boolean = False

End Class
