' Lays out a group's circuits from a starting point, collects the circuits and switchboards the
' layout manages, and ties collapse and expand to switchboard handling. Layout and QuickLayout
' share one path: first the tethered atoms that are not switchboards, then the tethered managed
' switchboards, all placed from one shared point, and then conductors are drawn.
' _obtain_managed_dbs_internal matches atoms and switchboards by index and records triplets
' shifted by an offset. It skips switchboards that sit beside a tie of the root container.
Imports PelmeRa.Primitives
Imports PelmeRa.Groups
Imports PelmeRa.VDFTypes
Imports ElectricalOMCommon
Imports MiviTro.Geometry
Imports MiviTro.Professional
Imports PelmeRa.Tools

Namespace Layouts
    Partial Public MustInherit Class BasicLayout(Of SourceType As {Class, FeederOM, New})
        Inherits BasicGroup(Of SourceType)
        Implements LayoutOM

#Region "Methods"
#Region "UK Forms from SchematicsObjects"
        ''' <summary>
        ''' Merges the certificate's history rows for this circuit into dbt.HistoryDBRows, keyed by
        ''' ElementKey. The lookup uses the tree node's Name, so s.TreeNode must be a TreeNode. Rows
        ''' without a key are skipped, and an existing key is never overwritten, so the first row
        ''' seen for a key wins.
        ''' </summary>
        Public Sub SetUKFormsInternal(s As CircuitOM, dbt As DBTest)
            If dbt.Certificate.DBTests_History.ContainsKey(CType(s.TreeNode, System.Windows.Forms.TreeNode).Name) Then
                For Each dbr In dbt.Certificate.DBTests_History(CType(s.TreeNode, System.Windows.Forms.TreeNode).Name).DBRows
                    If dbr.ElementKey IsNot Nothing Then
                        If Not dbt.HistoryDBRows.ContainsKey(dbr.ElementKey) Then
                            dbt.HistoryDBRows.Add(dbr.ElementKey, dbr)
                        End If
                    End If
                Next
            End If
        End Sub
#End Region
#Region "Layout"
        Public Sub Layout(x As Double, y As Double) Implements LayoutOM.Layout
            Dim _p = New gPoint(x, y)
            ' Switchboards are left out here because they are laid out from ManagedSwitchboards
            ' next. Circuits that do not implement LayoutOM count as tethered and are included.
            ' The same _p object is passed to every call.
            For Each _circuit As CircuitOM In Atoms.Where(Function(_c) Not TypeOf (_c) Is SwitchBoardOM AndAlso (TryCast(_c, LayoutOM) Is Nothing OrElse Not TryCast(_c, LayoutOM).Untethered))
                _layout_internal(_circuit, _p)
            Next
            For Each lm As LayoutOM In ManagedSwitchboards
                If Not lm.Untethered Then
                    _layout_internal(CType(lm, CircuitOM), _p)
                End If
            Next
            ' A global flag can suppress conductor drawing for a full layout. QuickLayout always
            ' draws, using the non-alternate routine.
            If Not ElectricalOMCommon.Functions.SkipRaiseDrawConductor Then
                _draw_conductors_switchboards_alt()
            End If
        End Sub
        Public Sub QuickLayout(x As Double, y As Double) Implements LayoutOM.QuickLayout
            Dim _p = New gPoint(x, y)
            For Each _circuit As CircuitOM In Atoms.Where(Function(_c) Not TypeOf (_c) Is SwitchBoardOM AndAlso (TryCast(_c, LayoutOM) Is Nothing OrElse Not TryCast(_c, LayoutOM).Untethered))
                _quick_layout_internal(_circuit, _p)
            Next
            For Each lm As LayoutOM In ManagedSwitchboards
                If Not lm.Untethered Then
                    _quick_layout_internal(CType(lm, CircuitOM), _p)
                End If

            Next
            _draw_conductors_switchboards()
        End Sub

#End Region

        ''' <summary>
        ''' Returns True only when the circuit is a switchboard, the root container has at least one
        ''' tie, the active switchboard's supply index is within range, and the switchboard at that
        ''' index occupies a tie slot. A supply index of -1 gives False.
        ''' </summary>
        Protected Function _laid_out_beside_through_tie(_circuit As LayoutOM) As Boolean
            Dim sb = TryCast(_circuit, SwitchBoardOM)
            If sb Is Nothing Then Return False
            Dim root_cont = _obtain_root_container()
            If root_cont Is Nothing OrElse root_cont._ties.Count = 0 Then Return False
            Dim asb = sb.ActiveSwitchboard
            Dim idx = asb.LayoutManagerSupplyIndex
            If idx < 0 OrElse idx >= asb.Switchboards.Length Then Return False
            Return root_cont.TieOfSlot(TryCast(asb.Switchboards(CUInt(idx)), SwitchBoardOM)) IsNot Nothing
        End Function
        ''' <summary>
        ''' Walks the atom indices 0 to Length-1. At each index it takes a managed atom that is not
        ''' a switchboard, or else the switchboard at the same index if there is one. Each triplet
        ''' stores position i plus _offset, so i = 2 with _offset = 5 records 7. _pairs is always
        ''' replaced with a new list.
        ''' </summary>
        Public Overridable Function _obtain_managed_dbs_internal(_atoms As BasicContainer(Of CircuitOM), _switchboards As BasicContainer(Of CircuitOM), ByRef _pairs As List(Of Algo.Triplet), _inclusive As Boolean, _offset As UInteger) As IEnumerable(Of CircuitOM)
            Dim _list = New List(Of CircuitOM)
            _pairs = New List(Of Algo.Triplet)
            Dim _circuit As LayoutOM
            Dim sb As SwitchBoardOM
            For i As Integer = 0 To _atoms.Length - 1
                _circuit = TryCast(_atoms.ActualModules(i), LayoutOM)
                If _circuit IsNot Nothing And TryCast(_circuit, SwitchBoardOM) Is Nothing AndAlso _condition_for_management(_circuit) Then
                    ' Extensions hand off to _obtain_managed_dbs_from_extension, which fills the
                    ' same list and pairs.
                    If _circuit._acting_extension Then
                        _obtain_managed_dbs_from_extension(_circuit, _list, _pairs, _inclusive)
                    Else
                        _pairs.Add(New Algo.Triplet(Me, _circuit, i + _offset))
                        _list.Add(_circuit)
                    End If
                ElseIf _switchboards.ActualModules.Length > i Then
                    _circuit = CType(_switchboards.ActualModules(i), LayoutOM)
                    If _circuit IsNot Nothing AndAlso _condition_for_management(_circuit) AndAlso Not _laid_out_beside_through_tie(_circuit) Then
                        If _circuit._acting_extension Then
                            _obtain_managed_dbs_from_extension(_circuit, _list, _pairs, _inclusive)
                        Else
                            sb = CType(_circuit, SwitchBoardOM)
                            _list.Add(_circuit)
                            ' When not inclusive, the switchboard supplies its own managed pairs.
                            ' When inclusive, it records itself and then appends the switchboards
                            ' coupled to its left and right.
                            If Not _inclusive Then
                                _pairs.AddRange(sb._obtain_managed_pairs(Me, False))
                            Else
                                _pairs.Add(New Algo.Triplet(Me, _circuit, i + _offset))
                                sb._add_from_coupled_switchboards_left(_pairs, _list, Me, False)
                                sb._add_from_coupled_switchboards_right(_pairs, _list, Me, False)
                            End If
                        End If
                    End If
                End If
            Next
            Return _list


        End Function
#Region "Collapse/Expand"
        ''' <summary>
        ''' The base group collapses first, and then the switchboard at the same index follows.
        ''' </summary>
        Public Overrides Sub Collapse(idx As UInteger) Implements LayoutOM.Collapse, Primitives.GroupOM.Collapse

            MyBase.Collapse(idx)
            CollapseSwitchboard(idx)
        End Sub
        Public Overrides Sub Expand(idx As UInteger) Implements LayoutOM.Expand, Primitives.GroupOM.Expand

            MyBase.Expand(idx)
            ExpandSwitchboard(idx)
        End Sub
        ''' <summary>
        ''' Same order as Collapse: the base container expands first, then its switchboard
        ''' counterpart.
        ''' </summary>
        Public Overrides Sub ExpandContainer(ByVal idx As UInteger) Implements Primitives.GroupOM.ExpandContainer
            MyBase.ExpandContainer(idx)
            MyBase.ExpandContainerSwitchboard(idx)
        End Sub
#End Region
#Region "Page/Restore"

#End Region
        ''' <summary>
        ''' Hook for subclasses to reorient before a layout operation. The base version does
        ''' nothing.
        ''' </summary>
        Protected Overridable Sub _reorientation_before_layout_operation()
            ' Empty. For switchboards, this comes handy.
        End Sub

#End Region
    End Class


End Namespace
