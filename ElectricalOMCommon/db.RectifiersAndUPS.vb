' Works out how many parallel sources and parallel rectifiers a db node counts, and classifies the
' node as UPS, transfer switch, rectifier or inverter from its kind code and transformer flags. It
' also builds the text that schematics, reports and bills of quantities show for its incomer
' protection and busbar trunking. The incomer setters follow one pattern: they record an undo
' entry and store the value. Then, if the node has a Tag, sits in a TreeView and events are not
' suppressed, they either set RaiseCPDRequiredIncomer while StopRaiseCPDIncomer is on, or call
' Tag.Source.IncomerSCHandler straight away. The busbar trunking helpers climb Parent to the
' enclosing BusBarTrunkingSystem db and recurse down through BusBarTrunkingSection children,
' adding into ByRef arguments, and the street-light helpers recurse through StreetLight children
' the same way.
Imports System.Runtime.Serialization
Imports System.Xml.Serialization
Imports ElectricalOMCommon.Data
Imports ElectricalOMCommon.Tree
Partial Public Class db
    Inherits element
    Implements ISerializable

    ''' <summary>
    ''' Gives 1 unless AllowParallelSources holds. Otherwise it looks for the supply that decides
    ''' load splitting in this order: the _ParentForParalleled supply, then the ParentForSchedules
    ''' supply, then, for a coupled node, the supply two ActiveSupply steps up. If none of these
    ''' applies it falls back to ParallelSwitchesCount. Any supply found with
    ''' SplitLoadForParallelSources off gives 1.
    ''' </summary>
    Public ReadOnly Property ParallelSourcesCount As Double
        Get
            If AllowParallelSources Then
                ' A supply set in _ParentForParalleled takes precedence over the schedule parent,
                ' even when the schedule parent is also a supply.
                If _ParentForParalleled IsNot Nothing AndAlso TypeOf _ParentForParalleled Is supply Then
                    If Not CType(_ParentForParalleled, supply).SplitLoadForParallelSources Then
                        Return 1
                    Else
                        ' With splitting on, the value comes from
                        ' getIBDeviderForNonIdenticalParallelSources rather than a plain count,
                        ' which is why the property is Double.
                        Return getIBDeviderForNonIdenticalParallelSources()
                    End If
                ElseIf TypeOf ParentForSchedules() Is supply Then
                    If Not CType(ParentForSchedules(), supply).SplitLoadForParallelSources Then
                        Return 1
                    Else
                        Return getIBDeviderForNonIdenticalParallelSources()
                    End If
                ElseIf isCoupledNodeForParallelSourceCheck() AndAlso Tag.ActiveSupply IsNot Nothing AndAlso
        TypeOf Tag.ActiveSupply.Treenode Is db AndAlso Tag.ActiveSupply.ActiveSupply IsNot Nothing Then

                    ' Reached only for a coupled node whose active supply is a db that has an
                    ' active supply of its own; the tree node of that second-level supply decides
                    ' the count.
                    Dim main_source_switchboard As TreeNode
                    main_source_switchboard = Tag.ActiveSupply.ActiveSupply.Treenode
                    If main_source_switchboard IsNot Nothing AndAlso main_source_switchboard.TreeNodeType = TreeNode.EnumTreeNodeType.Supply Then
                        If (CType(main_source_switchboard, supply).SplitLoadForParallelSources) Then
                            ' This branch uses RunningParallelSourcesCount instead of the
                            ' non-identical divider, so a main supply with 2 running parallel
                            ' sources gives 2.
                            Return CType(main_source_switchboard, supply).RunningParallelSourcesCount
                        Else
                            Return 1
                        End If
                    Else
                        Return 1
                    End If

                Else
                    ' No supply governs splitting here, so the count of parallel switches feeding
                    ' this node is used.
                    Return ParallelSwitchesCount
                End If
            Else
                Return 1
            End If
        End Get
    End Property

    ''' <summary>
    ''' A db always reports the None final-circuit type, whatever its contents.
    ''' </summary>
    Public Overrides ReadOnly Property TypeElement As Global.ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType
        Get
            Return GlobalData.FinalCircuitTypes.None
        End Get
    End Property

    ''' <summary>
    ''' Combines three tests: the 3-phase-to-1-phase UPS case, a single-phase parent distributed to
    ''' 3-phase, and a design-IB rectifier under a type 3 db parent. A rectifier with a separate
    ''' connection also needs more than two RectifierSettings and one matching the phase.
    ''' </summary>
    Public Function IsUPS3PhTo1PhOr3PhRectifierWithIB_obs(phase As String) As Boolean
        Return isUPS3phTo1ph OrElse IsParentSinglePhaseDistributedTo3Ph() OrElse
            (IsRectifier AndAlso _UseDesignIBForRectifiers AndAlso TypeOf Parent Is db AndAlso CType(Parent, db).type = 3 AndAlso (type = 3 OrElse (_RectifiersSeparateConnection AndAlso RectifierSettings IsNot Nothing AndAlso RectifierSettings.Count > 2 AndAlso CheckHasRectifierWithColor(phase))))
    End Function

    ''' <summary>
    ''' Reduces to isUPS3phTo1ph; the phase argument is not read.
    ''' </summary>
    Public Function IsUPS3PhTo1PhOr3PhRectifierWithIB(phase As String) As Boolean
        Return isUPS3phTo1ph
    End Function

    ''' <summary>
    ''' True when any setting has the given phase, or, for "L1L2L3", when at least one setting
    ''' exists at all; False when RectifierSettings is Nothing or empty.
    ''' </summary>
    Public Function CheckHasRectifierWithColor(phase As String) As Boolean
        If RectifierSettings IsNot Nothing Then
            For Each r As RectifierSetting In RectifierSettings
                If r.Phase = phase OrElse phase = "L1L2L3" Then
                    Return True
                End If
            Next
        End If
        Return False
    End Function

    Public ReadOnly Property isUPS3phTo1ph As Boolean
        Get
            ' All three must hold: the UPS_3Phto1Ph flag, type 3 and IsUPS.
            Return UPS_3Phto1Ph AndAlso type = 3 AndAlso IsUPS

        End Get
    End Property

    Public ReadOnly Property IsUPS As Boolean
        Get
            ' Requires the switchboard flag as well, so a non-switchboard node with kind "104" is
            ' not a UPS.
            Return isSwitchboard AndAlso kind = "104"
        End Get
    End Property
    ''' <summary>
    ''' The setter acts only on a real change. It refreshes the general description through Tag when
    ''' the node is attached and events are not suppressed, and it records no undo entry.
    ''' </summary>
    Public Property ParallelRectifiers As Integer
        Get
            Return _ParallelRectifiers
        End Get
        Set(value As Integer)
            If _ParallelRectifiers <> value Then
                _ParallelRectifiers = value
                If Tag IsNot Nothing AndAlso TreeView IsNot Nothing AndAlso Not _no_events() Then
                    Tag.GeneralDescription()
                End If

            End If
        End Set
    End Property
    ''' <summary>
    ''' For a rectifier, an explicit _ParallelRectifiers above 1 wins, then ParallelSwitchesCount
    ''' above 1, else 1. For example, _ParallelRectifiers 1 with 3 parallel switches gives 3. Any
    ''' non-rectifier gives 1.
    ''' </summary>
    Public ReadOnly Property RectifiersInParallel As Integer
        Get
            If IsRectifier Then
                If _ParallelRectifiers > 1 Then
                    Return _ParallelRectifiers

                ElseIf ParallelSwitchesCount > 1 Then
                    Return ParallelSwitchesCount
                Else
                    Return 1
                End If
            Else
                Return 1
            End If
        End Get
    End Property

    Public Property rcbo_type_incomer As String
        Get
            Return _rcbo_type_incomer
        End Get
        Set(value As String)

            ' The new value is dropped unless incomer SC protection is in use and its device
            ' family is RCBO, so in any other state the old value stays.
            If _rcbo_type_incomer <> value AndAlso _useIncomerSC AndAlso DeviceInIncomerSC.DeviceFamelyType = DeviceType.EnumDeviceInType.RCBO Then
                ' The undo entry captures the old value before it is overwritten, so undo can
                ' restore it by property name.
                _add_undo_item(New Tree.ProperyUndoAction(Me, "rcbo_type_incomer", _rcbo_type_incomer))
                _rcbo_type_incomer = value
                If Not Tag Is Nothing AndAlso TreeView IsNot Nothing And Not _no_events() Then
                    ' While StopRaiseCPDIncomer is set, the handler call is replaced by setting
                    ' RaiseCPDRequiredIncomer.
                    If StopRaiseCPDIncomer Then
                        RaiseCPDRequiredIncomer = True
                    Else
                        Tag.Source.IncomerSCHandler()
                    End If
                End If
            End If

        End Set
    End Property
    Public Property AFDD_Incomer As Boolean
        Get
            Return _AFDD_Incomer
        End Get
        Set(value As Boolean)
            If value <> _AFDD_Incomer Then
                ' The AFDD_Incomer getter returns _AFDD_Incomer, so this records the old value
                ' before the next line changes it.
                _add_undo_item(New Tree.ProperyUndoAction(Me, "AFDD_Incomer", AFDD_Incomer))
                _AFDD_Incomer = value
                If Not Tag Is Nothing AndAlso TreeView IsNot Nothing And Not _no_events() Then
                    If StopRaiseCPDIncomer Then
                        RaiseCPDRequiredIncomer = True
                    Else
                        Tag.Source.IncomerSCHandler()
                    End If
                End If
            End If
        End Set
    End Property
    Public Property BiDir_Incomer As Boolean
        Get
            Return _BiDir_Incomer
        End Get
        Set(value As Boolean)
            If value <> _BiDir_Incomer Then
                ' Same order as the other incomer setters: undo entry first, then the field, then
                ' the incomer handler or its deferral flag.
                _add_undo_item(New Tree.ProperyUndoAction(Me, "BiDir_Incomer", _BiDir_Incomer))
                _BiDir_Incomer = value
                If Not Tag Is Nothing AndAlso TreeView IsNot Nothing And Not _no_events() Then
                    If StopRaiseCPDIncomer Then
                        RaiseCPDRequiredIncomer = True
                    Else
                        Tag.Source.IncomerSCHandler()
                    End If
                End If
            End If
        End Set
    End Property
    Public ReadOnly Property RectifierInParallelAllowed As Boolean
        Get
            ' Only a type 1 rectifier whose parent is a type 3 db may run in parallel.
            If IsRectifier AndAlso type = 1 AndAlso Parent IsNot Nothing AndAlso TypeOf (Parent) Is db AndAlso CType(Parent, db).type = 3 Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property
    Public ReadOnly Property IsTransferSwitch As Boolean
        Get
            Return kind = "101"
        End Get
    End Property
    Public ReadOnly Property IsRectifier As Boolean
        Get
            ' A rectifier is a transformer with _TransformerDC set; the ACtoDC, inverter and
            ' DCtoDC variants below add a RectifierType check on top of this.
            Return IsTransformer AndAlso _TransformerDC
        End Get
    End Property

    Public ReadOnly Property IsRectifierACtoDC As Boolean
        Get
            Return IsTransformer AndAlso _TransformerDC AndAlso RectifierType = elemenTyperectifierType.ACtoDC
        End Get
    End Property

    Public ReadOnly Property IsRectifierInverter As Boolean
        Get
            Return RectifierType = elemenTyperectifierType.ACtoDCInverter AndAlso IsRectifier
        End Get
    End Property
    Public ReadOnly Property IsRectifierDCtoDC As Boolean
        Get
            Return RectifierType = elemenTyperectifierType.DCtoDC AndAlso IsRectifier
        End Get
    End Property

    Public ReadOnly Property IsInverter As Boolean
        Get
            ' Uses its own _TransformerInverter flag, separate from IsRectifierInverter, which
            ' depends on RectifierType.
            Return IsTransformer AndAlso _TransformerInverter
        End Get
    End Property

    Public ReadOnly Property AllowParallelSources As Boolean
        Get
            ' Motor starters and busbar trunking systems or sections are excluded, so
            ' ParallelSourcesCount gives 1 for them.
            Return isSwitchboard AndAlso Not IsMotorStarter AndAlso Not BusBarTrunkingSystem AndAlso Not BusBarTrunkingSection
        End Get
    End Property

    ''' <summary>
    ''' Returns an empty string when hidden. An "Nx" count prefix is added only for a rectifier with
    ''' ParallelRectifiers above 1, a display scheme other than CableID, no more than one parallel
    ''' switch, and _RectifiersSeparateConnection set. For example, 2 rectifiers give "2x" followed
    ''' by the base label.
    ''' </summary>
    Public Overrides ReadOnly Property CableLabelForSchematic As String
        Get
            If HideCableDescription Then
                Return ""
            ElseIf CableDisplayShceme <> EnumCableDisplayShceme.CableID AndAlso IsRectifier AndAlso ParallelRectifiers > 1 Then
                If ParallelSwitchesCount > 1 Then
                    Return MyBase.CableLabelForSchematic
                Else
                    If _RectifiersSeparateConnection Then
                        Return ParallelRectifiers & "x" & MyBase.CableLabelForSchematic
                    Else
                        Return MyBase.CableLabelForSchematic
                    End If
                End If
            Else
                Return MyBase.CableLabelForSchematic
            End If
        End Get
    End Property

    ''' <summary>
    ''' Gathers switchboards from ExtendedTag, leaving out the tag itself. Without allowMulti it
    ''' keeps only those whose supply at the same index in Supplies is this node's Parent, which
    ''' relies on Switchboards and Supplies staying index-aligned.
    ''' </summary>
    Public Function getSwitchesForParallel_obs(allowMulti As Boolean) As List(Of db)
        ' Declared without a type, so its members are resolved late-bound at run time.
        Dim pms_extendedTag
        Dim out As New List(Of db)
        If isSwitchboard AndAlso TypeOf Parent Is db AndAlso Not BusBarTrunkingSection AndAlso Not BusBarTrunkingSystem Then
            pms_extendedTag = ExtendedTag
            For Each sw In pms_extendedTag.Switchboards ' Quick fix for call Chain.Busbar.Supply from PMS
                If sw IsNot pms_extendedTag Then
                    If Not allowMulti Then
                        If pms_extendedTag.Supplies(pms_extendedTag.Switchboards.indexOf(sw)).Treenode IsNot Parent Then
                            Continue For
                        End If
                    End If
                    If CType(Parent, db).type = 3 AndAlso type = 1 AndAlso Not CType(Parent, db).isSwitchboard Then
                        out.Add(sw.TreeNode)
                    Else
                        out.Add(sw.TreeNode)
                    End If

                End If
            Next
        End If
        Return out
    End Function

    ''' <summary>
    ''' Starts from the switchboard returned by getThePatentCoupledSwitchboard and adds every
    ''' switchboard listed on it except itself. It then appends the switchboards reachable through
    ''' couplers. allowMulti is not read, and duplicates between the two sources are not removed.
    ''' </summary>
    Public Function getSwitchesForParallel(allowMulti As Boolean) As List(Of db)
        Dim pms_extendedTag
        Dim out As New List(Of db)
        If isSwitchboard AndAlso TypeOf Parent Is db AndAlso Not BusBarTrunkingSection AndAlso Not BusBarTrunkingSystem AndAlso Not IsMotorStarter Then
            pms_extendedTag = ExtendedTag.getThePatentCoupledSwitchboard()
            For Each sw In pms_extendedTag.Switchboards ' Quick fix for call Chain.Busbar.Supply from PMS

                If sw IsNot pms_extendedTag Then


                    If CType(Parent, db).type = 3 AndAlso type = 1 AndAlso Not CType(Parent, db).isSwitchboard Then
                        out.Add(sw.TreeNode)
                    Else
                        out.Add(sw.TreeNode)
                    End If
                End If
            Next
        End If

        ' An untyped local declared without an initializer starts as Nothing, so this block runs
        ' only when the first If assigned pms_extendedTag.
        If pms_extendedTag IsNot Nothing Then
            ' The direct cast throws if the coupler lookup returns anything other than a List(Of
            ' db).
            For Each item As db In CType(pms_extendedTag.getAllSwitchboardsFromCouplersForParallelSelection, List(Of db))
                out.Add(item)
            Next
        End If
        Return out
    End Function

    Public Overrides Function ToString() As String
        ' Lists and other displays that call ToString show the Description.
        Return Description
    End Function

    ''' <summary>
    ''' Puts the CPD text first, then an incomer line with the Greek arrival label, and an isolator
    ''' takes precedence over the incomer earth or SC text. two_lines adds a blank line before the
    ''' incomer line. For example, CPD text "X" with an isolator of type "T" at 63 A and two_lines
    ''' False gives "X", a line break, then "Άφιξη: Isolator/Disconnector T 63A".
    ''' </summary>
    Public Function getAHKDBPDDescription(Optional two_lines As Boolean = False) As String
        Dim out As String = ""
        If _useCPD Then
            out = getProtectionDescriptionAll(True, False)
        End If

        If use_isolating_switch Then
            If out.Length > 0 Then
                If two_lines Then
                    out += vbCrLf & vbCrLf & "Άφιξη: "
                Else
                    out += vbCrLf & "Άφιξη: "
                End If
            Else
                out += "Άφιξη: "
            End If
            out += "Isolator/Disconnector " & isolating_switch_type & " " & isolating_switch_ampare & "A"
        Else
            ' With no CPD text this starts without line breaks.
            If useIncomerEarth Or useIncomerSC Then
                If out.Length = 0 Then
                    out += "Άφιξη: "
                ElseIf two_lines Then
                    out += vbCrLf & vbCrLf & "Άφιξη: "
                Else
                    out += vbCrLf & "Άφιξη: "
                End If
                ' Include_isolator is passed as True, but use_isolating_switch is False in this
                ' branch, so only the SC and RCD parts appear.
                out += getIncomerProtectionDescriptionAll(True, False, True)
            End If
        End If
        Return out
    End Function
    ''' <summary>
    ''' The bill-of-quantities form orders the SC text, then the RCD, then the isolator with its
    ''' ampere rating before its type. A " + " separator is added only when an earlier incomer part
    ''' is expected.
    ''' </summary>
    Public Function getIncomerProtectionDescriptionAllForBOQ() As String
        Dim out As String
        out = ""
        If useIncomerEarth Then
            If useIncomerSC Then
                out += " + " & getUseIncomerRCDDescription(True)
            Else
                out += getUseIncomerRCDDescription(True)
            End If
        End If
        Dim out1 As String = ""
        If use_isolating_switch Then
            If useIncomerEarth OrElse useIncomerSC Then
                out1 += " + " & "Isolator " & isolating_switch_ampare & "A " & isolating_switch_type
            Else
                out1 += "Isolator " & isolating_switch_ampare & "A " & isolating_switch_type
            End If

        End If
        ' The SC part comes from protection_description_incomer, which returns "" when
        ' _useIncomerSC is off.
        Return protection_description_incomer(True, True) & out & out1
    End Function
    ''' <summary>
    ''' Joins the SC, RCD and isolator parts with " | " in one-line mode or a line break otherwise.
    ''' A separator is inserted only when earlier text exists, so unused parts leave no dangling
    ''' separators.
    ''' </summary>
    Public Function getIncomerProtectionDescriptionAll(Optional ByVal OneLine As Boolean = True, Optional include_manufacturer_details As Boolean = False, Optional Include_isolator As Boolean = True) As String
        Dim out As String
        out = ""
        If _useIncomerSC Then
            out = protection_description_incomer(True, False)
            ' Manufacturer details go straight after the SC text, before any RCD part.
            If include_manufacturer_details Then
                If OneLine Then
                    out += " " & DeviceInIncomerSC.DescriptionWithManufacturer
                Else
                    out += vbCrLf & DeviceInIncomerSC.DescriptionWithManufacturer
                End If

            End If
        End If
        If _useIncomerEarth Then
            If out = "" Then
                out = getUseIncomerRCDDescription(True)
            Else
                If OneLine Then
                    out = out & " | " & getUseIncomerRCDDescription(True)
                Else
                    out = out & vbCrLf & getUseIncomerRCDDescription(True)
                End If

            End If

        End If

        If Include_isolator AndAlso use_isolating_switch Then
            If out = "" Then
                out = Me(OneLine)
            Else
                If OneLine Then
                    out = out & " | " & Me(OneLine)
                Else
                    out = out & vbCrLf & Me(OneLine)
                End If
            End If
        End If

        Return out
    End Function
    ''' <summary>
    ''' True at the first child that is not a busbar trunking section db, and any non-db child
    ''' counts; False when there are no children.
    ''' </summary>
    Public Function BTSSectionHasTapOff() As Boolean
        For Each item As TreeNode In Nodes
            ' get the first tapoff
            If Not TypeOf item Is db OrElse Not CType(item, db).BusBarTrunkingSection Then
                Return True
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Takes IB_REPORT from the first two tap-off children and ignores the rest. A tap-off with an
    ''' empty IB_REPORT leaves its slot open for the next one.
    ''' </summary>
    Public Function BTSTapOffLoads() As String
        Dim tapOff1 As String = ""
        Dim tapOff2 As String = ""

        For Each item As element In Nodes
            ' get the first tapoff
            If Not TypeOf item Is db OrElse Not CType(item, db).BusBarTrunkingSection Then
                If tapOff1 = "" Then
                    tapOff1 = item.IB_REPORT
                ElseIf tapOff2 = "" Then
                    tapOff2 = item.IB_REPORT
                End If
            End If
        Next
        ' With two values each is labelled on its own line; with only one the bare value is
        ' returned, without a label.
        If tapOff1.Length > 0 AndAlso tapOff2.Length > 0 Then
            Return "Tap-off 1: " & tapOff1 & vbCrLf & "Tap-off 2: " & tapOff2
        ElseIf tapOff1.Length > 0 Then
            Return tapOff1
        ElseIf tapOff2.Length > 0 Then
            Return tapOff2
        Else
            Return ""
        End If

    End Function
    ''' <summary>
    ''' Builds the rating from it with "A". The conductor material comes from the cable table for
    ''' CableActualCode, in English when lang is "_en" and in Greek otherwise, and materials other
    ''' than Cu and Al add nothing. The text ends with "Generic" or the busbar manufacturer and
    ''' family.
    ''' </summary>
    Public Function getBTSDetails() As String
        Dim out As String

        Dim table As Hashtable = getCable(CableActualCode)
        out = it & "A "
        ' The bang syntax reads the Hashtable entry keyed "element".
        If table!element = "Cu" Then
            If lang = "_en" Then
                out += "Copper (Cu) "
            Else
                out += "Χαλκός (Cu) "
            End If
        ElseIf table!element = "Al" Then
            If lang = "_en" Then
                out += "Aluminium (Al) "
            Else
                out += "Αλουμίνιο (Al) "
            End If

        End If
        If BusbarId.Length = 0 Then
            out += "Generic"
        Else
            ' Looking up a BusbarId that GlobalData.Busbars does not hold fails here rather than
            ' falling back to "Generic".
            Dim busbarEntry As BusbarBinder = GlobalData.Busbars(BusbarId)
            out += busbarEntry.Famely.Manufacture.Description & " " & busbarEntry.Famely.Description
        End If
        Return out
    End Function
    ''' <summary>
    ''' Same selection as BTSTapOffLoads, but each tap-off shows its Description, prefixed with
    ''' "device | protection --&gt; " when it uses a CPD.
    ''' </summary>
    Public Function getBTSSectionTapOffDesctription() As String
        Dim tapOff1 As String = ""
        Dim tapOff2 As String = ""

        For Each item As TreeNode In Nodes
            ' get the first tapoff
            If Not TypeOf item Is db OrElse Not CType(item, db).BusBarTrunkingSection Then
                If tapOff1.Length = 0 Then
                    Dim pd1 As String = ""
                    If CType(item, element).useCPD Then
                        pd1 = CType(item, element).DeviceInSC.DescriptionWithManufacturer & " | " & CType(item, element).getProtectionDescriptionAll(True, False) & " --> "
                    End If
                    tapOff1 = pd1 & CType(item, element).Description
                ElseIf tapOff2.Length = 0 Then
                    Dim pd2 As String = ""
                    If CType(item, element).useCPD Then
                        pd2 = CType(item, element).DeviceInSC.DescriptionWithManufacturer & " | " & CType(item, element).getProtectionDescriptionAll(True, False) & " --> "
                    End If
                    tapOff2 = pd2 & CType(item, element).Description
                End If
            End If
        Next
        If tapOff1.Length > 0 AndAlso tapOff2.Length > 0 Then
            Return "Tap-off 1: " & tapOff1 & vbCrLf & "Tap-off 2: " & tapOff2
        ElseIf tapOff1.Length > 0 Then
            Return tapOff1
        ElseIf tapOff2.Length > 0 Then
            Return tapOff2
        Else
            Return ""
        End If

    End Function

    ''' <summary>
    ''' Climbs from Parent to the nearest BusBarTrunkingSystem db, stopping early at a supply or any
    ''' non-db. It then sums the lengths of all sections nested under that system, giving 0 when no
    ''' system is found.
    ''' </summary>
    Public Function getTotalBTSLength() As Double
        Dim l As Double
        l = 0
        Dim btss As TreeNode
        btss = Parent

        Do While TypeOf btss Is db AndAlso Not CType(btss, db).BusBarTrunkingSystem
            btss = btss.Parent
            ' Stopping at a supply makes the check below fail, so the search never climbs past the
            ' source.
            If TypeOf btss Is supply Then
                Exit Do
            End If
        Loop
        If TypeOf btss Is db AndAlso CType(btss, db).BusBarTrunkingSystem Then
            Dim s As db = btss
            bts_add_sections_length(s, l)
        End If
        Return l
    End Function
    ''' <summary>
    ''' Uses the same climb as getTotalBTSLength and returns the system's PlanPrefix, or "" when no
    ''' system is found.
    ''' </summary>
    Public Function getBTSPrefix() As String
        Dim btss As TreeNode
        btss = Parent

        Do While TypeOf btss Is db AndAlso Not CType(btss, db).BusBarTrunkingSystem
            btss = btss.Parent
            If TypeOf btss Is supply Then
                Exit Do
            End If

        Loop
        If TypeOf btss Is db AndAlso CType(btss, db).BusBarTrunkingSystem Then
            Return CType(btss, db).PlanPrefix
        Else
            Return ""
        End If

    End Function
    ''' <summary>
    ''' Depth-first recursion that counts and descends only into section children, so tap-offs and
    ''' their subtrees add no length.
    ''' </summary>
    Public Sub bts_add_sections_length(s As db, ByRef l As Double)
        For Each item As TreeNode In s.Nodes
            If TypeOf item Is db AndAlso CType(item, db).BusBarTrunkingSection Then
                l += CType(item, db).length
                bts_add_sections_length(item, l)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Adds each nested section with its VD_TOTAL_REPORT. Dictionary.Add throws on a duplicate key,
    ''' so dic must not already hold any of these sections.
    ''' </summary>
    Public Shared Sub BTS_get_maxVd(db As db, ByRef dic As Dictionary(Of db, Double))
        For Each s As TreeNode In db.Nodes
            If TypeOf s Is db AndAlso CType(s, db).BusBarTrunkingSection Then
                dic.Add(s, CType(s, db).VD_TOTAL_REPORT)
                BTS_get_maxVd(s, dic)
            End If
        Next

    End Sub
    ''' <summary>
    ''' Adds each StreetLight db and its final circuits with the None diversity category, then
    ''' recurses into nested street lights; duplicate keys throw as in BTS_get_maxVd.
    ''' </summary>
    Public Shared Sub LightColumn_get_maxVd(db As db, ByRef dic As Dictionary(Of element, Double))
        For Each s As TreeNode In db.Nodes
            If TypeOf s Is db AndAlso CType(s, db).StreetLight Then
                dic.Add(s, CType(s, db).VD_TOTAL_REPORT)
                For Each c As TreeNode In s.Nodes
                    If c.TreeNodeType = TreeNode.EnumTreeNodeType.FC AndAlso CType(c, element).TypeElement.DiversityCategory = Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.None Then
                        dic.Add(c, CType(c, element).VD_TOTAL_REPORT)
                    End If
                Next
                LightColumn_get_maxVd(s, dic)
            End If
        Next

    End Sub
    ''' <summary>
    ''' Checks direct children only, not deeper descendants.
    ''' </summary>
    Public Function HasStreetLight() As Boolean
        For Each s As TreeNode In Nodes
            If TypeOf s Is db AndAlso CType(s, db).StreetLight Then
                Return True
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Counts the db itself as one column and adds its length, and records each cable code only
    ''' once. None-diversity final circuits add to the points totals, weighted by num, and
    ''' StreetLight child dbs recurse. For example, a 30 length column with circuits of num 1 and 2
    ''' adds 1 column, 30 length and 3 points. The caller must start the accumulators at zero.
    ''' </summary>
    Public Shared Sub LightColumn_get_Totals(db As db, ByRef tot_col_length As Double, ByRef tot_points_length As Double, ByRef tot_cols As Integer, ByRef tot_points As Integer, ByRef cable_cols As List(Of Integer), ByRef cable_points As List(Of Integer))
        tot_cols += 1
        tot_col_length += db.length
        If Not cable_cols.Contains(db.cable) Then
            cable_cols.Add(db.cable)
        End If
        For Each s As element In db.Nodes
            If s.TreeNodeType = TreeNode.EnumTreeNodeType.FC AndAlso s.TypeElement.DiversityCategory = Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.None Then
                tot_points_length += s.length
                tot_points += s.num
                If Not cable_points.Contains(s.cable) Then
                    cable_points.Add(s.cable)
                End If
            ElseIf TypeOf s Is db AndAlso CType(s, db).StreetLight Then
                LightColumn_get_Totals(s, tot_col_length, tot_points_length, tot_cols, tot_points, cable_cols, cable_points)
            End If

        Next
    End Sub
    ''' <summary>
    ''' A non-adjustable RCD passes 0 for the three setting arguments instead of IncomerInn_RCD,
    ''' IncomerRCDAdjustableSec and _IncomerIDn_RCD.
    ''' </summary>
    Public Function getUseIncomerRCDDescription(Optional oneline As Boolean = True) As String
        Dim out As String
        If _useIncomerEarth Then
            If DeviceInIncomerRCD.RCD_Adjustable Then
                out = DeviceInIncomerRCD.getShortDescriptionRCD(_BiDir_Incomer, incomer_rcd_classification_type, IncomerInn_RCD, IncomerRCDAdjustableSec, _IncomerIDn_RCD, oneline, True, True, Me)
            Else
                out = DeviceInIncomerRCD.getShortDescriptionRCD(_BiDir_Incomer, incomer_rcd_classification_type, 0, 0, 0, oneline, True, True, Me)
            End If
        Else
            out = ""
        End If
        Return out
    End Function
    Public Function protection_description_incomer(Optional OneLine As Boolean = False, Optional ForBillOfQuantities As Boolean = False) As String
        If _useIncomerSC Then
            ' Passes the incomer's own settings, poles, parallel protection, AFDD, bidirectional
            ' and RCBO type into the device's short description.
            Return DeviceInIncomerSC.getShortDescription(DeviceSettingsIncomer, CPDPolesIncomer, ParallelProtectionIncomer, _AFDD_Incomer, _BiDir_Incomer, _rcbo_type_incomer, OneLine, ForBillOfQuantities, True, Nothing, HideKA, Nothing, False)
        Else
            Return ""
        End If
    End Function

    Public Property CPDPolesIncomer As Integer
        Get
            ' For type 3, any stored value below 3 is raised to 3 and written back to the field
            ' without an undo entry or events, so 1 reads as 3. The setter still compares against
            ' the raw field.
            If _CPDPolesIncomer < 3 AndAlso type = 3 Then
                _CPDPolesIncomer = 3
            End If
            Return _CPDPolesIncomer
        End Get
        Set(value As Integer)
            If value <> _CPDPolesIncomer Then
                _add_property_undo_action("CPDPolesIncomer", _CPDPolesIncomer)
                _CPDPolesIncomer = value
                If Not Tag Is Nothing AndAlso TreeView IsNot Nothing And Not _no_events() Then
                    If StopRaiseCPDIncomer Then
                        RaiseCPDRequiredIncomer = True
                    Else
                        Tag.Source.IncomerSCHandler()
                    End If
                End If
            End If
        End Set
    End Property


End Class
