' Handles two jobs for a project form: closing it, and finding tree nodes by text from the
' toolbar. On close, it asks whether to save unsaved changes and may cancel the close. Once a
' close goes ahead, it tears down the form's editors, viewers, timers, image lists, undo histories
' and event handlers, and removes the form from the shared project data. Three handlers drive the
' search and share the fields list, currentFindNode and ToolStripButton1Pressed. The Find button
' collects the matches. The text box's KeyDown handler turns Enter into Find or Find Next, and
' TextChanged resets the state so that an edited query starts a new search.
Imports PelmeRa.Primitives
Imports System.Xml, System.IO
Imports PelmeRa.Library
Imports System.IO.Compression
Imports ElectricalOMCommon.Common
Imports ElectricalOMCommon.Electrical2OMeditionFunctions
Imports ElectricalOMCommon.Generic
Imports JalnoRix
Imports ElectricalOMCommon.Circuits
Imports ElectricalOMCommon.Generic.Enumerations
Imports PelmeRa.Dimensions.LeadENUM
Imports ElectricalOMCommon.ModbusServer
Imports ElectricalOMCommon.Generic.Voltage
Imports DevExpress.XtraSplashScreen
Imports ElectricalOMCommon.Common.LinkedOMObject
Imports rp = DevExpress.XtraReports.UI
Imports PelmeRa.Calculations
Imports ElectricalOMCommon.Generic.enumerations.ID
Imports System.Runtime.InteropServices

Imports DevExpress.XtraBars
Imports PelmeRa
Imports ElectricalOMCommon.EnumDependencies
Imports System.Xml.Serialization
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Base
Imports ElectricalOMCommon.GEMulticubeFunctions
Imports DevExpress.XtraGrid
Imports ElectricalOMCommon.CoreObjCommon
Imports System.Net.Mail
Imports ElectricalOMCommon.ICoreObject
Imports DevExpress.XtraSpreadsheet
Imports ElectricalOMCommon.GIS

Imports ElectricalOMConnectionCore
Imports DevExpress.XtraGauges.Core.Base
Imports ElectricalOMCommon.Generic.Complex
Imports DevExpress.XtraGauges.Win
Imports DevExpress.XtraGauges.Core.Model
Imports DevExpress.LookAndFeel
Imports System.Threading.Channels
Imports MiviTro.Geometry
Imports ElectricalOMCommon.Undo
Imports System.ComponentModel.Design.ObjectSelectorEditor
Imports ElectricalOMCommon.Generic.Shapes
Imports ElectricalOMCommon.ControlSuspendLayout
Partial Public Class main
    Inherits System.Windows.Forms.Form
    Implements IUndoRedo, IUndoHistoryOwner

    ''' <summary>
    ''' FormClosing handler. When mainform.ForceClose is set it does nothing, so there is no prompt
    ''' and no teardown. The ClosedCompleted flag makes the prompt and teardown run at most once per
    ''' form, because it is set just before teardown starts.
    ''' </summary>
    Private Sub main_closing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim DialogResult As DialogResult

        ' CancelClose is cleared on every closing attempt and set to True only when this attempt
        ' ends up cancelled, so it reflects only the latest attempt.
        CancelClose = False
        RootContainer._MouseOverFigure = Nothing

        If Not mainform.ForceClose Then
            If Not ClosedCompleted Then
                e.Cancel = False

                ' An isSave value of "*" marks unsaved changes. With any other value no prompt
                ' appears and the close continues straight to teardown.
                If isSave = "*" Then

                    Me.Activate()

                    ' A throwaway TopMost form is used as the message box owner and is disposed
                    ' once the answer is known, whichever branch showed the box.
                    Dim msgb As System.Windows.Forms.Form = New Form With {.TopMost = True}
                    ' An unsaved project with no file path is shown by FIRST_NAME. A saved one is
                    ' shown by its full path. lang "_en" picks English text, and any other value
                    ' picks Greek.
                    If FILENAME_PATH = "" Then

                        If lang = "_en" Then
                            DialogResult = MessageBox.Show(msgb, "Save changes?" & vbNewLine & FIRST_NAME, "ElectricalOM Project", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                        Else
                            DialogResult = MessageBox.Show(msgb, "θέλετε να αποθηκευτούν οι αλλαγές;" & vbNewLine & FIRST_NAME, "ElectricalOM Project", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))

                        End If


                    Else

                        If lang = "_en" Then
                            DialogResult = MessageBox.Show(msgb, "Save changes?" & vbNewLine & FILENAME_PATH, "ElectricalOM Project", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                        Else
                            DialogResult = MessageBox.Show(msgb, "θέλετε να αποθηκευτούν οι αλλαγές;" & vbNewLine & FILENAME_PATH, "ElectricalOM Project", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                        End If
                    End If
                    msgb.Dispose()

                    If DialogResult = Windows.Forms.DialogResult.Yes Then

                        ' saveisok is set to 1 before the save call. If it reads 0 afterwards, the
                        ' save is treated as failed and the close is cancelled. The exception is
                        ' when isUnhadleExeption is True, in which case the form closes anyway.
                        saveisok = 1
                        Functions._MainForm.SaveToolStripMenuItem_Click(Me, Nothing)


                        If saveisok = 0 And isUnhadleExeption = False Then
                            e.Cancel = True
                        End If
                    ElseIf DialogResult = Windows.Forms.DialogResult.No Then

                    ElseIf DialogResult = Windows.Forms.DialogResult.Cancel Then
                        ' Cancel keeps the form open unless isUnhadleExeption is True. Choosing No
                        ' leaves e.Cancel False, so the changes are discarded and teardown
                        ' follows.
                        If isUnhadleExeption = False Then
                            e.Cancel = True
                        End If
                    End If


                End If

                If e.Cancel = True Then
                    CancelClose = True

                    ' When this close is cancelled, the other MDI children whose ClosedCompleted
                    ' is already True are closed again. Close re-enters this handler, where the
                    ' ClosedCompleted guard skips both the prompt and the teardown.
                    For Each form As main In Functions._MainForm.MdiChildren

                        If form IsNot Me Then
                            If form.ClosedCompleted Then
                                form.Close()
                            End If

                        End If
                    Next
                End If

                If e.Cancel = False Then

                    ' Both flags are set before any teardown step. A repeated FormClosing for this
                    ' form then bypasses the whole block instead of disposing things twice.
                    UnderCloasing = True
                    ClosedCompleted = True

                    TreeView1._closing = True
                    CloseOperationSequence()

                    Try
                        ' Any visible wait form is closed before a new one is shown, so only one
                        ' is open during teardown. It is closed again near the end of teardown.
                        If SplashScreenManager1.IsSplashFormVisible Then
                            SplashScreenManager1.CloseWaitForm()
                        End If
                        SplashScreenManager1.ShowWaitForm()
                        SplashScreenManager1.SetWaitFormDescription("")

                    Catch ex As Exception

                    End Try

                    ' The outer Try wraps all of teardown. An exception that the inner Try blocks
                    ' do not catch silently skips the remaining steps, and the form still closes
                    ' because e.Cancel is already False.
                    Try
                        If _switches_configuration_form IsNot Nothing Then
                            _switches_configuration_form.Close()
                            _switches_configuration_form = Nothing
                        End If
                        Revit.rvt_main = Nothing


                        Me.MultiThreadSWBs = Nothing
                        Me.MultiThreadDbs = Nothing
                        Me.ElementsDescriptionNeedsUpdate = Nothing
                        Me.ParallelDbsLoadRecalced = Nothing


                        Me.SPDs = Nothing

                        Me.MotorsToContribute = Nothing
                        Me.MotorsInNetwork = Nothing
                        ' The editors' pvchecks objects keep an FCE reference. It is cleared here,
                        ' before the editors themselves are disposed further down.
                        If _FinalCircuitEditor1 IsNot Nothing AndAlso _FinalCircuitEditor1.pvchecks IsNot Nothing Then
                            _FinalCircuitEditor1.pvchecks.FCE = Nothing
                        End If
                        If _DBCircuitEditor1 IsNot Nothing AndAlso _DBCircuitEditor1.pvchecks IsNot Nothing Then
                            _DBCircuitEditor1.pvchecks.FCE = Nothing
                        End If
                        If AdditionalCircuitComponents IsNot Nothing Then
                            AdditionalCircuitComponents.Close()
                            AdditionalCircuitComponents = Nothing
                        End If
                        Try
                            ' The ".eomaccess" file next to the project file is deleted if
                            ' present. Any IO failure is swallowed so that closing continues.
                            If IO.File.Exists(FILENAME_PATH & ".eomaccess") Then
                                IO.File.Delete(FILENAME_PATH & ".eomaccess")
                            End If
                        Catch ex As Exception

                        End Try

                        ' The project info control is detached from its parent and disposed first.
                        ' Then the Options back-reference to this form is cleared and Options
                        ' itself is disposed.
                        With Options
                            .ProjectInfoControl1._ProjectInfo = Nothing
                            .ProjectInfoControl1.Parent.Controls.Remove(.ProjectInfoControl1)
                            .ProjectInfoControl1.Dispose()
                            .main = Nothing


                            .Dispose()
                        End With


                        ' Removes this form from the shared ProjectsData list.
                        ElectricalOMCommon.Functions._GlobalData.ProjectsData.Remove(Me)

                        ' Painting is suspended for the whole teardown and resumed by
                        ' ResumePaint(Me, False) after MakeActiveMainNull.
                        SuspendPaint(Me)

                        Try
                            UndoObjectsHistory.ClearAll()
                            UndoObjectsHistory = Nothing
                        Catch ex As Exception

                        End Try

                        Try
                            ' paste(0) on the main form holds either a single tree node or a list
                            ' of tree nodes. If the first node's tag is a circuit whose layer name
                            ' is found in this form's active schematic document, the paste slot is
                            ' cleared. That way the buffer stops referring to a circuit drawn in
                            ' the closing project. For a list, only element 0 is checked.
                            If Functions._MainForm.paste(0) IsNot Nothing Then
                                If TypeOf Functions._MainForm.paste(0) Is ElectricalOMCommon.Tree.TreeNode Then
                                    If TypeOf Functions._MainForm.paste(0).Tag Is CircuitOM Then
                                        Dim c As CircuitOM = Functions._MainForm.paste(0).Tag
                                        If _schematics_control.ActiveDoc.Layers.FindName(c.Layer(False).Name) IsNot Nothing Then
                                            Functions._MainForm.paste(0) = Nothing
                                        End If
                                    End If
                                ElseIf TypeOf Functions._MainForm.paste(0) Is List(Of ElectricalOMCommon.Tree.TreeNode) Then
                                    If Functions._MainForm.paste(0).Count > 0 AndAlso TypeOf Functions._MainForm.paste(0)(0).Tag Is CircuitOM Then
                                        Dim c As CircuitOM = Functions._MainForm.paste(0)(0).Tag
                                        If _schematics_control.ActiveDoc.Layers.FindName(c.Layer(False).Name) IsNot Nothing Then
                                            Functions._MainForm.paste(0) = Nothing
                                        End If
                                    End If

                                End If
                            End If
                        Catch ex As Exception

                        End Try


                        Me.CloseColorGroups()
                        Me.CloseResize()
                        Me.CloseSupplySelection()


                        Try
                            If revitTimer Is Nothing = False Then revitTimer.Stop()
                        Catch ex As Exception

                        End Try
                        Try

                            Me.TreeView1.ClearUndo()
                            Me.TreeView1.SelectedNode = Nothing
                            ' The PropertyGrid handlers are removed before SelectedObject is set
                            ' to Nothing. Clearing the selection raises SelectedObjectsChanged,
                            ' and this ordering keeps that event from reaching this form's handler
                            ' during teardown.
                            RemoveHandler PropertyGrid.SelectedObjectsChanged, AddressOf PropertyGrid_SelectedObjectsChanged
                            RemoveHandler PropertyGrid.PropertyValueChanged, AddressOf PropertyGrid_PropertyValueChanged
                            PropertyGrid.SelectedObject = Nothing
                            PropertyGrid.Dispose()
                        Catch ex As Exception

                        End Try

                        Try     'Nothing the dragging treenodes
                            ' Clears the main form's drag-and-drop source and target nodes so they
                            ' no longer point into this project's tree.
                            Functions._MainForm.e_dropnode = Nothing
                            Functions._MainForm.e_targetnode = Nothing
                        Catch ex As Exception

                        End Try

                        Try

                            ' The certificate form that is currently active is closed with
                            ' CloseCertificate(False).
                            If UKForms IsNot Nothing AndAlso UKForms.ActiveCertificateForm IsNot Nothing Then
                                UKForms.ActiveCertificateForm.CloseCertificate(False)
                            End If
                            'certificates
                            If UKForms IsNot Nothing AndAlso UKForms.ActiveCertificates.Count > 0 Then
                                ' ActiveCertificates is copied into a separate list before any
                                ' form is closed. The close loop then never enumerates a
                                ' collection that closing a certificate could change.
                                Dim cert_list As List(Of WelneZo.CertificateFormContainer) = New List(Of WelneZo.CertificateFormContainer)
                                For Each cert As System.Windows.Forms.Form In UKForms.ActiveCertificates

                                    cert_list.Add(cert)
                                Next

                                For Each cert In cert_list
                                    cert.Close()
                                Next

                            End If

                        Catch ex As Exception

                        End Try

                        Try

                            ' The timers are stopped before they are disposed, so no tick runs
                            ' against half-released state.
                            Timer2.Stop()
                            AutoSaveTimer.Stop()
                            ToolTipTree.RemoveAll()
                            ToolTip2.RemoveAll()
                            ToolTip3.RemoveAll()

                            Timer2.Dispose()
                            AutoSaveTimer.Dispose()
                            ToolTipTree.Dispose()
                            ToolTip2.Dispose()
                            ToolTip3.Dispose()
                        Catch ex As Exception

                        End Try
                        If FormTabPages IsNot Nothing Then

                            ' Each tab page is closed in its own Try, so one failing page does not
                            ' stop the rest from closing.
                            For Each page As FormTabPage In FormTabPages
                                Try
                                    page.Close()
                                Catch ex As Exception

                                End Try
                            Next
                        End If
                        report_supply = Nothing
                        activeImageList = Nothing

                        Me.TreeView1.ImageList = Nothing


                        Try

                            ' These tree events call back into this form. They are unsubscribed
                            ' before the tree's _net, _main and _doc references are cleared below.
                            RemoveHandler TreeView1.NeedsFloatingMenuItemUpdate, AddressOf NeedsFloatingMenuItemUpdateHandler
                            RemoveHandler TreeView1.NeedsReplacementAction, AddressOf _add_fields_replacement_action
                            RemoveHandler TreeView1.NeedsBeginUndo, AddressOf _NeedsBeginUndoHandler
                            RemoveHandler TreeView1.NeedsEndUndo, AddressOf _NeedsEndUndoHandler
                            RemoveHandler TreeView1.NeedsUpdateCalcs, AddressOf _NeedsUpdateCalcsHandler
                            RemoveHandler TreeView1.NeedsDoInformation, AddressOf _NeedsDoingSomethingInformation
                            RemoveHandler TreeView1.NeedsUndoSessionID, AddressOf _NeedsUndoSessionIdHandler
                            RemoveHandler TreeView1.NeedsUndoObject, AddressOf _NeedsObjectUndo
                            RemoveHandler TreeView1.NeedsUnderUndoInformation, AddressOf _NeedsUnderUndoInformationHandler
                            RemoveHandler TreeView1.NeedsUndoInformation, AddressOf _NeedsUndoInformationHandler
                            RemoveHandler TreeView1.NeedsTrackBarUpdate, AddressOf _update_trackbar



                            RemoveHandler TreeView1.NeedsTrackBarUpdate, AddressOf _update_trackbar





                        Catch ex As Exception

                        End Try

                        _LocalActiveSupplyForCalcs = Nothing

                        SuppliesToRecalculate = Nothing

                        TreeView1._net = Nothing
                        TreeView1._main = Nothing
                        TreeView1._doc = Nothing

                        Try
                            ' The discrimination-study teardown is skipped when UKFormsStandAlone
                            ' is set.
                            If Not UKFormsStandAlone Then


                                ' The settings control is cleared and removed from its parent
                                ' before it is disposed.
                                DiscriminationStudyControl1.PdViewer1.PdSettings1.ClearPDselector()
                                DiscriminationStudyControl1.PdViewer1.PdSettings1.Clear()
                                If DiscriminationStudyControl1.PdViewer1.PdSettings1.Parent IsNot Nothing Then
                                    DiscriminationStudyControl1.PdViewer1.PdSettings1.Parent.Controls.Remove(DiscriminationStudyControl1.PdViewer1.PdSettings1)

                                End If


                                DiscriminationStudyControl1.PdViewer1.PdSettings1.Dispose()

                                ' The curve viewer's device and settings references are dropped,
                                ' and its model entities and document contents are cleared. Only
                                ' then are the viewer and its PdViewer1 container disposed, in
                                ' that order.
                                DiscriminationStudyControl1.PdViewer1.CurveViewer1.ActiveDevs = Nothing
                                DiscriminationStudyControl1.PdViewer1.CurveViewer1._ActiveDevice = Nothing
                                DiscriminationStudyControl1.PdViewer1.CurveViewer1._ActiveSetting = Nothing
                                DiscriminationStudyControl1.PdViewer1.CurveViewer1.PDSettings = Nothing

                                DiscriminationStudyControl1.PdViewer1.CurveViewer1.PDSettings = Nothing

                                DiscriminationStudyControl1.PdViewer1.CurveViewer1.ActiveDoc.Model.Entities.RemoveAll()
                                DiscriminationStudyControl1.PdViewer1.CurveViewer1.ActiveDoc.ClearAll()
                                DiscriminationStudyControl1.PdViewer1.CurveViewer1.ActiveDoc.ClearEraseItems()
                                DiscriminationStudyControl1.PdViewer1.CurveViewer1.Dispose()
                                DiscriminationStudyControl1.PdViewer1.Dispose()

                            End If
                        Catch ex As Exception

                        End Try

                        Try
                            ' Plan.ReleaseResources is called only when PlanIfBuilt is not
                            ' Nothing.
                            If PlanIfBuilt IsNot Nothing Then
                                Plan.ReleaseResources()
                            End If

                        Catch ex As Exception

                        End Try

                        If Not UKFormsStandAlone Then

                            Try
                                ' The schematic root is disposed only in the non-standalone case
                                ' and only if the schematics control exists.
                                If _schematics_control IsNot Nothing Then _schematics_control._ptr_root._dispose()

                            Catch ex As Exception

                            End Try
                        End If

                        Try


                            ' The tree's ImageList is detached before the image lists are cleared
                            ' and disposed, so the tree no longer refers to a disposed list.
                            Me.TreeView1.ImageList = Nothing
                            Me.ImageList1.Images.Clear()
                            Me.ImageList2.Images.Clear()
                            Me.ImageList5.Images.Clear()
                            Me.ImageList6.Images.Clear()


                            Me.ImageList1.Dispose()
                            Me.ImageList2.Dispose()
                            Me.ImageList3.Dispose()
                            Me.ImageList5.Dispose()
                            Me.ImageList6.Dispose()

                            Me.ImageList1 = Nothing
                            Me.ImageList2 = Nothing
                            Me.ImageList3 = Nothing
                            Me.ImageList5 = Nothing
                            Me.ImageList6 = Nothing


                            activeImageList = Nothing



                            LastDb = Nothing


                            If Me._ExtraDocsForm IsNot Nothing Then
                                Try
                                    Me._ExtraDocsForm.Close()
                                Catch ex As Exception

                                End Try
                            End If


                            ' Before each editor is disposed, its flag_load is reset to 0 and its
                            ' new_main and this references are cleared. The DB editor's
                            ' LoadFromSpacesControl1 also loses its _main reference and is
                            ' disposed first.
                            If _DBCircuitEditor1 IsNot Nothing Then
                                If _DBCircuitEditor1.LoadFromSpacesControl1 IsNot Nothing Then
                                    _DBCircuitEditor1.LoadFromSpacesControl1._main = Nothing
                                    _DBCircuitEditor1.LoadFromSpacesControl1.Dispose()
                                End If

                                _DBCircuitEditor1.flag_load = 0
                                _DBCircuitEditor1.new_main = Nothing
                                _DBCircuitEditor1.this = Nothing
                                _DBCircuitEditor1.Dispose()
                            End If
                            If _FinalCircuitEditor1 IsNot Nothing Then

                                _FinalCircuitEditor1.flag_load = 0
                                _FinalCircuitEditor1.new_main = Nothing
                                _FinalCircuitEditor1.this = Nothing
                                _FinalCircuitEditor1.Dispose()
                            End If


                            If _FinalCircuitEditorForGrid IsNot Nothing Then
                                _FinalCircuitEditorForGrid.flag_load = 0
                                _FinalCircuitEditorForGrid.new_main = Nothing
                                _FinalCircuitEditorForGrid.this = Nothing
                                _FinalCircuitEditorForGrid.Dispose()
                            End If

                            ' Both the undo and the redo stacks are emptied before the history
                            ' itself is released.
                            UndoHistory.ClearUndo()
                            UndoHistory.ClearRedo()

                            UndoHistory = Nothing

                            _symbols_library_control.__doc = Nothing


                            warning_elements = Nothing
                        Catch ex As Exception

                        End Try


                        Try
                            ' Closes the wait form that was shown at the start of teardown.
                            If SplashScreenManager1.IsSplashFormVisible Then
                                SplashScreenManager1.CloseWaitForm()
                            End If
                        Catch ex As Exception

                        End Try

                        Try
                            ' The main form is told to drop this form as its active project. This
                            ' is the last step before painting resumes.
                            Functions._MainForm.MakeActiveMainNull(Me)
                        Catch ex As Exception

                        End Try

                        ResumePaint(Me, False)


                        ' When the close comes from Application.Exit, the form is neither hidden
                        ' nor detached. In any other case it is hidden and its Parent is cleared.
                        If Not e.CloseReason = CloseReason.ApplicationExitCall Then
                            Me.Hide()

                            Me.Parent = Nothing
                        End If

                    Catch ex As Exception

                    End Try

                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Editing the query ends the current search. ToolStripButton1Pressed goes False and the Next
    ''' button and its separator are hidden, so the next Enter runs a fresh Find instead of Find
    ''' Next.
    ''' </summary>
    Private Sub ToolStripTextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripTextBox1.TextChanged
        ToolStripButton1Pressed = False
        ToolStripButtonFindNext.Visible = False
        ToolStripSeparator28.Visible = False
    End Sub

    ''' <summary>
    ''' Wired to KeyDown. After a search, a key press clicks Find Next when the Next button is
    ''' visible and more than one match exists. Before a search, only Enter acts, by clicking Find.
    ''' In both cases Enter is marked handled and suppressed so the text box does not process it
    ''' further.
    ''' </summary>
    Private Sub ToolStripTextBox1_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ToolStripTextBox1.KeyDown
        If ToolStripButton1Pressed Then
            If ToolStripButtonFindNext.Visible AndAlso list IsNot Nothing AndAlso list.Count > 1 Then
                ToolStripButtonFindNext.PerformClick()
            End If
            ' Focus is put back on the text box because PerformClick and Find's
            ' ToolStripButtonFindNext.Select can move it to the toolbar button.
            ToolStripTextBox1.Focus()
            If e.KeyCode = Keys.Enter Then
                e.Handled = True
                e.SuppressKeyPress = True

            End If
        Else
            If e.KeyCode = Keys.Enter Then
                ToolStripButtonFind.PerformClick()
                ToolStripTextBox1.Focus()
                e.Handled = True
                e.SuppressKeyPress = True
            End If
        End If

    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonFind.Click
        ' Without an ActiveSupply the search does nothing, and the previous list and state stay
        ' unchanged.
        If ActiveSupply Is Nothing Then
            Return
        End If
        ' Each Find starts with a new match list and no current match. ToolStripButton1Pressed is
        ' set even when the query is empty. In that case the list stays empty and the Next button
        ' stays hidden, so a following Enter does nothing.
        list = New List(Of ElectricalOMCommon.Tree.TreeNode)
        currentFindNode = Nothing
        ToolStripButtonFindNext.Visible = False
        ToolStripSeparator28.Visible = False
        ToolStripButton1Pressed = True

        If ToolStripTextBox1.Text.Length > 0 Then
            ' Every root node of the tree is passed to searchByText along with the lowercased
            ' query, and the matches accumulate in list.
            For Each node As ElectricalOMCommon.Tree.TreeNode In TreeView1.Nodes
                searchByText(list, node, ToolStripTextBox1.Text.ToLower())
            Next
            ' The Next button appears only when there are two or more matches. With exactly one
            ' match, that node is selected and there is nothing to step to.
            If list.Count > 1 Then
                ToolStripButtonFindNext.Visible = True
                ToolStripSeparator28.Visible = True
                If lang = "_en" Then
                    ToolStripButtonFindNext.Text = "Next "
                Else
                    ToolStripButtonFindNext.Text = "Επόμενο "
                End If


                ' The counter always starts at 1 because the first match is selected below. With 3
                ' matches in English the button reads "Next (1/3)".
                ToolStripButtonFindNext.Text += "(1/" & list.Count & ")"
                ToolStripButtonFindNext.Select()

            End If


            If list.Count = 0 Then
                If lang = "_en" Then
                    MessageBox.Show("No circuits found!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                Else
                    MessageBox.Show("Δεν βρέθηκαν κυκλώματα!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                End If

            Else
                ' The first match becomes the tree selection and is scrolled into view. It is also
                ' stored as currentFindNode, the position that Find Next continues from.
                TreeView1.SelectedNode = list(0)

                list(0).EnsureVisible()
                currentFindNode = list(0)
            End If

        End If

    End Sub

End Class
