Imports PelmeRa.Primitives

Partial Public Class RootContainer

    ''' <summary>
    ''' Couples _other before _switchboard, the way a new section is coupled on the left: _other
    ''' takes _switchboard's place, gets it as its next switchboard and closes the switch between
    ''' them. The chosen board comes from _available_switchboards, which has already checked it.
    ''' </summary>
    Public Function ApplyCoupling(_switchboard As SwitchBoardOM, _other As SwitchBoardOM) As Boolean
        If _switchboard Is Nothing OrElse _other Is Nothing Then Return False
        Dim _undo As Integer
        TreeView._RaiseNeedsBeginUndo("Couple before", True, _undo)
        _copy_for_undo()
        Dim _rd = DisableRedraw()
        Try
            _other(False) = CType(_switchboard(False).Clone(), MiviTro.Geometry.gPoint)
            _other._install_next_switchboard(_switchboard)
            _other._close_next_switch(False)
            _switchboard.Regrow()
            _other.Regrow()
        Finally
            EnableRedraw(_rd, True)
            TreeView._RaiseNeedsEndUndo(_undo)
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Couples _other after _switchboard, the way a new section is coupled on the right:
    ''' _switchboard gets _other as its next switchboard and closes the switch, _other becoming
    ''' the supply side.
    ''' </summary>
    Public Function ApplyCouplingAfter(_switchboard As SwitchBoardOM, _other As SwitchBoardOM) As Boolean
        If _switchboard Is Nothing OrElse _other Is Nothing Then Return False
        Dim _undo As Integer
        TreeView._RaiseNeedsBeginUndo("Couple after", True, _undo)
        _copy_for_undo()
        Dim _rd = DisableRedraw()
        Try
            _switchboard._install_next_switchboard(_other)
            _switchboard._close_next_switch(True)
            _switchboard.Regrow()
            _other.Regrow()
        Finally
            EnableRedraw(_rd, True)
            TreeView._RaiseNeedsEndUndo(_undo)
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Hands the layout of _switchboard to the supply _manager wraps (one of its supplies, from
    ''' _available_layout_managers).
    ''' </summary>
    Public Function ApplyLayoutManager(_switchboard As SwitchBoardOM, _manager As ElectricalOMCommon.LayoutManager) As Boolean
        If _switchboard Is Nothing OrElse _manager Is Nothing OrElse Not TypeOf _manager._supply Is GroupOM Then Return False
        Dim _undo As Integer
        TreeView._RaiseNeedsBeginUndo("Set layout manager", True, _undo)
        _copy_for_undo()
        Dim _rd = DisableRedraw()
        Try
            _switchboard._change_layout_manager(CType(_manager._supply, GroupOM), CUInt(_manager._from_index), CUInt(_manager._index))
            _switchboard.Regrow()
        Finally
            EnableRedraw(_rd, True)
            TreeView._RaiseNeedsEndUndo(_undo)
        End Try
        Return True
    End Function

End Class
