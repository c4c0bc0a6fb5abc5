' Steps through find results in the tree, keeps the active supply node in step with the name
' stored in TreeView1.ExtendedTag, and handles form activation. Find Next walks the shared list of
' matched nodes through currentFindNode, wrapping at the end and showing the position on the
' button caption. On activation the form maps stateVars("Power") to PowerRunning and the DB/FC
' limits, then calls refreshActiveSupplyStatus and RefreshUndoRedoStatus. SelectPage switches the
' layer before building the schematic PDF.
Imports System.IO
Imports System.IO.Compression
Imports System.Net.Mail
Imports System.Xml.Serialization
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraEditors
Imports System.Drawing.Printing
Imports DevExpress.XtraBars
Imports Newtonsoft.Json
Imports DevExpress.XtraSpreadsheet
Imports System.Security.Cryptography
Imports System.Security.Cryptography.Xml
Imports ElectricalOMCommon
Imports System.Reflection.Emit
Imports ElectricalOMCommon.Schematics
Imports DevExpress.Spreadsheet
Imports ElectricalOM.functions
Imports Path = System.IO.Path
Imports DevExpress.XtraReports.Native
Imports ElectricalOMCommon.Tree
Imports FileInfo = System.IO.FileInfo
Partial Public Class main
    Inherits System.Windows.Forms.Form
    Implements ElectricalOMCommon.Undo.IUndoRedo, ElectricalOMCommon.Undo.IUndoHistoryOwner
    ''' <summary>
    ''' Does nothing until a search has filled list and set currentFindNode, and any exception is
    ''' silently absorbed.
    ''' </summary>
    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButtonFindNext.Click
        Try
            If list IsNot Nothing AndAlso currentFindNode IsNot Nothing Then
                ' If currentFindNode is not in list, IndexOf gives -1, so the code below selects
                ' list(0) and the caption becomes (1/n), because idx + 2 = 1.
                Dim idx = list.IndexOf(currentFindNode)
                ' On the last match, wrap back to the first match.
                If idx = list.Count - 1 Then
                    currentFindNode = list(0)
                    TreeView1.SelectedNode = list(0)
                    CType(list(0), TreeNode).EnsureVisible()
                    If lang = "_en" Then
                        ToolStripButtonFindNext.Text = "Next "
                    Else
                        ToolStripButtonFindNext.Text = "Επόμενο "
                    End If
                    ' With 5 matches the English caption reads "Next (1/5)".
                    ToolStripButtonFindNext.Text = ToolStripButtonFindNext.Text & "(1/" & list.Count & ")"
                    Exit Sub
                End If
                currentFindNode = list(idx + 1)
                TreeView1.SelectedNode = currentFindNode
                CType(currentFindNode, TreeNode).EnsureVisible()
                If lang = "_en" Then
                    ToolStripButtonFindNext.Text = "Next "
                Else
                    ToolStripButtonFindNext.Text = "Επόμενο "
                End If
                ' idx is the zero-based position of the old node, so the new node is number idx +
                ' 2 counting from one; moving from index 2 of 5 shows "(4/5)".
                ToolStripButtonFindNext.Text = ToolStripButtonFindNext.Text & "(" & CStr(idx + 2) & "/" & list.Count & ")"
            End If


        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Resolves ActiveSupply against the root nodes only: first the one whose Name equals
    ''' ExtendedTag, otherwise the existing ActiveSupply if it still belongs to a tree, otherwise
    ''' Nodes(0). An empty tree clears both and shows a disabled "Ready". In UK forms standalone
    ''' mode or while nodes are deserializing, nothing runs and Nothing is returned instead of 0.
    ''' </summary>
    Private Function refreshActiveSupplyStatus(Optional UndoRedoFlaf As Boolean = False)
        If Not UKFormsStandAlone AndAlso Not ElectricalOMCommon.Tree.TreeNode._deserializing Then
            If TreeView1.Nodes.Count = 0 Then
                ToolStripStatusLabel1.Text = "Ready"
                ToolStripStatusLabel1.Enabled = False
                ActiveSupply = Nothing
                TreeView1.ExtendedTag = ""
            Else
                If Not TreeView1.ExtendedTag = "" Then
                    Dim exist As Boolean = False
                    For Each s As ElectricalOMCommon.Tree.TreeNode In TreeView1.Nodes
                        If TreeView1.ExtendedTag = s.Name Then
                            ' Selecting the node happens only for undo/redo callers; activation
                            ' passes False.
                            If UndoRedoFlaf Then
                                TreeView1.SelectedNode = s
                            End If
                            exist = True
                            ActiveSupply = s
                            TreeView1.ExtendedTag = s.Name
                            ' While FromOpen is set the strip text is left alone, but the label is
                            ' still enabled.
                            If Not FromOpen Then UpdateStatusStrip()
                            ToolStripStatusLabel1.Enabled = True
                            Exit For
                        End If
                    Next
                    If Not exist Then
                        If TreeView1.Nodes.Count = 0 Then
                            ToolStripStatusLabel1.Text = "Ready"
                            ToolStripStatusLabel1.Enabled = False
                            ActiveSupply = Nothing
                            TreeView1.ExtendedTag = ""
                        Else
                            ' A node that was removed no longer has a TreeView, so it cannot stay
                            ' active.
                            If ActiveSupply IsNot Nothing AndAlso ActiveSupply.TreeView IsNot Nothing Then
                                TreeView1.ExtendedTag = CType(ActiveSupply, TreeNode).Name
                            Else
                                ActiveSupply = TreeView1.Nodes(0)
                                TreeView1.ExtendedTag = CType(ActiveSupply, TreeNode).Name
                            End If
                            UpdateStatusStrip()
                            ToolStripStatusLabel1.Enabled = True
                        End If
                    End If
                Else
                    If TreeView1.Nodes.Count = 0 Then
                        ToolStripStatusLabel1.Text = "Ready"
                        ToolStripStatusLabel1.Enabled = False
                        ActiveSupply = Nothing
                        TreeView1.ExtendedTag = ""
                    Else
                        ActiveSupply = TreeView1.Nodes(0)
                        TreeView1.ExtendedTag = CType(ActiveSupply, TreeNode).Name
                        UpdateStatusStrip()
                        ToolStripStatusLabel1.Enabled = True
                    End If
                End If
            End If
            Return 0
        End If
    End Function
    Private Sub main_SH(sender As Object, e As EventArgs) Handles Me.Activated
        If Not (UnderCloasing) Then
            ' When stateVars("IsReg") is false, both _MainForm and this form close and no tier or
            ' status work runs.
            If Not stateVars("IsReg") Then
                _MainForm.Close()
                Me.Close()
                Exit Sub
            End If
            ' Marks this window as the one _MainForm treats as active.
            _MainForm.ActiveMain = Me
            If Not UKFormsStandAlone Then
                If ElectricalCalc Then
                    SetCulture(True)
                    ΕπιμέρουςΠίνακαςΔιανομήςToolStripMenuItem.Visible = True
                    ' Checks run in order, and all but the first two use Contains, so the first
                    ' substring that matches wins. For example, "PROFESSIONAL" gives a 15 DB limit
                    ' and no FC limit, and any unmatched value falls to Free with no limits.
                    If stateVars("Power") = "EDUCATION" Then
                        PowerRunning = Power.Education
                        EnableLimit = False
                        EnableFCLimit = False
                    ElseIf stateVars("Power") = "EDUCATIONCY" Then
                        PowerRunning = Power.Education
                        EnableLimit = False
                        EnableFCLimit = False
                    ElseIf stateVars("Power").ToString.Contains("ULTIMATE") Then
                        PowerRunning = Power.Ultimate
                        EnableLimit = False
                        EnableFCLimit = False
                    ElseIf stateVars("Power").ToString.Contains("PROFESSIONAL") Then
                        PowerRunning = Power.Professional
                        DBLimit = 15
                        EnableLimit = True
                        EnableFCLimit = False
                    ElseIf stateVars("Power").ToString.Contains("ADVANCED") Then
                        PowerRunning = Power.Advanced
                        DBLimit = 30
                        EnableLimit = True
                        EnableFCLimit = False
                    ElseIf stateVars("Power").ToString.Contains("LIMITED") Then
                        PowerRunning = Power.Limited
                        DBLimit = 4
                        EnableLimit = True
                        FCLimit = 36
                        EnableFCLimit = True
                    ElseIf stateVars("Power").ToString.Contains("SINGLE") Then
                        ' The SINGLE tier also turns on standalone mode, which makes later
                        ' activations skip this whole block and makes refreshActiveSupplyStatus do
                        ' nothing.
                        PowerRunning = Power.UKFormsStandalone
                        DBLimit = 1
                        EnableLimit = True
                        FCLimit = 1
                        EnableFCLimit = True
                        UKFormsStandAlone = True
                    Else
                        PowerRunning = Power.Free
                        EnableLimit = False
                        EnableFCLimit = False
                    End If
                End If
                ' This can only run on the activation where the SINGLE branch fired, because the
                ' enclosing check excludes standalone mode.
                If UKFormsStandAlone Then stateVars("Power") = "UK Forms"

                ' Each refresh is wrapped on its own so that a failure here still lets the
                ' undo/redo state refresh.
                Try
                    refreshActiveSupplyStatus(False)
                Catch ex As Exception

                End Try
                Try
                    RefreshUndoRedoStatus()

                Catch ex As Exception

                End Try
            End If
        End If

    End Sub

    ''' <summary>
    ''' The layer has to be selected and the frame's project info refreshed before getSchematicPdf,
    ''' so the returned PDF reflects page i.
    ''' </summary>
    Public Function SelectPage(i As Integer) As String
        LayersComboBox.SelectedIndex = i
        SetProjectInfoToFrame()

        Return getSchematicPdf()
    End Function

End Class
