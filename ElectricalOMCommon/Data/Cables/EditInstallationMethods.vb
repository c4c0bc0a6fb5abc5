' A dialog that lists installation method categories as top-level tree nodes, lets the user add
' methods under a category from a context menu, and hands back the chosen method. Each node's
' ExtendedTag holds either a category enum value or an InstallationMethod, and the menu handlers
' tell the two apart by the tag's type. Right-clicking selects the node under the mouse, so menu
' actions apply to that node.
Imports ElectricalOMCommon.Tree
Namespace Data.Cables
Public Class EditInstallationMethods
    ''' <summary>
    ''' Stays Nothing unless Select closes the dialog with a method node selected, so callers should
    ''' check DialogResult before reading it.
    ''' </summary>
    Friend SelectedMethod As InstallationMethod = Nothing
    Private Sub PictureBox_Click(sender As Object, e As EventArgs) Handles PictureBoxImageSingle.Click, PictureBoxImageMulti.Click
        ' Chiede all'utente quale immagine si vuole caricare
        Dim OFD As New OpenFileDialog
        If OFD.ShowDialog() = DialogResult.OK Then
            Dim myBitmap As New Bitmap(OFD.FileName)
            ' Image Load
            Dim oldImage As Image = DirectCast(sender, PictureBox).Image
            ' The old image is disposed only after the new bitmap is assigned, so the box never
            ' holds a disposed image.
            sender.Image = myBitmap
            If oldImage IsNot Nothing Then oldImage.Dispose()
        End If
    End Sub

    Private Sub EditInstallationMethods_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' This changes the culture of the whole UI thread from here on, not just this form.
        System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator = "."
        ' Fills combo box for reference method
        For Each itmX As [Enum] In System.Enum.GetValues(GetType(InstallationMethod.EnumInstallationReference))
            ' Items follow the order GetValues returns, which is sorted by the enums' underlying
            ' values.
            Me.ComboBoxReferenceMethod.Items.Add(Functions.GetPropertyDescription(itmX))
        Next
        ' Fills combo box for method arrangement
        For Each itmX As [Enum] In System.Enum.GetValues(GetType(InstallationMethod.EnumInstallationMethodArrangement))
            Me.ComboBoxMethodArrangement.Items.Add(Functions.GetPropertyDescription(itmX))
        Next
        ' Fills combo box for setting
        For Each itmX As [Enum] In System.Enum.GetValues(GetType(InstallationMethod.EnumInstallationMethodSetting))
            Me.ComboBoxSetting.Items.Add(Functions.GetPropertyDescription(itmX))
        Next
        ' Fills tree view with categories
        For Each itmX As [Enum] In System.Enum.GetValues(GetType(InstallationMethod.EnumInstallationMethodCategory))
            Dim str As String
            str = Functions.GetPropertyDescription(itmX)
            Dim myTreeNode = CType(Me.TreeView1.Nodes.Add(str), TreeNode)
            ' The category value is kept on the node so adding a method can recover it.
            myTreeNode.ExtendedTag = itmX
        Next
    End Sub

    Private Sub AddCategoryToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddCategoryToolStripMenuItem.Click
        ' A method can only be added under a category node
        If IsNothing(Me.TreeView1.SelectedNode) OrElse Not TypeOf (DirectCast(Me.TreeView1.SelectedNode, TreeNode).ExtendedTag) Is [Enum] Then Exit Sub
        ' The node text is set once from Description, so later edits to the method do not relabel
        ' the node.
        Dim myMethod As New InstallationMethod("Clipped direct flat touching",
                                     CType(CInt(DirectCast(Me.TreeView1.SelectedNode, TreeNode).ExtendedTag), InstallationMethod.EnumInstallationMethodCategory),
                                     -1)
        Dim myTreeNode = CType(Me.TreeView1.SelectedNode.Nodes.Add(myMethod.Description), TreeNode)
        myTreeNode.ExtendedTag = myMethod
    End Sub

    Private Sub SelectToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SelectToolStripMenuItem.Click
        ' Check that something has been selected and that what is selected is an installation method
        If Not IsNothing(Me.TreeView1.SelectedNode) AndAlso TypeOf (DirectCast(Me.TreeView1.SelectedNode, TreeNode).ExtendedTag) Is InstallationMethod Then
            ' DialogResult is set before Close so the ShowDialog caller receives OK.
            Me.DialogResult = DialogResult.OK
            SelectedMethod = DirectCast(Me.TreeView1.SelectedNode, TreeNode).ExtendedTag
            Me.Close()
        End If
    End Sub

    Private Sub TreeView1_MouseDown(sender As Object, e As MouseEventArgs) Handles TreeView1.MouseDown
        If e.Button = MouseButtons.Right Then
            ' Clicking empty space returns Nothing, which clears the selection so the menu
            ' handlers exit without acting.
            Dim selNode As TreeNode = TreeView1.GetNodeAt(e.Location)
            TreeView1.SelectedNode = selNode
        End If
    End Sub
End Class
End Namespace
