' Builds the discrimination (selectivity) chart for the element or supply selected in the project
' tree, and writes settings edited on that chart back into the project. Init clears every overlay
' on the curve viewer. It then walks from the selected element up the tree, collecting each board
' or element that uses a protective device, and hands that top-down list to the viewer along with
' motor, transformer and cumulative inrush overlays. Transformer and inrush edits requested from
' the viewer reach this control through handlers hooked once by _resetChartEdits. Save runs _save
' with _applying set, so Init returns at once while settings are copied back and the project is
' recalculated.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports ElectricalOMCommon.Electrical2OMeditionFunctions
Imports System.Linq


''' <summary>
''' Holds the current selection (an element, or a supply when no element is set) and the main form
''' given to the constructor; PdViewer1 hosts the curve viewer and its settings panel.
''' </summary>
Public Class DiscriminationStudyControl
    ''' <summary> The transformer chart-edit dialogs are opened from the curve viewer, so their
    ''' events are routed through this control, which owns the protection settings. </summary>
    Private _chartEditsHooked As Boolean
    ''' <summary>
    ''' Called by Init on every rebuild: clears the viewer's pending chart edits and, only on the
    ''' first call, subscribes to its damage, inrush and cumulative inrush edit requests.
    ''' </summary>
    Private Sub _resetChartEdits()
        Dim v As ElectricalOMCommon.CurveViewer = PdViewer1.CurveViewer1
        v.ResetChartEdits()
        If Not _chartEditsHooked Then
            _chartEditsHooked = True
            AddHandler v.TxDamageEditRequested, AddressOf _onTxDamageEdit
            AddHandler v.TxInrushEditRequested, AddressOf _onTxInrushEdit
            AddHandler v.CumulativeInrushEditRequested, AddressOf _onCumulativeInrushEdit
        End If
    End Sub

    ''' <summary> Edits the cumulative inrush steps of a board and replots its inrush. </summary>
    Private Sub _onCumulativeInrushEdit(source As ElectricalOMCommon.Tree.TreeNode, _
        stepNumber As Integer)
        ' Only boards carry cumulative inrush steps, so any other tree node ends the handler.
        Dim b As ElectricalOMCommon.db = TryCast(source, ElectricalOMCommon.db)
        If b Is Nothing Then Exit Sub
        ' The steps dialog starts from the board, its current inrush kinds and the step that was
        ' clicked on the chart.
        Dim dlg As New InrushStepsForm(_main)
        dlg.Root = b
        dlg.RootKinds = b.CumulativeInrushKinds
        dlg.RootStep = stepNumber
        Dim changed As Boolean
        Using dlg
            ' A change counts only when the dialog is confirmed and holds pending edits; Cancel,
            ' or OK with nothing pending, leaves the project and the chart untouched.
            changed = dlg.ShowDialog(Me.FindForm()) = DialogResult.OK AndAlso _
                dlg.Pending.Count > 0
        End Using
        If Not changed Then Exit Sub
        ' Marks the project modified and recalculates with _applying set, so an Init reached
        ' during updatecalcs returns at once instead of rebuilding the chart in the middle of this
        ' edit; Finally clears the flag even if the calculation throws.
        _main.isChanged = 1
        _main.isSave = "*"
        _applying = True
        Try
            _main.updatecalcs(False)
        Finally
            _applying = False
        End Try
        ' Clears the same inrush overlays that Init clears, then replots only this board's
        ' cumulative inrush; InitDevs is not called, so the device curves already on the chart
        ' stay as they are.
        With PdViewer1.CurveViewer1
            .MotorCurve = Nothing
            .MoreInrushCurves.Clear()
            .InrushLegendText = Nothing
            .InrushLegendRed = False
            .InrushStepMarks.Clear()
            .TxInrush = Nothing
            .TxInrushCircle = Nothing
            .TxInrushTxt = Nothing
            .CumulativeInrushSource = Nothing
            ' Hides the step drop-down first; ShowCumulativeInrush refills it and shows it again,
            ' unless there are no steps or the chart is in report mode.
            _hideInrushView()
            ShowCumulativeInrush(b)
            .RefreshInrushLegend()
            ' Visibilities are refreshed for whichever curve filter is currently picked in the
            ' viewer's combo box.
            .RefreshVisibilities(PdViewer1.ToolStripComboBoxCurves.SelectedIndex, False)
            .ActiveDoc.Redraw(True)
        End With
    End Sub

    ''' <summary>
    ''' Called by _save before any device is copied back: applies the pending transformer and
    ''' starter edits held by the viewer, then resets their change flags.
    ''' </summary>
    Private Sub _applyChartEdits()
        With PdViewer1.CurveViewer1
            If .TxEdit IsNot Nothing Then
                .TxEdit.Apply()
                .TxEdit.DamageChanged = False
                .TxEdit.InrushChanged = False
            End If
            If .StartEdit IsNot Nothing Then
                .StartEdit.Apply()
                .StartEdit.Changed = False
            End If
        End With
    End Sub

    ''' <summary>
    ''' Marks the viewer as having unsaved changes and redraws; unlike the cumulative inrush edit,
    ''' no project recalculation happens here.
    ''' </summary>
    Private Sub _chartEdited()
        PdViewer1.isSave = "*"
        PdViewer1.CurveViewer1.ActiveDoc.Redraw(True)
    End Sub

    ''' <summary> Edits the transformer damage curve parameters of a board or a supply. </summary>
    Private Sub _onTxDamageEdit(curve As ElectricalOMCommon.TransformerDamageCurve)
        Dim v As ElectricalOMCommon.CurveViewer = PdViewer1.CurveViewer1
        Dim src As Object = curve.Source
        ' Only boards and supplies have a transformer damage curve; any other source ends the
        ' handler before a dialog is opened.
        If TypeOf src IsNot ElectricalOMCommon.db AndAlso TypeOf src IsNot ElectricalOMCommon.supply Then Exit Sub
        ' The dialog is filled from this edit object, and the object is written back only when the
        ' user confirms.
        Dim e As ElectricalOMCommon.TransformerChartEdit = v.TxEditFor(src)
        Dim s As ElectricalOMCommon.supply = TryCast(src, ElectricalOMCommon.supply)
        Using dlg As New TransformerDamageCurveForm()
            dlg.Standard = e.Std
            dlg.Dry = e.Dry
            dlg.PrimaryStar = e.PrimStar
            dlg.Frequency = e.Freq
            ' For a supply, DryAsNotSet is derived from its cooling class text, and that trimmed
            ' text (empty when blank) is shown as the reason.
            If s IsNot Nothing Then
                dlg.DryAsNotSet = ElectricalOMCommon.TransformerDamageCurve.DryFromCoolingClass(s.TxClass)
                dlg.DryAsNotSetReason = If(String.IsNullOrWhiteSpace(s.TxClass), "", s.TxClass.Trim())
                ' The preview lambdas capture e, so the dialog's four current values are passed
                ' straight into the same curve builder that produces the plotted curve; a supply
                ' previews its supply curve and a board previews its board curve.
                dlg.Preview = Function(st, lug, stg, d) e.SupplyCurve(True, 1, st, lug, stg, d)
            Else
                dlg.Preview = Function(st, lug, stg, d) e.BoardCurve(st, lug, stg, d)
            End If
            ' Exit Sub inside Using still disposes the dialog; on Cancel, e keeps its previous
            ' values.
            If dlg.ShowDialog(Me.FindForm()) <> DialogResult.OK Then Exit Sub
            e.Std = dlg.Standard
            e.Dry = dlg.Dry
            e.PrimStar = dlg.PrimaryStar
            e.Freq = dlg.Frequency
            e.DamageChanged = True
        End Using
        ' Only a board's damage curve is rebuilt at once from the stored values, with no preview
        ' overrides; a supply's curve is not replotted by this handler.
        If s Is Nothing Then
            v.TxDamage = e.BoardCurve(Nothing, Nothing, Nothing, Nothing)
        End If
        _chartEdited()
    End Sub

    ''' <summary> Edits the transformer inrush multiplier and duration of a board or a
    ''' supply's HV / LV inrush. </summary>
    Private Sub _onTxInrushEdit(source As Object)
        Dim v As ElectricalOMCommon.CurveViewer = PdViewer1.CurveViewer1
        Dim b As ElectricalOMCommon.db = TryCast(source, ElectricalOMCommon.db)
        Dim s As ElectricalOMCommon.supply = TryCast(source, ElectricalOMCommon.supply)
        ' Sources that are neither a board nor a supply are ignored.
        If b Is Nothing AndAlso s Is Nothing Then Exit Sub
        Dim e As ElectricalOMCommon.TransformerChartEdit = v.TxEditFor(source)
        Using dlg As New TransformerInrushForm()
            dlg.Multiplier = e.InrushMult
            dlg.Duration = e.InrushDuration
            ' Limits differ by source: a board allows a multiplier of 1 to 100 and a duration of
            ' 0.01 to 5, while a supply allows a multiplier of 0.01 to 100 and a duration of 0.01
            ' to 100.
            If b IsNot Nothing Then
                dlg.MinMultiplier = 1
                dlg.MaxMultiplier = 100
                dlg.MinDuration = 0.01D
                dlg.MaxDuration = 5
                ' Live text for the multiplier being edited: a board shows one current, and a
                ' supply shows both its HV and LV currents.
                dlg.CurrentText = Function(m) b.InrushTxCurrentAt(m) & " A"
            Else
                dlg.MinMultiplier = 0.01D
                dlg.MaxMultiplier = 100
                dlg.MinDuration = 0.01D
                dlg.MaxDuration = 100
                dlg.CurrentText = Function(m) s.InrushCurrentAt(True, m) & " A (HV), " & _
                    s.InrushCurrentAt(False, m) & " A (LV)"
            End If
            If dlg.ShowDialog(Me.FindForm()) <> DialogResult.OK Then Exit Sub
            e.InrushMult = dlg.Multiplier
            e.InrushDuration = dlg.Duration
            e.InrushChanged = True
        End Using
        ' A board's inrush point is moved on the chart at once; a supply's inrush is not replotted
        ' here.
        If b IsNot Nothing Then v.SetBoardInrushPoint(b, e.InrushMult, e.InrushDuration)
        _chartEdited()
    End Sub

    ''' <summary>
    ''' Selected tree element; when set, Init builds the chart from it and ignores SelectedSource.
    ''' </summary>
    Private _element As ElectricalOMCommon.element = Nothing
    Property SelectedNode() As ElectricalOMCommon.element
        Get
            Return _element
        End Get
        Set(ByVal Value As ElectricalOMCommon.element)
            _element = Value
        End Set
    End Property

    ''' <summary>
    ''' Supply used by Init only when no element is selected; _save writes marks to it only when
    ''' SelectedNode is Nothing.
    ''' </summary>
    Dim _selectedSource As ElectricalOMCommon.supply = Nothing
    Property SelectedSource() As ElectricalOMCommon.supply
        Get
            Return _selectedSource
        End Get
        Set(ByVal Value As ElectricalOMCommon.supply)
            _selectedSource = Value
        End Set
    End Property

    ''' <summary>
    ''' Set by the first Init in report mode so that later report Inits skip copying schematic
    ''' blocks; every assignment to FromReport resets it.
    ''' </summary>
    Dim _initBlocks As Boolean
    Dim _fromReport As Boolean
    ''' <summary>
    ''' In report mode the upstream walk stops early, and the cumulative inrush drop-down is never
    ''' shown.
    ''' </summary>
    Friend Property FromReport() As Boolean
        Get
            Return _fromReport
        End Get
        Set(ByVal value As Boolean)
            _initBlocks = False
            _fromReport = value
            PdViewer1.CurveViewer1.FromReport = value
        End Set
    End Property

    ''' <summary>
    ''' Rebuilds the whole chart for the current selection. It returns at once while _applying is
    ''' set, and suspends layout and painting for the entire rebuild, resuming both at the end.
    ''' </summary>
    Public Sub Init()
        If _applying Then Exit Sub
        Me.SuspendLayout()
        ElectricalOMCommon.ControlSuspendLayout.SuspendPaint(Me)

        ' Reset these to cleanup
        PdViewer1.CurveViewer1.MotorCurve = Nothing
        PdViewer1.CurveViewer1.MoreInrushCurves.Clear()
        PdViewer1.CurveViewer1.InrushLegendText = Nothing
        PdViewer1.CurveViewer1.InrushLegendRed = False
        PdViewer1.CurveViewer1.InrushStepMarks.Clear()
        _hideInrushView()
        PdViewer1.CurveViewer1.SetOverloadCurve(Nothing)
        PdViewer1.SetOverloadMotor(Nothing)
        Dim m As ElectricalOMCommon.element = Nothing
        PdViewer1.CurveViewer1.TxInrush = Nothing
        PdViewer1.CurveViewer1.TxInrushCircle = Nothing
        PdViewer1.CurveViewer1.TxInrushTxt = Nothing
        PdViewer1.CurveViewer1.TxDamage = Nothing
        ' The chart edits are reset after the transformer overlays they refer to have been
        ' cleared.
        _resetChartEdits()
        PdViewer1.CurveViewer1.UPSMode = Nothing
        PdViewer1.CurveViewer1.txFound = False
        PdViewer1.CurveViewer1.plotFaultLevel = 0
        PdViewer1.CurveViewer1.plotFaultLevel = -1

        PdViewer1.CurveViewer1._ActiveDevice = Nothing
        PdViewer1.CurveViewer1._higlightDeviceLegend = Nothing
        ' FreqMultiplier is updated only when there is an active supply; otherwise the previous
        ' value stays.
        PdViewer1.CurveViewer1.Reg = _main.Options.Regulation
        If Not _main.ActiveSupply Is Nothing Then
            PdViewer1.CurveViewer1.FreqMultiplier = _main.ActiveSupply.FreqXMultiplier
        End If
        PdViewer1._show_swa_effect = _main.Options.CheckBoxSWACPCEffect.Checked
        PdViewer1.PdSettings1.Clear()

        'always clear if not in report
        Dim clearBlocks As Boolean = True
        ' In report mode, blocks are copied only on the first Init after FromReport was assigned.
        If _fromReport AndAlso _initBlocks Then clearBlocks = False
        If clearBlocks Then
            ' Copies into the chart document each schematic block whose name it does not have yet;
            ' blocks already present by name are left alone, so repeated Inits add nothing new.
            For Each block As MiviTro.Professional.vdPrimaries.vdBlock In _main._schematics_control.ActiveDoc.Blocks
                If PdViewer1.CurveViewer1.ActiveDoc.Blocks.FindName(block.Name) Is Nothing Then
                    Dim blockCopy As MiviTro.Professional.vdPrimaries.vdBlock = block.Clone(PdViewer1.CurveViewer1.ActiveDoc)
                    PdViewer1.CurveViewer1.ActiveDoc.Blocks.Add(blockCopy)
                End If
            Next
        End If
        If _fromReport Then _initBlocks = True
        ' Selection, device tables, supply and grading margin are reset here; the element branch
        ' below sets them again, while a supply selection keeps the new default margin.
        PdViewer1.CurveViewer1.SelectedCircuit = SelectedNode
        PdViewer1.DownStreamForTables = Nothing : PdViewer1.UpstreamForTables = Nothing
        PdViewer1.CurveViewer1.SelectedSupply = Nothing
        PdViewer1.CurveViewer1.GM = New ElectricalOMCommon.GradingMargin
        If Not _element Is Nothing Then
            Dim v As Double = Math.Round(_element.VoltsPhase)
            ' dc is the selected element's DC flag, which the upstream walk compares with each
            ' parent board.
            Dim dc As Boolean = _element.DC
            Dim IsPhPh As Boolean = _element.IsPhPh
            If _main.HasArcAddOn Then
                _element.RefreshArcFlashCalcs(_main.ProjectData.ShortCircuitSchenarios)
            End If

            ' The grading margin is cloned, so edits made on the chart reach the element only when
            ' _save assigns the viewer's GM back.
            If Not _element.GM Is Nothing Then
                PdViewer1.CurveViewer1.GM = _element.GM.Clone()
            End If

            ' The selectivity tables are filled only for elements that have a parent, and the
            ' downstream values only when the element uses a CPD.
            If Not _element.Parent Is Nothing Then
                PdViewer1.UpstreamForTables = _element.getActiveDeviceUpstream()

                If _element.useCPD Then
                    PdViewer1.DownStreamForTables = _element.DeviceInSC
                    ' Fault current for the energy selectivity tables: the non-limited starting
                    ' maximum when the Imax start option is set, else maxIsc when the Imax end
                    ' option is set, else minIsc.
                    If ElectricalOMCommon.GlobalData.EnergySelectivity_Imax_Start Then
                        PdViewer1.IscMaxForTables = _element.NonLimitedIscMaxStartingPoint
                    Else
                        If ElectricalOMCommon.GlobalData.EnergySelectivity_Imax_End Then
                            PdViewer1.IscMaxForTables = _element.maxIsc
                        Else
                            PdViewer1.IscMaxForTables = _element.minIsc
                        End If
                    End If
                    If Not PdViewer1.UpstreamForTables Is Nothing Then
                        PdViewer1.UpInnForTables = PdViewer1.UpstreamForTables.getIr(_element.getActiveDeviceUpstreamSettings(), False, False)
                        ' When the upstream device sits on an analyzer node, getInnEffective is
                        ' run on that board with its selectivity rating and fault-level voltage
                        ' step.
                        If _element.ActiveUpstreamDeviceTreeNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.analyzer Then
                            Dim analyz As ElectricalOMCommon.db = _element.ActiveUpstreamDeviceTreeNode
                            analyz.getInnEffective(analyz.InnForSelectivity, analyz, analyz.VoltageStepForFaultLevel, Nothing)
                        End If
                    End If
                    PdViewer1.DownInnForTables = _element.DeviceInSC.getIr(_element.DeviceSettings, False, False)
                End If
            End If
            ' Chooses which starting curve is plotted. For an element, that is a motor or a
            ' HasStartingCurrent load with LEDSC set. For a board, it is its transformer inrush
            ' point, starter motor, street light, motor connection or cumulative inrush. m records
            ' the motor whose overload can be edited.
            With _element
                If .TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.element Then
                    If .TypeElement.IsMotor Then
                        If Not _element.MotorTimeAmperesCurve Is Nothing AndAlso Not _element.MotorTimeAmperesCurve.PolylineMaxCurve Is Nothing Then
                            ' Each starting curve below has its polyline set to the chart document
                            ' before it becomes the viewer's MotorCurve.
                            _element.MotorTimeAmperesCurve.PolylineMaxCurve.SetUnRegisterDocument(PdViewer1.CurveViewer1.ActiveDoc)
                            PdViewer1.CurveViewer1.MotorCurve = _element.MotorTimeAmperesCurve
                        End If
                        ShowOverloadBand(_element)
                        m = _element
                    ElseIf .TypeElement.HasStartingCurrent AndAlso _element.LEDSC Then
                        If Not _element.MotorTimeAmperesCurve Is Nothing AndAlso Not _element.MotorTimeAmperesCurve.PolylineMaxCurve Is Nothing Then
                            _element.MotorTimeAmperesCurve.PolylineMaxCurve.SetUnRegisterDocument(PdViewer1.CurveViewer1.ActiveDoc)
                            PdViewer1.CurveViewer1.MotorCurve = _element.MotorTimeAmperesCurve
                        End If
                    End If
                ElseIf .TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.analyzer Then
                    Dim analyz As ElectricalOMCommon.db = _element
                    ' Every board gets a damage curve, but the inrush point is set only for a
                    ' transformer that has details and no inrush limit.
                    PdViewer1.CurveViewer1.TxDamage = ElectricalOMCommon.TransformerDamageCurve.ForBoard(analyz)
                    If analyz.IsTransformer AndAlso analyz._TransformerDetails AndAlso Not analyz._TxInrushLimit Then
                        PdViewer1.CurveViewer1.SetBoardInrushPoint(analyz, analyz._TransformerInrush, analyz._TransformerInrushDuration)
                    ElseIf analyz.IsMotorStarter Then
                        Dim starterMotor As ElectricalOMCommon.element = analyz.getMotor()
                        If starterMotor IsNot Nothing Then
                            If Not starterMotor.MotorTimeAmperesCurve Is Nothing AndAlso Not starterMotor.MotorTimeAmperesCurve.PolylineMaxCurve Is Nothing Then
                                starterMotor.MotorTimeAmperesCurve.PolylineMaxCurve.SetUnRegisterDocument(PdViewer1.CurveViewer1.ActiveDoc)
                                PdViewer1.CurveViewer1.MotorCurve = starterMotor.MotorTimeAmperesCurve
                            End If
                            ShowOverloadBand(starterMotor)
                            m = starterMotor
                        End If
                    ElseIf analyz.StreetLight AndAlso .TypeElement.HasStartingCurrent AndAlso .LEDSC Then
                        If Not _element.MotorTimeAmperesCurve Is Nothing AndAlso Not _element.MotorTimeAmperesCurve.PolylineMaxCurve Is Nothing Then
                            _element.MotorTimeAmperesCurve.PolylineMaxCurve.SetUnRegisterDocument(PdViewer1.CurveViewer1.ActiveDoc)
                            PdViewer1.CurveViewer1.MotorCurve = _element.MotorTimeAmperesCurve
                        End If
                    ElseIf analyz.IsMotorConnection Then
                        ' For a motor connection, the connected element is read from the results
                        ' under the key "Element", and it is plotted only if it is a motor or a
                        ' HasStartingCurrent load with LEDSC set.
                        Dim WeMotorConn As ElectricalOMCommon.element = TryCast(analyz.MotorConnectionResults.Item("Element"), ElectricalOMCommon.element)
                        If Not WeMotorConn Is Nothing AndAlso Not WeMotorConn.TypeElement Is Nothing AndAlso (WeMotorConn.TypeElement.IsMotor OrElse (WeMotorConn.TypeElement.HasStartingCurrent AndAlso WeMotorConn.LEDSC)) Then
                            If Not WeMotorConn.MotorTimeAmperesCurve Is Nothing AndAlso Not WeMotorConn.MotorTimeAmperesCurve.PolylineMaxCurve Is Nothing Then
                                WeMotorConn.MotorTimeAmperesCurve.PolylineMaxCurve.SetUnRegisterDocument(PdViewer1.CurveViewer1.ActiveDoc)
                                PdViewer1.CurveViewer1.MotorCurve = WeMotorConn.MotorTimeAmperesCurve
                            End If
                            ShowOverloadBand(WeMotorConn)
                            m = WeMotorConn
                        End If
                    ElseIf analyz.CumulativeInrush AndAlso Not analyz.IsTransformer Then
                        ShowCumulativeInrush(analyz)
                    End If
                    If analyz.CumulativeInrush AndAlso analyz.IsTransformer Then
                        ShowCumulativeInrush(analyz)
                    End If
                End If
            End With
            ' The overload relay panel gets the motor only when it has a motor overload; otherwise
            ' it is cleared.
            PdViewer1.SetOverloadMotor(If(Not m Is Nothing AndAlso m.HasMotorOverload(), m, Nothing))
            ' Device list ordered from the top of the tree down; the walk moves upward and inserts
            ' each entry at index 0.
            Dim arr As New List(Of [Object])()
            'first device(from down to top of tree
            Dim currNode As ElectricalOMCommon.Tree.TreeNode = _element
            Dim steps As Integer = 0
            Dim foundLV As Boolean = False
            Dim upsReached As Boolean = False
            Dim upsFound As ElectricalOMCommon.db = Nothing

            ' The selected element is step 1; each other board passed is given its voltage step
            ' relative to the selected element.
            _element.UpstreamVoltageStepForSelectivity = 1
            Do While True
                Dim add As Boolean = False
                If TypeOf currNode Is ElectricalOMCommon.db Then
                    Dim currentBoard As ElectricalOMCommon.db = currNode
                    If Not currentBoard Is _element Then
                        currentBoard.UpstreamVoltageStepForSelectivity = _element.getVoltStep(currNode)
                    End If
                    ' A board is listed when it uses an RCD, a CPD, an incomer earth device or an
                    ' incomer SC device; an element is listed only for an RCD or a CPD.
                    If currentBoard.use_rcd Or currentBoard.useCPD Or currentBoard.useIncomerEarth Or currentBoard.useIncomerSC Then
                        add = True
                    End If
                    ' steps counts upstream boards with a CPD or an incomer SC device, excluding
                    ' the selected one; only the report-mode stop reads it.
                    If Not currentBoard Is _element Then
                        If currentBoard.useCPD Or currentBoard.useIncomerSC Then
                            steps += 1
                        End If
                    End If
                ElseIf TypeOf currNode Is ElectricalOMCommon.element Then
                    Dim eldata As ElectricalOMCommon.element = currNode
                    If eldata.use_rcd OrElse eldata.useCPD Then
                        add = True
                    End If
                End If
                If add Then
                    arr.Insert(0, currNode)
                End If

                If upsReached Then Exit Do

                If foundLV AndAlso currNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.analyzer Then
                    Dim currentBoard As ElectricalOMCommon.db = CType(currNode, ElectricalOMCommon.db)
                    If Not _element Is Nothing Then
                        currentBoard.UpstreamVoltageStepForSelectivity = _element.getVoltStep(currentBoard)
                    End If
                    If Not currentBoard.useCPD OrElse currentBoard.useIncomerSC Then
                    End If
                End If

                'upstream elements
                If Not currNode.Parent Is Nothing AndAlso currNode.Parent.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.supply Then
                    Dim parentSupply As ElectricalOMCommon.supply = CType(currNode.Parent, ElectricalOMCommon.supply)
                    'we must define this in order to call later getdeviceupstream, devicestream etc
                    parentSupply.UpstreamVoltageStepForSelectivity = _element.getVoltStep(parentSupply)
                    arr.Insert(0, currNode.Parent)
                    Exit Do
                ElseIf Not currNode.Parent Is Nothing Then
                    ' Any parent that is not a supply is treated as a board.
                    Dim parentBoard As ElectricalOMCommon.db = currNode.Parent
                    ' A parent is climbed while nothing has been listed yet or its DC flag
                    ' matches. For example, an AC element with a CPD under AC board B1 under DC
                    ' board B2 lists the element, climbs to B1, then stops at B2; a UPS with
                    ' transformer details stops the walk and is kept for UPSMode without being
                    ' listed.
                    If arr.Count = 0 OrElse parentBoard.DC = dc Then
                        If parentBoard.IsUPS AndAlso parentBoard._TransformerDetails AndAlso Not _element Is Nothing Then
                            upsReached = True
                            upsFound = parentBoard
                            Exit Do
                        End If
                        currNode = currNode.Parent
                    Else
                        If _element Is Nothing Then
                            foundLV = True
                            currNode = currNode.Parent
                        Else
                            foundLV = parentBoard.DC = _element.DC
                            If parentBoard.DC = _element.DC Then
                                currNode = currNode.Parent
                            Else
                                Exit Do
                            End If
                        End If
                    End If
                Else
                    Exit Do
                End If

                ' In report mode the walk stops once one upstream protective board has been
                ' counted and two entries are listed, for example the selected element plus the
                ' board with a CPD above it.
                If FromReport Then
                    If steps >= 1 AndAlso arr.Count >= 2 Then
                        Exit Do
                    End If
                End If

            Loop
            ' UPSMode gets the UPS board that stopped the walk, or Nothing; txFound gets foundLV.
            PdViewer1.CurveViewer1.UPSMode = upsFound
            PdViewer1.CurveViewer1.txFound = foundLV
            PdViewer1.InitDevs(arr)
            PdViewer1.SelectedNode = SelectedNode
            PdViewer1.CurveViewer1.setActiveCurveInstance(_element)
            PdViewer1.CurveViewer1.ActiveDoc.Redraw(True)

        ElseIf Not SelectedSource Is Nothing Then
            ' With only a supply selected, the device list holds just that supply.
            Dim td As Double = Math.Round(Me.SelectedSource.VoltsPhase)
            Dim Ikm3 = SelectedSource.DC_Ikm
            Dim uDevice As ElectricalOMCommon.db = Nothing
            SelectedSource.UpstreamVoltageStepForSelectivity = 1
            Dim arr As New List(Of [Object])()
            arr.Insert(0, SelectedSource)
            If Not uDevice Is Nothing AndAlso uDevice.useCPD Then
                arr.Insert(arr.Count, uDevice)
            ElseIf Not uDevice Is Nothing AndAlso uDevice.useIncomerSC Then
                arr.Insert(arr.Count, uDevice)
            End If

            PdViewer1.CurveViewer1.SelectedSupply = SelectedSource

            PdViewer1.InitDevs(arr)
            PdViewer1.SelectedNode = SelectedNode
            PdViewer1.CurveViewer1.setActiveCurveInstance(SelectedSource)
            PdViewer1.CurveViewer1.ActiveDoc.Redraw(True)
        Else
            ' With nothing selected, only the settings panel is cleared.
            PdViewer1.PdSettings1.Clear()
        End If
        Dim selmarks As ElectricalOMCommon.SelectivityMarks
        ' The element's own marks take priority over the supply's. Own and project-wide marks are
        ' both cloned, or replaced by new empty ones when missing, so chart edits reach the
        ' project only through _save.
        If Not _element Is Nothing OrElse Not _selectedSource Is Nothing Then
            selmarks = If(_element Is Nothing, _selectedSource.SelMarks, _element.SelMarks)
            Dim gmarks As ElectricalOMCommon.SelectivityMarks = _main.ProjectData.SelMarks
            PdViewer1.CurveViewer1.SetMarks(If(selmarks Is Nothing, New ElectricalOMCommon.SelectivityMarks(), selmarks.Clone()), If(gmarks Is Nothing, New ElectricalOMCommon.SelectivityMarks(), gmarks.Clone()))
        Else
            ' With no selection, both kinds of marks are cleared on the viewer.
            PdViewer1.CurveViewer1.SetMarks(Nothing, Nothing)
        End If
        PdViewer1.SetArcButtons()
        Me.ResumeLayout()
        ElectricalOMCommon.ControlSuspendLayout.ResumePaint(Me, True)
    End Sub

    ' Drop-down in the viewer's tool strip to pick which cumulative inrush steps to plot.
    Private WithEvents _inrushView As ToolStripComboBox
    ''' <summary>
    ''' Board whose steps the drop-down lists; Nothing while hidden, which makes the change handler
    ''' ignore any selection.
    ''' </summary>
    Private _inrushViewBoard As ElectricalOMCommon.db = Nothing
    ''' <summary>
    ''' True while the items are rebuilt, so the programmatic SelectedIndex change neither writes an
    ''' undo step nor reruns Init.
    ''' </summary>
    Private _inrushViewFilling As Boolean

    ''' <summary>
    ''' Drop-down entry: View is -2 for none, 0 for all steps, -1 for the worst step, or a positive
    ''' step number; ToString gives the displayed text.
    ''' </summary>
    Private Class InrushViewItem
        Public Text As String
        Public View As Integer
        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    Private Sub _hideInrushView()
        If Not _inrushView Is Nothing Then _inrushView.Visible = False
        _inrushViewBoard = Nothing
    End Sub

    ''' <summary>
    ''' The combo box is created once, on first use, and inserted after the transformer inrush
    ''' button; each later call only refills it.
    ''' </summary>
    Private Sub _showInrushView(board As ElectricalOMCommon.db, steps As List(Of ElectricalOMCommon.InrushStep), worst As ElectricalOMCommon.InrushStep, view As Integer)
        If _inrushView Is Nothing Then
            _inrushView = New ToolStripComboBox()
            _inrushView.DropDownStyle = ComboBoxStyle.DropDownList
            _inrushView.AutoSize = False
            _inrushView.Width = 220
            PdViewer1.InsertAfterTxInrushButton(_inrushView)
        End If
        ' Labels are English when lang is "_en" and Greek otherwise.
        Dim en As Boolean = lang = "_en"
        _inrushViewFilling = True
        _inrushViewBoard = board
        _inrushView.Items.Clear()
        ' Fixed order: none, all steps, worst case with its step number, then one entry per step;
        ' when no entry's View matches, nothing stays selected after the clear.
        _inrushView.Items.Add(New InrushViewItem() With {.Text = If(en, "Inrush: none", "Εκκίνηση: καμία"), .View = -2})
        _inrushView.Items.Add(New InrushViewItem() With {.Text = If(en, "Inrush: all steps", "Εκκίνηση: όλα τα βήματα"), .View = 0})
        _inrushView.Items.Add(New InrushViewItem() With {.Text = If(en, "Inrush: worst case (step ", "Εκκίνηση: δυσμενέστερο (βήμα ") & worst.Number & ")", .View = -1})
        For Each stp As ElectricalOMCommon.InrushStep In steps
            _inrushView.Items.Add(New InrushViewItem() With {.Text = If(en, "Inrush: step ", "Εκκίνηση: βήμα ") & stp.Number, .View = stp.Number})
        Next
        ' Select the item of the current view.
        For i As Integer = 0 To _inrushView.Items.Count - 1
            If CType(_inrushView.Items(i), InrushViewItem).View = view Then _inrushView.SelectedIndex = i
        Next
        _inrushView.Visible = True
        _inrushViewFilling = False
    End Sub

    Private Sub _inrushView_SelectedIndexChanged(sender As Object, e As EventArgs) Handles _inrushView.SelectedIndexChanged
        ' Ignores changes made while filling, while hidden, or with nothing selected.
        If _inrushViewFilling OrElse _inrushViewBoard Is Nothing OrElse _inrushView.SelectedItem Is Nothing Then Exit Sub
        Dim view As Integer = CType(_inrushView.SelectedItem, InrushViewItem).View
        ' Picking the view already stored on the board does nothing.
        If view = _inrushViewBoard.CumulativeInrushView Then Exit Sub
        ' The new view is stored on the board inside its own undo step; Init then rebuilds the
        ' chart, and ShowCumulativeInrush reads the view back.
        Dim p As Integer = _main.BeginUndo(If(lang = "_en", "Selectivity inrush view", "Προβολή ρεύματος εκκίνησης"), False, False)
        _inrushViewBoard.CumulativeInrushView = view
        _main.EndUndo(p)
        Init()
    End Sub

    ''' <summary>
    ''' Plots a board's cumulative inrush steps against its feeder device (its CPD curve when used)
    ''' and its incomer curve (when incomer SC is used), adding the legend, the step markers and the
    ''' drop-down.
    ''' </summary>
    Private Sub ShowCumulativeInrush(board As ElectricalOMCommon.db)
        Dim feeder As ElectricalOMCommon.TimeAmparesCurve = CumulativeInrushCheck.InrushFeeder(board, If(board.useCPD, board.TimeAmperesCurve, Nothing))
        Dim inC As ElectricalOMCommon.TimeAmparesCurve = If(board.useIncomerSC, board.IncomersTimeAmperesCurve, Nothing)
        Dim hasCheck As Boolean = CumulativeInrushCheck.InrushHasCheck(feeder, inC, board)
        Dim steps As List(Of ElectricalOMCommon.InrushStep) = CumulativeInrushCheck.CumulativeInrushSteps(board, board.CumulativeInrushKinds, Nothing, board.Ib, Nothing, False, Nothing)
        ' With no steps, nothing is plotted and the drop-down stays hidden after Init's reset.
        If steps.Count = 0 Then Exit Sub
        Dim worstStep As ElectricalOMCommon.InrushStep = CumulativeInrushCheck.WorstInrushStep(steps, feeder, inC, board.Ib, board.maxIsc, board)
        Dim view As Integer = board.CumulativeInrushView
        ' A stored view naming a step that no longer exists falls back to all steps; with view 3
        ' and only steps 1 and 2, it becomes 0.
        If view > 0 AndAlso Not steps.Any(Function(s) s.Number = view) Then view = 0
        If Not FromReport Then _showInrushView(board, steps, worstStep, view)
        ' For view -2 the drop-down is still shown, so the user can switch back, but nothing is
        ' plotted.
        If view = -2 Then Exit Sub
        ' View -1 keeps only the worst step, and a positive view keeps only that step.
        If view = -1 Then
            steps = New List(Of ElectricalOMCommon.InrushStep)((New ElectricalOMCommon.InrushStep() {worstStep}))
        ElseIf view > 0 Then
            steps = steps.Where(Function(s) s.Number = view).ToList()
        End If
        ' Labels in English for an English project, in Greek otherwise.
        Dim en As Boolean = lang = "_en"
        Dim v As MiviTro.Professional.vdObjects.vdDocument = PdViewer1.CurveViewer1.ActiveDoc
        For Each st As ElectricalOMCommon.InrushStep In steps
            st.Curve.PolylineMaxCurve.SetUnRegisterDocument(v)
            st.Curve.Description = (If(en, "Cumulative inrush, step ", "Αθροιστικό ρεύμα εκκίνησης, βήμα ")) & st.Number
        Next
        ' The first plotted step uses the viewer's MotorCurve slot and the rest go to
        ' MoreInrushCurves; CumulativeInrushStepOf maps each curve to its step number.
        PdViewer1.CurveViewer1.MotorCurve = steps(0).Curve
        PdViewer1.CurveViewer1.CumulativeInrushSource = board
        ' Step number of each plotted curve.
        PdViewer1.CurveViewer1.CumulativeInrushStepOf.Clear()
        For Each st As ElectricalOMCommon.InrushStep In steps
            PdViewer1.CurveViewer1.CumulativeInrushStepOf.Item(st.Curve) = st.Number
        Next
        For Each st As ElectricalOMCommon.InrushStep In steps
            If st IsNot steps(0) Then PdViewer1.CurveViewer1.MoreInrushCurves.Add(st.Curve)
        Next
        ' With steps 1 and 2 totalling 12.34 and 20, the legend reads "Cumulative inrush, step 1:
        ' 12.3A, step 2: 20A". It then adds the UPS output limit when InrushOutputLimit is above
        ' zero, and the no-device note when there is nothing to check against.
        PdViewer1.CurveViewer1.InrushLegendText = (If(en, "Cumulative inrush, ", "Αθροιστικό ρεύμα εκκίνησης, ")) & (If(view = -1, If(en, "worst case, ", "δυσμενέστερο, "), "")) & String.Join(", ", steps.Select(Function(st) (If(en, "step ", "βήμα ")) & st.Number & ": " & Math.Round(st.Total, 1) & "A")) & If(CumulativeInrushCheck.InrushOutputLimit(board) > 0, (If(en, " (UPS output limit ", " (όριο εξόδου UPS ")) & Math.Round(CumulativeInrushCheck.InrushOutputLimit(board)) & "A)", "") & If(hasCheck, "", (If(en, " (no protective device in use)", " (χωρίς συσκευή προστασίας σε χρήση)")))
        ' The legend turns red only when a check exists and at least one plotted step fails
        ' CumulativeInrushClear.
        PdViewer1.CurveViewer1.InrushLegendRed = hasCheck AndAlso steps.Any(Function(s) Not CumulativeInrushCheck.CumulativeInrushClear(s.Curve, feeder, inC, board.Ib, board.maxIsc, board))
        ' Several steps, or a transformer board, get one numbered marker per step; a single step
        ' on another board gets a labelled point instead.
        If steps.Count > 1 OrElse board.IsTransformer Then
            ' One marker per step.
            Dim used As New List(Of MiviTro.Geometry.gPoint)()
            For Each st As ElectricalOMCommon.InrushStep In steps
                Dim cp As ElectricalOMCommon.CurvePoint = st.Curve.MaxCurve(0)
                ' Each marker sits 1 right and 1.5 up from the first point of the step's maximum
                ' curve, and moves up by 2 while another marker lies within 2 on both axes; two
                ' steps starting at the same point therefore get markers 2 apart.
                Dim stepLoc As MiviTro.Geometry.gPoint = ElectricalOMCommon.TimeAmparesCurve.GetGpointFromCurvePoint(cp.x, cp.y) + New MiviTro.Geometry.gPoint(1, 1.5)
                ' Move the marker up to avoid overlapping markers
                While used.Any(Function(q) Math.Abs(q.x - stepLoc.x) < 2 AndAlso Math.Abs(q.y - stepLoc.y) < 2)
                    stepLoc.y += 2
                End While
                used.Add(stepLoc)
                Dim stepMark As New MiviTro.Professional.vdFigures.vdText(v, st.Number.ToString(), stepLoc, 2)
                ' A marker is red only when a check exists and its step is not cleared.
                stepMark.PenColor.SystemColor = If(Not hasCheck OrElse CumulativeInrushCheck.CumulativeInrushClear(st.Curve, feeder, inC, board.Ib, board.maxIsc, board), Color.Black, Color.Red)
                PdViewer1.CurveViewer1.InrushStepMarks.Add(stepMark)
            Next
        Else
            Dim curve As ElectricalOMCommon.TimeAmparesCurve = steps(0).Curve

            ' Im is the current of the first maximum-curve point, and pos is the last point with
            ' that same current; duration is the longest EndTime among the starting entries.
            Dim Im As Double = Math.Round(curve.MaxCurve(0).x, 1)
            Dim pos As ElectricalOMCommon.CurvePoint = curve.MaxCurve.Last(Function(cp) cp.x = curve.MaxCurve(0).x)
            Dim duration As Double = steps(0).Starting.Max(Function(sp) sp.EndTime)
            ' When any starting entry decays, the point moves to where the maximum curve reaches
            ' the shortest duration (at least 0.01), matched within a relative 1e-6. With
            ' durations 0.1 and 0.5, a point at 0.1 s becomes pos, Im and duration; if none
            ' matches, the first point is kept.
            If steps(0).Starting.Any(Function(sp) sp.Decay <> 0) Then
                Dim durationCut As Double = Math.Max(steps(0).Starting.Min(Function(sp) sp.Duration), 0.01)
                Dim posCut As ElectricalOMCommon.CurvePoint = curve.MaxCurve.FirstOrDefault(Function(cp) Math.Abs(cp.y - durationCut) <= durationCut * 0.000001)
                If Not posCut Is Nothing Then
                    pos = posCut
                    Im = Math.Round(posCut.x, 1)
                    duration = posCut.y
                End If
            End If
            ' The point, circle and text fill the viewer's transformer inrush slots that Init and
            ' the edit handler clear; TxInrushSource is left Nothing for this marker.
            Dim txTxtLoc As New MiviTro.Professional.vdFigures.vdPoint(v)
            txTxtLoc.InsertionPoint = ElectricalOMCommon.TimeAmparesCurve.GetGpointFromCurvePoint(pos.x, pos.y)
            txTxtLoc.Label = board._PlanPrefix & " Cumulative inrush"
            txTxtLoc.PenWidth = 0.1
            PdViewer1.CurveViewer1.TxInrush = txTxtLoc
            PdViewer1.CurveViewer1.TxInrushSource = Nothing
            Dim inrushCircle As New MiviTro.Professional.vdFigures.vdCircle(v)
            inrushCircle.Center = txTxtLoc.InsertionPoint
            inrushCircle.Radius = 1
            inrushCircle.PenWidth = 0.1
            inrushCircle.HatchProperties = New MiviTro.Professional.vdObjects.vdHatchProperties(MiviTro.Professional.Constants.VdConstFill.VdFillModeSolid)
            inrushCircle.HatchProperties.FillColor.SystemColor = Color.DarkGray
            inrushCircle.HatchProperties.Solid2dTransparency = 150
            PdViewer1.CurveViewer1.TxInrushCircle = inrushCircle
            Dim inrushText As New MiviTro.Professional.vdFigures.vdMText(v)
            inrushText.TextString = board._PlanPrefix & vbCrLf & (If(en, "Cumulative inrush, step ", "Αθροιστικό ρεύμα εκκίνησης, βήμα ")) & steps(0).Number & ": " & Im & "A" & vbCrLf & (If(en, "Duration: ", "Διάρκεια: ")) & Math.Round(duration, 3) & "sec"
            ' The text is centred 2 units below the marked point; its last line rounds the
            ' duration to 3 decimals.
            inrushText.InsertionPoint = txTxtLoc.InsertionPoint - New MiviTro.Geometry.gPoint(0, 2)
            inrushText.HorJustify = MiviTro.Professional.Constants.VdConstHorJust.VdTextHorCenter
            inrushText.Height = 2
            PdViewer1.CurveViewer1.TxInrushTxt = inrushText
        End If
    End Sub

    Private Sub ShowOverloadBand(ByVal m As ElectricalOMCommon.element)
        ' The first position gives the protecting element and whether its device is an incomer.
        ' With no positions the band is drawn with no device and origin NA.
        Dim tuples As List(Of (ElectricalOMCommon.element, Boolean)) = m.getProtectionPositions()

        If tuples.Count = 0 Then
            PdViewer1.CurveViewer1.SetOverloadBand(m.getMotorOverloadBand(Nothing, Nothing, Nothing), Nothing, ElectricalOMCommon.CurveViewer.CurveInstance.EnumDeviceInOrigin.NA, Nothing)           'no Protection, only Motor

        Else
            ' With a protecting element, the origin is Incomer or Overcurrent according to the
            ' tuple's flag, and the motor overload curve is passed too; the no-position call above
            ' passes Nothing for that curve.
            PdViewer1.CurveViewer1.SetOverloadBand(m.getMotorOverloadBand(Nothing, Nothing, Nothing), tuples(0).Item1, If(tuples(0).Item2, ElectricalOMCommon.CurveViewer.CurveInstance.EnumDeviceInOrigin.Incomer, ElectricalOMCommon.CurveViewer.CurveInstance.EnumDeviceInOrigin.Overcurrent), m.getMotorOverloadCurve(Nothing, Nothing, Nothing))
        End If

    End Sub

    Dim _main As main
    Public Sub New(m As main)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _main = m
        ' Set after InitializeComponent, because PdViewer1 is created there.
        PdViewer1._Parent = Me
    End Sub

    ' Keys of all elements and supplies in the project tree.
    Private Function ProjectNodeKeys() As HashSet(Of String)
        ' Walks the whole tree depth-first with an explicit stack and skips null or empty keys;
        ' _save uses the resulting set to drop global labels of removed objects.
        Dim keys As New HashSet(Of String)()
        Dim stk As New Stack(Of ElectricalOMCommon.Tree.TreeNode)()
        For Each tn As ElectricalOMCommon.Tree.TreeNode In _main.TreeView1.Nodes
            stk.Push(tn)
        Next
        Do While stk.Count > 0
            Dim tn As ElectricalOMCommon.Tree.TreeNode = stk.Pop()
            Dim el As ElectricalOMCommon.element = TryCast(tn, ElectricalOMCommon.element)
            If Not el Is Nothing AndAlso Not String.IsNullOrEmpty(el.Key) Then keys.Add(el.Key)
            Dim su As ElectricalOMCommon.supply = TryCast(tn, ElectricalOMCommon.supply)
            If Not su Is Nothing AndAlso Not String.IsNullOrEmpty(su.Key) Then keys.Add(su.Key)
            For Each ch As ElectricalOMCommon.Tree.TreeNode In tn.Nodes
                stk.Push(ch)
            Next
        Loop
        Return keys
    End Function

    ''' <summary>
    ''' Keeps _applying set for all of _save and clears it in Finally even if _save throws, so Init
    ''' cannot rebuild the chart while settings are copied back.
    ''' </summary>
    Public Sub Save()
        _applying = True
        Try
            _save()
        Finally
            _applying = False
        End Try
    End Sub

    ''' <summary>
    ''' Shared with Init, which returns immediately while this is True.
    ''' </summary>
    Private _applying As Boolean
    ''' <summary>
    ''' Order matters here: show the wait form, and disable redraw and layout. Then open one undo
    ''' step, apply the chart edits and copy every curve instance back to its owner. Sync parallel
    ''' sources, then store the margin, marks and overload. Close the undo step, restore the tree
    ''' selection, re-enable drawing and recalculate.
    ''' </summary>
    Private Sub _save()
        _main._schematics_control.SymbolPropertyShape = Nothing
        _main.Cursor = Cursors.WaitCursor
        ' An open wait form is closed before a new one is shown.
        If _MainForm.SplashScreenManager1.IsSplashFormVisible Then
            _MainForm.SplashScreenManager1.CloseWaitForm()
        End If
        _MainForm.SplashScreenManager1.ShowWaitForm()
        SetWaitFormText("Applying")
        Dim currSel As ElectricalOMCommon.Tree.TreeNode = _main.TreeView1.SelectedNode
        Dim key As Guid = Guid.NewGuid, key2 As Guid = Guid.NewGuid
        ' The tokens returned here are handed back later to EnableLayout and EnableRedraw.
        key = _main.__schematics_control._ptr_root.DisableRedraw
        key2 = _main.__schematics_control._ptr_root.DisableLayout
        Dim p As Integer = _main.BeginUndo("Discrimination study protective device edit", True, False)
        ' Chart edits are applied before the device loop, so both land inside the same undo step.
        _applyChartEdits()
        For Each inst As ElectricalOMCommon.CurveViewer.CurveInstance In PdViewer1.CurveViewer1.CurveInstances
            If TypeOf inst.Element Is ElectricalOMCommon.supply Then
                ' For a supply, an HV origin means the HV device. Any other origin is the
                ' backup (EAC) device.
                If inst.DeviceInOrigin = ElectricalOMCommon.CurveViewer.CurveInstance.EnumDeviceInOrigin.HV Then
                    ' Each branch registers the device with AddDeviceIn, then stores on the owner
                    ' its key and a copy of the instance's settings.
                    ElectricalOMCommon.ProjectData.AddDeviceIn(inst.DeviceIn)
                    With CType(inst.Element, ElectricalOMCommon.supply)
                        .HVdeviceSettingsForUndo = ElectricalOMCommon.DeviceIn.CopySettings(inst.DeviceIn, inst.DeviceSettings, True)
                        .HVProtectionID = inst.DeviceIn.Key
                        'invalidate TimeAmperes curves
                        ._HVTimeAmperesCurve = Nothing : ._HVTimeAmperesCurveEarth = Nothing
                    End With
                Else
                    ElectricalOMCommon.ProjectData.AddDeviceIn(inst.DeviceIn)
                    With CType(inst.Element, ElectricalOMCommon.supply)
                        .EACdeviceSettingsForUndo = ElectricalOMCommon.DeviceIn.CopySettings(inst.DeviceIn, inst.DeviceSettings, True)
                        .EACProtectionID = inst.DeviceIn.Key
                        'invalidate TimeAmperes curves
                        ._BackUpTimeAmperesCurve = Nothing : ._BackUpTimeAmperesCurveEarth = Nothing
                    End With
                End If
            Else
                ElectricalOMCommon.ProjectData.AddDeviceIn(inst.DeviceIn)
                ' For a board incomer, the Inn value kept for undo is read from
                ' DeviceSettingsIncomer just assigned, so the settings must be stored first.
                If inst.DeviceInOrigin = ElectricalOMCommon.CurveViewer.CurveInstance.EnumDeviceInOrigin.Incomer Then
                    With CType(inst.Element, ElectricalOMCommon.db)
                        .PDSCIncomerId = inst.DeviceIn.Key
                        .DeviceSettingsIncomer = ElectricalOMCommon.DeviceIn.CopySettings(inst.DeviceIn, inst.DeviceSettings, True)
                        .IncomerInnForUndo = CType(inst.Element, ElectricalOMCommon.db).DeviceInIncomerSC.getIr(CType(inst.Element, ElectricalOMCommon.db).DeviceSettingsIncomer, False, False)
                    End With
                ElseIf inst.DeviceInOrigin = ElectricalOMCommon.CurveViewer.CurveInstance.EnumDeviceInOrigin.RCDIncomer Then
                    ' RCD values are written only where they differ from the board's, and the
                    ' board's incomer earth curve is reset in every case.
                    With CType(inst.Element, ElectricalOMCommon.db)
                        .RCDIncomerId = inst.DeviceIn.Key
                        If inst.HasRCDAdjustable Then
                            If CType(inst.Element, ElectricalOMCommon.db).IncomerInn_RCD <> inst.RCDIn Then CType(inst.Element, ElectricalOMCommon.db).IncomerInn_RCD = inst.RCDIn
                            If CType(inst.Element, ElectricalOMCommon.db).IncomerIDn_RCD <> inst.RCDIDn Then CType(inst.Element, ElectricalOMCommon.db).IncomerIDn_RCD = inst.RCDIDn
                            If CType(inst.Element, ElectricalOMCommon.db).IncomerRCDAdjustableSec <> inst.RCDSec Then CType(inst.Element, ElectricalOMCommon.db).IncomerRCDAdjustableSec = inst.RCDSec
                        End If
                        CType(inst.Element, ElectricalOMCommon.db).ResetIncomersTimeAmperesCurveEarth()
                    End With
                ElseIf inst.DeviceInOrigin = ElectricalOMCommon.CurveViewer.CurveInstance.EnumDeviceInOrigin.RCD Then
                    ' The same pattern for an element's own RCD: adjustable values are written
                    ' only when changed, and the earth curve is always reset.
                    With CType(inst.Element, ElectricalOMCommon.element)
                        .RCDId = inst.DeviceIn.Key
                        If inst.HasRCDAdjustable Then
                            If CType(inst.Element, ElectricalOMCommon.element).Inn_RCD <> inst.RCDIn Then CType(inst.Element, ElectricalOMCommon.element).Inn_RCD = inst.RCDIn
                            If CType(inst.Element, ElectricalOMCommon.element).IDn_RCD <> inst.RCDIDn Then CType(inst.Element, ElectricalOMCommon.element).IDn_RCD = inst.RCDIDn
                            If CType(inst.Element, ElectricalOMCommon.element).RCDAdjustableSec <> inst.RCDSec Then CType(inst.Element, ElectricalOMCommon.element).RCDAdjustableSec = inst.RCDSec
                        End If
                        CType(inst.Element, ElectricalOMCommon.element).ResetTimeAmperesCurveEarth()
                    End With
                Else
                    ' Any other origin is the element's own device; InnForUndo is computed from
                    ' the settings assigned on the line above.
                    With CType(inst.Element, ElectricalOMCommon.element)
                        .DeviceSettings = ElectricalOMCommon.DeviceIn.CopySettings(inst.DeviceIn, inst.DeviceSettings, True)
                        .PDSCID = inst.DeviceIn.Key
                        .InnForUndo = (inst.DeviceIn.getIr(inst.Element.DeviceSettings, False, False)) 'Only For SC Undo
                    End With
                End If
            End If
            ' After a board is updated, its parallel partners are made identical. If it is fed
            ' directly by the active supply with more than one parallel source, the supply is
            ' synced; otherwise a board with more than one parallel switch is synced and
            ' reselected. SkipTreeSelect is raised around these calls.
            If inst.Element.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.analyzer Then
                Dim board As ElectricalOMCommon.db = CType(inst.Element, ElectricalOMCommon.db)
                With board
                    If TypeOf .Parent Is ElectricalOMCommon.supply AndAlso .Parent Is _main.ActiveSupply Then
                        If _main.ActiveSupply.ParallelSourcesCount > 1 Then
                            _main.SkipTreeSelect = True
                            _main.ActiveSupply.MakeIdenticalForParallel()
                            _main.SkipTreeSelect = False
                        End If
                    ElseIf .AllowParallelSources AndAlso .ParallelSwitches.Count > 1 Then
                        _main.SkipTreeSelect = True
                        .MakeIdenticalForParallel(True, .NonIdenticalParalleled)
                        _main.TreeView1.SelectedNode = board
                        _main.SkipTreeSelect = False
                    End If
                End With
            End If
        Next
        ' Keep the grading margin on the selected element.
        If Not SelectedNode Is Nothing Then
            SelectedNode.GM = PdViewer1.CurveViewer1.GM
        End If
        ' Marks are saved only when the viewer has own marks; the element takes priority over the
        ' supply, and Kept is applied to both own and global marks.
        If Not PdViewer1.CurveViewer1.OwnMarks Is Nothing Then
            If Not SelectedNode Is Nothing Then
                SelectedNode.SelMarks = ElectricalOMCommon.SelectivityMarks.Kept(PdViewer1.CurveViewer1.OwnMarks)
            ElseIf Not SelectedSource Is Nothing Then
                SelectedSource.SelMarks = ElectricalOMCommon.SelectivityMarks.Kept(PdViewer1.CurveViewer1.OwnMarks)
            End If
            ' Drop the global labels of curves whose objects no longer exist.
            If Not PdViewer1.CurveViewer1.GlobalMarks Is Nothing AndAlso _
                    Not PdViewer1.CurveViewer1.GlobalMarks.SettingLabels Is Nothing Then
                PdViewer1.CurveViewer1.GlobalMarks.RemoveLabelsOfMissing(ProjectNodeKeys())
            End If
            _main.ProjectData.SelMarks = ElectricalOMCommon.SelectivityMarks.Kept(PdViewer1.CurveViewer1.GlobalMarks)
        End If
        ' The overload relay is written back only when the panel reports a change.
        If Not PdViewer1.OverloadMotor Is Nothing AndAlso PdViewer1.OverloadChanged Then
            PdViewer1.OverloadMotor.SetMotorOverload(PdViewer1.SelectedOverloadSetting, PdViewer1.SelectedOverloadClass, PdViewer1.SelectedOverloadRelayId)
        End If
        ' The undo step closes before the tree selection is restored and before redraw is
        ' re-enabled.
        _main.EndUndo(p)
        _main.TreeView1.RaiseStopPastingTree()
        ' Restores the selection recorded at the start, since the parallel sync may have selected
        ' a board.
        _main.TreeView1.SelectedNode = currSel
        If Not _main.TreeView1.SelectedNode Is Nothing Then
            ' The property grid is rebuilt for the restored node, so it shows the new settings.
            _main.PropertyGrid.SelectedObject = New ElectricalOMCommon.PropertyElement(_main.TreeView1.SelectedNode)
            _main.PropertyGrid.Update()
        End If
        _main.__schematics_control._ptr_root.EnableLayout(key2)
        _main.__schematics_control._ptr_root.EnableRedraw(key, True)
        ' Recalculation runs after drawing is enabled again; when called through Save, _applying
        ' is still set, so Init returns at once.
        _main.updatecalcs(False)
        _main.isChanged = 1
        _main.isSave = "*"
        ' The wait form is closed only if it is still visible.
        If _MainForm.SplashScreenManager1.IsSplashFormVisible Then
            _MainForm.SplashScreenManager1.CloseWaitForm()
        End If
        _main.Cursor = Cursors.Default
    End Sub
End Class
