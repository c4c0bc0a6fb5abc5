Partial Public Class DBWaysProtectionEditor
    ''' <summary>
    ''' Replaces the predefined ways with one rule per way of the board as it stands in the
    ''' schematics: the way's position and type, its protective device (device, settings, poles,
    ''' RCBO type) and its RCD (device, In, IΔn, time, type). It is the reverse of what
    ''' main.SetDefaultDevice applies from a rule to a new way.
    ''' </summary>
    Private Sub ImportWayRulesFromSchematics(board As db)
        Dim rules As New List(Of db.WayRule)
        For Each node As Tree.TreeNode In board.Nodes
            If Not TypeOf node Is element Then Continue For
            Dim e As element = DirectCast(node, element)
            Dim r As db.WayRule = db.WayRule.CreateWayRule()
            r.WaysPosition = e.WaysPosition
            r.WayType = e.type
            r.Protect = e._useCPD
            If e._useCPD Then
                r.DeviceId = e._PDSCId
                r.DeviceSettings = DeviceIn.CopySettings(e.DeviceInSC, e.DeviceSettings, False)
                r.RCBO_Type = e._rcbo_type
                r.Poles = e._CPDPoles
            End If
            r.HasRCD = e._use_rcd
            If e._use_rcd Then
                r.RCDId = e._RCDId
                r.RCD_AdjIn = e._Inn_RCD
                r.RCD_AdjIDn = e._IDn_RCD
                r.RCD_AdjSec = e._RCDAdjustableSec
                r.RCD_Type = e._rcd_classification_type
            End If
            rules.Add(r)
        Next
        _predefined._way_rules = rules
    End Sub
End Class
