' Loads a three-level XML catalogue of manufacturers, families and busbars, shows it in TreeView1
' and lets the user add entries, rename them and save. Each tree node's Tag holds a binder that
' wraps its XElement, so edits made through a binder change Doc directly. The tree therefore
' mirrors Doc, and saving writes the whole document back to DocFile.
Imports System.IO
Imports System.Xml.Linq

Partial Public Class BusbarsEditor
    Inherits System.Windows.Forms.Form

    Private Sub BusbarsEditor_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call Functions.SetCulture(True)

        ' A missing file gives an empty document with a "Manufactures" root, so Root is never
        ' Nothing when buildTree runs.
        If File.Exists(DocFile) Then
            Doc = XDocument.Load(DocFile)
        Else
            Doc = New XDocument
            Doc.Add(New XElement("Manufactures"))
        End If
        Root = Doc.Root


        Call buildTree()
    End Sub

    ''' <summary>
    ''' Rebuilds the whole tree from Root, nesting elements by depth whatever their element names.
    ''' Node Names are set to binder IDs so nodes can be found by key.
    ''' </summary>
    Private Sub buildTree()
        ' BeginUpdate and EndUpdate stop the control from redrawing on every node added, and Clear
        ' prevents duplicate nodes on a rebuild.
        TreeView1.BeginUpdate()
        TreeView1.Nodes.Clear()

        For Each ManufactureSub As XElement In Root.Elements
            Dim bdngManufacture As New BusbarManufactureBinder(ManufactureSub)
            Dim ndManufacture As New TreeNode(bdngManufacture.Description)
            ndManufacture.Tag = bdngManufacture
            ndManufacture.Name = bdngManufacture.ID
            TreeView1.Nodes.Add(ndManufacture)

            For Each FamelySub As XElement In ManufactureSub.Elements
                Dim bdngFamely As New BusbarFamelyBinder(FamelySub)
                Dim ndFamely As New TreeNode(bdngFamely.Description)
                ndFamely.Tag = bdngFamely
                ndFamely.Name = bdngFamely.ID
                ndManufacture.Nodes.Add(ndFamely)

                For Each BusbarSub As XElement In FamelySub.Elements
                    Dim bdngBusbar As New BusbarBinder(BusbarSub)
                    ' Busbars are labelled by rating rather than description, for example a rating
                    ' of 630 shows as "630A".
                    Dim ndBusbar As New TreeNode(CStr(bdngBusbar.Rating) & "A")
                    ndBusbar.Tag = bdngBusbar
                    ndBusbar.Name = bdngBusbar.ID
                    ndFamely.Nodes.Add(ndBusbar)
                Next

            Next

        Next

        TreeView1.EndUpdate()

    End Sub

    Private Sub ToolStripButtonSave_Click(sender As Object, e As EventArgs) Handles ToolStripButtonSave.Click
        Try
            Doc.Save(DocFile)
            MessageBox.Show("Save completed", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            ' Save failures are shown to the user and not rethrown, so the editor stays open and
            ' Doc keeps its unsaved changes.
            MessageBox.Show("Error:" & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ManufactureToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ManufactureToolStripMenuItem.Click
        ' Each new element gets a fresh GUID ID, so sibling entries never share an ID.
        Dim SubBase As New XElement("Manufacture", {New XAttribute("ID", Guid.NewGuid.ToString), New XAttribute("Description", "Manufacture")})
        Root.Add(SubBase)

        Dim ndManufacture As New TreeNode("Manufacture")
        ndManufacture.Tag = New BusbarManufactureBinder(SubBase)
        TreeView1.Nodes.Add(ndManufacture)
    End Sub

    Private Sub BasbarFamelyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BasbarFamelyToolStripMenuItem.Click
        ' A family can only be added under a manufacturer node, which is checked by the type of
        ' the node's Tag.
        If TreeView1.SelectedNode Is Nothing OrElse Not TypeOf (TreeView1.SelectedNode.Tag) Is BusbarManufactureBinder Then Exit Sub

        Dim SubBase As New XElement("Famely", {New XAttribute("ID", Guid.NewGuid.ToString), New XAttribute("Description", "Famely")})
        Dim ndFamely As New TreeNode("Famely")
        ndFamely.Tag = New BusbarFamelyBinder(SubBase)
        Binder.XElement.Add(SubBase)
        TreeView1.SelectedNode.Nodes.Add(ndFamely)

    End Sub

    Private Sub BasbarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BasbarToolStripMenuItem.Click
        If TreeView1.SelectedNode Is Nothing OrElse Not TypeOf (TreeView1.SelectedNode.Tag) Is BusbarFamelyBinder Then Exit Sub

        Dim SubBase As New XElement("Busbar", {New XAttribute("ID", Guid.NewGuid.ToString), New XAttribute("Description", "Busbar")})
        ' The placeholder label follows the same rating-plus-"A" form that buildTree uses.
        Dim ndBusbar As New TreeNode("1A")
        ndBusbar.Tag = New BusbarBinder(SubBase)
        Binder.XElement.Add(SubBase)
        TreeView1.SelectedNode.Nodes.Add(ndBusbar)

    End Sub

    Private Sub TextBoxModel_TextChanged(sender As Object, e As EventArgs) Handles TextBoxModel.TextChanged
        If Binder Is Nothing Then Exit Sub

        Binder.Description = TextBoxModel.Text
        ' Busbar labels show the rating, so only manufacturer and family nodes take the typed
        ' description as their label.
        If Not TypeOf Binder Is BusbarBinder Then TreeView1.SelectedNode.Text = TextBoxModel.Text
    End Sub
End Class
