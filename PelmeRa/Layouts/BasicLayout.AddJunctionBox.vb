' Wraps an existing element in a new junction box that takes over its position and protective
' settings, and finds the sibling distribution-board test on the same certificate that belongs to
' a circuit's board.
Imports ElectricalOMCommon
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes

Namespace Layouts
    Partial Public MustInherit Class BasicLayout(Of SourceType As {Class, FeederOM, New})
        Inherits BasicGroup(Of SourceType)
        Implements Primitives.LayoutOM
#Region "Common"
        ''' <summary>
        ''' Copies the element's settings onto a new board, clears protection on the element, and
        ''' nests the element beneath the board; the shown path always returns True.
        ''' </summary>
        Public Overridable Function _add_jb_between(element As element) As Boolean Implements Primitives.LayoutOM._add_jb_between
            _check_undo()
            ' The index is read before the element is removed, so the board can be inserted at the
            ' element's old position.
            Dim ind = element.Index
            Dim _real_index As Integer = _find_real_index_from_node_index_for_shift(element, TreeNode, False)
            Dim jb As New DistributionBoard
            jb.type = element.type
            jb.Color = element.Color
            jb.DC = element.DC
            jb.CPDPoles = element.CPDPoles
            jb.kind = "100"
            jb._mirror_conductor(element, False, True, True)
            jb._allow_ac_rcd = element._allow_ac_rcd
            jb.rcbo_type = element.rcbo_type
            jb.isSwitchboard = True
            jb._PlanPrefix = "JB"
            jb.useCPD = element.useCPD
            jb.PDSCID = element.PDSCID
            jb.use_rcd = element.use_rcd
            jb.RCDId = element.RCDId
            jb.rcd_classification_type = element.rcd_classification_type
            jb.use_isolating_switch = False
            jb.BiDir = element.BiDir
            ' CPD and RCD now belong to the junction box, so they are switched off on the wrapped
            ' element.
            element.useCPD = False
            element.use_rcd = False
            element.RemoveWithCircuit()
            ' Undo tracking is off only while the board is inserted.
            _undo_active = False
            Me.TreeNode.Nodes.Insert(ind, jb) 'Nodes index for element will be reset
            _undo_active = True
            jb.Nodes.AddWithCircuit(element)
            ' The board's Tag is used as its own layout, which receives the element's Tag.
            Dim sw = DirectCast(jb.Tag, LayoutOM)
            sw.Add(element.Tag)
            ' Both this layout and the board's layout are flagged for rearrangement and regrown.
            NeedsRearrangement()
            sw.NeedsRearrangement()
            Regrow()
            sw.Regrow()
            Return True
        End Function
    
#End Region

#Region "DrawConductor"

        Public Function getUKFormsDBTestInternal(s As CircuitOM, dbt As DBTest) As DBTest
            If dbt.Certificate IsNot Nothing Then
                For Each dbt0 In dbt.Certificate.DBTests
                    ' The first test that is not the given one, is not deleted and has a board
                    ' whose Name equals the circuit node's Name is returned.
                    If dbt0 IsNot dbt AndAlso dbt0.db IsNot Nothing AndAlso dbt0.Deleted = False AndAlso dbt0.db.Name = s.TreeNode.Name Then Return dbt0
                Next
                ' Nothing is returned when no test matches; without a certificate the function
                ' also yields Nothing by default.
                Return Nothing
            End If
        End Function
#End Region
    End Class
End Namespace
