' Board-level properties of db whose setters mostly follow one pattern. They compare against the
' backing field, record a ProperyUndoAction holding the property name and old value, and assign.
' When the board is attached (Tag and TreeView set, _no_events() false), they then ask Tag or
' Tag.Source to refresh the label or rerun an incomer protection handler. Board kind comes from
' isSwitchboard together with the _kind codes "100" to "104". Transformer voltages are pushed down
' the node tree recursively. Incomer short-circuit, RCD and SPD settings can defer their handler
' through the StopRaiseCPDIncomer / RaiseCPDRequiredIncomer pair.
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms.Design
Imports ElectricalOMCommon.Data
Imports ElectricalOMCommon.Export
Imports ElectricalOMCommon.Tree
Imports ElectricalOMCommon.Tree.TreeNodes
Imports ElectricalOMCommon.Undo
Imports CyriRo
Imports ElectricalOMCommon.Calculations.VoltageDrop
Imports System.Windows.Forms
Imports System.Drawing
Imports DevExpress.XtraRichEdit.API.Native

Partial Public Class db
    Inherits element

#Region "Warnings"

    ''' <summary>
    ''' The setter only acts while the board sits in a TreeView, so on a detached board an
    ''' assignment leaves _HideOL unchanged. Every path that opens an undo group with
    ''' _RaiseNeedsBeginUndo also closes it with _RaiseNeedsEndUndo using the same undoLevel,
    ''' including the early exit when no active main form exists.
    ''' </summary>
    <Category("[General]"), Description("Set if the Motor Starter Overload Rating will be displayed on the label"),
     Browsable(True), DefaultValue(""), DisplayName("Hide Overload"), TypeConverter(GetType(YesNoConverter))>
    Public Property HideOL() As Boolean
        Get
            Return _HideOL
        End Get
        Set(ByVal value As Boolean)
            If value = _HideOL Then Return

            Dim tree_view As Tree.TreeView = TreeView
            Dim undoLevel As Integer
            If tree_view IsNot Nothing Then
                tree_view._RaiseNeedsBeginUndo("Hide OL", False, undoLevel)
                ' active_main is typed Object, so RedrawSchematic and is_save are bound late and
                ' resolved at run time.
                Dim active_main As Object = Functions._ActiveMain()
                If active_main Is Nothing Then
                    tree_view._RaiseNeedsEndUndo(undoLevel)
                    Exit Property
                End If
                ' The undo entry is recorded before the field changes so it captures the old
                ' value, and the property name lets undo replay the change through this setter.
                _add_undo_item(New ProperyUndoAction(Me, "HideOL", _HideOL))
                _HideOL = value
                Tag.GeneralDescription()
                active_main.RedrawSchematic()
                active_main.is_save()
                tree_view._RaiseNeedsEndUndo(undoLevel)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the same undo-group and redraw sequence as HideOL, under the undo label "Hide Voltage".
    ''' </summary>
    <Category("[General]"), Description("Set if the voltages will be displayed on the label"),
     Browsable(True), DefaultValue(""), DisplayName("Hide Voltage"), TypeConverter(GetType(YesNoConverter))>
    Public Property HideVoltage() As Boolean
        Get
            Return _HideOL
        End Get
        Set(ByVal value As Boolean)
            If value = _HideOL Then Return

            Dim tree_view As Tree.TreeView = TreeView
            Dim undoLevel As Integer
            If tree_view IsNot Nothing Then
                tree_view._RaiseNeedsBeginUndo("Hide Voltage", False, undoLevel)
                Dim active_main As Object = Functions._ActiveMain()
                If active_main Is Nothing Then
                    tree_view._RaiseNeedsEndUndo(undoLevel)
                    Exit Property
                End If
                _add_undo_item(New ProperyUndoAction(Me, "HideVoltage", _HideOL))
                _HideOL = value
                Tag.GeneralDescription()
                active_main.RedrawSchematic()
                active_main.is_save()
                tree_view._RaiseNeedsEndUndo(undoLevel)
            End If
        End Set
    End Property

#End Region

#Region "Transformers"

    ''' <summary>
    ''' A transformer is a switchboard whose kind code is "102"; a non-switchboard with that code
    ''' does not count.
    ''' </summary>
    Public ReadOnly Property IsTransformer() As Boolean
        Get
            Return isSwitchboard AndAlso _kind = "102"
        End Get
    End Property

    Public ReadOnly Property IsTransformerAC() As Boolean
        Get
            Return IsTransformer AndAlso Not _TransformerDC
        End Get
    End Property
    ''' <summary>
    ''' Recursively walks the nodes under p and gives every db found the phase voltage of
    ''' transformer tx. Type 1 boards copy that phase voltage into VoltsThreePhase, while other
    ''' types take the transformer's three-phase voltage. Descent stops at an attached,
    ''' event-enabled transformer, which only refreshes its description, so the boards beneath it
    ''' keep their own values. Children that are not db are skipped and not descended into.
    ''' </summary>
    Public Shared Sub updateDownTxDescription(tx As db, p As db)
        For Each ne As element In p.Nodes
            If TypeOf ne Is db Then
                Dim d As db = ne
                d.VoltsPhase = tx.TxVoltsPhaseEffective
                If d.type = 1 Then
                    d.VoltsThreePhase = d.VoltsPhase
                Else
                    d.VoltsThreePhase = tx.getTransformer3PhVoltage
                End If
                ' Example: tx → board A → transformer T → board B. A is updated and descended
                ' into, T gets tx's voltages and refreshes its label, but B is left alone. If T
                ' were detached, B would be updated too.
                If d.IsTransformer AndAlso d.Tag IsNot Nothing AndAlso d.TreeView IsNot Nothing AndAlso Not d._no_events Then
                    d.Tag.GeneralDescription()
                Else
                    updateDownTxDescription(tx, ne)
                End If
            End If
        Next
    End Sub


#End Region

#Region "Connections"

    ''' <summary>
    ''' True for split boards. Switchboards of kinds "100", "102", "103" and "104" are extension
    ''' connections when fed directly from a supply, and otherwise when ExtendedTag marks itself as
    ''' acting as an extension. Any exception while evaluating yields False.
    ''' </summary>
    Public ReadOnly Property IsExtensionConnection() As Boolean
        Get
            Try
                If _isSplitDB Then Return True

                If isSwitchboard AndAlso
                    (_kind = "100" OrElse _kind = "102" OrElse _kind = "103" OrElse _kind = "104") Then
                    If TypeOf Parent Is supply Then Return True
                    Return If(ExtendedTag IsNot Nothing, ExtendedTag._acting_extension, False)
                End If
                Return False
            Catch ex As Exception
                Return False
            End Try
        End Get
    End Property

    ''' <summary>
    ''' The stored _IsTails is honoured only when the actual parent is a supply with
    ''' systima_paroxis_index 1; every other case returns condition_for_lucyblock(). The setter
    ''' stores the flag without an undo entry or any refresh.
    ''' </summary>
    Public Property IsTails As Boolean
        Get
            If ActualParent IsNot Nothing AndAlso TypeOf ActualParent Is supply AndAlso DirectCast(ActualParent, supply).systima_paroxis_index = 1 Then
                Return _IsTails
            Else
                If condition_for_lucyblock() Then
                    Return True
                Else
                    Return False
                End If
            End If

        End Get
        Set(value As Boolean)
            _IsTails = value
        End Set
    End Property

    ''' <summary>
    ''' Under a supply this returns the board's own hide flag. Under a db parent it is true only
    ''' when this board hides its conductor and the parent does not. For any other parent, execution
    ''' falls off the end and returns the Boolean default, False.
    ''' </summary>
    Public Function CheckHideConductorForVELROTEC() As Boolean
        If TypeOf Parent Is supply Then
            Return _HideConductor
        ElseIf TypeOf Parent Is db Then
            Dim d As db = Parent
            Return (Not d.HideConductor AndAlso _HideConductor)
        End If
    End Function

    ''' <summary>
    ''' The undo entry is recorded and the field set before the busbar check, so trunking sections
    ''' keep the new flag but skip the receiver-block update and the refresh that follow.
    ''' </summary>
    Public Overrides Property HideConductor As Boolean
        Get
            Return _HideConductor
        End Get
        Set(ByVal value As Boolean)
            If value = _HideConductor Then Return
            _add_undo_item(New ProperyUndoAction(Me, "HideConductor", _HideConductor))

            _HideConductor = value
            If BusBarTrunkingSection Then Return
            UpdateReceiverBlockByNode(False)
            If Tag IsNot Nothing AndAlso TreeView IsNot Nothing And Not _no_events() Then
                Me.RaiseHideConductor()
                If BusBarTrunkingSection Then _refresh_diagram_for_section_length()
                ' Boards that allow parallel sources and have more than one of them re-align their
                ' device and cable settings after the conductor visibility changes.
                If TypeOf Me Is db AndAlso Me.AllowParallelSources AndAlso Me.ParallelSourcesCount > 1 Then Me.MatchDeviceAndCablePropertiesForParallel()
            End If

        End Set
    End Property
    ''' <summary>
    ''' Undo-aware wrapper over BoardFaultLevel. The entry names this wrapper, so undoing goes back
    ''' through the same string comparison and records its own entry.
    ''' </summary>
    Public Property BoardFaultLevelUndo As String
        Get
            Return BoardFaultLevel
        End Get
        Set(value As String)
            If value <> BoardFaultLevel Then
                _add_undo_item(New ProperyUndoAction(Me, "BoardFaultLevelUndo", BoardFaultLevel))
                BoardFaultLevel = value
            End If

        End Set
    End Property
    ''' <summary>
    ''' Undo-aware wrapper over BoardRMS1s, built the same way as BoardFaultLevelUndo.
    ''' </summary>
    Public Property BoardRMS1sUndo As String
        Get
            Return BoardRMS1s
        End Get
        Set(value As String)
            If value <> BoardRMS1s Then
                _add_undo_item(New ProperyUndoAction(Me, "BoardRMS1sUndo", BoardRMS1s))
                BoardRMS1s = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Changes to the UPS rating are not recorded for undo; they only refresh the board description
    ''' when attached.
    ''' </summary>
    Public Property UPS_KVA() As Double
        Get
            Return _UPS_KVA
        End Get
        Set(value As Double)
            If _UPS_KVA <> value Then

                _UPS_KVA = value
                If Tag IsNot Nothing AndAlso TreeView IsNot Nothing AndAlso Not _no_events() Then
                    Tag.GeneralDescription()
                End If
            End If
        End Set
    End Property

#End Region

#Region "Earthing"

    ''' <summary>
    ''' A change in the incomer RCD classification is undoable and reruns the source's incomer earth
    ''' handler when the board is attached.
    ''' </summary>
    Public Property incomer_rcd_classification_type() As String
        Get
            Return _incomer_rcd_classification_type
        End Get
        Set(ByVal value As String)
            If _incomer_rcd_classification_type = value Then Return
            _add_undo_item(New ProperyUndoAction(Me, "incomer_rcd_classification_type", _incomer_rcd_classification_type))
            _incomer_rcd_classification_type = value
            If Tag IsNot Nothing AndAlso TreeView IsNot Nothing And Not _no_events() Then
                Tag.Source.IncomerEarthHandler()
            End If
        End Set
    End Property

#End Region

#Region "Auto spare"
    ''' <summary>
    ''' Hands back the kept auto spare only while it is still detached, with no Parent and no
    ''' TreeView. Once it has been placed in a tree, a new spare replaces it, so one instance is
    ''' never shown in two places.
    ''' </summary>
    Public Function _auto_spare_node_to_show() As spare
        If _kept_auto_spare Is Nothing OrElse _kept_auto_spare.Parent IsNot Nothing OrElse _kept_auto_spare.TreeView IsNot Nothing Then _kept_auto_spare = New spare
        Return _kept_auto_spare
    End Function

    ''' <summary>
    ''' Adds an undo entry for auto-node cleanup; _on_redo is passed through to
    ''' AutoNodesCleanupUndoAction.
    ''' </summary>
    Public Sub _record_auto_nodes_cleanup_for_undo(_on_redo As Boolean)
        _add_undo_item(New AutoNodesCleanupUndoAction(Me, _on_redo))
    End Sub
#End Region

#Region "BoardType"
    ''' <summary>
    ''' Plain setter with no undo entry. Conversions that must be undoable go through
    ''' _set_board_type_for_conversion.
    ''' </summary>
    Public Property isSwitchboard() As Boolean
        Get
            Return _isSwitchBoard
        End Get
        Set(ByVal value As Boolean)
            _isSwitchBoard = value
        End Set
    End Property

    ''' <summary>
    ''' Each of the three values gets its own undo entry, and only if it actually changes. The
    ''' entries target isSwitchboard, KindNoEvents and WaysValueNoEvents, which only assign fields,
    ''' so undoing a conversion restores raw state without triggering refreshes.
    ''' </summary>
    Public Sub _set_board_type_for_conversion(_switchboard As Boolean, _kind_value As String, _ways As Integer)
        If _switchboard <> _isSwitchBoard Then
            _add_undo_item(New ProperyUndoAction(Me, "isSwitchboard", _isSwitchBoard))
            _isSwitchBoard = _switchboard
        End If
        If _kind_value <> _kind Then
            _add_undo_item(New ProperyUndoAction(Me, "KindNoEvents", _kind))
            _kind = _kind_value
        End If
        If _ways <> _ways_value Then
            _add_undo_item(New ProperyUndoAction(Me, "WaysValueNoEvents", _ways_value))
            _ways_value = _ways
        End If
    End Sub

    <Browsable(False)>
    Public Property KindNoEvents() As String
        Get
            Return _kind
        End Get
        Set(ByVal value As String)

            _kind = value
        End Set
    End Property

    <Browsable(False)>
    Public Property WaysValueNoEvents() As Integer
        Get
            Return _ways_value
        End Get
        Set(ByVal value As Integer)
            _ways_value = value
        End Set
    End Property

    ''' <summary>
    ''' Motor starters are switchboards with kind code "103", read through the kind property rather
    ''' than the _kind field.
    ''' </summary>
    Public ReadOnly Property IsMotorStarter() As Boolean
        Get
            Return isSwitchboard AndAlso kind = "103"
        End Get
    End Property

#End Region

#Region "SpaceRows"

    ''' <summary>
    ''' An undo entry is recorded on every assignment, even when the same list is assigned again.
    ''' </summary>
    Public Property SpaceRows() As List(Of SpaceRow)
        Get
            Return _SpaceRows
        End Get
        Set(ByVal value As List(Of SpaceRow))

            _add_undo_item(New ProperyUndoAction(Me, "SpaceRows", _SpaceRows))
            _SpaceRows = value
        End Set
    End Property

#End Region

#Region "DF_PF"

    ''' <summary>
    ''' For type 1 boards the getter reads dfSaved and the setter mirrors DF_L1 into it, while the
    ''' change test still compares against DF_L1. Example: type 1, DF_L1 = 0.8; setting 0.6 records
    ''' 0.8 for undo, and both DF_L1 and dfSaved become 0.6. Because the L2 and L3 wrappers write
    ''' the same dfSaved, the last phase set is what all three return for type 1.
    ''' </summary>
    Public Property DF_L1_forUndo() As Double
        Get
            If type = 1 Then
                Return dfSaved
            Else
                Return DF_L1
            End If

        End Get
        Set(ByVal value As Double)

            If value <> DF_L1 Then
                _add_undo_item(New ProperyUndoAction(Me, "DF_L1_forUndo", DF_L1))
                DF_L1 = value
                If type = 1 Then
                    dfSaved = DF_L1
                End If
            End If

        End Set
    End Property

    ''' <summary>
    ''' Same as DF_L1_forUndo for the L2 factor, sharing dfSaved on type 1 boards.
    ''' </summary>
    Public Property DF_L2_forUndo() As Double
        Get
            If type = 1 Then
                Return dfSaved
            Else
                Return DF_L2
            End If

        End Get
        Set(ByVal value As Double)

            If value <> DF_L2 Then
                _add_undo_item(New ProperyUndoAction(Me, "DF_L2_forUndo", DF_L2))
                DF_L2 = value
                If type = 1 Then
                    dfSaved = DF_L2
                End If
            End If

        End Set
    End Property

    ''' <summary>
    ''' Same as DF_L1_forUndo for the L3 factor, sharing dfSaved on type 1 boards.
    ''' </summary>
    Public Property DF_L3_forUndo() As Double
        Get
            If type = 1 Then Return dfSaved
            Return DF_L3
        End Get
        Set(ByVal value As Double)
            If value <> DF_L3 Then

                _add_undo_item(New ProperyUndoAction(Me, "DF_L3_forUndo", DF_L3))
                DF_L3 = value
                If type = 1 Then dfSaved = DF_L3
            End If

        End Set
    End Property


    ''' <summary>
    ''' The predefined load and power-factor wrappers for L1 to L3 only add an undo entry when the
    ''' value changes; they trigger no refresh or handler.
    ''' </summary>
    Public Property PreDefineLoad_L1_Prop() As Double
        Get
            Return PreDefineLoad_L1
        End Get
        Set(ByVal value As Double)
            If PreDefineLoad_L1 <> value Then
                _add_undo_item(New ProperyUndoAction(Me, "PreDefineLoad_L1_Prop", PreDefineLoad_L1))
                PreDefineLoad_L1 = value

            End If

        End Set
    End Property
    Public Property PreDefinePF_L1_Prop() As Double
        Get
            Return PreDefinePF_L1
        End Get
        Set(ByVal value As Double)
            If PreDefinePF_L1 <> value Then
                _add_undo_item(New ProperyUndoAction(Me, "PreDefinePF_L1_Prop", PreDefinePF_L1))
                PreDefinePF_L1 = value

            End If
        End Set
    End Property


    Public Property PreDefineLoad_L2_Prop() As Double
        Get
            Return PreDefineLoad_L2
        End Get
        Set(ByVal value As Double)
            If PreDefineLoad_L2 <> value Then
                _add_undo_item(New ProperyUndoAction(Me, "PreDefineLoad_L2_Prop", PreDefineLoad_L2))
                PreDefineLoad_L2 = value
            End If

        End Set
    End Property

    Public Property PreDefinePF_L2_Prop() As Double
        Get
            Return PreDefinePF_L2
        End Get
        Set(ByVal value As Double)
            If PreDefinePF_L2 <> value Then
                _add_undo_item(New ProperyUndoAction(Me, "PreDefinePF_L2_Prop", PreDefinePF_L2))

                PreDefinePF_L2 = value

            End If
        End Set
    End Property

    Public Property PreDefineLoad_L3_Prop() As Double
        Get
            Return PreDefineLoad_L3
        End Get
        Set(ByVal value As Double)
            If PreDefineLoad_L3 <> value Then
                _add_undo_item(New ProperyUndoAction(Me, "PreDefineLoad_L3_Prop", PreDefineLoad_L3))
                PreDefineLoad_L3 = value
            End If

        End Set
    End Property

    Public Property PreDefinePF_L3_Prop() As Double
        Get
            Return PreDefinePF_L3
        End Get
        Set(ByVal value As Double)
            If PreDefinePF_L3 <> value Then
                _add_undo_item(New ProperyUndoAction(Me, "PreDefinePF_L3_Prop", PreDefinePF_L3))
                PreDefinePF_L3 = value
            End If
        End Set
    End Property


    ''' <summary>
    ''' Type 3 boards show their L1 diversity factor in the grid, and every other type shows
    ''' dfSaved.
    ''' </summary>
    Public Function getDFForGrid() As Double
        If type = 3 Then
            Return DF_L1
        Else
            Return dfSaved

        End If
    End Function

    ''' <summary>
    ''' Records an undo entry even when the mode is unchanged. Values 0, 1 and 2 are the modes named
    ''' by getDBLoadTypeString.
    ''' </summary>
    Public Property useDForPreDefineLoadProp() As Integer
        Get
            Return useDForPreDefineLoad
        End Get
        Set(ByVal value As Integer)
            _add_undo_item(New ProperyUndoAction(Me, "useDForPreDefineLoadProp", useDForPreDefineLoad))
            useDForPreDefineLoad = value
        End Set
    End Property

    ''' <summary>
    ''' Any mode outside 0 to 2 yields an empty string.
    ''' </summary>
    Public Function getDBLoadTypeString() As String
        If useDForPreDefineLoad = 0 Then
            Return "Sub-Circuits"
        ElseIf useDForPreDefineLoad = 1 Then
            Return "Predefined"
        ElseIf useDForPreDefineLoad = 2 Then
            Return "Load density"
        Else
            Return ""
        End If
    End Function
#End Region

#Region "Earthing"

    ''' <summary>
    ''' An AC transformer with transformer details on a TT earthing system always reports a local
    ''' earth, whatever UseLocalEarth holds.
    ''' </summary>
    Public ReadOnly Property UseLocalEarthEffective() As Boolean
        Get
            Return UseLocalEarth OrElse (IsTransformerAC AndAlso _TransformerDetails AndAlso EarthSys = EnumEarthSys.TT)
        End Get
    End Property

    ''' <summary>
    ''' Same forcing rule as UseLocalEarthEffective, applied to the isolated local earth flag.
    ''' </summary>
    Public ReadOnly Property IsolatedLocalEarthEffective() As Boolean
        Get
            Return IsolatedLocalEarth OrElse (IsTransformerAC AndAlso _TransformerDetails AndAlso EarthSys = EnumEarthSys.TT)
        End Get
    End Property

    ''' <summary>
    ''' Isolator changes are not undoable; they only rerun the source's incomer isolator handler
    ''' when Tag is set and events are on.
    ''' </summary>
    Public Property use_isolating_switch As Boolean
        Get
            Return _use_isolating_switch
        End Get
        Set(value As Boolean)
            If _use_isolating_switch = value Then Return
            _use_isolating_switch = value
            If Tag IsNot Nothing And Not _no_events() Then Tag.Source.IncomerIsolatorHandler()
        End Set
    End Property

    Public Property isolating_switch_ampare As Double
        Get
            Return _isolating_switch_ampare
        End Get
        Set(value As Double)
            If _isolating_switch_ampare = value Then Return
            _isolating_switch_ampare = value
            If Tag IsNot Nothing And Not _no_events() Then Tag.Source.IncomerIsolatorHandler()
        End Set
    End Property

    ''' <summary>
    ''' When StopRaiseCPDIncomer is set, the handler is not called; RaiseCPDRequiredIncomer is
    ''' raised instead so the short-circuit handler can run once later rather than on every change.
    ''' </summary>
    Public Property useIncomerSC() As Boolean
        Get
            Return _useIncomerSC
        End Get
        Set(ByVal value As Boolean)
            If Not _useIncomerSC = value Then

                _add_undo_item(New ProperyUndoAction(Me, "useIncomerSC", useIncomerSC))
                _useIncomerSC = value
                If Tag IsNot Nothing And Not _no_events() Then
                    If StopRaiseCPDIncomer Then
                        RaiseCPDRequiredIncomer = True
                    Else
                        Tag.Source.IncomerSCHandler()
                    End If

                End If
            End If

        End Set
    End Property

    Public Property useIncomerEarth() As Boolean
        Get
            Return _useIncomerEarth
        End Get
        Set(ByVal value As Boolean)
            If value <> _useIncomerEarth Then
                _add_undo_item(New ProperyUndoAction(Me, "useIncomerEarth", useIncomerEarth))
                _useIncomerEarth = value
                If Tag IsNot Nothing And Not _no_events() Then
                    Tag.Source.IncomerEarthHandler()


                End If
            End If

        End Set
    End Property
    ''' <summary>
    ''' Busbar trunking sections never carry an incomer SPD: the getter reports False and writes are
    ''' ignored.
    ''' </summary>
    Public Property useIncomerSPD() As Boolean
        Get
            If BusBarTrunkingSection Then Return False
            Return _useIncomerSPD
        End Get
        Set(ByVal value As Boolean)
            If BusBarTrunkingSection Then Return
            If value <> _useIncomerSPD Then
                _add_undo_item(New ProperyUndoAction(Me, "useIncomerSPD", useIncomerSPD))
                _useIncomerSPD = value
                If Tag IsNot Nothing And Not _no_events() Then
                    Tag.Source.IncomerSPDHandler()

                End If
            End If

        End Set
    End Property
    ''' <summary>
    ''' An undo entry is recorded on every assignment. The SPD handler reruns only while the incomer
    ''' SPD is in use and the board is attached.
    ''' </summary>
    Public Overrides Property SPDSettings As SPDSettings
        Get
            Return _SPDSettings
        End Get
        Set(ByVal value As SPDSettings)
            _add_undo_item(New ProperyUndoAction(Me, "SPDSettings", Me.SPDSettings))
            _SPDSettings = value
            If _useIncomerSPD AndAlso Tag IsNot Nothing AndAlso TreeView IsNot Nothing AndAlso Not _no_events() Then
                Tag.Source.IncomerSPDHandler()
            End If


        End Set
    End Property

    ''' <summary>
    ''' Changing the incomer short-circuit device id is undoable, and its handler can be deferred
    ''' through StopRaiseCPDIncomer.
    ''' </summary>
    Public Property PDSCIncomerId() As String
        Get
            Return _PDSCIncomerId
        End Get
        Set(ByVal value As String)
            If value = _PDSCIncomerId Then Return
            _add_undo_item(New ProperyUndoAction(Me, "PDSCIncomerId", PDSCIncomerId))
            _PDSCIncomerId = value
            If Tag IsNot Nothing And Not _no_events() Then
                If StopRaiseCPDIncomer Then
                    RaiseCPDRequiredIncomer = True
                Else
                    Tag.Source.IncomerSCHandler()

                End If
            End If

        End Set
    End Property
    ''' <summary>
    ''' Changing the incomer RCD device id is undoable and reruns the incomer earth handler.
    ''' </summary>
    Public Property RCDIncomerId() As String
        Get
            Return _RCDIncomerId
        End Get
        Set(ByVal value As String)
            If value = _RCDIncomerId Then Return
            _add_undo_item(New ProperyUndoAction(Me, "RCDIncomerId", RCDIncomerId))
            _RCDIncomerId = value
            If Tag IsNot Nothing And Not _no_events() Then
                Tag.Source.IncomerEarthHandler()
            End If

        End Set
    End Property

    ''' <summary>
    ''' Reference comparison decides whether an undo entry is recorded. The reader handler runs on
    ''' every assignment to an attached board, even when the same meter is assigned again.
    ''' </summary>
    Public Shadows Property GEMCReader() As CyriRo.GEMCMaster.GEMCMeter
        Get
            Return _GEMCReader
        End Get
        Set(ByVal value As CyriRo.GEMCMaster.GEMCMeter)
            If Not Object.ReferenceEquals(_GEMCReader, value) Then
                _add_undo_item(New ProperyUndoAction(Me, "GEMCReader", Me.GEMCReader))
                _GEMCReader = value
            End If
            If Tag IsNot Nothing AndAlso TreeView IsNot Nothing And Not _no_events() Then
                Tag.Source.IncomerGEMCReaderHandler()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Checks run in order and the first match wins. Socket-type, cooking-with-socket and
    ''' uncategorised circuits always count as protected. Next, an incomer RCD or an incomer
    ''' short-circuit device with a nonzero IΔn counts. Then, for a hidden conductor, the board's
    ''' own RCD or a CPD with RCD sensitivity counts. Finally, that own protection still counts for
    ''' a junction box holding exactly one node. Example: a visible-conductor board with its own 30
    ''' mA RCD and three nodes returns False.
    ''' </summary>
    Public Function HasDirectRCDProtection(ByVal TypeElement As FinalCircuits.FinalCircuitType) As Boolean
        If TypeElement.DiversityCategory = FinalCircuits.FinalCircuitType.EnumDiversityCategories.None OrElse
            TypeElement.DiversityCategory = FinalCircuits.FinalCircuitType.EnumDiversityCategories.SocketOutlets OrElse
            TypeElement.DiversityCategory = FinalCircuits.FinalCircuitType.EnumDiversityCategories.CookingApplianceWithSocket Then
            Return True
        End If
        If useIncomerEarth OrElse (useIncomerSC AndAlso DeviceInIncomerSC.IDn_RCD(DeviceSettingsIncomer) > 0) Then Return True
        If HideConductor AndAlso (use_rcd OrElse (useCPD AndAlso DeviceInSC.IDn_RCD(DeviceSettings) > 0)) Then Return True
        If use_rcd OrElse (useCPD AndAlso DeviceInSC.IDn_RCD(DeviceSettings) > 0) Then
            If Nodes.Count = 1 AndAlso IsJunctionBox() Then Return True
        End If
        Return False
    End Function


    ''' <summary>
    ''' Looked up from ProjectData by PDSCIncomerId on every access, so it follows id changes.
    ''' </summary>
    Public ReadOnly Property DeviceInIncomerSC() As DeviceIn
        Get
            Return ProjectData.getDeviceIn(PDSCIncomerId, False)
        End Get
    End Property

    ''' <summary>
    ''' The handler runs only when old and new lists are both non-empty, their first selections are
    ''' of the same type, and the two give different Ir values for the incomer device. It is vetoed
    ''' when both selections name devices with different keys. Example: Ir 100 → 125 on the same
    ''' device key runs the handler, while an unchanged Ir stores the list silently. Any new list
    ''' reference is still recorded for undo.
    ''' </summary>
    Public Property DeviceSettingsIncomer() As List(Of DeviceIn.DeviceSettingContainer)
        Get
            Return _DeviceSettingsIncomer
        End Get
        Set(ByVal value As List(Of DeviceIn.DeviceSettingContainer))
            If value Is _DeviceSettingsIncomer Then Return
            Dim same_and_sort_setting As Boolean = False
            If _DeviceSettingsIncomer IsNot Nothing AndAlso value IsNot Nothing AndAlso
                _DeviceSettingsIncomer.Count > 0 AndAlso value.Count > 0 AndAlso
                Object.ReferenceEquals(_DeviceSettingsIncomer(0).Selected.GetType(), value(0).Selected.GetType()) Then

                Dim ir_oldtest As Double = DeviceInIncomerSC.getIr(_DeviceSettingsIncomer, False, False)
                Dim ir_newtest As Double = DeviceInIncomerSC.getIr(value, False, False)
                If ir_oldtest <> ir_newtest Then same_and_sort_setting = True
                If same_and_sort_setting AndAlso
                    value(0).Selected.DeviceIn IsNot Nothing AndAlso
                    _DeviceSettingsIncomer(0).Selected.DeviceIn IsNot Nothing AndAlso
                        _DeviceSettingsIncomer(0).Selected.DeviceIn.Key <> value(0).Selected.DeviceIn.Key Then
                    same_and_sort_setting = False
                End If
            End If
            _add_undo_item(New ProperyUndoAction(Me, "DeviceSettingsIncomer", _DeviceSettingsIncomer))

            _DeviceSettingsIncomer = value
            If _DeviceSettingsIncomer IsNot Nothing AndAlso _DeviceSettingsIncomer.Count > 0 Then

                If same_and_sort_setting AndAlso Tag IsNot Nothing AndAlso TreeView IsNot Nothing AndAlso Not _no_events() Then
                    If StopRaiseCPDIncomer Then
                        RaiseCPDRequiredIncomer = True
                    Else
                        Tag.Source.IncomerSCHandler()
                    End If
                End If
            End If
        End Set
    End Property


    Public ReadOnly Property DeviceInIncomerRCD() As DeviceIn
        Get
            Return ProjectData.getDeviceIn(RCDIncomerId, False)
        End Get
    End Property

    ''' <summary>
    ''' Setting the incomer rating also clears both stored time–ampere curves, phase and earth, so
    ''' they no longer reflect the old rating. An undo entry is recorded even when the value is
    ''' unchanged.
    ''' </summary>
    Public Property IncomerInnForUndo() As Double
        Get
            Return IncomerInn
        End Get
        Set(ByVal value As Double)
            _add_undo_item(New ProperyUndoAction(Me, "IncomerInnForUndo", IncomerInn))
            IncomerInn = value
            IncomersTimeAmperesCurve = Nothing
            IncomersTimeAmperesCurveEarth = Nothing

        End Set
    End Property

    ''' <summary>
    ''' With incomer earth on and an adjustable device, a stored 0 is replaced by 30 and written
    ''' back, so reading can change the field. A fixed device reports its own IDn_RCD. With incomer
    ''' earth off, the raw field is returned. The setter ignores writes for non-adjustable devices.
    ''' </summary>
    Public Property IncomerIDn_RCD() As Double
        Get
            If _useIncomerEarth Then
                If DeviceInIncomerRCD.RCD_Adjustable Then
                    If _IncomerIDn_RCD = 0 Then _IncomerIDn_RCD = 30
                    Return _IncomerIDn_RCD
                Else
                    Return DeviceInIncomerRCD.IDn_RCD(Nothing)
                End If

            Else
                Return _IncomerIDn_RCD
            End If


        End Get
        Set(ByVal value As Double)


            If value = _IncomerIDn_RCD OrElse Not DeviceInIncomerRCD.RCD_Adjustable Then Return
            _add_undo_item(New ProperyUndoAction(Me, "IncomerIDn_RCD", (_IncomerIDn_RCD)))
            _IncomerIDn_RCD = value

            If Tag IsNot Nothing AndAlso TreeView IsNot Nothing And Not _no_events() Then Tag.Source.IncomerEarthHandler()


        End Set
    End Property

    ''' <summary>
    ''' The new value is stored before the adjustability check, so it is kept even when incomer
    ''' earth is off or the device is fixed, but without an undo entry or a handler call.
    ''' </summary>
    Public Property IncomerInn_RCD() As Double
        Get
            Return _IncomerInn_RCD
        End Get
        Set(ByVal value As Double)

            If value = _IncomerInn_RCD Then Return
            Dim oldvalue As Double = (_IncomerInn_RCD)
            _IncomerInn_RCD = value
            If Not (_useIncomerEarth AndAlso DeviceInIncomerRCD.RCD_Adjustable) Then Return
            _add_undo_item(New ProperyUndoAction(Me, "IncomerInn_RCD", oldvalue))

            If Tag IsNot Nothing AndAlso TreeView IsNot Nothing And Not _no_events() Then Tag.Source.IncomerEarthHandler()

        End Set
    End Property

    ''' <summary>
    ''' Example with 0.3 s and 100 mA: simple gives "t: 0.3s IΔn: 100mA", and oneline gives " Earth
    ''' Fault/Leakage: Time =0.3s Sensitivity(mA)=100mA". Without oneline, the same parts are
    ''' separated by line breaks. A non-adjustable device or incomer earth off gives an empty
    ''' string.
    ''' </summary>
    Public Function getIncomerRCDAdjustableSettingsString(Optional oneline As Boolean = True, Optional simple As Boolean = False) As String
        If _useIncomerEarth AndAlso DeviceInIncomerRCD.RCD_Adjustable Then
            If simple Then
                Return "t: " & _IncomerRCDAdjustableSec & "s IΔn: " & _IncomerIDn_RCD & "mA"
            Else
                Dim delim As String = If(oneline, " ", vbNewLine)
                Return delim & "Earth Fault/Leakage:" & delim & "Time =" & _IncomerRCDAdjustableSec & "s" & delim & "Sensitivity(mA)=" & _IncomerIDn_RCD & "mA"
            End If
        Else
            Return ""
        End If
    End Function

#End Region

End Class
