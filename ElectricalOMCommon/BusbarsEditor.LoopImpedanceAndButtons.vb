' Event handlers for the busbar editor form. Numeric controls push their values into Binder, but
' only when Binder is of the expected binder type, and two of them then call SetCalcs to refresh
' derived values. The Move Up and Move Down menu items reorder the XElement behind the selected
' tree node, rebuild the whole tree through buildTree, and reselect the moved node by its Name.
' Buttons copy a rating's Ca10–Ca95 values to its sibling ratings, compute I2t from the
' short-circuit current and withstand time, and derive Rpe and Xpe by subtracting the
' live-conductor values from the entered Ph/PE loop values.
Imports ElectricalOMCommon
Namespace Global.ElectricalOMCommon
Partial Public Class BusbarsEditor
    Inherits Form



    ''' <summary>
    ''' Unlike the loop-impedance handlers further down, this handler and the temperature handler
    ''' call SetCalcs after storing the value, so dependent results are recomputed straight away.
    ''' </summary>
    Private Sub NumericUpDown_CPC_CSA_Given_Casing_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown_CPC_CSA_Given_Casing.ValueChanged

        If Binder IsNot Nothing AndAlso TypeOf Binder Is BusbarBinder Then

            ' sender is typed As Object, so sender.value is resolved late-bound at run time.
            DirectCast(Binder, BusbarBinder).CPC_CSA_Given_Casing = sender.value
            SetCalcs()

        End If

    End Sub
    Private Sub NumericUpDownTempGiven_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownTempGiven.ValueChanged

        If Binder IsNot Nothing AndAlso TypeOf Binder Is BusbarBinder Then

            DirectCast(Binder, BusbarBinder).FullLoadTempGiven = sender.value
            SetCalcs()

        End If

    End Sub
    Private Sub MoveUpToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MoveUpToolStripMenuItem.Click
        If TreeView1.SelectedNode Is Nothing Then Exit Sub
        Dim currentNode = TreeView1.SelectedNode
        Dim parent = TreeView1.SelectedNode.Parent
        Dim _index = currentNode.Index
        If _index > 0 Then


            ' Tag is an Object, so the XElement member is reached through late binding; every node
            ' being moved must carry a tag that exposes one.
            Dim xs = CType(currentNode.Tag.XElement, XElement)
            ' ElementsBeforeSelf is evaluated lazily, so it is only enumerated in the loop below,
            ' while xs is still in place.
            Dim elmentsbefore = xs.ElementsBeforeSelf
            Dim _guname = currentNode.Name
            currentNode.Remove()
            If parent IsNot Nothing Then
                parent.Nodes.Insert(_index - 1, currentNode)
            Else
                TreeView1.Nodes.Insert(_index - 1, currentNode)
            End If

            ' The loop runs only to find the last element before xs, which is its immediate
            ' previous sibling element, and inserts a copy of xs ahead of it. With siblings A, B,
            ' C and xs = C, the sequence yields A, B, so the copy goes before B to give A, C', B,
            ' C; removing xs then leaves A, C', B.
            For Each elmnt In elmentsbefore
                If elmnt Is elmentsbefore.Last Then
                    Dim tempelmnt = New XElement(xs)
                    elmnt.AddBeforeSelf(tempelmnt)
                    Exit For
                End If
            Next

            ' The original element is removed only after its copy is in place, and the tree is
            ' then cleared and rebuilt, so the node inserted above is replaced by freshly built
            ' nodes.
            xs.Remove()
            TreeView1.BeginUpdate()
            TreeView1.Nodes.Clear()
            Me.buildTree()
            TreeView1.EndUpdate()


            ' Reselection relies on the node Name surviving the rebuild; Find searches all levels
            ' because the node may be nested.
            If _guname IsNot Nothing AndAlso _guname.Length > 0 Then

                Dim an = TreeView1.Nodes.Find(_guname, True)

                If an.Length > 0 Then
                    TreeView1.SelectedNode = an(0)
                    TreeView1.SelectedNode.EnsureVisible()
                End If

            End If

        End If


    End Sub
    Private Sub MoveDownToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MoveDownToolStripMenuItem.Click
        If TreeView1.SelectedNode Is Nothing Then Exit Sub

        Dim currentNode = TreeView1.SelectedNode
        Dim parent = TreeView1.SelectedNode.Parent
        Dim _index = currentNode.Index
        Dim exectut As Boolean = False

        ' Moving down is allowed only if a sibling follows, checked against the parent's nodes or,
        ' at root level, against the TreeView's own nodes.
        If parent IsNot Nothing Then
            If _index < parent.Nodes.Count - 1 Then
                exectut = True
            End If
        Else
            If _index < TreeView1.Nodes.Count - 1 Then
                exectut = True
            End If
        End If

        If exectut Then

            Dim xs = CType(currentNode.Tag.XElement, XElement)
            Dim elmentsafter = xs.ElementsAfterSelf
            Dim _guname = currentNode.Name
            currentNode.Remove()
            If parent IsNot Nothing Then
                parent.Nodes.Insert(_index + 1, currentNode)
            Else
                TreeView1.Nodes.Insert(_index + 1, currentNode)
            End If

            ' Only the first element after xs is used: a copy of xs goes right after it. With A,
            ' B, C and xs = A, this gives A, B, A', C, and removing xs leaves B, A', C.
            For Each elmnt In elmentsafter
                Dim tempelmnt = New XElement(xs)
                elmnt.AddAfterSelf(tempelmnt)
                Exit For
            Next


            xs.Remove()
            TreeView1.BeginUpdate()
            TreeView1.Nodes.Clear()
            Me.buildTree()
            TreeView1.EndUpdate()

            ' Unlike Move Up, this step does not check that the name is non-empty before
            ' searching.
            Dim an = TreeView1.Nodes.Find(_guname, True)

            If an.Length > 0 Then
                TreeView1.SelectedNode = an(0)
                TreeView1.SelectedNode.EnsureVisible()
            End If


        End If

    End Sub


    ''' <summary>
    ''' This value goes to a BusbarFamelyBinder, not a BusbarBinder, and no recalculation follows.
    ''' </summary>
    Private Sub NumericUpDownNeutralMultiplier_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownNeutralMultiplier.ValueChanged

        If Binder IsNot Nothing AndAlso TypeOf Binder Is BusbarFamelyBinder Then

            DirectCast(Binder, BusbarFamelyBinder).NeutralMultiplier = NumericUpDownNeutralMultiplier.Value

        End If

    End Sub
    Private Sub Buttonc_Click(sender As Object, e As EventArgs) Handles Buttonc.Click

        If MessageBox.Show("Copy values to all ratings?", "?", MessageBoxButtons.OKCancel) = DialogResult.OK Then

            If Binder IsNot Nothing AndAlso TypeOf Binder Is BusbarBinder Then

                Dim busbar = DirectCast(Binder, BusbarBinder)

                ' SelectedNode must have a parent, and the siblings are its other children. Each
                ' sibling Tag is cast with DirectCast, so a sibling whose Tag is not a
                ' BusbarBinder raises InvalidCastException.
                For Each nd As TreeNode In TreeView1.SelectedNode.Parent.Nodes

                    If nd IsNot TreeView1.SelectedNode Then

                        Dim busbarTemp = DirectCast(nd.Tag, BusbarBinder)

                        ' All eighteen Ca values, from 10 to 95 in steps of 5, are copied field by
                        ' field; the selected rating itself is skipped.
                        busbarTemp.Ca10 = busbar.Ca10
                        busbarTemp.Ca15 = busbar.Ca15
                        busbarTemp.Ca20 = busbar.Ca20
                        busbarTemp.Ca25 = busbar.Ca25
                        busbarTemp.Ca30 = busbar.Ca30
                        busbarTemp.Ca35 = busbar.Ca35
                        busbarTemp.Ca40 = busbar.Ca40
                        busbarTemp.Ca45 = busbar.Ca45
                        busbarTemp.Ca50 = busbar.Ca50
                        busbarTemp.Ca55 = busbar.Ca55
                        busbarTemp.Ca60 = busbar.Ca60
                        busbarTemp.Ca65 = busbar.Ca65
                        busbarTemp.Ca70 = busbar.Ca70
                        busbarTemp.Ca75 = busbar.Ca75
                        busbarTemp.Ca80 = busbar.Ca80
                        busbarTemp.Ca85 = busbar.Ca85
                        busbarTemp.Ca90 = busbar.Ca90
                        busbarTemp.Ca95 = busbar.Ca95

                    End If

                Next

            End If

        End If

    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        ' The calculation needs both inputs to be positive. The confirmation prompt appears only
        ' when I2t already holds a non-zero value, so an empty I2t is filled in silently.
        If NumericUpDownIscAt1sec.Value > 0 AndAlso NumericUpDownWithStandTime.Value > 0 Then
            ' For example, Isc 50 and time 1 give 1000·50·1000·50·1/1000 = 2,500,000. A result
            ' above the control's Maximum makes the assignment throw ArgumentOutOfRangeException.
            If NumericUpDownI2t.Value = 0 OrElse MessageBox.Show("Calculate I2t?", "Message", MessageBoxButtons.OKCancel) = DialogResult.OK Then
                'I2t = (Iscat1Sec*1000)^2*WithstanTime(sec)/1000 (in k units)
                NumericUpDownI2t.Value = 1000 * NumericUpDownIscAt1sec.Value * 1000 * NumericUpDownIscAt1sec.Value * NumericUpDownWithStandTime.Value / 1000
            End If
        End If

    End Sub
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        ' The two casing CPC fields are assumed to hold the entered Ph/PE loop values, and the
        ' live-conductor parts are subtracted from them in place. A loop R of 0.5 with RLive20 of
        ' 0.2 leaves 0.3. Running it a second time subtracts again.
        If MessageBox.Show("Calculate Rpe and Xpe from entered fault loop Ph/PE?", "Message", MessageBoxButtons.OKCancel) = DialogResult.OK Then
            Try
                NumericUpDownrRSteelCasingCPC20.Value = NumericUpDownrRSteelCasingCPC20.Value - NumericUpDownRLive20.Value
                NumericUpDownrXSteelCasingCPC20.Value = NumericUpDownrXSteelCasingCPC20.Value - NumericUpDownXVoltageDrop.Value
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error")
            End Try
        End If

    End Sub

    ''' <summary>
    ''' These six loop handlers only store the value, with no SetCalcs. The Ph/N controls write into
    ''' the Loop_Ph_PN_ properties.
    ''' </summary>
    Private Sub NumericUpDownLoop_R_Ph_Ph_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownLoop_R_Ph_Ph.ValueChanged

        If Binder IsNot Nothing AndAlso TypeOf Binder Is BusbarBinder Then

            DirectCast(Binder, BusbarBinder).Loop_Ph_Ph_R = sender.value

        End If

    End Sub
    Private Sub NumericUpDownLoop_X_Ph_Ph_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownLoop_X_Ph_Ph.ValueChanged

        If Binder IsNot Nothing AndAlso TypeOf Binder Is BusbarBinder Then

            DirectCast(Binder, BusbarBinder).Loop_Ph_Ph_X = sender.value

        End If

    End Sub
    Private Sub NumericUpDownLoop_R_Ph_N_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownLoop_R_Ph_N.ValueChanged

        If Binder IsNot Nothing AndAlso TypeOf Binder Is BusbarBinder Then

            DirectCast(Binder, BusbarBinder).Loop_Ph_PN_R = sender.value

        End If

    End Sub
    Private Sub NumericUpDownLoop_X_Ph_N_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownLoop_X_Ph_N.ValueChanged

        If Binder IsNot Nothing AndAlso TypeOf Binder Is BusbarBinder Then

            DirectCast(Binder, BusbarBinder).Loop_Ph_PN_X = sender.value

        End If

    End Sub
    Private Sub NumericUpDownLoop_R_Ph_PE_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownLoop_R_Ph_PE.ValueChanged

        If Binder IsNot Nothing AndAlso TypeOf Binder Is BusbarBinder Then

            DirectCast(Binder, BusbarBinder).Loop_Ph_PE_R = sender.value

        End If

    End Sub
    Private Sub NumericUpDownLoop_X_Ph_PE_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownLoop_X_Ph_PE.ValueChanged

        If Binder IsNot Nothing AndAlso TypeOf Binder Is BusbarBinder Then

            DirectCast(Binder, BusbarBinder).Loop_Ph_PE_X = sender.value

        End If

    End Sub

End Class
End Namespace
