' Shows measurement details for one plan symbol: the circuit tree node its group maps to, the
' symbol's total length and its installation points. Selecting by group name, the RefreshCounts
' event, and both buttons all go through setElement. setElement swaps the event subscription,
' resets the labels and writes Way, Feeder and Measured extended properties on the group, between
' UndoHistory.PushEnable(False) and PopEnable. ButtonApply_Click refreshes first, then runs
' ApplyGroupMeasurements between StartApplyMeasurements and EndApplyMeasurements while
' UnderApplyMeasurements is True.
Imports ElectricalOMCommon.Tree
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports ElectricalOMCommon
Imports CustomVDFObjects.Plan
Imports System.Math

Public Class SymbolMeasurement
    Friend _Plan As PlanDesign
    Friend _Symbol As CustomVDFObjects.Plan.GeneralSymbol
    Friend TotalLength As Double
    ''' <summary>
    ''' Set to True only for the span of the apply block in ButtonApply_Click, then reset to False.
    ''' </summary>
    Public UnderApplyMeasurements As Boolean = False
    Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()


    End Sub
    Friend Sub setElementByGroupName(groupName As String)

        Dim supposedGroup As vdGroup = _Plan.ActiveDoc.Groups.FindName(groupName)

        ' Only the first GeneralSymbol in the group is used; a missing group, an empty group or a
        ' group without a symbol falls through and clears the panel.
        If supposedGroup IsNot Nothing AndAlso supposedGroup.Count > 0 Then
            For Each obj As vdFigure In supposedGroup
                If TypeOf obj Is CustomVDFObjects.Plan.GeneralSymbol Then
                    Me.setElement(obj)
                    Exit Sub
                End If
            Next
        End If

        setElement(Nothing)
    End Sub

    Public Sub OnRefreshCounts()
        ' Re-reads the same symbol so the labels follow its RefreshCounts events.
        setElement(_Symbol)
    End Sub


    ''' <summary>
    ''' Element nodes show their Description; supply and any other node show Text.
    ''' </summary>
    Public Function NodeDescription(node As TreeNode) As String
        If TypeOf (node) Is supply Then
            NodeDescription = node.Text
        ElseIf TypeOf (node) Is element Then
            NodeDescription = DirectCast(node, element).Description
        Else
            NodeDescription = node.Text
        End If
    End Function
    Friend Sub setElement(generalsymbol As CustomVDFObjects.Plan.GeneralSymbol)


        ' Removing the old handler before adding the new one keeps exactly one subscription, even
        ' when setElement is called again with the same symbol.
        If _Symbol IsNot Nothing Then
            RemoveHandler _Symbol.RefreshCounts, AddressOf OnRefreshCounts
        End If

        TotalLength = 0

        Me.LabelNode.Text = "-"
        Me.LabelLength.Text = "-"
        Me.LabelInstallationPoints.Text = "-"

        _Symbol = generalsymbol

        If _Symbol IsNot Nothing Then
            AddHandler _Symbol.RefreshCounts, AddressOf OnRefreshCounts
        End If

        If _Symbol IsNot Nothing AndAlso _Symbol.Group IsNot Nothing Then

            Dim symbol As GeneralSymbol = _Symbol

            symbol.Document.UndoHistory.PushEnable(False)

            ' Way and Feeder are blanked first, so a group no longer found in CircuitNameToNode
            ' keeps empty values instead of stale ones.
            CType(_Symbol.Group, vdPrimary).XProperties.Item("Way") = ""
            CType(_Symbol.Group, vdPrimary).XProperties.Item("Feeder") = ""


            If _Plan.scir.CircuitNameToNode.ContainsKey(_Symbol.Group.Name) Then
                LabelNode.Text = NodeDescription(_Plan.scir.CircuitNameToNode(_Symbol.Group.Name))
                If TypeOf (_Plan.scir.CircuitNameToNode(_Symbol.Group.Name)) Is element Then
                    CType(_Symbol.Group, vdPrimary).XProperties.Item("Way") = DirectCast((_Plan.scir.CircuitNameToNode(_Symbol.Group.Name)), element).WaysPosition
                    Dim parent As TreeNode = DirectCast(_Plan.scir.CircuitNameToNode(_Symbol.Group.Name), element).Parent
                    If TypeOf parent Is supply Then
                        CType(_Symbol.Group, vdPrimary).XProperties.Item("Feeder") = DirectCast(parent, supply).Text
                    ElseIf TypeOf parent Is CircuitDatabase Then
                        CType(_Symbol.Group, vdPrimary).XProperties.Item("Feeder") = DirectCast(parent, element).PlanPrefix
                    End If
                End If

            End If

            Dim finalCircuits = _Symbol.FinalCircuits

            CType(_Symbol.Group, vdPrimary).XProperties.Item(SymbolContainer.EnumXpropertiesSymbolContainer.Measured.ToString) = True

            TotalLength = symbol.TotalLength
            ' The label shows two decimals, e.g. 12.3456 appears as 12.35.
            LabelLength.Text = Round(TotalLength, 2)

            ' Installation points are read back from the group's FinalCircuits extended property.
            Me.LabelInstallationPoints.Text = CType(_Symbol.Group, vdPrimary).XProperties.Item(SymbolContainer.EnumXpropertiesSymbolContainer.FinalCircuits.ToString)

            symbol.Document.UndoHistory.PopEnable()

        Else
            TotalLength = 0
            Me.LabelNode.Text = "-"
            Me.LabelLength.Text = "-"
            Me.LabelInstallationPoints.Text = "-"
        End If


    End Sub

    Public Sub ButtonApply_Click(sender As Object, e As EventArgs) Handles ButtonApply.Click
        If _Symbol IsNot Nothing Then

            ' Refreshing first brings Way, Feeder, Measured and TotalLength up to date before the
            ' measurements are applied.
            setElement(Me._Symbol)

            UnderApplyMeasurements = True

            Dim applyState As List(Of Object) = _Plan.StartApplyMeasurements("Apply plan design measurements")

            _Plan.ApplyGroupMeasurements(_Symbol.Group, 0)

            ' The three items returned by StartApplyMeasurements are passed back in the same
            ' order.
            _Plan.EndApplyMeasurements(applyState.Item(0), applyState.Item(1), applyState.Item(2), True)

            UnderApplyMeasurements = False

        End If



    End Sub


    Private Sub ButtonRefresh_Click(sender As Object, e As EventArgs) Handles ButtonRefresh.Click

        setElement(Me._Symbol)

    End Sub
End Class
