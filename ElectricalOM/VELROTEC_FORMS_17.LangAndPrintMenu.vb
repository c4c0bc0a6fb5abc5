' Handles the form's change tracking, English labels, page counting and printing.
' setHandleForTxtCheckbox wires the text boxes and check boxes inside the right-hand panels to
' TxtChange, which marks the form unsaved once isLoad is true. calculateExtraPages walks
' MainsInFirstPage and then each entry of DBs after the first, using printSpare and isLastSpare to
' decide which spare rows take space. It stores a page number on each element and writes totals to
' shared fields. The print handlers clear multiplePages before printing, so QueryPageSettings
' leaves the orientation alone for those jobs.
Imports CyriRo
Imports SchematicsVDF
Imports DevExpress.XtraPrinting.BarCode.Helpers


Partial Public Class VELROTEC_FORMS_17
    Inherits System.Windows.Forms.Form

#Region "Page total"

#Region "Variables"
    'main
#End Region

#Region "SaveChanges"
    ''' <summary>
    ''' Does nothing until isLoad is set, so changes made while the form is being filled do not mark
    ''' it dirty; the EndsWith check stops repeated edits from stacking asterisks on the title.
    ''' </summary>
    Private Sub TxtChange(sender As Object, e As EventArgs)
        If isLoad Then
            isSave = "*"
            If Not Me.Text.EndsWith(" *") Then Me.Text = Me.Text & " *"

        End If
    End Sub

    ''' <summary>
    ''' Matches controls by name, not by type, and skips panels whose name ends in "9". Each call
    ''' adds another handler, so calling it twice would run TxtChange twice per edit.
    ''' </summary>
    Private Sub setHandleForTxtCheckbox()
        For Each ctrl As Control In Me.SplitContainer1.Panel2.Controls
            If ctrl.Name.ToString.Contains("Panel") And Not ctrl.Name.ToString.EndsWith("9") Then
                Dim pnl As Panel
                pnl = ctrl
                For Each t As Control In pnl.Controls
                    If t.Name.Contains("TextBox") Then
                        AddHandler CType(t, TextBox).TextChanged, AddressOf TxtChange
                    ElseIf t.Name.Contains("CheckBox") Then
                        AddHandler CType(t, CheckBox).CheckedChanged, AddressOf TxtChange
                    End If
                Next
            End If
        Next
    End Sub
#End Region

#Region "Lang"
    ''' <summary>
    ''' Only the "_en" language changes anything; for any other value the designer's texts and the
    ''' current pageTxt stay as they are.
    ''' </summary>
    Private Sub SetLang()
        If ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
            Me.Text = "Test Certificates"
            GroupBox4.Text = "Data"
            Me.Button5.Text = "Load data in" & vbCrLf & "all documents"
            GroupBox3.Text = "Options"
            RadioButton3.Text = "Print spaces"
            RadioButton4.Text = "Do not print spaces at all"
            RadioButton5.Text = "Do not print spaces at the end"
            RadioButton1.Text = "Electrical and Mechanical Services"
            RadioButton2.Text = "Electricity Authority of Cyprus"
            Label41.Text = "Right click on the document to print/extract"
            Button3.Text = "Load data"
            Button1.Text = "According to E.A.C"
            Button2.Text = "According to study"
            CheckBox65.Text = "Analytical"
            GroupBox1.Text = "Electric load"
            GroupBox2.Text = "Study data in the document"
            pageTxt = "Page"
            ΕκτύπωσηToolStripMenuItem.Text = "Print"
            ΚενήΕκτύπωσηToolStripMenuItem.Text = "Void print"
            ΠεριβάλλονΕκτυπωτήToolStripMenuItem.Text = "Multible print"
            ΠερισκόπησηΕκτύπωσηςToolStripMenuItem.Text = "Preview"
        End If
    End Sub
#End Region

#Region "calculate page total"
    ''' <summary>
    ''' Returns False for every non-spare node, so callers must count non-spares on their own. A
    ''' spare counts if spaces are printed, or if only trailing spaces are dropped and a non-spare
    ''' follows it.
    ''' </summary>
    Private Function printSpare(node As ElectricalOMCommon.Tree.TreeNode) As Boolean
        If node.Name.StartsWith("Spare") Then
            If RadioButton3.Checked = True Or (RadioButton5.Checked And Not isLastSpare(node)) Then
                Return True
            Else
                Return False
            End If
        Else 'this is not for spare
            Return False
        End If
    End Function

    ''' <summary>
    ''' True only when the node is a spare and every sibling from it to the end of its parent is
    ''' also a spare. For siblings A, Spare1, B, Spare2, Spare3, Spare1 gives False because B
    ''' follows, and Spare2 gives True. The node must have a parent.
    ''' </summary>
    Private Function isLastSpare(node As ElectricalOMCommon.Tree.TreeNode) As Boolean
        Dim retVal As Boolean = False
        If node.Name.StartsWith("Spare") Then
            Dim nodeIsALastSpare As Boolean
            nodeIsALastSpare = False
            'Search if there are others circuit other than spare after the spare(node)
            For cnt = node.Index To node.Parent.Nodes.Count - 1
                ' The flag is set when a non-spare follows, so the result is its negation.
                If Not node.Parent.Nodes(cnt).Name.StartsWith("Spare") Then
                    nodeIsALastSpare = True
                    Exit For
                End If
            Next
            If Not nodeIsALastSpare Then
                retVal = True
            End If
        End If
        Return retVal
    End Function

    Private Function calculateExtraPages()
        Dim pageCount As Integer = 0
        ExtraPageHMY = 0
        Dim pgTotal As Integer = 0
        Dim TotalPgTotal As Integer = 0
        Dim pageLimits As Integer = page_limits_other
        Dim extraPage As Integer = 0
        Dim otherPgTotal As Integer = 0
#Region "main"
        For Each el In MainsInFirstPage
            Dim type As Integer = el.type
            ' An element of type 3 with ThreePhaseSetting 2 takes one slot instead of three.
            If el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element AndAlso type = 3 AndAlso el.TypeElement.ThreePhaseSetting = 2 Then type = 1

            If el.Name.StartsWith("Spare") And printSpare(el) Then
                pgTotal += type
                TotalPgTotal += type
            ElseIf Not el.Name.StartsWith("Spare") Then
                pgTotal += type
                TotalPgTotal += type
            End If
            ' A three-slot entry that overflows moves whole to the next page. With a limit of 20
            ' and 19 used, adding 3 makes 22, so 1 empty slot is padded into pgTotal and the new
            ' page starts at 3. No break happens at the first or last entry.
            If type = 3 AndAlso TotalPgTotal > pageLimits AndAlso el.Index > 0 AndAlso el.Index < MainsInFirstPage.Count - 1 Then
                pgTotal += (pageLimits - (TotalPgTotal - 3))
                TotalPgTotal = 3
                pageLimits = page_limits_extra
                extraPage += 1
                pageCount += 1
            End If
            ' Set before the full-page check below, so the entry that fills a page keeps that
            ' page's number.
            el.HMYpage = extraPage
            If TotalPgTotal >= pageLimits AndAlso el.Index > 0 AndAlso el.Index < MainsInFirstPage.Count - 1 Then
                TotalPgTotal = 0
                pageLimits = page_limits_extra
                extraPage += 1
                pageCount += 1
            End If
        Next
        extraPagesFromMain = extraPage
#End Region
#Region "others"
        For i = 1 To DBs.Count - 1
            Dim DB = DBs(i)
            otherPgTotal = 0
            TotalPgTotal = 0
            pageLimits = page_limits_other 'first page has 20 limit
            extraPage = 1
            For Each el As ElectricalOMCommon.Tree.TreeNode In DB.Nodes
                If el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Or el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element Or el.Name.StartsWith("Spare") Then

                    Dim type As Integer = CType(el, ElectricalOMCommon.element).type
                    If el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element AndAlso type = 3 AndAlso CType(el, ElectricalOMCommon.element).TypeElement.ThreePhaseSetting = 2 Then type = 1

                    If el.Name.StartsWith("Spare") And printSpare(el) Then
                        otherPgTotal += type
                        TotalPgTotal += type
                    ElseIf Not el.Name.StartsWith("Spare") Then
                        otherPgTotal += type
                        TotalPgTotal += type
                    End If
                    If type = 3 AndAlso TotalPgTotal > pageLimits AndAlso el.Index > 0 AndAlso el.Index < DB.Nodes.Count - 1 Then
                        otherPgTotal += (pageLimits - (TotalPgTotal - 3))
                        TotalPgTotal = 3
                        pageLimits = page_limits_extra
                        extraPage += 1
                        pageCount += 1
                    End If
                    CType(el, ElectricalOMCommon.element).HMYpage = extraPage
                End If
                ' Lies outside the If above, so it is also checked for nodes that were not
                ' counted, though their running total is unchanged.
                If TotalPgTotal >= pageLimits AndAlso el.Index > 0 AndAlso el.Index < DB.Nodes.Count - 1 Then
                    TotalPgTotal = 0
                    pageLimits = page_limits_extra
                    extraPage += 1
                    pageCount += 1

                End If
            Next
            pageCount += 1
        Next
#End Region
        ' Holds the extra pages from the main list plus every page of the other boards. The
        ' function's own return value is always 0.
        ExtraPageHMY = pageCount
        Return 0
    End Function

#End Region

#Region "print"
    Private Sub PrintToolStripMenuItem_Click(sender As Object, e As EventArgs)
        If PrintDialog1.ShowDialog = DialogResult.OK Then
            multiplePages = False
            PrintDocument1.Print()
        End If
    End Sub

    Private Sub PrintPreviewToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Try
            multiplePages = False
            PrintPreviewDialog1.ShowDialog()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub PrintDocument_Form_QueryPageSettings(sender As Object, e As System.Drawing.Printing.QueryPageSettingsEventArgs) Handles PrintDocument1.QueryPageSettings
        ' Only multi-page jobs set the orientation per page, from isCurrPageLandscape; for other
        ' jobs the page settings are left as the printer gives them.
        If multiplePages = True Then
            If isCurrPageLandscape = True Then
                e.PageSettings.Landscape = True
            Else
                e.PageSettings.Landscape = False
            End If
        End If
    End Sub

#End Region



#End Region

End Class
