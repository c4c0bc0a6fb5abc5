' Keeps named panel-layout records as child elements of the XML file at path, lists their names in
' ListBox1, and lets the user insert, select, save and delete them. A record is matched by its
' "name" attribute, compared after ToUpper so case is ignored, and only root children whose
' element name equals NODE are counted. Load reads the file into the form-level XMLDoc, and
' selecting a name loads that node through LoadOptions; Insert and Delete work on a fresh
' XmlDocument read from path, while Save reloads XMLDoc itself. Small panels form a clickable
' preview: RefreshDiagram sets each panel's Tag to 1 or 0 from the check boxes and radio buttons,
' the Paint handlers outline panels whose Tag is 1, and the click handlers set those controls,
' whose CheckedChanged runs RefreshDiagram again. A dbkind of 0 drives the Panel10 preview, and 1
' to 4 drive Panel4.
Imports System.IO
Imports System.Xml
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Generics
Imports MiviTro.Professional.Constants
Imports Microsoft.Win32
Imports MiviTro.Professional.ActionUtilities
Imports MiviTro.Render
Imports ElectricalOMCommon.Electrical2OMeditionFunctions
Partial Public Class PanelTemplate
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Adds a record named by TextBox1's text, with SaveOptions filling in the settings. An empty
    ''' description is rejected before the file is touched. The duplicate check ignores case, so
    ''' "Main" and "MAIN" count as the same record.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click

        If TextBox1.Text.Length = 0 Then
            If lang = "_en" Then
                MessageBox.Show("Please add a description", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                MessageBox.Show("Παρακαλώ εισάγετε περιγραφή", "Μήμυμα", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
            Exit Sub
        End If

        Dim doc As New XmlDocument
        ' Stays True unless some existing NODE element already carries the same name.
        Dim normalExit As Boolean = True

        If IO.File.Exists(path) Then
            Try
                doc.Load(path)

                ' The scan does not stop at a match; it only sets the flag, so the result is the
                ' same whatever the number of matches.
                For Each nd As XmlNode In doc.DocumentElement.ChildNodes
                    If nd.Name = NODE Then
                        If nd.Attributes("name").Value.ToUpper = TextBox1.Text.ToUpper Then
                            normalExit = False
                        End If
                    End If

                Next

                ' The list is rebuilt from the file's records, so even a refused insert leaves
                ' ListBox1 matching what is stored.
                ListBox1.Items.Clear()
                For Each nd As XmlNode In doc.DocumentElement.ChildNodes
                    If nd.Name = NODE Then
                        ListBox1.Items.Add(nd.Attributes("name").Value)
                    End If
                Next
            Catch ex As Exception
                ' Reached when reading or parsing the file throws. The code then starts from an
                ' empty document and writes only the new record, just as it does when the file is
                ' absent.
                If Not Directory.Exists(path) Then
                    Directory.CreateDirectory(panel_details_directory)
                End If
                ' Only the root's children are read elsewhere, so this root name is never compared
                ' on load.
                doc.LoadXml("<?xml version=" & """1.0""" & " encoding=""utf-8"" ?><StoredDetails></StoredDetails>")
            End Try

        Else
            If Not Directory.Exists(path) Then
                Directory.CreateDirectory(panel_details_directory)
            End If
            doc.LoadXml("<?xml version=" & """1.0""" & " encoding=""utf-8"" ?><StoredDetails></StoredDetails>")
        End If


        ' On a duplicate nothing is written. If the first item is not already selected, selecting
        ' it makes ListBox1_SelectedIndexChanged load its options.
        If Not normalExit Then
            If lang = "_en" Then
                MessageBox.Show("A record exist with the same description! Please add a different description", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                MessageBox.Show("Υπάρχει ήδη εγγραφή με αυτή την περιγραφή! Παρακαλώ εισάγετε διαφορετική περιγραφή", "Μήμυμα", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If


            If ListBox1.Items.Count > 0 Then
                ListBox1.SelectedIndex = 0
            End If
            Exit Sub
        End If

        Dim newNode As XmlNode
        ' The element has no namespace, and its name attribute keeps the text exactly as typed,
        ' with its case unchanged.
        newNode = doc.CreateNode(XmlNodeType.Element, NODE, "")

        Dim atr As XmlAttribute
        atr = doc.CreateAttribute("name")
        atr.Value = TextBox1.Text
        newNode.Attributes.Append(atr)

        ' SaveOptions gets the owner document as well as the node. The node is attached to the
        ' root only after SaveOptions returns.
        SaveOptions(newNode, doc)

        doc.DocumentElement.AppendChild(newNode)
        Try
            ' If the save fails, the handler leaves before XMLDoc, the list or the buttons change,
            ' so the form still shows the earlier state.
            doc.Save(path)
        Catch ex As Exception
            MsgBox("Error: " & ex.Message)
            Exit Sub
        End Try
        ' The form-level document takes the saved one, so selecting the new record loads it.
        XMLDoc = doc

        ' This matches the state Load sets when at least one record exists, so the Save and Delete
        ' buttons become usable.
        Panel1.Visible = True
        Button1.Enabled = True
        Button3.Enabled = True

        ListBox1.Items.Add(TextBox1.Text)
        TextBox1.Text = ""

        ' The new name was appended last, so Count - 1 is its index. For example, with three
        ' records already listed it lands at index 3.
        ListBox1.SelectedIndex = ListBox1.Items.Count - 1

    End Sub

    ''' <summary>
    ''' Sets English captions only when lang is "_en". For any other value, the captions set
    ''' elsewhere stay unchanged.
    ''' </summary>
    Private Sub SetLang()
        If lang = "_en" Then
            Me.Text = "Panel layout templates"

            'Panel10-------------------------------------------------
            RadioButton13.Text = "At the end"
            GroupBox11.Text = "Neutral at incomers(N)"
            CheckBox8.Text = "Not disconnected"

            RadioButton12.Text = "At right"
            RadioButton11.Text = "At left"

            GroupBox8.Text = "Insert new record"
            Label3.Text = "Description"
            Button5.Text = "Insert"

            GroupBox6.Text = "Stored records"
            Button1.Text = "Save changes"
            Button3.Text = "Delete"
            OK_Button.Text = "Close"

            GroupBox2.Text = "Incomers"
            CheckBox2.Text = "Installed separately"

            RadioButton2.Text = "Down"
            RadioButton1.Text = "Up"

            GroupBox4.Text = "Start from"
            RadioButton3.Text = "Left"
            RadioButton4.Text = "Right"

            GroupBox5.Text = "Earth fault protective devices"
            CheckBox1.Text = "Installed as a group"

            RadioButton8.Text = "Down"
            RadioButton7.Text = "Up"
            CheckBox5.Text = "Previous/Next devices in a separate rail"

            Label5.Text = "Modules / Rail"

            GroupBox1.Text = "Phase alternation"
            RadioButton6.Text = "Continuously"
            RadioButton5.Text = "With the end of a phase"
            CheckBox6.Text = "Use separate rails for different phases"

            GroupBox9.Text = "Distribution of circuits"
            RadioButton9.Text = "Per column"
            RadioButton10.Text = "Per row"

            GroupBox10.Text = "Rail"
            CheckBox4.Text = "Cover spaces"

            'Panel4-----------------------------------------------------
            Label11.Text = "Incomers"
            Label15.Text = "<--Start--"
            Label14.Text = "--Start-->"
            Label12.Text = "Earth fault protective devices"
            CheckBox7.Text = "Draw last spaces"

        End If
    End Sub

    ''' <summary>
    ''' The order matters here. Directories exist before the file is opened, and SetLang runs before
    ''' the dbkind block so that block's CheckBox1 caption replaces the one SetLang set.
    ''' </summary>
    Private Sub PanelTemplate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        _create_panel_directories()

        SetLang()
        ' For dbkind 1 to 4 the Panel4 preview takes Panel10's place. CheckBox2, CheckBox5 and
        ' RadioButton13 are hidden here, and RefreshDiagram reads them only in its dbkind 0
        ' branch.
        If dbkind = 1 Or dbkind = 2 Or dbkind = 3 Or dbkind = 4 Then
            Panel10.Visible = False
            Panel4.Visible = True
            Panel4.Location = Panel10.Location

            If lang = "_en" Then
                CheckBox1.Text = "External placement"
            Else
                CheckBox1.Text = "Τοποθέτηση εξωτερικά"
            End If

            CheckBox2.Visible = False
            CheckBox3.Visible = False
            CheckBox5.Visible = False
            CheckBox7.Visible = False
            GroupBox1.Visible = False
            GroupBox4.Visible = False
            GroupBox9.Visible = False

            RadioButton13.Visible = False
        End If


        Try
            ' A missing file is first created with zero length. Any failure while creating or
            ' reading it shows the error and leaves the list empty and the diagram not refreshed.
            If Not File.Exists(path) Then
                File.Create(path).Close()
            End If

            XMLDoc.Load(path)
        Catch ex As Exception
            MessageBox.Show("Error : " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        ' The list shows names in file order, so list indexes follow the order of the NODE
        ' elements.
        For Each nd As XmlNode In XMLDoc.DocumentElement.ChildNodes
            If nd.Name = NODE Then
                ListBox1.Items.Add(nd.Attributes("name").Value)
            End If
        Next

        If ListBox1.Items.Count > 0 Then
            ' startIndex is used only when it is within range. For example, with 3 records and
            ' startIndex 5, 2 >= 5 fails and index 0 is chosen. Either choice raises
            ' SelectedIndexChanged, which loads that record's options.
            If ListBox1.Items.Count - 1 >= startIndex Then
                ListBox1.SelectedIndex = startIndex
            Else
                ListBox1.SelectedIndex = 0
            End If

            Button1.Enabled = True
            Button3.Enabled = True
            Panel1.Visible = True
        End If


        ' The sender is Nothing, so in the dbkind 1 to 4 branch none of the sender-based
        ' corrections apply and only the tags and labels are updated.
        RefreshDiagram(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Loads the selected record's options from the in-memory XMLDoc, not from the file, using the
    ''' first name that matches when case is ignored.
    ''' </summary>
    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        If ListBox1.SelectedItem Is Nothing Then Exit Sub
        Panel1.Visible = True

        _most_recent_selection = ListBox1.SelectedItem

        For Each nd As XmlNode In XMLDoc.DocumentElement.ChildNodes
            If nd.Name = NODE Then
                ' SelectedItem is an Object, so ToUpper is resolved at run time against the string
                ' stored in the list.
                If nd.Attributes("name").Value.ToUpper = ListBox1.SelectedItem.ToUpper Then
                    LoadOptions(nd)
                    Exit For
                End If
            End If
        Next nd
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Deleting is refused while only one record is listed, so at least one always stays. This
        ' check comes before the selection check.
        If ListBox1.Items.Count = 1 Then
            If lang = "_en" Then
                MessageBox.Show("The last recored cannot be deleted!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Η τελευταία εγγραφή δεν επιτρέπεται να διαγραφεί!", "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Exit Sub
        End If

        If ListBox1.SelectedItem Is Nothing Then
            If lang = "_en" Then
                MessageBox.Show("Please choose a record first", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                MessageBox.Show("Παρακαλώ επιλέξτε πρώτα μια εγγραφή", "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
            Exit Sub
        End If

        If lang = "_en" Then
            If MessageBox.Show("Please confirm the deletion", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then Exit Sub
        Else
            If MessageBox.Show("Παρακαλώ επιβεβαιώστε τη διαγραφή", "Μήνυμα", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then Exit Sub
        End If

        ' The removal is done on a separate document read from path and saved back to path. XMLDoc
        ' itself is not changed here.
        Dim doc As New XmlDocument
        Try

            doc.Load(path)
        Catch ex As Exception
            If lang = "_en" Then
                MessageBox.Show("Error: " & ex.Message)
            Else
                MessageBox.Show("Σφάλμα: " & ex.Message)
            End If


            Exit Sub
        End Try
        Dim found As Boolean = False

        Dim nod As XmlNode = Nothing
        For Each nd As XmlNode In doc.DocumentElement.ChildNodes
            If nd.Name = NODE Then
                If nd.Attributes("name").Value.ToUpper = ListBox1.SelectedItem.ToUpper Then
                    nod = nd
                    found = True
                    Exit For
                End If
            End If
        Next

        ' If the selected name is no longer in the file, nothing is removed or saved, and no
        ' message is shown.
        If found Then
            doc.DocumentElement.RemoveChild(nod)
            doc.Save(path)
            ListBox1.Items.Remove(ListBox1.SelectedItem)

            ' Selecting index 0 after a removal loads the first remaining record into the controls
            ' through SelectedIndexChanged.
            If ListBox1.Items.Count > 0 Then
                ListBox1.SelectedIndex = 0
            Else
                Button1.Enabled = False
                Button3.Enabled = False
                Panel1.Visible = False

                ResetToDefaults()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Writes the current control settings into the selected record after the user confirms.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If ListBox1.SelectedItem Is Nothing Then Exit Sub

        If lang = "_en" Then
            If MessageBox.Show("Please confirm the change", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then Exit Sub
        Else
            If MessageBox.Show("Παρακαλώ επιβεβαιώστε την αλλαγή", "Μήνυμα", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then Exit Sub
        End If


        Dim found As Boolean = False
        ' Changes go into XMLDoc, which is reloaded from path here, and that whole
        ' document is written back to path.
        Try
            XMLDoc.Load(path)
        Catch ex As Exception
            If lang = "_en" Then
                MessageBox.Show("Error: " & ex.Message)
            Else
                MessageBox.Show("Σφάλμα: " & ex.Message)
            End If
            Exit Sub
        End Try
        For Each nd As XmlNode In XMLDoc.DocumentElement.ChildNodes
            If nd.Name = NODE Then
                If nd.Attributes("name").Value.ToUpper = ListBox1.SelectedItem.ToUpper Then
                    ' UpdateOption changes the matched node inside XMLDoc. The document is saved
                    ' only when a match was found, so a name missing from the file leaves the file
                    ' untouched.
                    UpdateOption(nd)
                    found = True
                    Exit For
                End If
            End If
        Next

        If found Then
            XMLDoc.Save(path)
        End If
    End Sub

    Private Sub NumericUpDown5_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown5.ValueChanged
        ' Three labels show the same module count. RefreshDiagram also writes Label6 and Label7
        ' for the Panel4 layout.
        Label6.Text = NumericUpDown5.Value & " Mods"
        Label7.Text = NumericUpDown5.Value & " Mods"
        Label16.Text = NumericUpDown5.Value & " Mods"
    End Sub

    ''' <summary>
    ''' Turns the current control states into Tag values of 1 (outlined) or 0 for the preview
    ''' panels, then repaints the preview. The dbkind 0 branch ends with Exit Sub, so each call
    ''' updates only one preview.
    ''' </summary>
    Private Sub RefreshDiagram(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged, RadioButton1.CheckedChanged, RadioButton2.CheckedChanged, CheckBox1.CheckedChanged, CheckBox2.CheckedChanged, RadioButton7.CheckedChanged, CheckBox5.CheckedChanged, RadioButton4.CheckedChanged, RadioButton13.CheckedChanged, RadioButton8.CheckedChanged

        'Panel10
        If dbkind = 0 Then
            ' If neither start radio button is checked, both label colors keep their previous
            ' values.
            If RadioButton3.Checked Then
                Label14.BackColor = Color.Red
                Label15.BackColor = Color.Transparent
            ElseIf RadioButton4.Checked Then
                Label15.BackColor = Color.Red
                Label14.BackColor = Color.Transparent
            End If
            ' With CheckBox2 checked, the incomers are shown as a separate top or bottom panel and
            ' all four corner positions are cleared.
            If CheckBox2.Checked Then
                PanelIncomerDBInDownRight.Tag = 0
                PanelIncomerDBInUpLeft.Tag = 0
                PanelIncomerDBInDownLeft.Tag = 0
                PanelIncomerDBInUpRight.Tag = 0


                If RadioButton1.Checked Then
                    PanelIncomerDBUp.Tag = 1
                    PanelIncomerDBDown.Tag = 0
                ElseIf RadioButton2.Checked Then
                    PanelIncomerDBUp.Tag = 0
                    PanelIncomerDBDown.Tag = 1
                End If
            Else
                PanelIncomerDBUp.Tag = 0
                PanelIncomerDBDown.Tag = 0

                PanelIncomerDBInDownLeft.Tag = 0
                PanelIncomerDBInUpLeft.Tag = 0
                PanelIncomerDBInDownRight.Tag = 0
                PanelIncomerDBInUpRight.Tag = 0


                ' Otherwise one corner is chosen from row and side. For example, RadioButton2 with
                ' RadioButton4 lights InDownRight. With neither row button checked, no incomer
                ' panel is lit.
                If RadioButton1.Checked Then
                    If RadioButton3.Checked Then
                        PanelIncomerDBInUpLeft.Tag = 1
                    ElseIf RadioButton4.Checked Then
                        PanelIncomerDBInUpRight.Tag = 1
                    End If
                ElseIf RadioButton2.Checked Then
                    If RadioButton3.Checked Then
                        PanelIncomerDBInDownLeft.Tag = 1
                    ElseIf RadioButton4.Checked Then
                        PanelIncomerDBInDownRight.Tag = 1
                    End If
                End If
            End If



            ' Every RCD tag is cleared first, so only the positions chosen below end up outlined.
            PanelRCDDBBetween1.Tag = 0
            PanelRCDDBBetween2.Tag = 0
            PanelRCDDBBetween3.Tag = 0
            PanelRCDDBBetween4.Tag = 0

            PanelRCDDBBetween5.Tag = 0
            PanelRCDDBUp.Tag = 0
            PanelRCDDBDown.Tag = 0

            ' When CheckBox1 is checked, Between5 is lit unless CheckBox5 is checked, and then one
            ' of Down, Up or the end position is lit by RadioButton8, 7 or 13.
            If CheckBox1.Checked Then
                GroupBox7.Visible = True
                CheckBox5.Visible = True
                If Not CheckBox5.Checked Then
                    PanelRCDDBBetween5.Tag = 1
                End If

                If RadioButton8.Checked Then
                    PanelRCDDBDown.Tag = 1
                ElseIf RadioButton7.Checked Then
                    PanelRCDDBUp.Tag = 1
                ElseIf RadioButton13.Checked Then ''At the end
                    PanelRCDDBBetween5.Tag = 1
                End If
            Else
                GroupBox7.Visible = False
                CheckBox5.Visible = False
                ' When CheckBox1 is not checked, all five between positions are lit together.
                PanelRCDDBBetween1.Tag = 1
                PanelRCDDBBetween2.Tag = 1
                PanelRCDDBBetween3.Tag = 1
                PanelRCDDBBetween4.Tag = 1

                PanelRCDDBBetween5.Tag = 1

            End If
            ' Refresh repaints Panel10 and its child panels, so their Paint handlers run with the
            ' new tags.
            Panel10.Refresh()
            Exit Sub
        End If

        If dbkind = 1 Or dbkind = 2 Or dbkind = 3 Or dbkind = 4 Then
            ' Incomers and the RCD group may not share a row. For example, if both are down and
            ' RadioButton8 was just clicked, the incomers move up. That change raises
            ' CheckedChanged, which runs this method again, so this call exits.
            If RadioButton2.Checked And RadioButton8.Checked Then
                If sender Is RadioButton8 Then
                    RadioButton1.Checked = True
                    Exit Sub
                ElseIf sender Is RadioButton2 Then
                    RadioButton7.Checked = True
                    Exit Sub
                End If
            ElseIf RadioButton1.Checked And RadioButton7.Checked Then
                If sender Is RadioButton7 Then
                    RadioButton2.Checked = True
                    Exit Sub
                ElseIf sender Is RadioButton1 Then
                    RadioButton8.Checked = True
                    Exit Sub
                End If
            End If

            'Panel4
            Label6.Text = NumericUpDown5.Value & " Mods"
            Label7.Text = NumericUpDown5.Value & " Mods"
            ' If neither row button is checked, the incomer tags keep their previous values.
            If RadioButton2.Checked Then
                PanelIncomerUp.Tag = 0
                PanelIncomerDown.Tag = 1
            ElseIf RadioButton1.Checked Then
                PanelIncomerUp.Tag = 1
                PanelIncomerDown.Tag = 0
            End If


            ' Checked means the RCD group sits outside the busbar: the four in-busbar panels are
            ' cleared and only the up or down panel can be lit.
            If CheckBox1.Checked Then
                PanelRCDInBusbarUpRight.Tag = 0
                PanelRCDInBusbarDownRight.Tag = 0
                PanelRCDInBusbarUpLeft.Tag = 0
                PanelRCDInBusbarDownLeft.Tag = 0
                PanelRCDup.Tag = 0
                PanelRCDdown.Tag = 0
                If RadioButton8.Checked Then
                    PanelRCDdown.Tag = 1
                ElseIf RadioButton7.Checked Then
                    PanelRCDup.Tag = 1
                End If
            Else
                PanelRCDup.Tag = 0
                PanelRCDdown.Tag = 0
                ' Otherwise both sides of the chosen busbar row are lit. For example, RadioButton8
                ' lights DownLeft and DownRight.
                If RadioButton8.Checked Then
                    PanelRCDInBusbarUpRight.Tag = 0
                    PanelRCDInBusbarDownRight.Tag = 1
                    PanelRCDInBusbarUpLeft.Tag = 0
                    PanelRCDInBusbarDownLeft.Tag = 1
                ElseIf RadioButton7.Checked Then
                    PanelRCDInBusbarUpRight.Tag = 1
                    PanelRCDInBusbarDownRight.Tag = 0
                    PanelRCDInBusbarUpLeft.Tag = 1
                    PanelRCDInBusbarDownLeft.Tag = 0
                End If
            End If
            Panel4.Refresh()
        End If


    End Sub

    ''' <summary>
    ''' Turns a click on a Panel4 preview panel back into control states. Each change raises
    ''' CheckedChanged, which runs RefreshDiagram, which updates the tags and redraws.
    ''' </summary>
    Private Sub PanelIncomerDown_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelIncomerDown.MouseClick, _
        PanelIncomerUp.MouseClick, _
        PanelRCDInBusbarUpRight.MouseClick, _
        PanelRCDInBusbarDownRight.MouseClick, _
        PanelRCDInBusbarUpLeft.MouseClick, _
        PanelRCDInBusbarDownLeft.MouseClick, _
        PanelRCDdown.MouseClick, _
        PanelRCDup.MouseClick

        If sender Is PanelIncomerDown Then
            RadioButton2.Checked = True
        ElseIf sender Is PanelIncomerUp Then
            RadioButton1.Checked = True
        ElseIf sender Is PanelRCDdown Then
            ' CheckBox1 is set before the row button, and each change triggers its own refresh.
            CheckBox1.Checked = True
            RadioButton8.Checked = True
        ElseIf sender Is PanelRCDup Then
            CheckBox1.Checked = True
            RadioButton7.Checked = True

        ElseIf sender Is PanelRCDInBusbarDownLeft Or sender Is PanelRCDInBusbarDownRight Then
            CheckBox1.Checked = False
            RadioButton8.Checked = True
        ElseIf sender Is PanelRCDInBusbarUpLeft Or sender Is PanelRCDInBusbarUpRight Then
            CheckBox1.Checked = False
            RadioButton7.Checked = True
        End If
    End Sub

    Private Sub PanelRCDDBup_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelRCDdown.Paint, PanelRCDInBusbarDownLeft.Paint, PanelRCDInBusbarDownRight.Paint, PanelRCDInBusbarUpLeft.Paint, PanelRCDInBusbarUpRight.Paint, PanelIncomerUp.Paint, PanelIncomerDown.Paint, PanelRCDup.Paint
        ' Outlines the client area with a 5-pixel pen when Tag is 1, using red for the incomer
        ' panels and lime for the others.
        If CType(sender, Panel).Tag = 1 Then
            Dim brush As Color = Color.Lime
            If sender Is PanelIncomerDown Or sender Is PanelIncomerUp Then brush = Color.Red
            Using p As New Pen(brush, 5)
                e.Graphics.DrawRectangle(p, CType(sender, Panel).ClientRectangle)
            End Using
        End If
    End Sub

    Private Sub PanelIncomerDBDown_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelIncomerDBUp.MouseClick, PanelIncomerDBDown.MouseClick, _
        PanelIncomerDBInUpRight.MouseClick, _
        PanelIncomerDBInUpLeft.MouseClick, _
        PanelIncomerDBInDownLeft.MouseClick, _
        PanelIncomerDBInDownRight.MouseClick, _
        PanelRCDDBup.MouseClick, _
        PanelRCDDBdown.MouseClick, _
        PanelRCDDBBetween4.MouseClick, _
        PanelRCDDBBetween3.MouseClick, _
        PanelRCDDBBetween2.MouseClick, _
        PanelRCDDBBetween1.MouseClick
        ' Turns a click on a Panel10 preview panel into control states. A corner panel clears
        ' CheckBox2 and sets both the row and the side.
        If sender Is PanelIncomerDBInDownLeft Or sender Is PanelIncomerDBInDownRight Or sender Is PanelIncomerDBInUpRight Or sender Is PanelIncomerDBInUpLeft Then
            CheckBox2.Checked = False
            If sender Is PanelIncomerDBInDownLeft Then
                RadioButton2.Checked = True
                RadioButton3.Checked = True
            ElseIf sender Is PanelIncomerDBInDownRight Then
                RadioButton2.Checked = True
                RadioButton4.Checked = True
            ElseIf sender Is PanelIncomerDBInUpLeft Then
                RadioButton1.Checked = True
                RadioButton3.Checked = True
            ElseIf sender Is PanelIncomerDBInUpRight Then
                RadioButton1.Checked = True
                RadioButton4.Checked = True
            End If
        ElseIf sender Is PanelIncomerDBDown Or sender Is PanelIncomerDBUp Then
            CheckBox2.Checked = True
            If sender Is PanelIncomerDBDown Then
                RadioButton2.Checked = True
            ElseIf sender Is PanelIncomerDBUp Then
                RadioButton1.Checked = True
            End If
        ElseIf sender Is PanelRCDDBBetween1 Or sender Is PanelRCDDBBetween2 Or sender Is PanelRCDDBBetween3 Or sender Is PanelRCDDBBetween4 Then
            CheckBox1.Checked = False
        ElseIf sender Is PanelRCDDBDown Or sender Is PanelRCDDBUp Then
            CheckBox1.Checked = True
            If sender Is PanelRCDDBDown Then
                RadioButton8.Checked = True
            ElseIf sender Is PanelRCDDBUp Then
                RadioButton7.Checked = True
            End If

        End If
    End Sub

    Private Sub PanelRCDup_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles _
    PanelIncomerDBUp.Paint, PanelIncomerDBDown.Paint, _
        PanelIncomerDBInUpRight.Paint, _
        PanelIncomerDBInUpLeft.Paint, _
        PanelIncomerDBInDownLeft.Paint, _
        PanelIncomerDBInDownRight.Paint, _
        PanelRCDDBup.Paint, _
        PanelRCDDBdown.Paint, _
        PanelRCDDBBetween1.Paint, _
        PanelRCDDBBetween2.Paint, _
        PanelRCDDBBetween3.Paint, _
        PanelRCDDBBetween4.Paint, _
        PanelRCDDBBetween5.Paint

        ' Uses the same drawing rule as the Panel4 handler: all six incomer panels are drawn red
        ' and the RCD panels lime.
        If CType(sender, Panel).Tag = 1 Then
            Dim brush As Color = Color.Lime
            If sender Is PanelIncomerDBDown Or sender Is PanelIncomerDBUp Or sender Is PanelIncomerDBInDownLeft Or _
            sender Is PanelIncomerDBInDownRight Or sender Is PanelIncomerDBInUpLeft Or sender Is PanelIncomerDBInUpRight Then brush = Color.Red
            Using p As New Pen(brush, 5)
                e.Graphics.DrawRectangle(p, CType(sender, Panel).ClientRectangle)
            End Using
        End If
    End Sub


    Private Sub Label14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label14.Click
        ' Sets the side and the label colors directly. In dbkind 0, the CheckedChanged on
        ' RadioButton3 also runs RefreshDiagram, which sets the same colors.
        RadioButton3.Checked = True
        Label14.BackColor = Color.Red
        Label15.BackColor = Color.Transparent
    End Sub

    Private Sub Label15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label15.Click
        ' This is the opposite of Label14_Click: it selects RadioButton4 and highlights Label15.
        RadioButton4.Checked = True
        Label15.BackColor = Color.Red
        Label14.BackColor = Color.Transparent
    End Sub

    ''' <summary>
    ''' CheckedChanged fires both when RadioButton6 is checked and when it is unchecked, and either
    ''' way this handler hides Panel3 and sets the same colors.
    ''' </summary>
    Private Sub RadioButton6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton6.CheckedChanged
        Panel3.Visible = False

        ' Fifteen panels get a fixed pattern, five each in sienna, black and gray. This handler
        ' never sets them back.
        Panel40.BackColor = Color.Sienna
        Panel34.BackColor = Drawing.Color.Sienna
        Panel27.BackColor = Color.Sienna
        Panel18.BackColor = Color.Sienna
        Panel46.BackColor = Color.Sienna
        Panel38.BackColor = Color.Black
        Panel30.BackColor = Color.Black
        Panel23.BackColor = Color.Black
        Panel50.BackColor = Color.Black
        Panel44.BackColor = Color.Black
        Panel36.BackColor = Color.Gray
        Panel32.BackColor = Color.Gray
        Panel20.BackColor = Color.Gray
        Panel48.BackColor = Color.Gray
        Panel42.BackColor = Color.Gray

    End Sub

End Class
