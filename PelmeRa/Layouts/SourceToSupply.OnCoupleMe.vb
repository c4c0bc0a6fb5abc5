Imports PelmeRa.VDFTypes
Imports ElectricalOMCommon.Functions
Imports MiviTro.Geometry
Imports MiviTro.Serialize
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.vdObjects
Imports PelmeRa.Groups
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Render
Imports PelmeRa.Primitives
Imports PelmeRa.Layouts
Imports ElectricalOMCommon.Tree
Imports System.Windows.Forms
Namespace Layouts

''' <summary>
''' Defines the bus based SourceToSupply group.
''' </summary>
''' <remarks>
''' The SourceToSupply contains the incomers that derive from a common source feeder bus with its root.
''' It represents the first level of arrangement in the electricaal network after the source.
'''<para><paramref name="SourceType">
''' SourceType define the type of the source feeder. It must be a class inherited from the FeederOM interface
'''</paramref></para>
'''<para><paramref name="ContainerType">
''' ContainerType define the type of the incomers switchboards.
'''It must be inherited from the BasicContainer class.
'''</paramref></para>
''' </remarks>
Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {New, BasicContainer(Of CircuitOM)})
    Inherits BaseExtensionBoard(Of SourceType, ContainerType)
    Implements SwitchBoardOM

    ''' <summary>
    ''' Closes the coupler between this board and the next one. The caller that issued the command
    ''' checks the next board; the other side checks itself. A refusal shows an error and returns
    ''' False before any undo step begins.
    ''' </summary>
    Private Function On_couple_me(_switchboard As SwitchBoardOM) As Boolean
        Dim tview As ElectricalOMCommon.Tree.TreeView
        Dim oldUndo As Integer
        Dim _issued_by_me As Boolean
        tview = Me._obtain_tree_view()
        If Object.ReferenceEquals(_switchboard, Me) Then
            '' if we are the switchboard that issued the command
            _issued_by_me = True
            If Not Me._get_next_switchboard()._can_be_supplied_by_previous_switchboard() Then
                MessageBox.Show("This action cannot be allowed.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
        Else
            _issued_by_me = False
            If Not Me._can_be_supplied_by_next_switchboard() Then
                MessageBox.Show("This action cannot be allowed.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
        End If


        ' Begun only after validation, so a refused action leaves no empty undo step. oldUndo must
        ' be passed back to _RaiseNeedsEndUndo.
        tview._RaiseNeedsBeginUndo("Coupler closing", True, oldUndo)

        ' Suppresses conductor redraws while switches change, so only the single redraw below
        ' runs. The previous value is restored rather than False, so an outer caller's setting
        ' survives.
        Dim _old_skip As Boolean = ElectricalOMCommon.Functions.SkipRaiseDrawConductor
        ElectricalOMCommon.Functions.SkipRaiseDrawConductor = True
        Me._close_next_switch(_issued_by_me)
        ' Forcing the active supply closed and regrowing applies only when there is more than one
        ' module.
        If _switchboard.Switchboards._ModulesCount > 1 Then
            _switchboard.Internal._force_make_closed(_switchboard.ActiveSupplyIndex)
            _switchboard.Regrow()
        End If

        _switchboard.ActiveSwitchboard.RaiseDrawConductor()
        ElectricalOMCommon.Functions.SkipRaiseDrawConductor = _old_skip
        ' The tree selection is moved inside the undo step, before it ends.
        tview.SelectedNode = _switchboard.ActiveSwitchboard.TreeNode
        tview._RaiseNeedsEndUndo(oldUndo)

        Return True
    End Function

End Class
End Namespace
