Namespace VDFTypes
    Partial Public Class Helper
        ''' <summary>
        ''' True when the ways, counted in modules of _modules ways, split evenly over _levels
        ''' levels; _ways_per_level then holds the share of each level (12 ways, 3 levels: 4).
        ''' </summary>
        Public Shared Function _number_of_ways_divides_cleanly_across_levels(_number_of_ways As UInteger, _levels As Long, ByRef _ways_per_level As UInteger, _modules As Integer) As Boolean
            Dim _ways As Double = _number_of_ways / _modules
            If _ways Mod _levels <> 0 Then Return False
            _ways_per_level = CUInt(_ways / _levels)
            Return True
        End Function

        ''' <summary>True for a spare way's tree node.</summary>
        Public Shared Function _is_spare(_node As ElectricalOMCommon.Tree.TreeNode) As Boolean
            Return _node IsNot Nothing AndAlso _node.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Spare
        End Function
    End Class
End Namespace
