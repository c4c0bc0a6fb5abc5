' Edits the cascading links between a main device and other devices, which are kept in the XML
' file c:\tmp\c.xml. That file holds one group element per device group, keyed by its M attribute,
' which equals the Name of a device element's grandparent. Under each group is one entry per
' device, keyed by ID; each entry has child key elements and an optional OtherUP attribute that
' joins linked device Ids with underscores. Button1 makes the editor's current selection pde._x
' the main device and has Button5 load its stored links into ListBox1; Button2, Button3 and
' Button6 change that list, and Button4 writes it back. Button7 and Button8 clean up child keys in
' the file, and each handler reloads the file, so a change one handler leaves unsaved is not seen
' by the next.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Window
Imports System.Xml

Public Class CascadingUpDeviceHelperForm
    ''' <summary>
    ''' The owner must set this before any button is used, because the handlers read its selection
    ''' _x and its TreeView1 without checking for Nothing.
    ''' </summary>
    Friend pde As PDEditor
    ''' <summary>
    ''' Only Button1 sets this; each handler that works on the main device does nothing while it is
    ''' Nothing.
    ''' </summary>
    Private mainDevForCascading As DeviceFamelyXBinder
    Private Sub CascadingUpDeviceHelperForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Functions.SetCulture(True)
    End Sub

    ''' <summary>
    ''' Returns True when a group whose M equals the Name of d's grandparent element holds an entry
    ''' whose ID equals d.Id. A missing M or ID attribute on any visited element throws a
    ''' NullReferenceException.
    ''' </summary>
    Public Function CheckIfMainDevice(d As DeviceFamelyXBinder) As Boolean
        Dim f As XDocument = XDocument.Load("c:\tmp\c.xml")
        For Each m As XElement In f.Root.Elements
            If m.Attribute("M").Value = d.x.Parent.Parent.Attribute("Name").Value Then
                For Each r As XElement In m.Elements
                    If r.Attribute("ID").Value = d.Id Then
                        Return True
                    End If
                Next
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Turns the OtherUP list stored for d back into binders. It returns at the first entry for d
    ''' that has OtherUP, giving an empty list if no Id resolves, and returns Nothing when d is
    ''' Nothing or no such entry exists.
    ''' </summary>
    Public Function getExistingMainDevices(d As DeviceFamelyXBinder) As List(Of DeviceFamelyXBinder)
        If d IsNot Nothing Then
            Dim l As New List(Of DeviceFamelyXBinder)
            Dim f As XDocument = XDocument.Load("c:\tmp\c.xml")
            For Each m As XElement In f.Root.Elements
                If m.Attribute("M").Value = d.x.Parent.Parent.Attribute("Name").Value Then
                    For Each r As XElement In m.Elements
                        If r.Attribute("ID").Value = d.Id AndAlso r.Attribute("OtherUP") IsNot Nothing Then
                            ' Splitting "12_7" gives "12" and "7". Pieces of one character or less
                            ' are skipped, which drops empty pieces from a leading, trailing or
                            ' doubled underscore, and also drops any one-character Id.
                            For Each el As String In r.Attribute("OtherUP").Value.ToString.Split("_")
                                If el.Length > 1 Then
                                    ' Ids are resolved through the editor's tree: the top-level
                                    ' node whose Text is the group name, then two levels down,
                                    ' where each node's Tag is a device element compared on its Id
                                    ' attribute (spelled Id, not ID as in the file). An Id stored
                                    ' twice yields two binders.
                                    For Each mnode As TreeNode In pde.TreeView1.Nodes
                                        If mnode.Text = m.Attribute("M").Value Then
                                            For Each fnode As TreeNode In mnode.Nodes
                                                For Each dnode As TreeNode In fnode.Nodes
                                                    Dim x As XElement = dnode.Tag
                                                    If x.Attribute("Id").Value = el Then
                                                        l.Add(New DeviceFamelyXBinder(dnode.Tag))
                                                    End If
                                                Next
                                            Next
                                        End If
                                    Next
                                End If
                            Next
                            Return l
                        End If
                    Next
                End If
            Next
            Return Nothing
        End If
        Return Nothing
    End Function

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ListBox1.Items.Clear()
        mainDevForCascading = Nothing
        TextBox1.Text = ""
        ' Only a DeviceFamelyXBinder selection that has its own entry in the file can become the
        ' main device. If no links are stored, Button5 leaves the list empty, since it was cleared
        ' above.
        If TypeOf pde._x Is DeviceFamelyXBinder Then
            If CheckIfMainDevice(pde._x) Then
                mainDevForCascading = pde._x
                TextBox1.Text = mainDevForCascading.ToString
                Button5.PerformClick()
            Else
                MessageBox.Show("No cascading table found! Please select a family type with cascading tables defined")
            End If
        Else
            mainDevForCascading = Nothing
            TextBox1.Text = ""
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If mainDevForCascading IsNot Nothing Then
            ' The current selection is added as a linked device only when it is not the main
            ' device itself and is not already listed.
            If TypeOf pde._x Is DeviceFamelyXBinder AndAlso pde._x IsNot mainDevForCascading AndAlso ListBox1.Items.Contains(pde._x) = False Then
                Dim a As Boolean = True
                ' A device that is a main device in its own right can still be added, after the
                ' user confirms.
                If CheckIfMainDevice(pde._x) = True Then
                    If MessageBox.Show("This family has alredy a cascading table defined. Continue adding it?", "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) <> DialogResult.OK Then
                        a = False
                    End If
                End If

                If a = True Then
                    ' Icu is compared using the first DeviceInXBinders entry of each device, and a
                    ' mismatch asks the user before adding.
                    If mainDevForCascading.DeviceInXBinders(0).getICU = pde._x.DeviceInXBinders(0).getICU Then
                        ListBox1.Items.Add(pde._x)
                    Else
                        If MessageBox.Show("This device's Icu is not matching with the main device = " & mainDevForCascading.DeviceInXBinders(0).getICU & "kA <> " & pde._x.DeviceInXBinders(0).getICU & "kA! Continue adding it?", "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
                            ListBox1.Items.Add(pde._x)
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If ListBox1.SelectedItem IsNot Nothing Then
            ListBox1.Items.Remove(ListBox1.SelectedItem)
        End If
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        If mainDevForCascading Is Nothing Then Exit Sub
        ' Writes the listed Ids into OtherUP of the main device's entry, creating the attribute
        ' when it is absent.
        Dim f As XDocument = XDocument.Load("c:\tmp\c.xml")
        For Each m As XElement In f.Root.Elements
            If m.Attribute("M").Value = mainDevForCascading.x.Parent.Parent.Attribute("Name").Value Then
                For Each r As XElement In m.Elements
                    If r.Attribute("ID").Value = mainDevForCascading.Id Then
                        Dim s As String = ""
                        If r.Attribute("OtherUP") Is Nothing Then
                            r.Add(New XAttribute("OtherUP", ""))
                        End If
                        For Each d As DeviceFamelyXBinder In ListBox1.Items
                            ' An Id already joined as a whole piece is skipped, so repeated list
                            ' items are stored once.
                            If ("_" & s).Contains("_" & d.Id & "_") = False Then
                                s &= d.Id & "_"
                            End If
                        Next
                        ' For listed Ids 12, 7, 12 the loop builds "12_7_", which is stored as
                        ' "12_7". An empty list stores an empty OtherUP.
                        If s.EndsWith("_") Then
                            s = s.Remove(s.Length - 1, 1)
                        End If
                        r.Attribute("OtherUP").Value = s
                        ' The attribute has been changed only in the loaded document, so
                        ' cancelling discards the change.
                        If MessageBox.Show("Save changes to c file?", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.OK Then
                            Try
                                f.Save("c:\tmp\c.xml")
                                MessageBox.Show("Saved!")
                            Catch ex As Exception
                                MessageBox.Show("Error:" & ex.Message)
                            End Try
                        End If
                        ' Only the first entry matching the main device is written.
                        Exit Sub
                    End If
                Next
            End If
        Next
    End Sub
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Dim l As List(Of DeviceFamelyXBinder) = getExistingMainDevices(mainDevForCascading)
        ' When nothing is stored, the list keeps its current items instead of being cleared.
        If l IsNot Nothing Then
            ListBox1.Items.Clear()
            For Each el As DeviceFamelyXBinder In l
                ListBox1.Items.Add(el)
            Next
        End If
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        ListBox1.Items.Clear()
        If mainDevForCascading Is Nothing Then Exit Sub
        Dim nsxs As String() = {"NSX100", "NSX160", "NSX250"}
        ' Candidates are the elements under each sibling of the main device's parent, so devices
        ' under the main device's own parent are never offered. They must also share the main
        ' device's Type and first-device Icu.
        For Each m As XElement In mainDevForCascading.x.Parent.Parent.Elements
            If m IsNot mainDevForCascading.x.Parent Then
                For Each f As XElement In m.Elements
                    Dim x As New DeviceFamelyXBinder(f)
                    If x.Type = mainDevForCascading.Type Then
                        If x.DeviceInXBinders(0).getICU = mainDevForCascading.DeviceInXBinders(0).getICU Then
                            ' Both names must contain the same frame name from this array, and the
                            ' candidate's text must not contain Motor or 690V. A pair of names
                            ' sharing two of these frame names would be added once for each.
                            For Each nsx As String In nsxs
                                If mainDevForCascading.Name.Contains(nsx) AndAlso x.Name.Contains(nsx) AndAlso x.ToString.Contains("Motor") = False AndAlso x.ToString.Contains("690V") = False Then
                                    ListBox1.Items.Add(x)
                                End If
                            Next
                        End If
                    End If
                Next
            End If
        Next
    End Sub
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        If mainDevForCascading Is Nothing Then Exit Sub
        ' For each listed device with its own entry in the same group, this collects the keys of
        ' that entry whose ID also appears among the main device's keys. After confirmation it
        ' removes them from the listed devices' entries.
        Dim f As XDocument = XDocument.Load("c:\tmp\c.xml")
        Dim ListToSlash As New List(Of XElement)
        For Each m As XElement In f.Root.Elements
            If m.Attribute("M").Value = mainDevForCascading.x.Parent.Parent.Attribute("Name").Value Then
                For Each r As XElement In m.Elements
                    If r.Attribute("ID").Value = mainDevForCascading.Id Then
                        For Each x As DeviceFamelyXBinder In ListBox1.Items
                            For Each n As XElement In m.Elements
                                If n.Attribute("ID").Value = x.Id Then
                                    For Each st As XElement In r.Elements
                                        For Each n1 As XElement In n.Elements
                                            If st.Attribute("ID").Value = n1.Attribute("ID").Value Then
                                                ' Exit For leaves only the n1 loop, so each main key
                                                ' takes at most the first matching key of the listed
                                                ' entry. Contains stops a key from being collected
                                                ' twice when a device is listed twice.
                                                If ListToSlash.Contains(n1) Then
                                                    Exit For
                                                Else
                                                    ListToSlash.Add(n1)
                                                    Exit For
                                                End If
                                            End If
                                        Next
                                    Next
                                End If
                            Next
                        Next
                    End If
                Next
            End If
        Next
        If ListToSlash.Count > 0 Then
            If MessageBox.Show("Found down keys: " & ListToSlash.Count & "! Remove them?", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.OK Then
                For Each x As XElement In ListToSlash
                    x.Remove()
                Next
                ' This save is not wrapped in Try, so a write error propagates out of the handler.
                f.Save("c:\tmp\c.xml")
                MessageBox.Show("Saved!")
            End If
        End If
    End Sub
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        If mainDevForCascading Is Nothing Then Exit Sub
        ' Collapses the main device's keys whose R reads True and that hold exactly one child. R
        ' becomes False, the child's V value is copied onto the key as its own V attribute, and
        ' the child nodes are removed.
        Dim f As XDocument = XDocument.Load("c:\tmp\c.xml")
        Dim ListToSlash As New List(Of XElement)
        For Each m As XElement In f.Root.Elements
            If m.Attribute("M").Value = mainDevForCascading.x.Parent.Parent.Attribute("Name").Value Then
                For Each r As XElement In m.Elements
                    If r.Attribute("ID").Value = mainDevForCascading.Id Then
                        For Each st As XElement In r.Elements
                            ' VB converts R's text to Boolean, so it must read as True, False or a
                            ' number; any other text throws InvalidCastException.
                            If st.Attribute("R").Value AndAlso st.Elements.Count = 1 Then
                                ListToSlash.Add(st)
                            End If
                        Next
                        ' Exit For stops at the first matching entry within this group, but later
                        ' groups with the same M are still searched.
                        Exit For
                    End If
                Next
            End If
        Next
        If ListToSlash.Count > 0 Then
            If MessageBox.Show("Found down keys: " & ListToSlash.Count & "! Fix them?", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.OK Then
                For Each x As XElement In ListToSlash
                    ' Assigning False stores the text "False", which the check above reads back as
                    ' False.
                    x.Attribute("R").Value = False
                    For Each xc As XElement In x.Elements
                        Dim newXAttribute = New XAttribute("V", xc.Attribute("V").Value)
                        x.Add(newXAttribute)
                    Next
                    x.RemoveNodes()
                Next
                f.Save("c:\tmp\c.xml")
                MessageBox.Show("Saved!")
            End If
        End If
    End Sub
End Class
