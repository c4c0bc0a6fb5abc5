' Lets the user pick a final circuit type for single-phase (_type = 1) or three-phase circuits,
' and returns the choice through Kind and OTHERKind_ID with DialogResult OK. The Load handler
' fills ComboBox1 from the project's list for that phase. It can also lay a second dropdown,
' ComboOther, over ComboBox1 in the same place: this happens when LocalRegME is set, or in AS/NZS
' 3000 mode when some types are visible. OK reads ComboOther when it exists, and otherwise reads
' ComboBox1 by index. _main and _type must be set before the form loads.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Data.FinalCircuits

Public Class FinalCircuitKindSelector
    Friend Kind As FinalCircuitType = Nothing
    Friend OTHERKind_ID As String = Nothing
    Friend _main As main
    ''' <summary>
    ''' Any value other than 1 picks the three-phase lists in both handlers.
    ''' </summary>
    Friend _type As Integer      'single=1 i 3 phase=3


    ''' <summary>
    ''' The three branches match how Load set up the dropdowns. Under LocalRegME, Load always
    ''' creates ComboOther, so only its selection is checked here.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If _main.Options.LocalRegME Then
            If ComboOther.SelectedItem Is Nothing Then
                MessageBox.Show("Please select a kind", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            ' ID and EOM are resolved at run time against the VALVANIXLoadType items added in Load.
            OTHERKind_ID = ComboOther.SelectedItem.ID
            Dim kind0 As FinalCircuitType = ProjectData.GetFinalCircuitType(ComboOther.SelectedItem.EOM, _type)
            Kind = kind0
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            ' ComboOther is Nothing only when Load created no overlay, and then ComboBox1 holds
            ' the choice. If an AS/NZS item has no matching FinalCircuitType, the warning shows
            ' and the dialog stays open.
            If ComboOther IsNot Nothing Then
                Dim selectedLoadType = TryCast(ComboOther.SelectedItem, ASNZSLoadType)
                Dim kind1 As FinalCircuitType = If(selectedLoadType Is Nothing, Nothing, ProjectData.GetFinalCircuitType(selectedLoadType.EOM, _type))
                If kind1 Is Nothing Then
                    MessageBox.Show("Please select a kind", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    OTHERKind_ID = selectedLoadType.ID
                    Kind = kind1
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                End If
            Else
                ' The index maps straight into the list Load iterated, because Load adds exactly
                ' one item per type in list order. A value of -1 means nothing is chosen.
                If ComboBox1.SelectedIndex >= 0 Then
                    If _type = 1 Then
                        Kind = ElectricalOMCommon.Functions._ProjectData(_main).SinglePhaseFinalCircuitTypes(ComboBox1.SelectedIndex)
                    Else
                        Kind = ElectricalOMCommon.Functions._ProjectData(_main).ThreePhaseFinalCircuitTypes(ComboBox1.SelectedIndex)
                    End If
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                Else
                    MessageBox.Show("Please select a kind", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Kind and OTHERKind_ID stay as they were, so a caller that reads them after Cancel gets
    ''' whatever they held before.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Friend WithEvents ComboOther As ComboBox

    Private Sub FinalCircuitKindSelector_Load(sender As Object, e As EventArgs) Handles Me.Load
        If _type = 1 Then   'single phase
            For Each phisFinalCircuitType As FinalCircuitType In ElectricalOMCommon.Functions._ProjectData(_main).SinglePhaseFinalCircuitTypes
                ' Both language branches add one entry per type, which keeps ComboBox1 indices
                ' aligned with the type list.
                If Electrical2OMeditionFunctions.lang = "_en" Then
                    ComboBox1.Items.Add(phisFinalCircuitType.DescriptionEn)

                Else
                    ComboBox1.Items.Add(phisFinalCircuitType.Description)
                End If
            Next
        Else
            For Each phisFinalCircuitType As FinalCircuitType In ElectricalOMCommon.Functions._ProjectData(_main).ThreePhaseFinalCircuitTypes
                If Electrical2OMeditionFunctions.lang = "_en" Then
                    ComboBox1.Items.Add(phisFinalCircuitType.DescriptionEn)

                Else
                    ComboBox1.Items.Add(phisFinalCircuitType.Description)
                End If
            Next
        End If

        If _main.Options.LocalRegME Then
            ComboOther = New ComboBox
            Dim VALVANIXTypes = GlobalData.getVALVANIXTypes()
            If _type = 1 Then   'single phase
                For Each valvanixLoadType As VALVANIXLoadType In VALVANIXTypes.SinglePhaseVALVANIXLoadTypes
                    ' Hidden types and those whose Type equals 2 are skipped. The whole object is
                    ' added, so OK can read its ID and EOM.
                    If valvanixLoadType.Visible AndAlso valvanixLoadType.Type <> 2 Then
                        ComboOther.Items.Add(valvanixLoadType)
                    End If
                Next

            Else
                For Each valvanixLoadType As VALVANIXLoadType In VALVANIXTypes.ThreePhaseVALVANIXLoadTypes
                    If valvanixLoadType.Visible AndAlso valvanixLoadType.Type <> 2 Then
                        ComboOther.Items.Add(valvanixLoadType)
                    End If
                Next
            End If
            Me.Controls.Add(ComboOther)
            ComboOther.DropDownStyle = ComboBoxStyle.DropDownList
            ComboOther.Width = ComboBox1.Width
            ComboOther.Location = ComboBox1.Location
            ' Index 0 brings ComboOther to the front of the z-order, so it covers ComboBox1 at the
            ' same location and width.
            Me.Controls.SetChildIndex(ComboOther, 0)
        Else
            If GlobalData.IsASNZS3000() Then
                Dim lst As New List(Of ASNZSLoadType)
                ' The collection key is 1 for single phase and 3 otherwise. For example, _type = 3
                ' reads Types(3).
                For Each loadType As ASNZSLoadType In GlobalData.getASNZSLoadTypes().Types(If(_type = 1, 1, 3))
                    If loadType.Visible Then
                        lst.Add(loadType)
                    End If
                Next
                ' With no visible types, ComboOther stays Nothing and OK falls back to ComboBox1.
                If lst.Count > 0 Then
                    ComboOther = New ComboBox
                    ComboOther.Items.AddRange(lst.ToArray)
                    Me.Controls.Add(ComboOther)
                    ComboOther.DropDownStyle = ComboBoxStyle.DropDownList
                    ComboOther.Width = ComboBox1.Width
                    ComboOther.Location = ComboBox1.Location
                    Me.Controls.SetChildIndex(ComboOther, 0)
                End If
            End If
        End If
    End Sub
End Class
