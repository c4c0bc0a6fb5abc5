' Extends the supply tree node with voltage-drop limit lookup, tree icon selection, coordination
' of parallel sources and read-only texts for a property grid. Parallel handling runs in steps.
' getSuppliesForParallel gathers candidate supplies from the switchboard this supply feeds and
' from its couplers. SetActiveParallelSources intersects those candidates with the configured
' ParallelSources and ParallelNonIndenticalSources lists to fill the running lists, which the
' Running...Count properties and IsParallelSourceValid then read. MakeIdenticalForParallel copies
' this supply's settings onto each identical partner and drives switching, activation and layout
' on the schematic, with IsIdenticalForParallel as the matching test.
Imports ElectricalOMCommon
Imports System.Drawing.Drawing2D
Imports System.Math
Imports System.Runtime.Serialization
Imports ElectricalOMCommon.Excel_OM
Imports ElectricalOMCommon.Reports.Graphics
Imports ElectricalOMCommon.Tree
Imports ElectricalOMCommon.VisioMembers
Imports MiviTro.Geometry

Namespace Global.ElectricalOMCommon
Partial Public Class supply
    Inherits ElectricalOMCommon.Tree.TreeNode
    Implements ISerializable

    ''' <summary>
    ''' Returns the voltage-drop limit for element, chosen by this supply's VoltDropSetting.
    ''' Settings 0 and 1 use fixed values keyed on whether element is a lighting final circuit. Any
    ''' other setting uses the stored limits or the element's own figures. isForFinalCircuit only
    ''' changes the result under setting 1. Example: under setting 1, a non-lighting FC gives 8 with
    ''' isForFinalCircuit False and 5 with True.
    ''' </summary>
    Public Function getMaxVDLimit(isForFinalCircuit As Boolean, element As element) As Double

        ' When GlobalData.IsASNZS3000 is set, fixed settings 0 and 1 are replaced by
        ' PresetVDLimit(False); any other setting still falls through to the branches below.
        If GlobalData.IsASNZS3000 Then
            If Me.VoltDropSetting = 0 OrElse Me.VoltDropSetting = 1 Then
                Return PresetVDLimit(False)
            End If
        End If

        If VoltDropSetting = 0 Then
            If element.TreeNodeType = TreeNode.EnumTreeNodeType.FC Then
                ' Lighting needs a non-Nothing TypeElement whose DiversityCategory is Lighting, so
                ' an FC without a TypeElement is treated as non-lighting and gets 5.
                If element.TypeElement IsNot Nothing AndAlso element.TypeElement.DiversityCategory = Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.Lighting Then
                    Return 3
                Else
                    Return 5
                End If
            Else
                Return 5
            End If
        ElseIf VoltDropSetting = 1 Then
            If element.TreeNodeType = TreeNode.EnumTreeNodeType.FC Then
                If element.TypeElement IsNot Nothing AndAlso element.TypeElement.DiversityCategory = Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.Lighting Then
                    ' Under setting 1 the limit splits by purpose. The final-circuit share alone
                    ' is 3 for lighting and 5 for other circuits. The larger overall figure, 6 for
                    ' lighting and 8 for other circuits, applies when isForFinalCircuit is False.
                    If isForFinalCircuit Then
                        Return 3
                    Else
                        Return 6
                    End If
                Else
                    If isForFinalCircuit Then
                        Return 5
                    Else
                        Return 8
                    End If
                End If
            Else
                ' Non-FC elements under setting 1 get 8 whatever isForFinalCircuit is.
                Return 8
            End If
        Else
            If element.TreeNodeType = TreeNode.EnumTreeNodeType.FC Then
                ' For any other supply setting, an FC whose own VoltDropSetting is 1 overrides
                ' everything with its user-defined percentage.
                If element.VoltDropSetting = 1 Then
                    Return element.VoltDropPercentageUserDefined
                Else
                    Dim t As Double = Me.max_valtage_drop
                    ' Seeds the lighting limit from max_valtage_drop when it is found at 0. This
                    ' writes the field, so the value stays on the supply after the call.
                    If _max_valtage_drop_lights = 0 Then
                        _max_valtage_drop_lights = t
                    End If
                    If (element.TreeNodeType = TreeNode.EnumTreeNodeType.FC) AndAlso (element.TypeElement IsNot Nothing) AndAlso (element.TypeElement.DiversityCategory = Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.Lighting) Then
                        t = _max_valtage_drop_lights
                    End If
                    ' DirectCast requires the FC's Parent to be a db; any other parent type raises
                    ' InvalidCastException.
                    Dim r As db = DirectCast(element.Parent, db)
                    ' When the parent db uses setting 0, the drop already assigned to it is
                    ' subtracted, leaving the remainder for the circuit. Example: t = 5 and
                    ' r.vold_drop_percentage = 2 gives 3.
                    If r.VoltDropSetting = 0 Then
                        Return t - r.vold_drop_percentage
                    Else
                        Return t
                    End If

                End If
            ElseIf element.TreeNodeType = TreeNode.EnumTreeNodeType.DB Then
                ' A DB element returns its own vold_drop_percentage. An element that is neither FC
                ' nor DB reaches End Function without a Return, so VB yields 0.
                Return DirectCast(element, db).vold_drop_percentage
            End If
        End If

    End Function

    Function ToBmp() As Bitmap

        Return Nothing

    End Function

    ''' <summary>
    ''' Chooses the tree icon from the supply's kind. _TransformerDC is tested first, then
    ''' VELROTEC_supply_method_index 6, 5 or 3, then a default group. Inside each group, type 1
    ''' picks by SinglePhaseType and other types get a single image.
    ''' </summary>
    Sub RefreshNote(treeview As Tree.TreeView)
        Me.ForeColor = Color.Black

        If _TransformerDC Then
            Me.ImageIndex = 99
        ElseIf Me.VELROTEC_supply_method_index = 6 Then
            If Me.type = 1 Then
                If SinglePhaseType = 1 Then
                    Me.ImageIndex = 91
                ElseIf SinglePhaseType = 2 Then

                End If
            Else
                Me.ImageIndex = 90
            End If
        ElseIf Me.VELROTEC_supply_method_index = 5 Then
            If Me.type = 1 Then
                If SinglePhaseType = 1 Then
                    Me.ImageIndex = 57
                ElseIf SinglePhaseType = 2 Then
                    Me.ImageIndex = 120
                Else
                    Me.ImageIndex = 121
                End If
            Else
                Me.ImageIndex = 35
            End If
        ElseIf Me.VELROTEC_supply_method_index = 3 Then
            If Me.type = 1 Then
                If SinglePhaseType = 1 Then
                    Me.ImageIndex = 95
                ElseIf SinglePhaseType = 2 Then
                    Me.ImageIndex = 96
                Else
                    Me.ImageIndex = 97
                End If
            Else
                Me.ImageIndex = 94
            End If
        Else
            If Me.type = 1 Then
                If SinglePhaseType = 1 Then
                    Me.ImageIndex = 1
                ElseIf SinglePhaseType = 2 Then
                    Me.ImageIndex = 118
                Else
                    Me.ImageIndex = 119
                End If
            Else
                Me.ImageIndex = 0
            End If
        End If

        ' A split-phase supply overrides the choice above, but only when SplitPhaseImageIndex
        ' holds a non-negative index.
        If IsSplitPhase() Then
            If SplitPhaseImageIndex >= 0 Then
                Me.ImageIndex = SplitPhaseImageIndex
            End If
        End If

        ' Copying the index keeps the icon unchanged when the node is selected.
        Me.SelectedImageIndex = Me.ImageIndex

    End Sub

#Region "Parallel operation"

    Public Property SplitLoadForParallelSources As Boolean
        Get
            Return Me._SplitLoadForParallelSources
        End Get
        Set(value As Boolean)
            ' The undo entry captures the old value, so it must be created before the field is
            ' overwritten.
            Me._add_undo_item(New ProperyUndoAction(Me, "SplitLoadForParallelSources", Me._SplitLoadForParallelSources))
            Me._SplitLoadForParallelSources = value
        End Set
    End Property

    Public Property ParallelSources As List(Of supply)
        Get
            Return _ParallelSources
        End Get
        Set(value As List(Of supply))
            ' The undo entry keeps the previous list reference; the new list is stored as the same
            ' reference the caller passed.
            Me._add_undo_item(New ProperyUndoAction(Me, "ParallelSources", _ParallelSources))
            _ParallelSources = value
        End Set
    End Property

    ''' <summary>
    ''' Never reports less than 1. A Nothing, empty or single-entry running list all give 1, so a
    ''' count above 1 only arises when two or more sources are running.
    ''' </summary>
    Public ReadOnly Property RunningParallelSourcesCount As Integer
        Get
            If _RunningParallelSources IsNot Nothing AndAlso _RunningParallelSources.Count > 1 Then
                Return _RunningParallelSources.Count
            Else
                Return 1
            End If
        End Get
    End Property

    Public Property ParallelNonIndenticalSources As List(Of supply)
        Get
            Return _ParallelNonIndenticalSources
        End Get
        Set(value As List(Of supply))
            Me._add_undo_item(New ProperyUndoAction(Me, "ParallelNonIndenticalSources", _ParallelNonIndenticalSources))
            _ParallelNonIndenticalSources = value
        End Set
    End Property

    ''' <summary>
    ''' Same rule as RunningParallelSourcesCount, applied to the non-identical running list.
    ''' </summary>
    Public ReadOnly Property RunningParallelNonIndenticalSourcesCount As Integer
        Get
            If _RunningParallelSourcesNonIdentical IsNot Nothing AndAlso _RunningParallelSourcesNonIdentical.Count > 1 Then
                Return _RunningParallelSourcesNonIdentical.Count
            Else
                Return 1
            End If
        End Get
    End Property

    ''' <summary>
    ''' Builds the running list from the members of ParallelSources that also appear in paralList,
    ''' keeping ParallelSources order. ParallelSources must not be Nothing, or the For Each raises
    ''' NullReferenceException.
    ''' </summary>
    Public Sub _setRunningParallelSources(paralList As List(Of supply))

        _RunningParallelSources = New List(Of supply)

        For Each s As supply In ParallelSources
            If paralList.Contains(s) Then
                _RunningParallelSources.Add(s)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Same intersection for the non-identical list. SetActiveParallelSources calls this on every
    ''' candidate supply, not only on Me.
    ''' </summary>
    Public Sub _setRunningParallelSourcesNonIdentical(paralList As List(Of supply))

        _RunningParallelSourcesNonIdentical = New List(Of supply)

        For Each s As supply In ParallelNonIndenticalSources
            If paralList.Contains(s) Then
                _RunningParallelSourcesNonIdentical.Add(s)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Two supplies count as identical when all the listed electrical, earthing, impedance,
    ''' power-factor and frequency settings match, and three conditional checks follow. The method
    ''' also writes VRiseLimit to s, so it is not a pure comparison.
    ''' </summary>
    Public Function IsIdenticalForParallel(s As supply) As Boolean

        If s.SupplySymbolName = SupplySymbolName AndAlso
            s.type = type AndAlso
            s.VoltsPhase = VoltsPhase AndAlso
            s._VELROTEC_supply_method_index = VELROTEC_supply_method_index AndAlso
            s.TransformerKVA = TransformerKVA AndAlso
            s.GeneratorImpedance = GeneratorImpedance AndAlso
            s.systima_paroxis_index = systima_paroxis_index AndAlso
            s.VoltDropSetting = VoltDropSetting AndAlso
            s._imax1 = _imax1 AndAlso
            s._imax2 = _imax2 AndAlso
            s._imax1n = _imax1n AndAlso
            s.Re_circuit = Re_circuit AndAlso
            s.Re_earth = Re_earth AndAlso
            s.Xe_circuit = Xe_circuit AndAlso
            s.Xe_earth = Xe_earth AndAlso
            s.pf1 = pf1 AndAlso
            s.pf2 = pf2 AndAlso
            s.pf1n = pf1n AndAlso
            s.Frequency = Frequency Then

            s.VRiseLimit = VRiseLimit ''It can be unique and apart from the parallel options.

            ' These tests run in order and the first that matches returns False. The stored drop
            ' limit matters only when s uses setting 2. TN_Type matters only when
            ' systima_paroxis_index is 0. EAC device IDs matter only when both supplies use EAC
            ' protection.
            If s.VoltDropSetting = 2 AndAlso s._max_valtage_drop <> _max_valtage_drop Then
                Return False
            ElseIf s.systima_paroxis_index = 0 AndAlso s.TN_Type <> TN_Type Then
                Return False
            ElseIf s.UseEACProtection AndAlso Me.UseEACProtection AndAlso s.EACProtectionID <> Me.EACProtectionID Then
                Return False

            Else
                Return True
            End If
        End If

        Return False
    End Function

    ''' <summary>
    ''' Pushes this supply's settings onto its parallel partners and updates the schematic. Both
    ''' flags set here are cleared on every exit path below, including the early return, so they
    ''' read True only while this runs.
    ''' </summary>
    Sub MakeIdenticalForParallel()

        GlobalData.UnderParallelOperationSumbit = True
        SkipRaiseDrawConductor = True

        ' With more than one non-identical partner, the load-split option is shared and the main
        ' switchboard closes the switches for that group.
        If ParallelNonIndenticalSources.Count > 1 Then

            For Each s As supply In ParallelNonIndenticalSources
                If s IsNot Me Then s.SplitLoadForParallelSources = SplitLoadForParallelSources
            Next

            If MainDb() IsNot Nothing AndAlso MainDb.isSwitchboard Then
                If ParallelNonIndenticalSources IsNot Nothing AndAlso ParallelNonIndenticalSources.Count > 0 Then
                    MainDb.Tag._MakeCloseSwitchForParallelSuppliesNonIdentical(ParallelNonIndenticalSources)
                    MainDb.Tag._post_make_closed_other_op()
                End If
            End If

        ElseIf ParallelSources.Count <= 1 Then 'this is a supply but is identical to none. if next time we add a parallel identical then do a make close with ties.
            ' Without identical partners, the main switchboard's parallel switches are reopened
            ' and its drawing is regrown and laid out again. Any exception in this sequence is
            ' caught so the remaining steps still run.
            If MainDbForParallelSource() IsNot Nothing Then
                If MainDbForParallelSource.isSwitchboard Then
                    Try

                        With MainDbForParallelSource()
                            .Tag._MakeOpenSwitchForParallelSuppliesNonIdentical()
                            .Tag._post_make_closed_other_op()
                            .Tag.Regrow()
                            .Tag.RaiseNeedLayout()
                            .Tag._RunLayout()
                        End With

                    Catch ex As Exception

                    End Try
                End If
            End If
        End If



        If ParallelSources.Count > 1 Then

            ' The rest needs the db returned by MainDbForParallelSource; if there is none, the
            ' flags are reset before returning.
            Dim db_for_parallel As db = MainDbForParallelSource()
            If db_for_parallel Is Nothing Then
                GlobalData.UnderParallelOperationSumbit = False
                SkipRaiseDrawConductor = False
                Return
            End If

            ' The two lists have near-identical names. supplies_reached_through_ties is what the
            ' switchboard already records. suppliesReachedThroughTies collects candidates found
            ' now that are not yet in that record.
            Dim suppliesReachedThroughTies As New List(Of supply)
            Dim supplies_reached_through_ties As List(Of supply) = Nothing

            ' If the stored object is missing or not a List(Of supply), the cast throws and an
            ' empty list is used instead.
            Try

                supplies_reached_through_ties = DirectCast(db_for_parallel.ExtendedTag._supplies_reached_through_ties, List(Of supply))
            Catch ex As Exception

            End Try

            If supplies_reached_through_ties Is Nothing Then
                supplies_reached_through_ties = New List(Of supply)
            End If

            ' A candidate wired directly to the switchboard has its switch replaced through
            ' _make_open_replace and its layout rerun. A candidate not on the switchboard is
            ' treated as reached through ties.
            For Each ps1 As supply In getSuppliesForParallel()
                If ps1 IsNot Me Then
                    Dim i As Integer = db_for_parallel.ExtendedTag.Supplies.IndexOf(ps1.ExtendedTag)
                    If i >= 0 Then
                        db_for_parallel.ExtendedTag.Internal._make_open_replace(i)

                        ps1.ExtendedTag._RunLayout()

                    Else
                        If Not supplies_reached_through_ties.Contains(ps1) Then
                            suppliesReachedThroughTies.Add(ps1)
                        End If

                    End If
                End If

            Next

            ' makingOn turns False once any identical partner is reachable only through a newly
            ' found tie. The same flag is then used when this supply itself is activated.
            Dim makingOn As Boolean = True
            For Each ps As supply In ParallelSources

                If ps IsNot Me Then
                    ' The copy covers more fields than IsIdenticalForParallel compares, such as
                    ' TxClass, Ztol, Ra and Xa, so partners end up matching this supply on those
                    ' as well.
                    ps.SupplySymbolName = SupplySymbolName
                    ps.VoltsPhase = VoltsPhase
                    ps._VELROTEC_supply_method_index = VELROTEC_supply_method_index
                    ps.TransformerKVA = TransformerKVA
                    ps.TxClass = TxClass
                    ps._LoadKVA = _LoadKVA
                    ps.GeneratorImpedance = GeneratorImpedance
                    ps.GeneratorImpedanceZeroSequence = GeneratorImpedanceZeroSequence
                    ps.TxZeroSeq = TxZeroSeq
                    ps.Ztol = Ztol
                    ps.systima_paroxis_index = systima_paroxis_index
                    ps.VoltDropSetting = VoltDropSetting
                    ps._imax1 = _imax1
                    ps._imax1n = _imax1n
                    ps._imax2 = _imax2
                    ps.Re_circuit = Re_circuit
                    ps.Rpn_circuit = Rpn_circuit
                    ps.Re_earth = Re_earth
                    ps.Xe_circuit = Xe_circuit
                    ps.Xpn_circuit = Xpn_circuit
                    ps.Xe_earth = Xe_earth
                    ps.pf1 = pf1
                    ps.pf1n = pf1n
                    ps.pf2 = pf2
                    ps.Frequency = Frequency
                    ps._max_valtage_drop = _max_valtage_drop
                    ps._max_valtage_drop_lights = _max_valtage_drop_lights
                    ps.TN_Type = TN_Type
                    ps.Ra = Ra
                    ps.Xa = Xa
                    ps.UseEACProtection = UseEACProtection
                    ps.EACProtectionID = EACProtectionID
                    ps.EACProtectionDevicePoles = EACProtectionDevicePoles
                    ps.EACdeviceSettings = EACdeviceSettings
                    ps.UseCurrentLimitngEACProtection = UseCurrentLimitngEACProtection
                    ps.UseCurrentLimitingHVProtection = UseCurrentLimitingHVProtection
                    ps._DC_Ikm = _DC_Ikm
                    ps._ParallelProtection = _ParallelProtection
                    ps._ParallelProtectionDerating = _ParallelProtectionDerating

                    ' The partner's schematic object takes this supply's symbol name as its
                    ' SourceKind, and its general description is rebuilt.
                    ps.ExtendedTag.SourceKind = Me.SupplySymbolName
                    ps.ExtendedTag.GeneralDescription()
                    ps.OverloadByMainIncomer = OverloadByMainIncomer
                    ps._SplitLoadForParallelSources = _SplitLoadForParallelSources
                    ps.Reg411_3_1_2 = Reg411_3_1_2

                    ' A partner receives _BateryIsc.Clone; when this supply has none, the partner
                    ' keeps whatever it had.
                    If _BateryIsc IsNot Nothing Then
                        ps._BateryIsc = _BateryIsc.Clone
                    End If

                    Dim i As Integer = db_for_parallel.ExtendedTag.Supplies.IndexOf(ps.ExtendedTag)

                    ' Partners wired directly to the switchboard are activated as on; those found
                    ' only through new ties are activated as off.
                    If i >= 0 Then
                        Functions._ActiveMain()._schematics_control._ptr_root._activate_supply(ps.ExtendedTag, True)
                    Else
                        If suppliesReachedThroughTies.Contains(ps) Then
                            Functions._ActiveMain()._schematics_control._ptr_root._activate_supply(ps.ExtendedTag, False)
                            makingOn = False

                        End If
                    End If

                    ' When the partner has its own switchboard, that board's device and cable
                    ' properties are matched to db_for_parallel. switchBoard is typed Object, so
                    ' the Treenode access is late-bound and resolved at run time.
                    Dim switchBoard As Object = ps.ExtendedTag._switch_board
                    If switchBoard IsNot Nothing Then
                        DirectCast(switchBoard.Treenode, db).MatchDeviceAndCableProperties(db_for_parallel)
                    End If

                End If
            Next

            ''added in makeidentical 20161108
            If db_for_parallel.kind = "101" Then
                ' Boards of kind "101" also get a transfer switch drawn before the layout pass.
                db_for_parallel.ExtendedTag.Internal._draw_transfer_switch()
            End If

            ' Layout runs after all partners are updated, so the switchboard is arranged once with
            ' their final state.
            db_for_parallel.ExtendedTag.RaiseNeedLayout()
            db_for_parallel.ExtendedTag._RunLayout()

            Functions._ActiveMain()._schematics_control._ptr_root._activate_supply(ExtendedTag, makingOn)

            ' Parallel links through ties are shown only when the switchboard already recorded
            ' tie-reached supplies; exceptions from showing them are caught.
            If supplies_reached_through_ties.Count > 0 Then
                Try
                    db_for_parallel.ExtendedTag._show_parallel_through_ties(ParallelSources)
                Catch ex As Exception

                End Try

            End If

        End If

        GlobalData.UnderParallelOperationSumbit = False
        SkipRaiseDrawConductor = False

    End Sub

    ''' <summary>
    ''' Rounds rated current times InrushMult to 2 decimals, using primary current when HV is True
    ''' and secondary current otherwise. A zero or negative multiplier gives 0. Example: a secondary
    ''' current of 100 with InrushMult 8 gives 800.
    ''' </summary>
    Function InrushCurrent(HV As Boolean) As Double

        If InrushMult > 0 Then
            If HV Then
                Return Round(PrimaryAmps(Me.TransformerKVA, Me.PrimaryVoltage, Me.get3phVFrom1phV, Me.type) * InrushMult, 2)
            Else
                Return Round(SecondaryAmps(Me.TransformerKVA, Me.get3phVFrom1phV, Me.type) * InrushMult, 2)
            End If
        Else
            Return 0
        End If

    End Function

    ''' <summary>
    ''' Clears both running lists, then rebuilds them from the supplies reachable now if either
    ''' configured list has more than one entry. Otherwise both stay Nothing and the Running...Count
    ''' properties report 1.
    ''' </summary>
    Sub SetActiveParallelSources()

        Dim sp As supply = Me
        sp._RunningParallelSources = Nothing
        sp._RunningParallelSourcesNonIdentical = Nothing

        If (sp.ParallelSources IsNot Nothing AndAlso sp.ParallelSources.Count > 1) OrElse (sp.ParallelNonIndenticalSources IsNot Nothing AndAlso sp.ParallelNonIndenticalSources.Count > 1) Then

            Dim parallelSupplies As List(Of supply) = sp.getSuppliesForParallel
            ' getSuppliesForParallel leaves Me out, so Me is added back here so it can appear in
            ' the running lists.
            parallelSupplies.Add(sp)

            If sp.ParallelSources IsNot Nothing AndAlso sp.ParallelSources.Count > 1 Then
                sp._setRunningParallelSources(parallelSupplies)
            End If
            If sp.ParallelNonIndenticalSources IsNot Nothing AndAlso sp.ParallelNonIndenticalSources.Count > 1 Then
                ' Every reachable supply, Me included, gets its own non-identical running list
                ' from this same candidate set, while the identical list is set only on Me.
                For Each spx As supply In parallelSupplies
                    spx._setRunningParallelSourcesNonIdentical(parallelSupplies)
                Next
            End If

        End If

    End Sub

    ''' <summary>
    ''' Returns an empty list, not Nothing, when this supply has no child nodes. It is also empty
    ''' when the main db is missing, is not a switchboard, or has BusBarTrunkingSection or
    ''' BusBarTrunkingSystem set.
    ''' </summary>
    Public Function getSuppliesForParallel() As List(Of supply)

        Dim suppliesValid As New List(Of supply)
        If Me.Nodes.Count > 0 Then

            ''First test supplies
            If MainDbForParallelSource() IsNot Nothing Then
                Dim db As db = MainDbForParallelSource()

                If db IsNot Nothing Then
                    If db.isSwitchboard AndAlso Not (db.BusBarTrunkingSection Or db.BusBarTrunkingSystem) Then '' else it should be a transformer or something else.
                        Dim db_ext As Object = db.ExtendedTag
                        ' Supplies attached to the switchboard come first, then those reached
                        ' through couplers. The Contains check keeps each supply once, and Me is
                        ' excluded in both passes.
                        For Each supply_ As Object In db_ext.Supplies
                            If TypeOf (supply_.TreeNode) Is supply Then
                                If supply_.TreeNode IsNot Me Then
                                    suppliesValid.Add(supply_.TreeNode)
                                End If
                            End If
                        Next

                        Dim suppliesReachedThroughTies As List(Of supply) = db.Tag.getAllSuppliesFromCouplersForParallelSelection
                        For Each s As supply In suppliesReachedThroughTies
                            If Not suppliesValid.Contains(s) Then
                                If s IsNot Me Then suppliesValid.Add(s)
                            End If
                        Next


                    End If
                End If
            End If

        End If

        Return suppliesValid

    End Function

    ''' <summary>
    ''' VB binds AndAlso tighter than OrElse, so each list is tested with its own count. A count
    ''' above 1 only happens when the running list exists, so Contains never runs on Nothing.
    ''' </summary>
    Function IsParallelSourceValid(s As supply)
        If RunningParallelSourcesCount > 1 AndAlso _RunningParallelSources.Contains(s) OrElse
           RunningParallelNonIndenticalSourcesCount > 1 AndAlso _RunningParallelSourcesNonIdentical.Contains(s) Then
            Return True
        End If

        Return False

    End Function

#End Region ''parallel operation

#Region "PROPERTIES"


    <Reflection.Obfuscation(Feature:="renaming")>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.Category("[General]")>
    <System.ComponentModel.DisplayName("Description")>
    Public Property DescriptionForPropertyGrid As String
        Get
            Return Me.Text
        End Get
        Set(ByVal value As String)

            ' The change is detected before Description is assigned, so only a real edit marks the
            ' document for saving.
            Dim labelChangeTest As Boolean = False
            Dim ownerTreeView As Tree.TreeView = DirectCast(MyBase.TreeView, Tree.TreeView)
            Dim undo_lock As Integer
            ' The begin and end undo calls are paired through undo_lock, and both are skipped when
            ' the node has no owning Tree.TreeView.
            If ownerTreeView IsNot Nothing Then
                ownerTreeView._RaiseNeedsBeginUndo("Label edit", False, undo_lock)
            End If

            If _description <> value Then
                labelChangeTest = True
            End If

            Me.Description = value
            _ActiveMain()
            ' The active document is redrawn on every set, whether or not the text changed.
            _ActiveDoc().Redraw(True)
            If labelChangeTest Then _ActiveMain.is_save()

            If ownerTreeView IsNot Nothing Then
                ownerTreeView._RaiseNeedsEndUndo(undo_lock)
            End If

        End Set
    End Property



    <Reflection.Obfuscation(Feature:="renaming")>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.Category("[General]")>
    <System.ComponentModel.DisplayName("Earthing system")>
    Public ReadOnly Property EarthingSystemForPropertyGrid As String
        Get
            Return Me.systima_paroxis_description
        End Get
    End Property

    <Reflection.Obfuscation(Feature:="renaming")>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.Category("[General]")>
    <System.ComponentModel.DisplayName("Voltage")>
    Public ReadOnly Property VoltageForPropertyGrid As String
        Get


            Return VoltageText()
        End Get
    End Property

    <Reflection.Obfuscation(Feature:="renaming")>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.Category("Fault levels")>
    <System.ComponentModel.DisplayName("Phase fault")>
    Public ReadOnly Property PhaseFaultForPropertyGrid As String
        Get
            ' Read-only row; its text comes entirely from getFaultsDescription.
            Return Me.getFaultsDescription()
        End Get
    End Property

    <Reflection.Obfuscation(Feature:="renaming")>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.Category("Fault levels")>
    <System.ComponentModel.DisplayName("Earth fault")>
    Public ReadOnly Property EarthFaultForPropertyGrid As String
        Get

            ' getZeDescription is called on every read, before the earth-fault text is built from
            ' _ief_for_property with a kA suffix.
            Dim t = getZeDescription()

            Return _ief_for_property + "kA"
        End Get
    End Property

    <Reflection.Obfuscation(Feature:="renaming")>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.Category("Fault levels")>
    <System.ComponentModel.DisplayName("Earth Ze")>
    Public ReadOnly Property ZeForPropertyGrid As String
        Get

            ' Same pattern as the earth-fault row, with an Ω suffix on _ze_for_property.
            Dim t = getZeDescription()

            Return _ze_for_property + "Ω"
        End Get
    End Property


    ''' <summary>
    ''' Wherever the supply is shown as a string, its tree Text appears.
    ''' </summary>
    Overrides Function ToString() As String

        Return Me.Text

    End Function

#End Region

End Class
End Namespace
