' Fills a new switchboard with fixed electrical defaults, then copies its DC, CTE, premises
' settings and, in one case, useCPD from whatever is selected in TreeView1. When nothing suitable
' is selected, premises settings come from ActiveSupply instead. The time-current curve is built
' from the partly filled switchboard before setDefault and setCableSymbolization run.
' English-language text defaults and the user's maximum temperature from the Options form are
' applied last.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraVerticalGrid
Imports ElectricalOM.Tree
Imports ElectricalOMCommon.Electrical2OMeditionFunctions
Imports ElectricalOMCommon
Imports DevExpress.Spreadsheet

Partial Public Class main
    Inherits Form

    ''' <summary>
    ''' Expects a non-null db, since every step writes its members; the result also depends on the
    ''' tree selection, ElectricalCalc, lang and ActiveSupply.
    ''' </summary>
    Public Sub init_switchboard(ByRef switchboard As db)
        switchboard.type = 3
        switchboard.CPDPoles = 3
        switchboard.phaseForSwitchBoard = "L1L2L3"
        switchboard.R1 = 0.32909
        switchboard.X1 = 0
        switchboard.R1_1ph = 0.33
        switchboard.X1_1ph = 0
        switchboard.R2 = 0.33
        switchboard.X2 = 0
        switchboard.it = 12 'per St 25 - NS160
        switchboard.install_method = 4
        switchboard.install_method_code = "3/2/3"
 
        ' Only install_method and MethodCode differ with this flag, because install_method_code is
        ' set to "7/2/3" on both paths.
        If ElectricalCalc Then
            switchboard.install_method = 5
            switchboard.MethodCode = "G7_2"
            switchboard.install_method_code = "7/2/3"
        End If

        switchboard.install_method_code = "7/2/3"


        switchboard.phaseForSwitchBoard = "L1L2L3"
        Dim node = TreeView1.SelectedNode
        If TreeView1.SelectedNode IsNot Nothing Then
            ' A selected switchboard passes on DC unless it has an inverter transformer, taking it
            ' from its own DC or transformer DC flag; CTE comes from its CTE or transformer CTE.
            If TreeView1.SelectedNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Switchboard Then

                'dir2
                switchboard.DC = (Not CType(TreeView1.SelectedNode, db)._TransformerInverter) AndAlso (CType(TreeView1.SelectedNode, db).DC Or CType(TreeView1.SelectedNode, db)._TransformerDC)
                switchboard.CTE = (CType(TreeView1.SelectedNode, db).CTE OrElse CType(TreeView1.SelectedNode, db)._TransformerCTE)

            ElseIf TypeOf TreeView1.SelectedNode Is ElectricalOMCommon.element Then
                'dir2
                switchboard.DC = CType(TreeView1.SelectedNode, element).DC
                switchboard.CTE = CType(TreeView1.SelectedNode, element).CTE
            ElseIf TypeOf TreeView1.SelectedNode Is ElectricalOMCommon.supply Then
                'dir2
                switchboard.DC = CType(TreeView1.SelectedNode, supply)._TransformerDC
                switchboard.CTE = False

            End If

            ' useCPD is set only when the selected switchboard has both isSwitchboard true and
            ' kind "102".
            If TreeView1.SelectedNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Switchboard AndAlso (CType(TreeView1.SelectedNode, db).isSwitchboard And CType(TreeView1.SelectedNode, db).kind = "102") Then
                switchboard.useCPD = True
            End If
        End If

        switchboard._ways_value = 1
        ' The curve is made from the switchboard's own DeviceInSC, DeviceSettings and DC_Ikm as
        ' they stand here, before setDefault runs.
        switchboard.TimeAmperesCurve = New TimeAmparesCurve(switchboard.DeviceInSC, switchboard.DeviceSettings, switchboard.DC_Ikm,
                       switchboard.getParallelProtectionWithDerating,
                       False,
                       1,
                       switchboard,
                       False
                       )
        switchboard.setDefault()
        setCableSymbolization(switchboard)

        ' PremisesSettings are taken first from a selected air supply, then a selected
        ' switchboard, then a db parent of the selection, then ActiveSupply. If none applies, the
        ' existing value stays.
        If Not TreeView1.SelectedNode Is Nothing Then
            If TreeView1.SelectedNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.AirSupply Then
                switchboard.PremisesSettings = CType(TreeView1.SelectedNode, supply).PremisesSettings.Clone
            ElseIf TreeView1.SelectedNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Switchboard Then
                switchboard.PremisesSettings = CType(TreeView1.SelectedNode, db).PremisesSettings.Clone
            ElseIf TypeOf TreeView1.SelectedNode.Parent Is db Then
                switchboard.PremisesSettings = CType(TreeView1.SelectedNode.Parent, db).PremisesSettings.Clone
            Else
                If ActiveSupply IsNot Nothing Then
                    switchboard.PremisesSettings = ActiveSupply.PremisesSettings.Clone
                End If
            End If
        Else
            If ActiveSupply IsNot Nothing Then
                switchboard.PremisesSettings = ActiveSupply.PremisesSettings.Clone
            End If
        End If
        switchboard.Color = Color.White

        ' CPC_Installation is set for every English session, but the conduit text is skipped under
        ' US core regulation.
        If lang = "_en" Then
            If Not GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.US Then
                switchboard.InstallationSetting = "Plastic Conduit Φ16 Light 1 Bends"
            End If
            switchboard.CPC_Installation = "Separate conductor"
        End If
        InitMaxTemp(switchboard)
    End Sub

    ''' <summary>
    ''' Changes the element only when the Options checkbox is ticked; otherwise its max-temperature
    ''' fields are left as they were.
    ''' </summary>
    Public Sub InitMaxTemp(el As element)
        If Options.CheckBoxUseMaxTemp.Checked Then
            el._UseUserMaxTemp = True
            el._UserMaxTemp = Options.NumericUpDownMaxTemp.Value
        End If
    End Sub


End Class
