' Prepares the test-certificate form for printing: it marks the form as unsaved when watched text
' boxes or check boxes change, swaps captions to English, and pre-computes the page each circuit
' row lands on for three page layouts of 9, 21 and 24 lines. The page counts depend on the
' spare-printing option buttons through printSpare and isLastSpare. The print and preview handlers
' clear multiplePages before printing, so QueryPageSettings changes orientation only when
' multi-page printing has set that flag.
Imports ElectricalOMCommon

Partial Public Class VELROTEC_FORMS
    Inherits System.Windows.Forms.Form

    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintPreviewDialog1 As PrintPreviewDialog
    Friend WithEvents PrintDialog1 As PrintDialog
    Friend WithEvents ΠερισκόπησηΕκτύπωσηςToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ΕκτύπωσηToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents RadioButton5 As RadioButton
    Friend WithEvents RadioButton4 As RadioButton
    Friend WithEvents RadioButton3 As RadioButton
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents Button5 As Button

    ''' <summary>
    ''' calculateExtraPages reads entries from index 1 onward, so the entry at index 0 never adds to
    ''' the page counts.
    ''' </summary>
    Friend DBs As List(Of db)
    ''' <summary>
    ''' Does nothing while isLoad is false, so filling controls before loading finishes does not
    ''' mark the form dirty; the EndsWith check keeps repeated edits from stacking asterisks on the
    ''' title.
    ''' </summary>
    Private Sub TxtChange(sender As Object, e As EventArgs)
        If Me.isLoad = True Then
            isSave = "*"
            If Me.Text.EndsWith(" *") = False Then
                Me.Text = Me.Text + " *"
            End If
        End If
    End Sub
    ''' <summary>
    ''' Only direct children of Panel2's panels are wired, and any panel whose name ends in "9" is
    ''' skipped; each call adds another handler, so calling it twice would run TxtChange twice per
    ''' change.
    ''' </summary>
    Private Sub setHandleForTxtCheckbox()
        For Each ctrl As Control In Me.SplitContainer1.Panel2.Controls
            If ctrl.Name.ToString.Contains("Panel") And ctrl.Name.ToString.EndsWith("9") = False Then
                Dim panel As Panel = ctrl
                For Each ctrl2 As Control In panel.Controls
                    If ctrl2.Name.Contains("TextBox") Then
                        AddHandler Ctype(ctrl2, TextBox).TextChanged, AddressOf TxtChange
                    ElseIf ctrl2.Name.Contains("CheckBox") Then
                        AddHandler Ctype(ctrl2, CheckBox).CheckedChanged, AddressOf TxtChange
                    End If
                Next
            End If
        Next
    End Sub
    ''' <summary>
    ''' Only the "_en" language changes captions; any other value leaves the designer texts in
    ''' place.
    ''' </summary>
    Private Sub SetLang()
        If Electrical2OMeditionFunctions.lang = "_en" Then
            Me.Text = "Test Certificates"
            Me.GroupBox4.Text = "Data"
            Me.Button5.Text = "Load data in" + vbCrLf + "all documents"
            Me.GroupBox3.Text = "Options"
            Me.RadioButton3.Text = "Print spaces"
            Me.RadioButton4.Text = "Do not print spaces at all"
            Me.RadioButton5.Text = "Do not print spaces at the end"
            Me.RadioButton1.Text = "Electrical and Mechanical Services"
            Me.RadioButton2.Text = "Electricity Authority of Cyprus"
            Me.Label41.Text = "Right click on the document to print/extract"
            Me.Button3.Text = "Load data"
            Me.Button1.Text = "According to E.A.C"
            Me.Button2.Text = "According to study"
            Me.CheckBox65.Text = "Analytical"
            Me.GroupBox1.Text = "Fill the electric load to the document"
            Me.GroupBox2.Text = "Fill the study data in the document"
            Me.pageTxt = "Page"
            Me.ΕκτύπωσηToolStripMenuItem.Text = "Print"
            Me.ΚενήΕκτύπωσηToolStripMenuItem.Text = "Void print"
            Me.ΠεριβάλλονΕκτυπωτήToolStripMenuItem.Text = "Multible print"
            Me.ΠερισκόπησηΕκτύπωσηςToolStripMenuItem.Text = "Preview"
        End If
    End Sub

    ''' <summary>
    ''' Non-spare nodes return False here; callers test the Spare prefix separately. RadioButton4
    ''' makes every spare return False, RadioButton3 every spare True, and RadioButton5 only spares
    ''' that are not trailing.
    ''' </summary>
    Private Function printSpare(ByVal node As Tree.TreeNode) As Boolean
        If node.Name.StartsWith("Spare") Then
            If Me.RadioButton3.Checked = True Or (Me.RadioButton5.Checked = True And isLastSpare(node) = False) Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' A spare counts as last when it and every later sibling are spares. For siblings A, Spare1,
    ''' B, Spare2, Spare3, Spare1 is False, while Spare2 and Spare3 are True. The node must have a
    ''' parent.
    ''' </summary>
    Private Function isLastSpare(ByVal node As Tree.TreeNode) As Boolean
        Dim retval As Boolean = False
        If node.Name.StartsWith("Spare") Then
            Dim isNotSpare As Boolean = False
            For i As Integer = node.Index To node.Parent.Nodes.Count - 1
                If node.Parent.Nodes(i).Name.StartsWith("Spare") = False Then
                    isNotSpare = True
                    Exit For
                End If
            Next
            If isNotSpare = False Then
                retval = True
            End If
        End If
        Return retval
    End Function

    ''' <summary>
    ''' Assigns every circuit or spare element its page number in each layout and sums per-entry
    ''' page totals into the ExtraPage fields; the return value is always 0.
    ''' </summary>
    Private Function calculateExtraPages() As Object
        Dim page As Integer = 0
        Me.ExtraPageHMY = 0
        Me.ExtraPageVELROTEC = 0
        Me.ExtraPageTEST = 0
        For page = 1 To (Me.DBs.Count - 1)
            Dim db As db = Me.DBs(page)
            Dim lineCounterVELROTEC As Integer = 0
            Dim lineCounterHMY As Integer = 0
            Dim lineCounterTEST As Integer = 0
            ' The enter counters track lines used on the current page for each layout, while the
            ' lineCounter values track total lines including padding.
            Dim enter As Integer = 0
            Dim enter21 As Integer = 0
            Dim enter24 As Integer = 0
            For Each node As Tree.TreeNode In db.Nodes()
                If node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Final_Circuit Or node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.GroupCircuit Or Node.Name.StartsWith("Spare") Then
                    Dim delta As Integer = Ctype(node, element).type
                    ' A three-phase group circuit whose type is 3 is counted as a single line.
                    If node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.GroupCircuit AndAlso delta = 3 AndAlso Ctype(node, element).TypeElement.ThreePhaseSetting = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.Three_Phase Then
                        delta = 1
                    End If
                    ' A skipped spare adds no lines but still runs the page-break check below with
                    ' its delta.
                    If Node.Name.StartsWith("Spare") And printSpare(node) Then
                        lineCounterVELROTEC = lineCounterVELROTEC + delta
                        enter = enter + delta
                        lineCounterHMY = lineCounterHMY + delta
                        enter21 = enter21 + delta
                        lineCounterTEST = lineCounterTEST + delta
                        enter24 = enter24 + delta
                    ElseIf Node.Name.StartsWith("Spare") = False Then
                        lineCounterVELROTEC = lineCounterVELROTEC + delta
                        enter = enter + delta
                        lineCounterHMY = lineCounterHMY + delta
                        enter21 = enter21 + delta
                        lineCounterTEST = lineCounterTEST + delta
                        enter24 = enter24 + delta
                    End If
                    ' A three-line entry must not be split across pages. If enter was 8 and
                    ' becomes 11, the counter is padded by 9-(11-3)=1 line to 12 and enter
                    ' restarts at 3. That gives page ceiling(12/9)=2 before the VELROTEC offset.
                    If delta = 3 Then
                        If enter > 9 Then
                            lineCounterVELROTEC = lineCounterVELROTEC + (9 - (enter - 3))
                            enter = 3
                        End If
                        If enter21 > 21 Then
                            lineCounterHMY = lineCounterHMY + (21 - (enter21 - 3))
                            enter21 = 3
                        End If
                        If enter24 > 24 Then
                            lineCounterTEST = lineCounterTEST + (24 - (enter24 - 3))
                            enter24 = 3
                        End If
                    End If

                    ' Page numbers come from the padded running total divided by each layout's
                    ' lines per page.
                    Ctype(node, element).HMYpage = Math.Ceiling(lineCounterHMY / 21)
                    ' VELROTEC page numbers run one higher than their line count alone gives.
                    Ctype(node, element).AHKpage = Math.Ceiling(lineCounterVELROTEC / 9) + 1
                    Ctype(node, element).TESTpage = Math.Ceiling(lineCounterTEST / 24)

                End If
                ' This runs for every node, so a page exactly filled starts the next entry at line
                ' zero.
                If enter >= 9 Then
                    enter = 0
                End If
                If enter21 >= 21 Then
                    enter21 = 0
                End If
                If enter24 >= 24 Then
                    enter24 = 0
                End If
            Next
            ' Each entry's pages are rounded up separately before being added to the totals.
            Me.ExtraPageHMY += Math.Ceiling(lineCounterHMY / 21)
            Me.ExtraPageVELROTEC += Math.Ceiling(lineCounterVELROTEC / 9)
            Me.ExtraPageTEST += Math.Ceiling(lineCounterTEST / 24)
        Next
        Return 0
    End Function

    Private Sub PrintToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ' multiplePages is cleared only after the user confirms the dialog; cancelling leaves the
        ' flag as it was.
        If Me.PrintDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.multiplePages = False
            Me.PrintDocument1.Print()
        End If
    End Sub

    Private Sub PrintPreviewToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ' Exceptions raised while rendering the preview are shown as a message instead of escaping
        ' the menu handler.
        Try
            Me.multiplePages = False
            Me.PrintPreviewDialog1.ShowDialog()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Orientation is set per page only in multi-page mode; single-document prints keep the
    ''' dialog's page settings.
    ''' </summary>
    Private Sub PrintDocument_Form_QueryPageSettings(sender As Object, e As System.Drawing.Printing.QueryPageSettingsEventArgs) Handles PrintDocument1.QueryPageSettings
        If Me.multiplePages Then
            If Me.isCurrPageLandscape Then
                e.PageSettings.Landscape = True
            Else
                e.PageSettings.Landscape = False
            End If
        End If
    End Sub

End Class
