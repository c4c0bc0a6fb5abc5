' Adds to the editor form two bulk edits over the tree and a dialog for relay curve details. Both
' button handlers climb two levels from the selected tree node and walk every grandchild under
' that ancestor. They treat each node's Tag as an XElement device record and change its Settings
' in place. The dialog lays out its controls in one top-down pass and exposes them as read-only
' fields, which the caller reads after it closes.
Partial Public Class PDEditor
    Inherits System.Windows.Forms.Form

    Private Sub Button12_Click(sender As System.Object, e As System.EventArgs) Handles Button12.Click
        ' The change is written into every sibling device record at once, not just the selected
        ' one, so it is confirmed first.
        If MessageBox.Show("Please confirm!!! Special fix for ETU 3XX !!!", "", MessageBoxButtons.OKCancel) = DialogResult.OK Then
            ' Assumes the selected node has a grandparent. Its children are groups, and their
            ' children are devices whose Tag holds an XElement.
            Dim ts As TreeNode = TreeView1.SelectedNode.Parent.Parent
            For Each T As TreeNode In ts.Nodes
                For Each DT As TreeNode In T.Nodes
                    Dim TX As Xml.Linq.XElement = DT.Tag
                    If TX.Element("Settings") IsNot Nothing AndAlso TX.Element("Settings").Element("LTs") IsNot Nothing Then
                        ' Each child of LTs is a list of entries scanned in order. Exit For below
                        ' leaves only this inner scan, so the next list is still checked.
                        For i = 0 To TX.Element("Settings").Element("LTs").Elements.Count - 1
                            For j = 0 To TX.Element("Settings").Element("LTs").Elements.ElementAt(i).Elements.Count - 1
                                ' An entry with V = "2" met before any V = "3" means nothing is
                                ' added to this list. Every entry examined must carry a V
                                ' attribute.
                                If TX.Element("Settings").Element("LTs").Elements.ElementAt(i).Elements.ElementAt(j).Attribute("V").Value = "2" Then Exit For
                                If TX.Element("Settings").Element("LTs").Elements.ElementAt(i).Elements.ElementAt(j).Attribute("V").Value = "3" Then
                                    ' Copies the first V = "3" entry with its attributes and
                                    ' children, sets V and L to "2", and inserts the copy right
                                    ' before the original. For example, entries V=1, V=3 become
                                    ' V=1, V=2, V=3. A second run meets V=2 first and adds
                                    ' nothing.
                                    Dim tee As New Xml.Linq.XElement(TX.Element("Settings").Element("LTs").Elements.ElementAt(i).Elements.ElementAt(j))
                                    tee.Attribute("V").Value = "2"
                                    tee.Attribute("L").Value = "2"
                                    TX.Element("Settings").Element("LTs").Elements.ElementAt(i).Elements.ElementAt(j).AddBeforeSelf(tee)
                                    Exit For
                                End If
                            Next
                        Next
                    End If
                Next
            Next
        End If
    End Sub

    Private Sub Button13_Click(sender As System.Object, e As System.EventArgs) Handles Button13.Click
        ' Does nothing unless _x is a DeviceInXBinder.
        If TypeOf _x Is DeviceInXBinder Then
            Dim ts As TreeNode = TreeView1.SelectedNode.Parent.Parent
            For Each T As TreeNode In ts.Nodes
                For Each DT As TreeNode In T.Nodes
                    Dim TX As Xml.Linq.XElement = DT.Tag
                    If TX.Element("Settings") IsNot Nothing AndAlso TX.Element("Settings").Element("SCs") IsNot Nothing Then
                        For i = 0 To TX.Element("Settings").Element("SCs").Elements.Count - 1
                            ' Writes the text box value into every SCs entry that already has a
                            ' Setting attribute, across all sibling device records. Entries
                            ' without one are left as they are, not given the attribute.
                            If TX.Element("Settings").Element("SCs").Elements.ElementAt(i).Attribute("Setting") IsNot Nothing Then TX.Element("Settings").Element("SCs").Elements.ElementAt(i).Attribute("Setting").Value = TextBoxSCSettingName.Text
                        Next
                    End If
                Next
            Next
        End If
    End Sub

    Private Sub UpdateRelayCurvesButton()
        ' The curves button is shown exactly when the relay panel is.
        ButtonRelayCurves.Visible = PanelRelay.Visible
    End Sub

    ''' <summary>
    ''' Modal dialog whose public controls the caller fills before showing and reads back
    ''' afterwards.
    ''' </summary>
    Private Class RelayDetailsForm
        Inherits Form
        ''' <summary>
        ''' The drop-down list style lets only listed stages be picked, not typed text.
        ''' </summary>
        Public ReadOnly Stage As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
        Public ReadOnly List As New CheckedListBox With {.CheckOnClick = True, .IntegralHeight = False}
        Public ReadOnly SatIs As New NumericUpDown With {.DecimalPlaces = 1, .Maximum = 1000}
        Public ReadOnly SatIn As New NumericUpDown With {.DecimalPlaces = 1, .Maximum = 1000}
        Public ReadOnly SatIn0 As New NumericUpDown With {.DecimalPlaces = 1, .Maximum = 1000}
        Public ReadOnly MinOp As New NumericUpDown With {.DecimalPlaces = 3, .Maximum = 60, .Increment = 0.01D}
        Public ReadOnly EFStages As New NumericUpDown With {.Minimum = 0, .Maximum = 4}
        Public ReadOnly TDScale As New NumericUpDown With {.DecimalPlaces = 1, .Minimum = 1, .Maximum = 100}
        Public ReadOnly IdmtStart As New NumericUpDown With {.DecimalPlaces = 2, .Minimum = 1, .Maximum = 2, .Increment = 0.05D}
        ''' <summary>
        ''' With As New, each of the six names gets its own TextBox.
        ''' </summary>
        Public ReadOnly SatCurves, MinOpRange, Tolerance, Labels, LabelsEF, LibCurves As New TextBox
        Public Sub New(ByVal family As String)
            Text = "Relay details - " & family
            FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
            MaximizeBox = False : MinimizeBox = False
            ShowInTaskbar = False
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(360, 946)
            ' y is the running top edge of the next row, and each block added moves it down by its
            ' height plus a gap.
            Dim y = 8
            Dim note As New Label With {.Text = "Curve types each stage has, as the relay's manual lists them. The settings offer only these.", .Location = New Point(10, y), .Size = New Size(340, 32)}
            y += 36
            Stage.Location = New Point(10, y) : Stage.Size = New Size(340, 23)
            y += 30
            List.Location = New Point(10, y) : List.Size = New Size(340, 300)
            y += 308
            Dim items As New List(Of Control) From {note, Stage, List}
            ' The lambdas capture y, so the y += inside them moves the cursor for the next row. A
            ' numeric row is a 260-wide label with a 75-wide box at x 275, 28 high.
            Dim Numeric = Sub(text As String, box As NumericUpDown)
                              items.Add(New Label With {.Text = text, .AutoSize = False, .Location = New Point(10, y + 3), .Size = New Size(260, 18)})
                              box.Location = New Point(275, y) : box.Size = New Size(75, 23) : box.TextAlign = HorizontalAlignment.Right
                              items.Add(box) : y += 28
                          End Sub
            ' A text row puts its label above a full-width box and takes 50 of height.
            Dim Text_ = Sub(text As String, box As TextBox)
                            items.Add(New Label With {.Text = text, .AutoSize = False, .Location = New Point(10, y + 3), .Size = New Size(340, 18)})
                            box.Location = New Point(10, y + 22) : box.Size = New Size(340, 23)
                            items.Add(box) : y += 50
                        End Sub
            Dim hint As New Label With {.Text = "Inverse curves: the time stays at its value above (0 = no limit)", .Location = New Point(10, y), .Size = New Size(340, 18)}
            items.Add(hint) : y += 22
            ' From y = 404 after the hint, seven numeric rows reach 600 and six text rows reach
            ' 900, leaving room for the buttons at 946 - 35 = 911.
            Numeric.Invoke("x the setting", SatIs)
            Numeric.Invoke("x In (phase)", SatIn)
            Numeric.Invoke("x In0 (earth fault)", SatIn0)
            Numeric.Invoke("Minimum operate time, default (s; 0 = none)", MinOp)
            Numeric.Invoke("Earth fault stages", EFStages)
            Numeric.Invoke("ANSI time dial = n x the multiplier, n", TDScale)
            Numeric.Invoke("Inverse curves trip from x the setting", IdmtStart)
            Text_.Invoke("Limit per curve, x the setting (e.g. SI=30, EI=20, ANSI_EI=76)", SatCurves)
            Text_.Invoke("Minimum operate time setting, s (0.02-60/0.001; phase|earth; empty: none)", MinOpRange)
            Text_.Invoke("Tolerance: I%, I%, t%, t%[, ms, ms, or/add[, DT t%, t%, ms, ms, or/add]]", Tolerance)
            Text_.Invoke("Names, overcurrent stages (name=I>;i=I>;m=TMS;md=TD;t=tI>|...)", Labels)
            Text_.Invoke("Names, earth fault stages (empty: as overcurrent)", LabelsEF)
            Text_.Invoke("Relay's own curves (slot:form:name:constants[:key]|...)", LibCurves)
            ' The buttons sit relative to the bottom of the client area, so adding rows above
            ' needs ClientSize raised too.
            Dim ok As New Button() With {.Text = "OK", .DialogResult = Windows.Forms.DialogResult.OK} : ok.Size = New Size(75, 25) : ok.Location = New Point(194, ClientSize.Height - 35)
            Dim cancel As New Button() With {.Text = "Cancel", .DialogResult = Windows.Forms.DialogResult.Cancel} : cancel.Size = New Size(75, 25) : cancel.Location = New Point(275, ClientSize.Height - 35)
            items.Add(ok) : items.Add(cancel)
            Controls.AddRange(items.ToArray())
            ' Enter and Esc close the dialog through these buttons with OK or Cancel.
            AcceptButton = ok : CancelButton = cancel
        End Sub
        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            ' Takes the owner's icon only when the dialog is shown with an owner.
            If Owner Is Nothing = False Then Icon = Owner.Icon
            MyBase.OnLoad(e)
        End Sub
    End Class

End Class
