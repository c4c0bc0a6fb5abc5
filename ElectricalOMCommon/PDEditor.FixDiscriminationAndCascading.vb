' Repairs discrimination tables and cascading values after a device type or rating has been copied
' and pasted. The menu handlers store the current selection `_x` in `_newTypeToFix` and set a flag
' asking the user to select the original. The Copy and Fix methods then treat `_x` as the original
' and `_newTypeToFix` as the new copy. Discrimination tables are XML under each family binder's
' "Discriminations" element and are edited in memory. Cascading values live in c:\tmp\c.xml,
' grouped under elements whose "M" attribute names a model; that file is loaded, edited and saved
' on each run. Original and copy are paired by family index and by Rating.
Partial Public Class PDEditor
    Inherits System.Windows.Forms.Form

    Private Sub FixDiscriminationAfterDeviceTypeClipCopypasteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FixDiscriminationAfterDeviceTypeClipCopypasteToolStripMenuItem.Click
        ' Cleared first so that an earlier selection is not kept when `_x` is neither binder type.
        _newTypeToFix = Nothing

        ' Both branches are identical: a type selection or a rating selection can start the fix,
        ' and FixDiscrimination has one case for each.
        If (TypeOf (_x) Is DeviceTypeXBinder) Then
            _newTypeToFix = _x
            MessageBox.Show("Select the original type")
            underOriginalTypeSelectionForDiscriminationTablesFix = True
            Return
        End If

        If (TypeOf (_x) Is DeviceInXBinder) Then
            _newTypeToFix = _x
            MessageBox.Show("Select the original type")
            underOriginalTypeSelectionForDiscriminationTablesFix = True
            Return
        End If
    End Sub

    ''' <summary>
    ''' Within the first "M" group named after the model node, each entry's child for the original
    ''' family is copied with the new family's ID. Any existing child for the new family is dropped,
    ''' so each entry ends with one copy. If no group matches, nothing is saved.
    ''' </summary>
    Sub CopyCascadingValues()
        If (TypeOf (_x) Is DeviceFamelyXBinder AndAlso (TypeOf (_newTypeToFix) Is DeviceFamelyXBinder)) Then
            Dim x As DeviceFamelyXBinder = _x
            If MessageBox.Show("Copy cascading values?", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> DialogResult.OK Then
                Exit Sub
            End If
            Dim UdBinders As XDocument = XDocument.Load("c:\tmp\c.xml")
            ' The grandparent of the selected tree node is taken as the model. Its Text is matched
            ' against the "M" attribute, so the selection must have two ancestors.
            Dim originalM As TreeNode = TreeView1.SelectedNode.Parent.Parent
            For Each mx In UdBinders.Root.Elements
                If mx.Attribute("M").Value = originalM.Text Then
                    Dim valoriDaEliminare As New Dictionary(Of XElement, XElement)
                    For Each vkv In mx.Elements
                        Dim originalVKV As XElement = Nothing
                        Dim newVK As XElement = Nothing
                        For Each va In vkv.Elements
                            ' Continue For stops one element from being taken as both the original
                            ' and the new entry.
                            If (x.Id = va.Attribute("ID")) Then
                                originalVKV = va
                                Continue For
                            End If
                            If (_newTypeToFix.Id = va.Attribute("ID")) Then
                                newVK = va
                                Continue For
                            End If
                        Next
                        If (originalVKV IsNot Nothing) Then
                            ' The XElement copy constructor makes a deep copy, so changing its ID
                            ' leaves the original entry untouched.
                            Dim copied As New XElement(originalVKV)
                            copied.Attribute("ID").Value = _newTypeToFix.Id
                            vkv.Add(copied)
                            If (newVK IsNot Nothing) Then
                                newVK.Remove()
                                newVK = Nothing
                            End If
                            originalVKV = Nothing
                        End If

                    Next
                    ' Saving and exiting inside the loop means only the first matching "M" group
                    ' is ever changed.
                    UdBinders.Save("c:\tmp\c.xml")
                    Exit Sub
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Walks every grandchild of the model node and wraps its Tag as a family binder. Where that
    ''' node has a discrimination table for the original, any table for the new type is replaced by
    ''' a copy retargeted through DownId. The counter shown afterwards counts these copies.
    ''' </summary>
    Sub CopyDiscrimination()
        'repetita iuvant
        ' INCOLLO TUTTE LE DISCRIMINAZIONI DI X SU NEW TYPE, eliminando eventuali istanze preveniminenti di newType
        If (TypeOf (_x) Is DeviceFamelyXBinder AndAlso (TypeOf (_newTypeToFix) Is DeviceFamelyXBinder)) Then
            Dim x As DeviceFamelyXBinder = _x
            ' Yes copies discriminations and then cascadings, No copies discriminations only, and
            ' Cancel returns before any change.
            Dim r As DialogResult = MessageBox.Show("Copy discriminations and cascadings == Yes ?" & vbCrLf & "Copy discriminations only == No", "??", MessageBoxButtons.YesNoCancel)
            If r = DialogResult.Cancel Then Return

            Dim originalM As TreeNode = TreeView1.SelectedNode.Parent.Parent
            Dim counter As Integer = 0
            For Each d As TreeNode In originalM.Nodes
                For Each ds As TreeNode In d.Nodes
                    Dim x1 As DeviceFamelyXBinder = New DeviceFamelyXBinder(ds.Tag)
                    Dim xd As XElement = x1.getDiscriminationTable(x, Nothing)
                    If xd IsNot Nothing Then
                        Dim olddd As XElement = x1.getDiscriminationTable(_newTypeToFix, Nothing)
                        ' Removing the old table before adding the copy stops a second table for
                        ' the new type from being appended.
                        If (olddd IsNot Nothing) Then olddd.Remove()
                        Dim newdd = New XElement(xd)
                        newdd.Attribute("DownId").Value = _newTypeToFix.id
                        x1.x.Element("Discriminations").Add(newdd)
                        counter += 1
                    End If
                Next

            Next
            ' The cast is used only to read the new type's Id in the cascading step.
            Dim ndn = CType(_newTypeToFix, DeviceFamelyXBinder)
            MessageBox.Show("Added: " & counter, "Messasge", MessageBoxButtons.OK, MessageBoxIcon.Information)


            If (r = DialogResult.Yes) Then
                If MessageBox.Show("Copy Cascadings?", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> DialogResult.OK Then
                    Exit Sub
                End If
                ' Unlike CopyCascadingValues, this first deletes every new-type entry at both
                ' nesting levels, then copies every original-type entry at both levels.
                Dim UdBinders As XDocument = XDocument.Load("c:\tmp\c.xml")

                For Each mx In UdBinders.Root.Elements
                    If mx.Attribute("M").Value = originalM.Text Then
                        Dim valoriDaEliminare As New Dictionary(Of XElement, XElement)
                        ' Matches are gathered before removal because removing elements while
                        ' enumerating Elements would disturb the loop.
                        Dim l As New List(Of XElement)
                        For Each a In mx.Elements
                            If a.Attribute("ID").Value = ndn.Id Then
                                l.Add(a)
                            End If
                            For Each b In a.Elements
                                If b.Attribute("ID").Value = ndn.Id Then
                                    l.Add(b)
                                End If
                            Next
                        Next
                        For Each a In l
                            a.Remove()

                        Next
                        ' Each copy is stored with the parent it belongs to and attached only
                        ' after the loop, so new elements are never enumerated. A top-level match
                        ' goes under the "M" group, and a nested match goes under its own entry.
                        For Each a In mx.Elements
                            If a.Attribute("ID").Value = x.Id Then
                                Dim copy = New XElement(a)
                                copy.Attribute("ID").Value = ndn.Id
                                valoriDaEliminare.Add(copy, mx)
                            End If
                            For Each b In a.Elements
                                If b.Attribute("ID").Value = x.Id Then
                                    Dim copyb = New XElement(b)
                                    copyb.Attribute("ID").Value = ndn.Id
                                    valoriDaEliminare.Add(copyb, a)

                                End If

                            Next

                        Next
                        For Each k In valoriDaEliminare.Keys
                            valoriDaEliminare(k).Add(k)
                        Next
                        ' As in CopyCascadingValues, only the first matching "M" group is
                        ' processed before saving.
                        UdBinders.Save("c:\tmp\c.xml")
                        Exit Sub
                    End If
                Next

            End If
        End If

        End Sub
    ''' <summary>
    ''' In the type case, keys of the form "familyIndex_Rating" are mapped to the original rating
    ''' Ids. For example, family 0 with rating 16 gives key "0_16". Each new family's
    ''' Discriminations is then replaced by a copy of the original's at the same index, and UpId
    ''' values are repointed. The original is indexed by the new type's family index, so it needs at
    ''' least as many families.
    ''' </summary>
    Sub FixDiscrimination()
        ' CORREGGO RIFERIMENTI DELLE DISCRIMINAZIONI TRA TIPI PER NEWTYPE
        If (TypeOf (_x) Is DeviceTypeXBinder AndAlso (TypeOf (_newTypeToFix) Is DeviceTypeXBinder)) Then
            Dim x As DeviceTypeXBinder = _x
            If MessageBox.Show("Fix discriminations?", "??", MessageBoxButtons.OKCancel) <> DialogResult.OK Then Exit Sub
            Dim originalIds As New Dictionary(Of String, String)
            For iX = 0 To x.DeviceFamelyXBinders.Count - 1
                For iy = 0 To x.DeviceFamelyXBinders(iX).DeviceInXBinders.Count - 1
                    ' Dictionary.Add throws on a duplicate key, so two ratings with the same
                    ' Rating in one family stop the fix.
                    originalIds.Add(iX & "_" & (x.DeviceFamelyXBinders(iX).DeviceInXBinders(iy)).Rating, x.DeviceFamelyXBinders(iX).DeviceInXBinders(iy).Id)
                Next
            Next
            For iX As Integer = 0 To _newTypeToFix.DeviceFamelyXBinders.Count - 1
                Dim mx As DeviceTypeXBinder = _newTypeToFix
                If mx.DeviceFamelyXBinders(iX).x.Element("Discriminations") IsNot Nothing Then
                    ' Element returns only the first "Discriminations" child, so only that one is
                    ' removed before the copy is added.
                    mx.DeviceFamelyXBinders(iX).x.Element("Discriminations").Remove()
                End If
                If x.DeviceFamelyXBinders(iX).x.Element("Discriminations") IsNot Nothing Then
                    Dim d As XElement = New XElement(x.DeviceFamelyXBinders(iX).x.Element("Discriminations"))
                    mx.DeviceFamelyXBinders(iX).x.Add(d)
                    For iy As Integer = 0 To _newTypeToFix.DeviceFamelyXBinders(iX).DeviceInXBinders.Count - 1
                        Dim ridd = iX & "_" & _newTypeToFix.DeviceFamelyXBinders(iX).DeviceInXBinders(iy).Rating
                        Dim newOne = _newTypeToFix.DeviceFamelyXBinders(iX).DeviceInXBinders(iy).Id
                        ' Example: key "0_16" maps original Id "A", and the new rating at "0_16"
                        ' has Id "B", so every UpId "A" becomes "B". Ratings without a counterpart
                        ' keep the original UpId.
                        If originalIds.ContainsKey(ridd) Then
                            For Each k In d.Elements
                                If (k.Attribute("UpId").Value = originalIds(ridd)) Then
                                    k.Attribute("UpId").Value = newOne
                                End If
                            Next
                        End If
                    Next
                End If
            Next
        ElseIf (TypeOf (_x) Is DeviceInXBinder AndAlso (TypeOf (_newTypeToFix) Is DeviceInXBinder)) Then
            ' In the rating case, only the new rating's own family table is changed. Entries
            ' pointing at the original rating via UpId are repointed to the new rating, and their
            ' rating-specific attributes are renamed.
            Dim x As DeviceInXBinder = _x
            If MessageBox.Show("Fix discriminations?", "??", MessageBoxButtons.OKCancel) <> DialogResult.OK Then Exit Sub
            If CType(_newTypeToFix, DeviceInXBinder).DeviceFamelyXBinder.x.Element("Discriminations") Is Nothing Then Exit Sub
            Dim toAdd As New Dictionary(Of XElement, List(Of XAttribute))
            For Each a In CType(_newTypeToFix, DeviceInXBinder).DeviceFamelyXBinder.x.Element("Discriminations").Elements
                '  discrimination table name is ok e.g."Id"
                If (a.Attribute("UpId").Value = x.Id) Then
                    '          discrimination table changing x value to newX value  "UpID" e.g. 
                    a.Attribute("UpId").Value = CType(_newTypeToFix, DeviceInXBinder).Id
                    ' When both ratings are equal, the attribute names already fit, so only UpId
                    ' changes.
                    If (x.Rating = CType(_newTypeToFix, DeviceInXBinder).Rating) Then
                        Continue For
                    End If
                    Dim toAddAttributes As New List(Of XAttribute)
                    Dim toRemoveAttributes As New List(Of XAttribute)
                    For Each at In a.Attributes

                        '  discrimination attribute starts with old value e.g. " "D_old_"
                        Dim xa = "D_" & x.Rating & "_"
                        If (at.Name.LocalName.StartsWith(xa)) Then
                            '  discrimination attribute suffix e.g. " "SC_eto."
                            Dim suffix = at.Name.LocalName.Replace(xa, "")
                            ' Attributes are removed and re-added rather than renamed, because
                            ' XAttribute names cannot be changed. The additions wait until every
                            ' element has been scanned.
                            toRemoveAttributes.Add(at)
                            Dim toAddValue = at.Value
                            Dim toAddA As New XAttribute("D_" & CType(_newTypeToFix, DeviceInXBinder).Rating & "_" & suffix, toAddValue)
                            toAddAttributes.Add(toAddA)

                        End If

                    Next
                    For Each t In toRemoveAttributes
                        t.Remove()
                    Next
                    ' Each discrimination element is visited once, so it is added to the
                    ' dictionary at most once.
                    If toAddAttributes.Count > 0 Then toAdd.Add(a, toAddAttributes)
                End If
            Next
            For Each kk In toAdd.Keys
                For Each v In toAdd(kk)
                    kk.Add(New XAttribute(v))
                Next
            Next
        End If

    End Sub
    Private Sub FixCascadingAfterDeviceTypeClipCopypasteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FixCascadingAfterDeviceTypeClipCopypasteToolStripMenuItem.Click
        _newTypeToFix = Nothing

        ' Only a type selection is accepted here, because FixCascading handles only a type paired
        ' with a type.
        If (TypeOf (_x) Is DeviceTypeXBinder) Then
            _newTypeToFix = _x
            MessageBox.Show("Select the original type")
            underOriginalTypeSelectionForCascadingFix = True
            Return
        End If

    End Sub

    ''' <summary>
    ''' For each family index, cascading entries for the original family's Id are duplicated under
    ''' the new family's Id at both nesting levels. This happens inside the "M" group named by the
    ''' Name attribute of the new type's parent element. Existing entries for the new Ids are not
    ''' removed first.
    ''' </summary>
    Sub FixCascading()
        If (TypeOf (_x) Is DeviceTypeXBinder AndAlso (TypeOf (_newTypeToFix) Is DeviceTypeXBinder)) Then
            Dim x As DeviceTypeXBinder = _x
            If MessageBox.Show("Fix cascading?", "??", MessageBoxButtons.OKCancel) <> DialogResult.OK Then Exit Sub
            Dim originalIds As New Dictionary(Of String, String)
            Dim cdd As XDocument = XDocument.Load("c:\tmp\c.xml")
            For iX = 0 To x.DeviceFamelyXBinders.Count - 1
                ' The integer index is converted to a string key such as "0", and the later
                ' lookups convert the same way. A new type with more families than the original
                ' raises KeyNotFoundException.
                originalIds.Add(iX, x.DeviceFamelyXBinders(iX).Id)
            Next
            Dim mx As DeviceTypeXBinder = _newTypeToFix
            For iX = 0 To mx.DeviceFamelyXBinders.Count - 1
                For Each udv In cdd.Root.Elements
                    If udv.Attribute("M").Value = mx.x.Parent.Attribute("Name").Value Then
                        Dim toadd As New List(Of XElement)
                        For Each vukv In udv.Elements
                            ' Copies are collected in lists and attached after each loop, so the
                            ' loops never see the elements they add.
                            If vukv.Attribute("ID").Value = originalIds(iX) Then
                                Dim cp As New XElement(vukv)
                                cp.Attribute("ID").Value = mx.DeviceFamelyXBinders(iX).Id
                                toadd.Add(cp)
                            End If
                            Dim tae As New List(Of XElement)
                            For Each uke In vukv.Elements
                                If uke.Attribute("ID").Value = originalIds(iX) Then
                                    Dim cp As New XElement(uke)
                                    cp.Attribute("ID").Value = mx.DeviceFamelyXBinders(iX).Id
                                    tae.Add(cp)
                                End If
                            Next
                            For Each toae In tae
                                vukv.Add(toae)
                            Next
                        Next
                        For Each toa In toadd
                            udv.Add(toa)
                        Next

                    End If
                Next

            Next
            ' The file is saved once, after every family and group has been processed.
            cdd.Save("c:\tmp\c.xml")
        End If

    End Sub

End Class
