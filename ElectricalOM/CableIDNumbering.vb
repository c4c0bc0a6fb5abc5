' Edits cable ID auto-numbering settings and builds cable IDs from them. Save and LoadSettings
' copy the same fifteen values between the controls and a CableIDAutoNo in opposite directions.
' setPrefix joins an optional feeder part, way position, circuit prefix and prefix-plus-number
' with "/". With no element it writes a preview into a sample label, which the load and change
' handlers refresh. With an element it either returns the string through out_string or writes it
' onto the element.
Imports ElectricalOMCommon

Public Class CableIDNumbering
    Public Sub Save(c As CableIDAutoNo)
        c.UseSame = RadioButton2.Checked
        c.UseDB = CheckBoxEnableDB.Checked
        c.DBPref = TextBoxDBPrefix.Text
        c.DBNum = NumericUpDownNoScrollDB.Value
        c.DBIncFeeder = CheckBoxFDB.Checked
        c.DBIncWayNo = CheckBoxWayDB.Checked
        c.DBIncCircuitPref = CheckBoxCDB.Checked
        c.DBIncCableIDPref = CheckBoxCableIDDB.Checked
        c.UseFC = CheckBoxEnableFC.Checked
        c.FCPref = TextBoxPrefFC.Text
        c.FCNum = NumericUpDownNoScrollFC.Value
        c.FCIncFeeder = CheckBoxFCDB.Checked
        c.FCIncWayNo = CheckBoxWayFC.Checked
        c.FCIncCircuitPref = CheckBoxFC.Checked
        c.FCIncCableIDPref = CheckBoxCableIDFC.Checked
    End Sub

    Public Sub LoadSettings(c As CableIDAutoNo)
        RadioButton2.Checked = c.UseSame
        CheckBoxEnableDB.Checked = c.UseDB
        TextBoxDBPrefix.Text = c.DBPref
        ' NumericUpDown throws ArgumentOutOfRangeException if the stored number lies outside the
        ' control's Minimum and Maximum.
        NumericUpDownNoScrollDB.Value = c.DBNum
        CheckBoxFDB.Checked = c.DBIncFeeder
        CheckBoxWayDB.Checked = c.DBIncWayNo
        CheckBoxCDB.Checked = c.DBIncCircuitPref
        CheckBoxCableIDDB.Checked = c.DBIncCableIDPref
        CheckBoxEnableFC.Checked = c.UseFC
        TextBoxPrefFC.Text = c.FCPref
        NumericUpDownNoScrollFC.Value = c.FCNum
        CheckBoxFCDB.Checked = c.FCIncFeeder
        CheckBoxWayFC.Checked = c.FCIncWayNo
        CheckBoxFC.Checked = c.FCIncCircuitPref
        CheckBoxCableIDFC.Checked = c.FCIncCableIDPref
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Any change to a distribution-side control rebuilds the distribution preview, using the
    ''' current start number as the count.
    ''' </summary>
    Private Sub TextBoxDBPrefix_TextChanged(sender As Object, e As EventArgs) Handles TextBoxDBPrefix.TextChanged, NumericUpDownNoScrollDB.ValueChanged, CheckBoxCDB.CheckedChanged, CheckBoxFDB.CheckedChanged, CheckBoxCableIDDB.CheckedChanged, CheckBoxWayDB.CheckedChanged
        setPrefix(Nothing, True, NumericUpDownNoScrollDB.Value, Nothing)
    End Sub

    Private Sub TextBoxPrefFC_TextChanged(sender As Object, e As EventArgs) Handles TextBoxPrefFC.TextChanged, NumericUpDownNoScrollFC.ValueChanged, CheckBoxFC.CheckedChanged, CheckBoxFCDB.CheckedChanged, CheckBoxCableIDFC.CheckedChanged, CheckBoxWayFC.CheckedChanged
        setPrefix(Nothing, False, NumericUpDownNoScrollFC.Value, Nothing)
    End Sub

    ''' <summary>
    ''' el Nothing selects preview mode, and db picks which control set applies. Any non-Nothing
    ''' out_string, even "", selects return mode, in which nothing is assigned to el.
    ''' </summary>
    Friend Sub setPrefix(el As element, db As Boolean, count As Integer, Optional ByRef out_string As String = Nothing)
        ' These defaults are sample values that only the preview shows. Example with prefix "C",
        ' count 1 and every box ticked: "C1", then "DB2/C1", "1.L1/DB2/C1", "DB1/1.L1/DB2/C1".
        Dim dbText1 As String = "DB1"
        Dim dbText2 As String = "DB2"
        Dim fcText1 As String = "1.L1"
        ' The final-circuit preview shows "FC1" as its circuit part.
        If Not db Then dbText2 = "FC1"
        If Not el Is Nothing Then

            ' The feeder part is the supply's text, a busbar trunking prefix with the description
            ' in brackets, or the board's PlanPrefix. Any other parent type keeps "DB1".
            If Not el.ParentForSchedules Is Nothing Then
                If TypeOf el.ParentForSchedules Is supply Then
                    dbText1 = el.ParentForSchedules.Text 'DB1 is the supply
                ElseIf TypeOf el.ParentForSchedules Is ElectricalOMCommon.db Then
                    If CType(el.ParentForSchedules, ElectricalOMCommon.db).BusBarTrunkingSection Then
                        dbText1 = CType(el.ParentForSchedules, ElectricalOMCommon.db).getBTSPrefix & "(" & CType(el.ParentForSchedules, ElectricalOMCommon.db).Description & ")"
                    Else
                        dbText1 = CType(el.ParentForSchedules, ElectricalOMCommon.db).PlanPrefix
                    End If
                End If
            End If


            ' A circuit fed directly from a supply has no way position.
            If Not TypeOf el.Parent Is supply Then
                fcText1 = el.WaysPosition
            Else
                fcText1 = ""
            End If

            dbText2 = el.PlanPrefix

            ' These guards keep the Length tests below from failing on Nothing.
            If dbText1 Is Nothing Then dbText1 = ""
            If fcText1 Is Nothing Then fcText1 = ""

        End If

        ' When RadioButton2 is checked, final-circuit calls also use the distribution controls.
        If db OrElse RadioButton2.Checked Then

            ' In return mode the caller's count is offset by the start number: count 2 with start
            ' 1 gives 3.
            If Not out_string Is Nothing Then
                count += NumericUpDownNoScrollDB.Value
            End If

            Dim s As String = TextBoxDBPrefix.Text & count
            If Not CheckBoxCableIDDB.Checked Then s = ""
            If CheckBoxCDB.Checked AndAlso dbText2.Length > 0 Then
                s = dbText2 & "/" & s
            End If

            If CheckBoxWayDB.Checked AndAlso fcText1.Length > 0 Then
                s = fcText1 & "/" & s
            End If

            If CheckBoxFDB.Checked AndAlso dbText1.Length > 0 Then
                s = dbText1 & "/" & s
            End If

            If s.EndsWith("/") Then
                s = s.Remove(s.Length - 1, 1)
            End If

            ' Preview mode ends here, before out_string is looked at.
            If el Is Nothing Then
                LabelSampleDB.Text = s
                Exit Sub
            End If
            If Not out_string Is Nothing Then
                out_string = s
                Exit Sub
            End If

            ' A placeholder node outside any tree view whose Tag is a SwitchBoardOM receives the
            ' value through SetCableIDInactive instead of CableID.
            If DirectCast(el, Tree.TreeNode).TreeView Is Nothing Then
                If el.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.placeholder Then
                    If TypeOf DirectCast(el, Tree.TreeNode).Tag Is PelmeRa.Primitives.SwitchBoardOM Then
                        el.SetCableIDInactive = s
                        Exit Sub
                    End If
                End If
            End If
            el.CableID = s
        Else
            If Not out_string Is Nothing Then
                count += NumericUpDownNoScrollFC.Value
            End If

            Dim s As String = TextBoxPrefFC.Text & count
            ' The final-circuit string is built the same way as the distribution one, from the
            ' final-circuit controls.
            If Not CheckBoxCableIDFC.Checked Then s = ""
            If CheckBoxFC.Checked AndAlso dbText2.Length > 0 Then
                s = dbText2 & "/" & s
            End If

            If CheckBoxWayFC.Checked AndAlso fcText1.Length > 0 Then
                s = fcText1 & "/" & s
            End If

            If CheckBoxFCDB.Checked AndAlso dbText1.Length > 0 Then
                s = dbText1 & "/" & s
            End If

            If s.EndsWith("/") Then
                s = s.Remove(s.Length - 1, 1)
            End If

            If el Is Nothing Then
                LabelSampleFC.Text = s
                Exit Sub
            End If
            ' Writing is gated by the element's own enable box: a db element uses EnableDB, any
            ' other element uses EnableFC.
            Dim numberingEnabled As Boolean = False
            If TypeOf el Is ElectricalOMCommon.db AndAlso CheckBoxEnableDB.Checked Then
                numberingEnabled = True
            ElseIf Not TypeOf el Is ElectricalOMCommon.db AndAlso CheckBoxEnableFC.Checked Then
                numberingEnabled = True
            End If
            If numberingEnabled Then
                ' An empty result writes nothing and leaves out_string as the caller passed it.
                If Not s Is Nothing AndAlso s.Length > 0 Then
                    If Not out_string Is Nothing Then
                        out_string = s
                        Exit Sub
                    End If
                    If DirectCast(el, Tree.TreeNode).TreeView Is Nothing Then
                        If el.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.placeholder Then
                            If TypeOf DirectCast(el, Tree.TreeNode).Tag Is PelmeRa.Primitives.SwitchBoardOM Then
                                el.SetCableIDInactive = s
                                Exit Sub
                            End If
                        End If
                    End If
                    el.CableID = s
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' This fills both sample labels before the user changes anything.
    ''' </summary>
    Private Sub CableIDNumbering_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        setPrefix(Nothing, True, NumericUpDownNoScrollDB.Value, Nothing)
        setPrefix(Nothing, False, NumericUpDownNoScrollFC.Value, Nothing)
    End Sub

    Private Sub CheckBoxEnableDB_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxEnableDB.CheckedChanged
        GroupBox1.Enabled = CheckBoxEnableDB.Checked
    End Sub

    Private Sub CheckBoxEnableFC_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxEnableFC.CheckedChanged
        GroupBox2.Enabled = CheckBoxEnableFC.Checked
    End Sub

    ''' <summary>
    ''' Both radio buttons share this handler, so it runs on either change.
    ''' </summary>
    Private Sub RadioButton2_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged, RadioButton2.CheckedChanged
        If RadioButton2.Checked Then
            GroupBox1.Text = "Distribution and Final Circuits Cable ID"
            ' Shared numbering forces distribution numbering on and separate final-circuit
            ' numbering off, and locks both boxes.
            CheckBoxEnableDB.Checked = True
            CheckBoxEnableDB.Enabled = False
            CheckBoxEnableFC.Checked = False
            CheckBoxEnableFC.Enabled = False
        Else
            ' Restoring separate numbering unlocks the boxes but keeps whatever states they had.
            GroupBox1.Text = "Distribution Cable ID"
            CheckBoxEnableDB.Enabled = True
            CheckBoxEnableFC.Enabled = True
        End If
    End Sub
End Class
