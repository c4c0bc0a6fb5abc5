Imports ElectricalOMCommon

''' <summary>
''' Automatic sizing passes for PDRs imported into the Plan Design (PDES). A device is chosen from
''' the whole catalogue family of the imported device instead of being pinned to one device. The
''' network is sized for current, then for voltage drop shared along each branch and within each
''' final circuit. There is also a separate CPC sizing pass.
''' </summary>
Module PDImportAutoSize

    Friend PDAutoSizeDevices As Boolean
    Friend PDAutoSizeCables As Boolean
    Friend PDAutoSizeCPC As Boolean

    ''' <summary>The manually selected cpc method to use in the separate cpc sizing pass.</summary>
    Friend PDAutoSizeCPCMethod As Integer

    ''' <summary>
    ''' Compared against PDAutoSizeCPCMethod. Any other value is passed to ImportSizeCPCByRule as
    ''' the rule.
    ''' </summary>
    Private Const CPCMethodOnlyWhenFailing As Integer = 4

    Friend PDAutoDeviceElements As New HashSet(Of element)
    Friend PDAutoCableElements As New HashSet(Of element)
    Friend PDAutoCPCElements As New HashSet(Of element)
    ''' <summary>The board and circuit descriptions of the items auto-sized but not have a suitable item.
    ''' They are reported after the import.</summary>
    Friend PDAutoSizeFailures As New List(Of String)

    Friend Sub PDAutoSizeReset(pdio As PDImportOptions)
        PDAutoDeviceElements.Clear()
        PDAutoCableElements.Clear()
        PDAutoCPCElements.Clear()
        PDAutoSizeFailures.Clear()
        ' Forces the device index to be rebuilt from the catalogue on the next lookup.
        _device_by_id = Nothing
        ' With no options, every sizing pass is turned off.
        If pdio Is Nothing Then
            PDAutoSizeDevices = False
            PDAutoSizeCables = False
            PDAutoSizeCPC = False
            PDAutoSizeCPCMethod = 0
        Else
            PDAutoSizeDevices = pdio.CheckBoxAutoDevices.Checked
            PDAutoSizeCables = pdio.CheckBoxAutoCables.Checked
            PDAutoSizeCPC = pdio.CheckBoxAutoCPC.Checked
            ' SelectedIndex is -1 when nothing is selected; that is clamped to method 0.
            PDAutoSizeCPCMethod = Math.Max(0, pdio.ComboBoxCPCMethod.SelectedIndex)
        End If
    End Sub

    Friend Sub PDMarkAuto(set_ As HashSet(Of element), el As element, is_auto As Boolean)
        ' A missing element is ignored. Adding an element already in the set has no effect.
        If el Is Nothing Then Exit Sub
        If is_auto Then
            set_.Add(el)
        Else
            set_.Remove(el)
        End If
    End Sub

    Friend Function PDIsTrue(x As XElement) As Boolean
        ' A missing element is false. Only "true" in any case, ignoring surrounding spaces,
        ' counts.
        Return Not x Is Nothing AndAlso x.Value.Trim().ToLowerInvariant() = "true"
    End Function

    ''' <summary>Called in a final circuit after it has been filled. Sizes the device from the
    ''' catalogue family of the imported device.</summary>
    Friend Sub PDAutoSizeFinalCircuit(el As element, ed As FinalCircuitEditor)
        ' Only elements marked for device sizing are touched, and only when the option is on.
        If Not PDAutoSizeDevices OrElse Not PDAutoDeviceElements.Contains(el) Then Exit Sub
        Dim r = SizeDeviceInFamily(el, ed.ImportRequiredDeviceCurrent(), ed.ImportRDF(), ed.ImportRingNeeds30A())
        If r = DeviceSizing.Changed Then
            ' Reloads the editor so it picks up the new device id, rating and settings written to
            ' the element.
            ed.Dialog1_Load()
        ElseIf r = DeviceSizing.NotFound Then
            AddFailure(el, "device")
        End If
    End Sub

    ''' <summary>Called in a sub board after it has been filled. Sizes the sub board device from
    ''' the catalogue family of the imported device.</summary>
    Friend Sub PDAutoSizeBoard(el As element, ed As DBCircuitEditor)
        If Not PDAutoSizeDevices OrElse Not PDAutoDeviceElements.Contains(el) Then Exit Sub
        Dim r = SizeDeviceInFamily(el, ed.ImportRequiredDeviceCurrent(), ed.ImportRDF(), False)
        If r = DeviceSizing.Changed Then
            ed.Dialog1_Load()
        ElseIf r = DeviceSizing.NotFound Then
            AddFailure(el, "device")
        End If
    End Sub

    ''' <summary>Called after the import has been completed. Does the cable and cpc sizing passes.
    ''' The boards are sized from the top level down, then the final circuits.</summary>
    Friend Sub PDAutoSizeAfterImport(_main As main)
        Dim do_ca = PDAutoSizeCables AndAlso PDAutoCableElements.Count > 0
        Dim do_cpc = PDAutoSizeCPC AndAlso PDAutoCPCElements.Count > 0
        If Not do_ca AndAlso Not do_cpc Then Exit Sub
        Dim boards As New SortedDictionary(Of Integer, List(Of element))()
        Dim circuits As New List(Of element)()
        CollectElements(_main.TreeView1.Nodes, 0, boards, circuits)
        'The boards from the top level to the deepest, then the final circuits
        Dim bsc As New List(Of element)()
        ' SortedDictionary keys ascend, so the boards run from the top level to the deepest.
        For Each level In boards.Keys
            bsc.AddRange(boards(level))
        Next
        If do_ca Then
            Dim r As Boolean = False
            For Each el In bsc.Concat(circuits)
                If PDAutoCableElements.Contains(el) Then
                    ShowAutoSizeStatus(StepCurrent, el)
                    If SizeCableForCurrent(el, _main) Then r = True
                End If
            Next
            ' The share pass reads each item's volt drop, so the network is recalculated first
            ' when any cable changed.
            If r Then Recalculate(_main)
            If AllocateVoltDrop(circuits, _main) Then Recalculate(_main)
            r = False
            ' Whole-circuit volt drop is fixed last, after the shares have been applied and
            ' recalculated.
            For Each el In circuits
                If PDAutoCableElements.Contains(el) Then
                    ShowAutoSizeStatus(StepCircuitVD, el)
                    If FixFinalTotalVoltDrop(el, _main) Then r = True
                End If
            Next
            If r Then Recalculate(_main)
        End If
        If do_cpc Then
            'Each board level is recalculated before the next level is sized.
            Dim r = False
            ' Recalculation is deferred to the start of the next level and runs only if the
            ' previous level changed a cpc, so each level sees upstream results.
            For Each level In boards.Keys
                If r Then
                    Recalculate(_main)
                    r = False
                End If
                For Each el In boards(level)
                    If PDAutoCPCElements.Contains(el) Then
                        ShowAutoSizeStatus(StepCPC, el)
                        If SizeSeparateCPC(el, _main) Then r = True
                    End If
                Next
            Next
            ' Covers the deepest board level, which has no next level to trigger the
            ' recalculation.
            If r Then Recalculate(_main)
            r = False
            For Each el In circuits
                If PDAutoCPCElements.Contains(el) Then
                    ShowAutoSizeStatus(StepCPC, el)
                    If SizeSeparateCPC(el, _main) Then r = True
                End If
            Next
            If r Then Recalculate(_main)
        End If
    End Sub

    Private Const StepCurrent As String = "Auto sizing: cables for current-carrying capacity"
    Private Const StepVDShare As String = "Auto sizing: voltage drop shared along each branch"
    Private Const StepCircuitVD As String = "Auto sizing: voltage drop within final circuits"
    Private Const StepCPC As String = "Auto sizing: separate CPC (earth fault, adiabatic, ERA checks)"

    ''' <summary>Updates the auto sizing progress message on the splash screen, with the step
    ''' being run and the network item being processed.</summary>
    Private Sub ShowAutoSizeStatus(step_text As String, Optional el As element = Nothing)
        Try
            ' Any failure showing the status is swallowed so it never stops the sizing.
            If Not _MainForm.SplashScreenManager1.IsSplashFormVisible Then _MainForm.SplashScreenManager1.ShowWaitForm()
            Dim n = ""
            If Not el Is Nothing Then
                n = ElementName(el)
                If TypeOf el.Parent Is db Then n = ElementName(CType(el.Parent, element)) & " : " & n
            End If
            SetWaitFormText(step_text & If(n.Length > 0, vbCrLf & n, ""))
        Catch
        End Try
    End Sub

    Private Sub Recalculate(_main As main)
        ShowAutoSizeStatus("Auto sizing: recalculating")
        _main.updatecalcs(False)
    End Sub

    Private Sub CollectElements(nodes As IEnumerable, level As Integer, boards As SortedDictionary(Of Integer, List(Of element)), circuits As List(Of element))
        If nodes Is Nothing Then Exit Sub
        For Each o In nodes
            ' Spares and nodes without a Tag are not sized, but their child nodes are still
            ' walked.
            If TypeOf o Is element AndAlso Not TypeOf o Is spare Then
                Dim e = CType(o, element)
                If Not e.Tag Is Nothing Then
                    If TypeOf e Is db Then
                        If Not boards.ContainsKey(level) Then boards.Add(level, New List(Of element)())
                        boards(level).Add(e)
                    Else
                        circuits.Add(e)
                    End If
                End If
            End If
            ' Children are one level deeper. Top-level nodes are level 0.
            If TypeOf o Is Tree.TreeNode Then CollectElements(CType(o, Tree.TreeNode).Nodes, level + 1, boards, circuits)
        Next
    End Sub

    Private Function LoadBoard(el As element, _main As main) As DBCircuitEditor
        Dim ed = _main.DBCircuitEditor1
        ed.FromCableChange = True
        ed.this = CType(el, db)
        ed.Dialog1_Load()
        Return ed
    End Function

    Private Sub DoneBoard(ed As DBCircuitEditor, apply As Boolean)
        ' Changes are applied only when something was resized; otherwise the editor's loaded state
        ' is discarded.
        If apply Then ed._Button1_Click(Nothing, Nothing, False, True)
        ed.FromCableChange = False
    End Sub

    Private Function LoadCircuit(el As element, _main As main, min_sizes As Boolean) As FinalCircuitEditor
        Dim ed = _main.FinalCircuitEditorForGrid
        ed.FromCableChange = True
        ed.FromMinCableSizesUpdate = min_sizes
        ed.this = el
        ed.Dialog1_Load()
        Return ed
    End Function

    Private Sub DoneCircuit(ed As FinalCircuitEditor, apply As Boolean)
        If apply Then ed._Button1_Click(Nothing, Nothing, False)
        ed.FromMinCableSizesUpdate = False
        ed.FromCableChange = False
    End Sub

    ''' <summary>Resizes the cable of the item to the smallest cable with franction conductor
    ''' satisfying the current-carrying capacity. True is returned when the cable was resized.</summary>
    Private Function SizeCableForCurrent(el As element, _main As main) As Boolean
        Dim ci0 As Integer
        Dim succeeded As Boolean
        Dim r As Boolean
        If TypeOf el Is db Then
            Dim bs = LoadBoard(el, _main)
            ci0 = bs.ImportCableIndex
            succeeded = bs.ImportSizeCableForCurrent()
            ' "Resized" means the cable index moved. A failure can still leave the index
            ' unchanged.
            r = bs.ImportCableIndex <> ci0
            DoneBoard(bs, r)
        Else
            Dim fc = LoadCircuit(el, _main, True)
            ci0 = fc.ImportCableIndex
            succeeded = fc.ImportSizeCableForCurrent()
            r = fc.ImportCableIndex <> ci0
            DoneCircuit(fc, r)
        End If
        ' Recorded so the item is reported; it keeps its imported cable.
        If Not succeeded Then AddFailure(el, "cable (current-carrying capacity)")
        Return r
    End Function

    ''' <summary>Distributes the volt drop limit of each final circuit over its branch from the
    ''' origin in the proportion of the volt drop weight of each element. The cable of each element
    ''' to be auto sized is upsized until its own volt drop is within the apportioned share.
    ''' True is returned when any cable was resized.</summary>
    Private Function AllocateVoltDrop(circuits As List(Of element), _main As main) As Boolean
        'The share of the circuit volt drop limit assigned to each element
        Dim share As New Dictionary(Of element, Double)()
        For Each el In circuits
            'The branch from the element up to the origin
            Dim branch As New List(Of element)() From {el}
            Dim o As Object = el.Parent
            ' The walk stops at the first parent that is not a board, which is the origin.
            While TypeOf o Is db
                branch.Add(CType(o, element))
                o = CType(o, element).Parent
            End While
            'Only a branch with an element to be auto sized is subject to the volt drop share
            If Not branch.Any(Function(e) PDAutoCableElements.Contains(e)) Then Continue For
            ShowAutoSizeStatus(StepVDShare, el)
            Dim fc = LoadCircuit(el, _main, False)
            Dim vd_limit = fc.ImportVDLimitFromSource()
            ' The circuit is only read here, so nothing is applied.
            DoneCircuit(fc, False)
            ' Shares follow the weights. Example: with a 5% limit and weights 2 and 3, the shares
            ' are 2% and 3%.
            Dim total_weight = branch.Sum(Function(e) VoltDropWeight(e))
            ' A zero limit or zero total weight leaves the branch without any share.
            If vd_limit <= 0.0 OrElse total_weight <= 0.0 Then Continue For
            For Each e In branch
                If Not PDAutoCableElements.Contains(e) Then Continue For
                Dim vd = vd_limit * VoltDropWeight(e) / total_weight
                'An element shared by several branches keeps the smallest share
                If Not share.ContainsKey(e) OrElse vd < share(e) Then share(e) = vd
            Next
        Next
        Dim r As Boolean = False
        For Each p In share
            Dim el = p.Key
            ShowAutoSizeStatus(StepVDShare, el)
            Dim succeeded = True
            Dim item_r As Boolean
            If TypeOf el Is db Then
                Dim bs = LoadBoard(el, _main)
                Dim vd = bs.ImportOwnVDPercent()
                Dim ci0 = bs.ImportCableIndex
                ' The cable is upsized only when its own volt drop is over its share; a smaller
                ' drop is left as imported.
                If vd > p.Value Then succeeded = bs.ImportUpsizeForOwnVD(p.Value)
                vd = bs.ImportOwnVDPercent()
                item_r = bs.ImportCableIndex <> ci0
                DoneBoard(bs, item_r)
            Else
                Dim fc = LoadCircuit(el, _main, True)
                Dim vd = fc.ImportOwnVDPercent()
                Dim ci0 = fc.ImportCableIndex
                If vd > p.Value Then succeeded = fc.ImportUpsizeForOwnVD(p.Value)
                vd = fc.ImportOwnVDPercent()
                item_r = fc.ImportCableIndex <> ci0
                DoneCircuit(fc, item_r)
            End If
            If item_r Then r = True
            If Not succeeded Then AddFailure(el, "cable (volt drop share)")
        Next
        Return r
    End Function

    Private Function VoltDropWeight(e As element) As Double
        ' A ParallelCables value of 0 or less counts as one cable.
        Dim n = If(e.useParallelCables, Math.Max(1, e.ParallelCables), 1)
        ' An item with no size or no length has zero weight and gets no share.
        If e.s1 <= 0 OrElse e.length <= 0 Then Return 0.0
        ' Weight is proportional to length times current over total conductor size. Example: 20 m,
        ' 32 A, s1 6 and 2 parallel cables give 20*32/12 = 53.3.
        Return e.length * Math.Abs(e.Ib) / (e.s1 * n)
    End Function

    Private Function ElementName(e As element) As String
        ' The plan prefix is preferred here, unlike in failure messages, which prefer the
        ' description.
        If Not String.IsNullOrWhiteSpace(e._PlanPrefix) Then Return e._PlanPrefix
        Return e.Description
    End Function

    ''' <summary>
    ''' Calls are dropped from builds without DEBUG, and write errors are ignored.
    ''' </summary>
    <Diagnostics.Conditional("DEBUG")>
    Private Sub TraceAutoSize(msg As String)
        Try
            IO.File.AppendAllText(IO.Path.Combine(IO.Path.GetTempPath(), "eom_pdes_autosize.log"), Date.Now.ToString("HH:mm:ss") & " " & msg & vbCrLf)
        Catch
        End Try
    End Sub

    ''' <summary>Fixes the total volt drop of the final circuit after everything else has been fixed.
    ''' True is returned when the cable of the circuit was resized.</summary>
    Private Function FixFinalTotalVoltDrop(fc As element, _main As main) As Boolean
        Dim ec = LoadCircuit(fc, _main, True)
        Dim r As Boolean = False
        ' Only a positive limit that is exceeded triggers an upsize.
        If ec.ImportCircuitVDLimit() > 0 AndAlso ec.ImportCircuitVDPercent() > ec.ImportCircuitVDLimit() Then
            Dim ci0 = ec.ImportCableIndex
            Dim vd = ec.ImportCircuitVDPercent()
            Dim succeeded = ec.ImportUpsizeForCircuitVD()
            r = ec.ImportCableIndex <> ci0
            If Not succeeded Then AddFailure(fc, "volt drop")
        End If
        DoneCircuit(ec, r)
        Return r
    End Function

    ''' <summary>Sizes the separate cpc of the item using the manually set cpc method. True is
    ''' returned when the separate cpc was resized.</summary>
    Private Function SizeSeparateCPC(el As element, _main As main) As Boolean
        Dim ci0 As Integer
        Dim r As Boolean
        Dim succeeded As Boolean = True
        If TypeOf el Is db Then
            Dim bs = LoadBoard(el, _main)
            ci0 = bs.ImportCPCIndex
            ' Items without a separate cpc are left unchanged and report no failure.
            If bs.ImportHasSeparateCPC() Then
                ' With this method the cpc is searched only when its checks fail. Any other method
                ' first sizes by rule, then searches only if the earth fault disconnection fails.
                If PDAutoSizeCPCMethod = CPCMethodOnlyWhenFailing Then
                    If bs.ImportCPCChecksFail() Then succeeded = bs.ImportFindCPC()
                Else
                    bs.ImportSizeCPCByRule(PDAutoSizeCPCMethod)
                    If bs.ImportEarthFaultDisconnectionFails() Then succeeded = bs.ImportFindCPC()
                End If
            End If
            r = bs.ImportCPCIndex <> ci0
            DoneBoard(bs, r)
        Else
            Dim fc = LoadCircuit(el, _main, False)
            ci0 = fc.ImportCPCIndex
            If fc.ImportHasSeparateCPC() Then
                If PDAutoSizeCPCMethod = CPCMethodOnlyWhenFailing Then
                    If fc.ImportCPCChecksFail() Then succeeded = fc.ImportFindCPC()
                Else
                    fc.ImportSizeCPCByRule(PDAutoSizeCPCMethod)
                    If fc.ImportEarthFaultDisconnectionFails() Then succeeded = fc.ImportFindCPC()
                End If
            End If
            r = fc.ImportCPCIndex <> ci0
            DoneCircuit(fc, r)
        End If
        If Not succeeded Then AddFailure(el, "CPC (earth fault / adiabatic / ERA checks)")
        Return r
    End Function

    ''' <summary>Reports the items of the import auto sized but not have a suitable item.</summary>
    Friend Sub PDAutoSizeReport()
        If PDAutoSizeFailures.Count = 0 Then Exit Sub
        ' At most 30 items are listed. Example: 45 failures show 30 lines, then "... and 15 more".
        Dim n = 30
        Dim sel = PDAutoSizeFailures.Take(n).ToList()
        Dim msg = "No suitable size was found for these items; they keep the size from the imported file:" & vbCrLf & vbCrLf & String.Join(vbCrLf, sel)
        If PDAutoSizeFailures.Count > sel.Count Then msg &= vbCrLf & "... and " & (PDAutoSizeFailures.Count - sel.Count) & " more"
        MessageBox.Show(msg, "Import sizing", MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub

    Private Sub AddFailure(el As element, what As String)
        ' The description is preferred, falling back to the plan prefix, with the parent board
        ' name put in front.
        Dim d = If(String.IsNullOrWhiteSpace(el.Description), el._PlanPrefix, el.Description)
        If TypeOf el.Parent Is db Then
            Dim bs = CType(el.Parent, db)
            d = (If(String.IsNullOrWhiteSpace(bs.Description), bs._PlanPrefix, bs.Description)) & " / " & d
        End If
        PDAutoSizeFailures.Add(d & ": " & what)
    End Sub

    Friend Enum DeviceSizing
        NotFound
        Unchanged
        Changed
    End Enum

    ''' <summary>Re-selects the device chosen by the import as the smallest device of its catalogue
    ''' family whose rating meets the required current. For breaker types with a rating derating
    ''' factor between 0 and 1 the derated rating is used, and a ring final device must be rated
    ''' at least 30 A. The found device replaces the device id, rating and settings.</summary>
    Friend Function SizeDeviceInFamily(el As element, required As Double, rdf As Double, ring30 As Boolean) As DeviceSizing
        ' No device id, or a required current of zero or less, counts as not found and is reported
        ' by the callers.
        If el Is Nothing OrElse String.IsNullOrEmpty(el._PDSCId) OrElse required <= 0.0 Then Return DeviceSizing.NotFound
        Dim dev = FindDevice(el._PDSCId)
        ' The grandparent must exist because the family type attribute T is read from it.
        If dev Is Nothing OrElse dev.Parent Is Nothing OrElse dev.Parent.Parent Is Nothing Then Return DeviceSizing.NotFound
        'The device family: the container holding every catalogue rating of the manufacturer type
        Dim c = dev.Parent
        Dim t As Integer = -1
        If Not c.Parent.Attribute("T") Is Nothing Then Integer.TryParse(c.Parent.Attribute("T").Value, t)
        ' Derating applies only when rdf is strictly between 0 and 1 and the family type T is a
        ' breaker type; otherwise the plain rating is compared. Example: rdf 0.8 and a 40 A rating
        ' give 32 A.
        Dim current_carrying = (rdf > 0 AndAlso rdf < 1 AndAlso (t = DeviceType.EnumDeviceInType.MCB OrElse t = DeviceType.EnumDeviceInType.MCCB OrElse t = DeviceType.EnumDeviceInType.RCBO OrElse DeviceType.IsMCCB(CType(t, DeviceType.EnumDeviceInType))))
        Dim best As XElement = Nothing
        Dim best_rating As Double = 0
        ' Ratings are tried in ascending order, so the first one that meets the requirement is the
        ' smallest in the family.
        For Each d In c.Elements().OrderBy(Function(x) Rating(x))
            Dim r = Rating(d)
            If r <= 0 OrElse d.Attribute("I") Is Nothing Then Continue For
            Dim need = If(current_carrying, r * rdf, r)
            ' The 30 A ring minimum is checked against the derated value, so with rdf 0.8 a 32 A
            ' device (25.6 A) is skipped.
            If ring30 AndAlso need < 30 Then Continue For
            If need >= required Then
                best = d
                best_rating = r
                Exit For
            End If
        Next
        If best Is Nothing Then Return DeviceSizing.NotFound
        ' The same id means the element is left untouched and the editor is not reloaded.
        If best.Attribute("I").Value = el._PDSCId Then Return DeviceSizing.Unchanged
        el._PDSCId = best.Attribute("I").Value
        el.Inn = best_rating
        ' Cleared first so the old device's settings never stay with the new id when the new
        ' device has no settings.
        el._DeviceSettings = New List(Of DeviceIn.DeviceSettingContainer)()
        Dim di = el.DeviceInSC
        If Not di Is Nothing AndAlso di.HasSettings AndAlso Not di.Settings Is Nothing Then
            'Copied so the selected setting value indices are not shared with the device
            Dim ds = DeviceIn.CopySettings(di, di.Settings, True)
            'The highest protection setting is selected
            For Each s In ds
                For Each ss In s.Settings
                    If ss.SettingType = DeviceIn.DeviceSetting.SettingTypes.Protection Then ss.SelectedSettingIndex = ss.SettingValues.Count - 1
                Next
            Next
            el._DeviceSettings = ds
            ' Inn is overwritten with the setting current worked out from the highest protection
            ' settings, not the catalogue rating.
            el.Inn = di.getIr(ds, False, False)
        End If
        Return DeviceSizing.Changed
    End Function

    Private Function Rating(d As XElement) As Double
        Dim r As Double
        ' Invariant culture, so "32.5" parses the same under any locale. A missing or unparseable
        ' rating gives -1, which is skipped at the loop.
        If d.Attribute("R") Is Nothing OrElse Not Double.TryParse(d.Attribute("R").Value, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, r) Then Return -1
        Return r
    End Function

    Private _device_by_id As Dictionary(Of String, XElement)

    ''' <summary>Finds the device element with the given Id in the device catalogue.</summary>
    Private Function FindDevice(id As String) As XElement
        ' The index is built once and reused until PDAutoSizeReset clears it.
        If _device_by_id Is Nothing Then
            _device_by_id = New Dictionary(Of String, XElement)()
            InitVariables.ProdectiveDeviceSelector.Init()
            For Each m In InitVariables.ProdectiveDeviceSelector.manufactureIndex
                For Each c In m.Elements()
                    For Each g In c.Elements()
                        For Each d In g.Elements()
                            ' On a duplicate id, the first device found in catalogue order is
                            ' kept.
                            If Not d.Attribute("I") Is Nothing AndAlso Not _device_by_id.ContainsKey(d.Attribute("I").Value) Then _device_by_id.Add(d.Attribute("I").Value, d)
                        Next
                    Next
                Next
            Next
        End If
        Dim r As XElement = Nothing
        _device_by_id.TryGetValue(id, r)
        Return r
    End Function

End Module
