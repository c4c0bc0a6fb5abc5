' Defines nested types of db: way rules that pick a phase, colour and breaker/RCD device for a
' circuit way; inverter and optimiser parameters with defaults; two undo/redo actions;
' serializable records for copied coupled sections and ties; a supply label; and per-phase load
' arrays. The Clone methods copy every public property that can be both read and written, using
' reflection, so a property added later is copied without further code. Reference-valued
' properties end up pointing at the same object, which is why DeviceSettings and Opt are
' reassigned after the loop. getColor's three colours are the ones DBSupply.ToString maps back to
' phase suffixes.
Imports System.Reflection
Imports System.Runtime.Serialization
Imports DevExpress.XtraPrinting.Native.WebClientUIControl
Imports DevExpress.XtraRichEdit.Import.OpenXml
Imports System.Drawing
Imports System.Windows.Forms
Imports ElectricalOMCommon.namespace_elettriXS

Partial Public Class db
    Inherits element
    Implements System.Runtime.Serialization.ISerializable

    Partial Public Class WayRule
        ''' <summary>
        ''' Values 1 to 3 are single phases, 4 is all three phases and 5 to 7 are phase pairs; None
        ''' means unset, and getPhase resolves it.
        ''' </summary>
        Enum PhaseEnum
            None = 0
            L1 = 1
            L2 = 2
            L3 = 3
            L1L2L3 = 4
            L1L2 = 5
            L2L3 = 6
            L3L1 = 7
        End Enum
        Property Phase As PhaseEnum
        ''' <summary>
        ''' Starts at 1, which getPhase treats as single-phase. A value of 3 overrides Phase in
        ''' getPhPh and getColor.
        ''' </summary>
        Property WayType As Integer = 1
        Property WaysPosition As String
        Property DeviceId As String
        Property Protect As Boolean

        ''' <summary>
        ''' Numbers the phase pairs 1 to 3. For example, Phase L2L3 with WayType 1 gives 2. WayType
        ''' 3, single phases, L1L2L3 and None all give 0.
        ''' </summary>
        Function getPhPh() As Integer
            If WayType = 3 Then
                getPhPh = 0
            ElseIf Me.Phase = PhaseEnum.L1L2 Then
                getPhPh = 1
            ElseIf Me.Phase = PhaseEnum.L2L3 Then
                getPhPh = 2
            ElseIf Me.Phase = PhaseEnum.L3L1 Then
                getPhPh = 3
            Else
                getPhPh = 0
            End If

        End Function

        ''' <summary>
        ''' Each single phase shares a colour with the pair that starts at it: L1 and L1L2 are
        ''' Sienna, L2 and L2L3 are Black, L3 and L3L1 are Gray. None or L1L2L3 with a WayType other
        ''' than 3 matches no branch, so the result is the default Color value.
        ''' </summary>
        Function getColor() As Color
            If WayType = 3 Then
                getColor = Color.White
            ElseIf Me.Phase = PhaseEnum.L1 OrElse Me.Phase = PhaseEnum.L1L2 Then
                getColor = Color.Sienna
            ElseIf Me.Phase = PhaseEnum.L2 OrElse Me.Phase = PhaseEnum.L2L3 Then
                getColor = Color.Black
            ElseIf Me.Phase = PhaseEnum.L3 OrElse Me.Phase = PhaseEnum.L3L1 Then
                getColor = Color.Gray
            End If

        End Function

        ''' <summary>
        ''' Stored phases are returned unchanged. None is resolved from WayType and WaysPosition.
        ''' Contains is checked in the order L1, L2, L3, so "L1" wins when several appear; for
        ''' example, "xL3" gives L3. A missing or non-matching position gives L1, and any WayType
        ''' other than 1 gives L1L2L3.
        ''' </summary>
        Function getPhase() As PhaseEnum 'If this is the default case...
            If Me.Phase = PhaseEnum.None Then
                If WayType = 1 Then
                    If WaysPosition IsNot Nothing Then
                        If WaysPosition.Contains("L1") Then
                            Return PhaseEnum.L1
                        ElseIf WaysPosition.Contains("L2") Then
                            Return PhaseEnum.L2
                        ElseIf WaysPosition.Contains("L3") Then
                            Return PhaseEnum.L3
                        Else
                            Return PhaseEnum.L1
                        End If
                    Else
                        Return PhaseEnum.L1
                    End If
                Else
                    Return PhaseEnum.L1L2L3
                End If

            Else
                Return Me.Phase
            End If
        End Function

        ''' <summary>
        ''' Reference to the RCD device, looked up through RCDDeviceIn; left Nothing by New and set
        ''' by CreateWayRule.
        ''' </summary>
        Public Property RCDId As String
        Public Property HasRCD As Boolean
        Public Property RCD_AdjIn As Double
        Public Property RCD_AdjSec As Double
        Public Property RCD_AdjIDn As Double
        Public Property RCD_Type As String
        Public Property RCBO_Type As String
        ''' <summary>
        ''' Read-only properties such as DeviceIn and RCDDeviceIn are skipped by the CanWrite test.
        ''' Properties are read from Me's runtime type but written by name on a WayRule.
        ''' </summary>
        Function Clone() As WayRule
            Clone = New ElectricalOMCommon.db.WayRule
            For Each pi In Me.GetType().GetProperties()
                If pi.CanRead = True AndAlso pi.CanWrite = True Then
                    Clone.GetType.GetProperty(pi.Name).SetValue(Clone, pi.GetValue(Me, Nothing), Nothing)
                End If
            Next

            ' Overwrites the DeviceSettings reference copied in the loop with the result of
            ' CopySettings for this rule's device. The clone's DeviceId was already copied, so
            ' DeviceIn resolves the same device.
            Clone.DeviceSettings = ElectricalOMCommon.DeviceIn.CopySettings(DeviceIn, DeviceSettings, False)
        End Function

        Property Poles As Integer

        ''' <summary>
        ''' Looked up from DeviceId on every access, never cached, so changing DeviceId changes the
        ''' result.
        ''' </summary>
        ReadOnly Property DeviceIn As DeviceIn
            Get
                Return ProjectData.getDeviceIn(DeviceId, False)
            End Get
        End Property

        ''' <summary>
        ''' Reading this has a side effect: a Nothing RCDId is replaced by the project default and
        ''' stays set, so a later Clone copies it.
        ''' </summary>
        ReadOnly Property RCDDeviceIn As DeviceIn
            Get
                If RCDId Is Nothing Then RCDId = ProjectData.DefaultDeviceIdRCD
                Return ProjectData.getDeviceIn(RCDId, False)
            End Get
        End Property
        ''' <summary>
        ''' Use this instead of New to get both device ids filled from the project defaults.
        ''' </summary>
        Shared Function CreateWayRule() As WayRule
            Return New WayRule With {.DeviceId = ProjectData.DefaultDeviceIdSC, .RCDId = ProjectData.DefaultDeviceIdRCD}
        End Function
    End Class

    ''' <summary>
    ''' Serializable, so the nested Optimiser in Opt must be serializable too, which it is.
    ''' </summary>
    <Serializable>
    Class InverterProperties
        Property MaxI As Double
        Property MaxV As Double
        Property MinV As Double
        Property PeakPVP As Double
        Property NoMPPT As Integer
        Property PF As Double
        Property THD As Double
        Property SelfW As Double
        Property MaxACCurrent As Double
        Property RatedACV As Double
        Property UseOptimiser As Boolean
        Property Opt As Optimiser
        Property IsolatedMPPTs As Boolean

        ''' <summary>
        ''' A type of 1 gives RatedACV 230 and any other type gives 400; for example, Init(3) sets
        ''' 400. NoMPPT, UseOptimiser and IsolatedMPPTs keep their values, and Opt is replaced by a
        ''' freshly initialised optimiser.
        ''' </summary>
        Sub Init(type As Integer)
            Me.SelfW = 0
            Me.PF = 0
            Me.THD = 0
            Me.MaxV = 1000
            Me.MinV = 120
            Me.MaxI = 40
            Me.PeakPVP = 5000
            Me.MaxACCurrent = 0
            Me.RatedACV = If(type = 1, 230, 400)
            Me.Opt = New Optimiser
            Opt.Init()
        End Sub

        ''' <summary>
        ''' Opt is excluded from the reflection loop so the clone does not share the source's
        ''' optimiser. It then gets its own copy, or a default one when the source has none, so the
        ''' clone's Opt is never Nothing.
        ''' </summary>
        Function Clone() As InverterProperties
            Clone = New InverterProperties
            For Each pi In Me.GetType().GetProperties()
                If pi.CanRead = True AndAlso pi.CanWrite = True AndAlso pi.Name <> "Opt" Then
                    Clone.GetType.GetProperty(pi.Name).SetValue(Clone, pi.GetValue(Me, Nothing), Nothing)
                End If
            Next
            If Opt IsNot Nothing Then
                Clone.Opt = Opt.Clone
            Else
                Clone.Opt = New Optimiser
                Clone.Opt.Init()
            End If

        End Function

        <Serializable>
        Class Optimiser
            Property ShowOptSymbol As Boolean
            Property FixedDCVolts As Double
            Property OptIscIn As Double
            Property OptIscOut As Double
            Property OptVocIn As Double
            Property OptVocOut As Double
            Property OptMaxW As Double
            Property OptMaxMod As Integer
            Property OptMinMod As Integer
            Property OptPMax As Double
            Property NoModSeries As Integer
            Property NoModParallel As Integer
            ''' <summary>
            ''' ShowOptSymbol is not touched and keeps its current value.
            ''' </summary>
            Sub Init()
                Me.FixedDCVolts = 750
                Me.OptIscIn = 15
                Me.OptIscOut = 15
                Me.OptVocIn = 60
                Me.OptVocOut = 60
                Me.OptMaxMod = 25
                Me.OptMinMod = 6
                Me.OptMaxW = 6000
                Me.NoModSeries = 1
                Me.NoModParallel = 1
                Me.OptPMax = 600
            End Sub

            ''' <summary>
            ''' All properties here are value types, so this reflection copy is fully independent of
            ''' the source.
            ''' </summary>
            Function Clone() As Optimiser
                Clone = New Optimiser
                For Each pi In Me.GetType().GetProperties()
                    If pi.CanRead = True AndAlso pi.CanWrite = True Then
                        Clone.GetType.GetProperty(pi.Name).SetValue(Clone, pi.GetValue(Me, Nothing), Nothing)
                    End If
                Next

            End Function
        End Class
    End Class

    ''' <summary>
    ''' Takes a snapshot of the board when built. Each _apply_fields call swaps the board's state
    ''' with the snapshot, so Undo and Redo can share the same routine.
    ''' </summary>
    Class DBReplacementAction : Inherits BaseReplacementAction
        Public Sub New(original As db)
            MyBase.New()
            Me._original = original
            Me.ann = New db(_original, 1)
        End Sub
        ''' <summary>
        ''' A new snapshot must be taken before _mirror. If taken after, it would capture the
        ''' restored state, and the next swap would restore nothing.
        ''' </summary>
        Protected Sub _apply_fields()
            Dim ori = ann
            ann = New db(_original, 1)
            _original._mirror(ori)
        End Sub
        Public Overrides Function Undo() As Boolean
            _apply_fields()
        End Function
        Public Overrides Function Redo() As Boolean
            _apply_fields()
        End Function

    End Class

    <Serializable>
    Class CopiedCoupledSection
        Public Section As db
        Public InstallRight As Boolean
        Public Closed As Boolean
        Public SectionFeedsTheBoard As Boolean
        ''' <summary>
        ''' Not serialized, so SourceBoard is Nothing after a deserialization round trip.
        ''' </summary>
        <NonSerialized>
        Public SourceBoard As Object
    End Class

    'not surre why I skipped the field names starting with underscore but I guess the informations is already tehre and it would look
    'weird to have underscores in x. names
    <Serializable>
    Public Class CopiedTie
        ''' <summary>
        ''' Fields come in Here/There pairs describing the two ends of the tie, seen from the board
        ''' that owns this copy.
        ''' </summary>
        Public Other As db
        Public WayHere As Integer
        Public WayThere As Integer
        Public ClosedHere As Boolean
        Public ClosedThere As Boolean
        Public FedHere As Boolean
        Public FedThere As Boolean
        Public Ring As Boolean
        Public CableHere As Boolean
        Public EndHere As db
        Public EndThere As db
        ''' <summary>
        ''' OptionalField lets older serialized data that lacks these fields still load, leaving
        ''' them at False or 0.
        ''' </summary>
        <OptionalField> Public Placed As Boolean
        <OptionalField> Public OffsetX As Double
        <OptionalField> Public OffsetY As Double
        <OptionalField> Public Upright As Boolean
        <OptionalField> Public SwitchesHidden As Boolean
        <OptionalField>
        Public CableShownHere As Integer
    End Class

    Class AutoNodesCleanupUndoAction
        Inherits ElectricalOMCommon.Tree.BaseTreeUndoAction
        ''' <summary>
        ''' _on_redo chooses which direction removes the auto nodes; the other direction does
        ''' nothing and returns True. Removal is never reversed by this action.
        ''' </summary>
        Public Sub New(board As db, _on_redo As Boolean)
            MyBase.New()
            If _on_redo Then
                Me._undo = Function() True
                Me._redo = Function() _remove_auto_nodes(board)
            Else
                Me._undo = Function() _remove_auto_nodes(board)
                Me._redo = Function() True
            End If

        End Sub

        ''' <summary>
        ''' Switchboards are skipped. The loop iterates a copied list because RemoveWithCircuit
        ''' changes board.Nodes during iteration.
        ''' </summary>
        Private Shared Function _remove_auto_nodes(board As db) As Boolean
            If board.isSwitchboard Then Return True
            For Each boardNode In New List(Of ElectricalOMCommon.Tree.TreeNode)(board.Nodes.Cast(Of ElectricalOMCommon.Tree.TreeNode))
                Dim autoSpare = TryCast(boardNode, spare)
                If autoSpare IsNot Nothing AndAlso autoSpare._auto_node Then
                    ' Errors while clearing the switchboard's back-references are swallowed, so
                    ' the node is removed even when those links cannot be reset.
                    Try
                        autoSpare.Switchboard.AutoSpareNode = Nothing
                        autoSpare.Switchboard.TreeNode.auto_node_way = 0
                    Catch ex As Exception

                    End Try
                    board.Nodes.RemoveWithCircuit(autoSpare)
                End If
            Next
            Return True
        End Function

    End Class

    ''' <summary>
    ''' Wraps a board so its ToString gives a label for lists.
    ''' </summary>
    Class DBSupply
        Public db As db

        Sub New(_db As db)
            Me.db = _db
        End Sub

        Public Overrides Function ToString() As String
            Try
                ' The supply is found by the board's index in ActiveSwitchboard.Switchboards, used
                ' as an index into Supplies, so the two lists must stay in step.
                Dim b = db.Tag.Supplies.Item(db.Tag.ActiveSwitchboard.Switchboards.Indexof(db.Tag))
                Dim t = b.Treenode
                Dim way As String = db.Tag._way_of_circuit_in_switchboard(db.Tag, t.type, t.SwitchboardDBWayStyle)
                ' DC gives ".dc". For type 1, the suffix comes from the colour matching getColor's
                ' palette, such as Sienna giving ".L1". Type 1 with any other colour keeps
                ' ".L1L2L3".
                Dim ph = ".L1L2L3"
                If db.DC Then
                    ph = ".dc"
                ElseIf Me.db.type = 1 Then
                    If db.Color = Color.Sienna Then
                        ph = ".L1"
                    ElseIf db.Color = Color.Black Then
                        ph = ".L2"
                    ElseIf db.Color = Color.Gray Then
                        ph = ".L3"
                    End If
                End If
                Return "[" & way & ph & "] " + b.ToString + " > " + db.Description
            Catch ex As Exception
                Return db.Description
            End Try
        End Function
    End Class

    Partial Public Class nec_loads
        ''' <summary>
        ''' Each array is declared with upper bound 1, so it holds indices 0 and 1; the _sp fields
        ''' mirror the plain ones.
        ''' </summary>
        Public _P_load_br(1) As Single
        Public _P_load_bl(1) As Single
        Public _P_load_gr(1) As Single
        Public _P_load_br_sp(1) As Single
        Public _P_load_bl_sp(1) As Single
        Public _P_load_gr_sp(1) As Single

        Public _P_load_l1(1) As Single 'assorbita da un circuito bipolare che ab da semi sezioni a, b, c 
        Public _P_load_l2(1) As Single 'oppure dalla sezione trifase c
        Public _P_load_l3(1) As Single 'oppure dalla sezione trifase c

        'set flat load
        Public _P_load_brbl(1) As Single
        Public _P_load_blgr(1) As Single
        Public _P_load_brgr(1) As Single

        Public _P_load_brbl_sp(1) As Single
        Public _P_load_blgr_sp(1) As Single
        Public _P_load_brgr_sp(1) As Single

        'set 3ph load
        Public _P_load_l1l2(1) As Single
        Public _P_load_l2l3(1) As Single
        Public _P_load_l1l3(1) As Single

    End Class
End Class
