' Provides the toolbar, notes, status and report-building actions of the certificate form, all
' working on the shared field c and the hosted control _certificate_control. Printing dispatches
' on the runtime type of _certificate_control, and the attachments and limitations dialogs receive
' both c and that control. Notes and the front cover live in two places at once: as CommentsPage
' objects in c.Comments or c.FromCover, and as TabPane1 pages whose Tag holds a CommentsEditor
' pointing back at the same CommentsPage. Adding, removing, renaming and including pages must
' therefore update both sides, and setCommentPageName relies on the Tag being set first. At print
' time AddLimitationsNodesAndAttachmentsToReport turns limitations, included notes and included
' attachments into extra report pages.
Imports System.Data.OleDb
Imports DevExpress.Utils
Imports DevExpress.Utils.Frames
Imports DevExpress.XtraBars.Docking
Imports DevExpress.XtraBars.Docking2010
Imports DevExpress.XtraEditors
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraTab
Imports DevExpress.XtraWaitForm
Imports ElectricalOMCommon
Imports DevExpress.XtraReports.Parameters
Imports MimeKit
Imports Microsoft.Win32
Imports ElectricalOMCommon.Functions
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Navigation

Partial Public Class CertificateForm
    Inherits System.Windows.Forms.UserControl

#Region "Menu"

    ''' <summary>
    ''' Print handler. It shows an error and stops when c is Nothing. Otherwise the first branch
    ''' whose type matches _certificate_control calls that control's print with silentPrint and
    ''' stores the result in silentPrintPdf. When no branch matches, nothing prints and
    ''' silentPrintPdf keeps its previous value.
    ''' </summary>
    Private Sub ToolStripButtonPrint_Click(sender As Object, e As EventArgs) Handles ToolStripButtonPrint.Click
        If c Is Nothing Then
            MessageBox.Show("None selected", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        ' A failure while fetching the logo is swallowed, so printing still goes ahead with
        ' whatever GlobalData.ActiveLogo already held.
        Try
            GlobalData.ActiveLogo = _main.GetLogo
        Catch ex As Exception
        End Try
        Cursor = Cursors.WaitCursor


        ' TypeOf also matches derived types, so if one listed type inherits from another, the
        ' earlier branch wins; keep that in mind when reordering or adding branches.
        If TypeOf _certificate_control Is EICR_TabPages_26 Then

            Dim EICRTP As EICR_TabPages_26 = _certificate_control
            ' CloseEditor ends any in-progress cell edit in the test results grid and saves its
            ' value, so a value still being typed reaches the data before the report is built.
            EICRTP.DB_TestResults1.BandedGridView1.CloseEditor()
            silentPrintPdf = EICRTP.print(silentPrint)

        ElseIf TypeOf _certificate_control Is EICR_TabPages Then

            Dim EICRTP As EICR_TabPages = _certificate_control
            EICRTP.DB_TestResults1.BandedGridView1.CloseEditor()
            silentPrintPdf = EICRTP.print(silentPrint)

        ElseIf TypeOf _certificate_control Is EIC_TabPages Then

            Dim EICTP As EIC_TabPages = _certificate_control
            EICTP.DB_TestResults1.BandedGridView1.CloseEditor()
            silentPrintPdf = EICTP.print(silentPrint)

        ElseIf TypeOf _certificate_control Is EIC_TabPages_22 Then

            Dim EICTP As EIC_TabPages_22 = _certificate_control
            EICTP.DB_TestResults1.BandedGridView1.CloseEditor()
            silentPrintPdf = EICTP.print(silentPrint)

        ElseIf TypeOf _certificate_control Is EIC_TabPages_26 Then

            Dim EICTP As EIC_TabPages_26 = _certificate_control
            EICTP.DB_TestResults1.BandedGridView1.CloseEditor()
            silentPrintPdf = EICTP.print(silentPrint)

        ElseIf TypeOf _certificate_control Is MW_TabPages Then

            ' The minor works, fire alarm, emergency lighting, solar and BS 7909 branches have no
            ' test results grid editor to close before printing.
            Dim EICTP As MW_TabPages = _certificate_control
            silentPrintPdf = EICTP.print(silentPrint)
        ElseIf TypeOf _certificate_control Is MW_TabPages_22 Then

            Dim EICTP As MW_TabPages_22 = _certificate_control
            silentPrintPdf = EICTP.print(silentPrint)
        ElseIf TypeOf _certificate_control Is MW_TabPages_26 Then

            Dim EICTP As MW_TabPages_26 = _certificate_control
            silentPrintPdf = EICTP.print(silentPrint)
        ElseIf TypeOf _certificate_control Is FireAlarm_1_Acceptance_TabPage Then

            Dim EICTP As FireAlarm_1_Acceptance_TabPage = _certificate_control
            silentPrintPdf = EICTP.print(silentPrint)

        ElseIf TypeOf _certificate_control Is FireAlarm_2_Commissioning_TabPage Then

            Dim EICTP As FireAlarm_2_Commissioning_TabPage = _certificate_control
            silentPrintPdf = EICTP.print(silentPrint)

        ElseIf TypeOf _certificate_control Is FireAlarm_3_Design_TabPage Then

            Dim EICTP As FireAlarm_3_Design_TabPage = _certificate_control
            silentPrintPdf = EICTP.print(silentPrint)

        ElseIf TypeOf _certificate_control Is FireAlarm_4_DeviceList_TabPage Then

            Dim EICTP As FireAlarm_4_DeviceList_TabPage = _certificate_control
            silentPrintPdf = EICTP.print(silentPrint)

        ElseIf TypeOf _certificate_control Is FireAlarm_5_Inspection_TabPage Then

            Dim EICTP As FireAlarm_5_Inspection_TabPage = _certificate_control
            silentPrintPdf = EICTP.print(silentPrint)

        ElseIf TypeOf _certificate_control Is FireAlarm_6_Installation_TabPage Then

            Dim EICTP As FireAlarm_6_Installation_TabPage = _certificate_control
            silentPrintPdf = EICTP.print(silentPrint)

        ElseIf TypeOf _certificate_control Is FireAlarm_7_Modification_TabPage Then

            Dim EICTP As FireAlarm_7_Modification_TabPage = _certificate_control
            silentPrintPdf = EICTP.print(silentPrint)

        ElseIf TypeOf _certificate_control Is FireAlarm_8_Verification_TabPage Then

            Dim EICTP As FireAlarm_8_Verification_TabPage = _certificate_control
            silentPrintPdf = EICTP.print(silentPrint)

        ElseIf TypeOf _certificate_control Is FireAlarm_9_Extinguishers_TabPage Then

            Dim EICTP As FireAlarm_9_Extinguishers_TabPage = _certificate_control
            silentPrintPdf = EICTP.print(silentPrint)

        ElseIf TypeOf _certificate_control Is FireAlarm_10_Dwelling_TabPage Then

            Dim EICTP As FireAlarm_10_Dwelling_TabPage = _certificate_control
            silentPrintPdf = EICTP.print(silentPrint)

        ElseIf TypeOf _certificate_control Is EmergencyLighting_1_Small_TabPage Then

            Dim EICTP As EmergencyLighting_1_Small_TabPage = _certificate_control
            silentPrintPdf = EICTP.print(silentPrint)

        ElseIf TypeOf _certificate_control Is EmergencyLighting_3_Inspection_TabPage Then

            Dim EICTP As EmergencyLighting_3_Inspection_TabPage = _certificate_control
            silentPrintPdf = EICTP.print(silentPrint)

        ElseIf TypeOf _certificate_control Is EmergencyLighting_4_Large_TabPage Then

            Dim EICTP As EmergencyLighting_4_Large_TabPage = _certificate_control
            silentPrintPdf = EICTP.print(silentPrint)

        ElseIf TypeOf _certificate_control Is Solar_PV_TabPage Then

            Dim EICTP As Solar_PV_TabPage = _certificate_control
            silentPrintPdf = EICTP.print(silentPrint)

        ElseIf TypeOf _certificate_control Is BS_7909_Tab_Page Then

            Dim EICTP As BS_7909_Tab_Page = _certificate_control
            silentPrintPdf = EICTP.print(silentPrint)

        ElseIf TypeOf _certificate_control Is BS7909_G3_TabPage Then

            Dim EICTP As BS7909_G3_TabPage = _certificate_control
            silentPrintPdf = EICTP.print(silentPrint)

        ElseIf TypeOf _certificate_control Is BS7909_6kVA_Tabpage Then

            Dim EICTP As BS7909_6kVA_Tabpage = _certificate_control
            silentPrintPdf = EICTP.print(silentPrint)

        End If
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens the attachments dialog modally, giving the grid a back-reference to this form plus c
    ''' and the hosted control. Afterwards the form is marked as needing a save whether or not
    ''' anything changed, but only if it was not disposed while the dialog was open.
    ''' </summary>
    Private Sub ToolStripButtonAttachments_Click(sender As Object, e As EventArgs) Handles ToolStripButtonAttachments.Click
        Dim AttachmentsF As New AttachmentsForm()
        AttachmentsF.AttachmentsGrid1._CertificateForm = Me
        AttachmentsF.AttachmentsGrid1.init(c, _certificate_control)
        AttachmentsF.ShowDialog()
        If Not Me.IsDisposed Then
            SetNeedsSave(sender, e)
        End If
    End Sub

#End Region

#Region "Notes"

    ''' <summary>
    ''' c holds at most one front cover. The first click creates it as included, stores it in
    ''' c.FromCover and inserts its tab at index 0. Later clicks select page 0, switch it back to
    ''' included and refresh its caption, relying on the front cover staying at index 0.
    ''' </summary>
    Private Sub ToolStripButtonAddFrontCover_Click(sender As Object, e As EventArgs) Handles ToolStripButtonAddFrontCover.Click
        If c.FromCover Is Nothing Then
            Cursor = Cursors.WaitCursor
            Dim new_cp As New CommentsPage
            new_cp.Title = "Front pages"
            new_cp.Include = True
            c.FromCover = new_cp
            AddCommnetsPage(new_cp, True, True)
            SetNeedsSave(sender, e)
            Cursor = Cursors.Default
        Else
            TabPane1.SelectedPage = TabPane1.Pages(0)
            CType(TabPane1.Pages(0).Tag, CommentsEditor).comment.Include = True
            setCommentPageName(TabPane1.Pages(0))
        End If
    End Sub

#End Region

#Region "Comments General"

    ''' <summary>
    ''' Adds a new included note to the end of c.Comments and appends a matching tab, which is then
    ''' selected, so the list order and the tab order stay aligned.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButtonAddComment.Click
        Cursor = Cursors.WaitCursor
        Dim new_cp As New CommentsPage
        new_cp.Title = "Note"
        new_cp.Include = True
        c.Comments.Add(new_cp)
        AddCommnetsPage(new_cp, True)
        SetNeedsSave(sender, e)
        Cursor = Cursors.Default
        Return
    End Sub


    ''' <summary>
    ''' Builds a tab hosting a docked CommentsEditor bound to cop and loads cop.Comment into the
    ''' rich edit control as RTF. The editor is stored in the tab's Tag, which is how the context
    ''' menu, rename, include and remove handlers find the CommentsPage behind the selected tab.
    ''' </summary>
    Public Sub AddCommnetsPage(cop As CommentsPage, Optional select_page As Boolean = False, Optional FrontCover As Boolean = False)
        Dim tp_page As New TabNavigationPage
        Dim comment_editor As New CommentsEditor()
        tp_page.Controls.Add(comment_editor)
        comment_editor.Dock = DockStyle.Fill

        cop.Title = cop.Title
        comment_editor.comment = cop
        comment_editor.RichEditControl1.RtfText = cop.Comment
        comment_editor.RichEditControl1.SpellChecker = General.SpellChecker1

        ' The Tag has to be set before setCommentPageName, because that method casts tab.Tag to
        ' CommentsEditor to read the comment.
        tp_page.Tag = comment_editor

        ' Front pages go to index 0, which ToolStripButtonAddFrontCover_Click and
        ' RemoveNoteToolStripMenuItem_Click treat as the default page. Notes are appended at the
        ' end.
        If FrontCover Then
            TabPane1.Pages.Insert(0, tp_page)
        Else
            TabPane1.Pages.Add(tp_page)
        End If


        setCommentPageName(tp_page)

        If select_page Then
            TabPane1.SelectedPage = tp_page
        End If

    End Sub

    ''' <summary>
    ''' The menu is cancelled while c.IsLocked, or when the selected tab is not a comments page.
    ''' Otherwise the Include check box is synced with the selected comment. Rename is hidden for
    ''' the front cover because its caption is fixed by setCommentPageName.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        If c.IsLocked Then
            e.Cancel = True
            Exit Sub
        End If

        e.Cancel = (Not (TypeOf TabPane1.SelectedPage.Tag Is CommentsEditor))

        If Not e.Cancel Then
            ' Setting Checked raises CheckedChanged. This flag makes that handler skip writing the
            ' value back while the menu is only being initialised.
            underContextOpening = True
            Dim ce As CommentsEditor = TabPane1.SelectedPage.Tag
            IncludeInCertificateToolStripMenuItem.Checked = ce.comment.Include
            ToolStripMenuItemRename.Visible = Not ce.comment Is c.FromCover
            underContextOpening = False
        End If
    End Sub

    ''' <summary>
    ''' Opens the title dialog filled with the current title. Only when it closes with OK is the
    ''' title replaced and the tab caption rebuilt.
    ''' </summary>
    Private Sub ToolStripMenuItemRename_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemRename.Click
        If TypeOf TabPane1.SelectedPage.Tag Is CommentsEditor Then
            Dim ce As CommentsEditor = TabPane1.SelectedPage.Tag

            Dim TTI As New CommentsPageTile
            TTI.TextBoxEx1.Text = ce.comment.Title

            If TTI.ShowDialog() = DialogResult.OK Then
                ce.comment.Title = TTI.TextBoxEx1.Text
                setCommentPageName(TabPane1.SelectedPage)
            End If

        End If
    End Sub
    ''' <summary>
    ''' Derives the caption from which comment the tab holds, compared by reference with
    ''' c.FromCover. For example, a note titled "Access" with Include true shows "Additional Note -
    ''' Access (Included)", and an excluded front cover shows "Front pages (Not included)".
    ''' </summary>
    Public Sub setCommentPageName(tab As TabNavigationPage)
        If CType(tab.Tag, CommentsEditor).comment Is c.FromCover Then
            tab.PageText = "Front pages"
            If CType(tab.Tag, CommentsEditor).comment.Include Then
                tab.PageText += " (Included)"
            Else
                tab.PageText += " (Not included)"
            End If
        Else
            tab.PageText = "Additional Note - " & CType(tab.Tag, CommentsEditor).comment.Title
            If CType(tab.Tag, CommentsEditor).comment.Include Then
                tab.PageText += " (Included)"
            Else
                tab.PageText += " (Not included)"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the menu check state to the selected comment's Include only for real user toggles.
    ''' During ContextMenuStrip1_Opening, underContextOpening is True and the change is ignored.
    ''' </summary>
    Private Sub IncludeInCertificateToolStripMenuItem_CheckedChanged(sender As Object, e As EventArgs) Handles IncludeInCertificateToolStripMenuItem.CheckedChanged
        If Not underContextOpening AndAlso TypeOf TabPane1.SelectedPage.Tag Is CommentsEditor Then
            Dim ce As CommentsEditor = TabPane1.SelectedPage.Tag
            ce.comment.Include = IncludeInCertificateToolStripMenuItem.Checked
            setCommentPageName(TabPane1.SelectedPage)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Status dialog. Nothing changes unless it returns OK. Draft unlocks c, while UnderReview and
    ''' Completed lock it. If no radio button is checked, status and lock stay as they were, but
    ''' SetStatus and SetNeedsSave still run.
    ''' </summary>
    Private Sub ButtonStatus_Click(sender As Object, e As EventArgs) Handles ButtonStatus.Click
        Dim cs As New CertificateStatus
        cs.c = c
        cs.cform = Me

        If (cs.ShowDialog(Me) = DialogResult.OK) Then
            If cs.RadioButtonUnderConstruction.Checked Then
                c.Status = CertificateBase.CertificateStatus.Draft
                c.IsLocked = False
            ElseIf cs.RadioButtonUnderReview.Checked Then
                c.Status = CertificateBase.CertificateStatus.UnderReview
                c.IsLocked = True

            ElseIf cs.RadioButtonCompleted.Checked Then
                c.Status = CertificateBase.CertificateStatus.Completed
                c.IsLocked = True

                ' Completing a certificate also records a submission. When the registry value
                ' email_submission exists and converts to True, the PDF is emailed; otherwise
                ' SetSubmission is called with "non". Both paths build the PDF through getCertPdf
                ' and the body through getEmailBody.
                Dim reg As RegistryKey = ValitadeRegistry()
                ' CBool converts the stored value, so for example a DWORD of 1 gives True and 0
                ' gives False. A missing value goes to the SetSubmission branch.
                If (reg.GetValue("email_submission") IsNot Nothing AndAlso
                    CBool(reg.GetValue("email_submission"))) Then
                    EmailSubmission.SendEmail(EmailSubmission.getEmailer(), c.ID, c.CertificateNumber, getEmailBody(), getCertPdf(), False)
                Else
                    CertificateStatus.SetSubmission("non", c.ID, c.CertificateNumber, getCertPdf(), getEmailBody(), "")
                End If
            End If
            SetStatus()
            SetNeedsSave(sender, e)
        End If
    End Sub

#Region "Limitations Report"



    ''' <summary>
    ''' Removes the selected comments page only after OK in the confirmation box. The model is
    ''' updated first: the front cover clears c.FromCover, and a note is removed from c.Comments by
    ''' reference. The tab is removed next and page 0 is selected, with layout suspended so the pane
    ''' redraws once.
    ''' </summary>
    Private Sub RemoveNoteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RemoveNoteToolStripMenuItem.Click
        If Not TabPane1.SelectedPage Is Nothing AndAlso TypeOf TabPane1.SelectedPage.Tag Is CommentsEditor AndAlso
            MessageBox.Show("Remove page?", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
            Cursor = Cursors.WaitCursor
            Dim ce As CommentsEditor = TabPane1.SelectedPage.Tag
            If ce.comment Is c.FromCover Then
                c.FromCover = Nothing
            Else
                c.Comments.Remove(ce.comment)
            End If
            Dim tnp As TabNavigationPage = TabPane1.SelectedPage
            SuspendLayout()
            TabPane1.Pages.Remove(tnp)
            TabPane1.SelectedPage = TabPane1.Pages(0)
            ResumeLayout(True)
            Cursor = Cursors.Default
        End If

    End Sub

#End Region

#Region "Limitations"

    ''' <summary>
    ''' Appends extra pages to dbcr in a fixed order: limitations (only when c is an
    ''' ElectricalInstallationConditionReport), then included notes, then included attachments. Each
    ''' section renders its own report with CreateDocument, passes c.Color as an ARGB integer in the
    ''' Color parameter, and is skipped when it has no rows.
    ''' </summary>
    Public Sub AddLimitationsNodesAndAttachmentsToReport(dbcr As XtraReport)
        If TypeOf c Is ElectricalInstallationConditionReport Then
            Dim ds As New LimitationsDataSet
            ' Limitation rows are collected in this order: c.Limitations, then inspection items
            ' that carry a limitation, then every DBTest through AddLimitationData. For example, 2
            ' on c, 1 inspection item and 3 in one DBTest give a 6-row report.
            If Not c.Limitations Is Nothing AndAlso c.Limitations.Count > 0 Then
                For Each l As Limitation In c.Limitations
                    Dim lrow As LimitationsDataSet.LimitationRow = ds.Limitation.NewLimitationRow()
                    lrow.Limitation = l.asr
                    lrow.Reference = l.Reference
                    lrow.Type = l.Type
                    ds.Limitation.AddLimitationRow(lrow)
                Next
            End If

            If TypeOf c Is ElectricalInstallationConditionReport Then
                Dim eicr As ElectricalInstallationConditionReport = c
                For Each ii As InspectedItem In eicr.InspectrionItems
                    If Not ii.Limitation Is Nothing Then
                        Dim lrow As LimitationsDataSet.LimitationRow = ds.Limitation.NewLimitationRow()
                        lrow.Limitation = ii.Limitation.asr
                        lrow.Reference = ii.Limitation.Reference
                        lrow.Type = ii.Limitation.Type

                        ds.Limitation.AddLimitationRow(lrow)
                    End If
                Next

            End If


            For Each dbt As DBTest In c.getDBTests
                AddLimitationData(ds, dbt)
            Next

            If ds.Limitation.Rows.Count > 0 Then
                Dim lndr As LimitationsXtraReport = New LimitationsXtraReport()
                lndr.DataSource = ds
                lndr.Parameters("Color").Value = c.Color.ToArgb
                lndr.CreateDocument()
                dbcr.Pages.AddRange(lndr.Pages)
            End If

        End If

        ' Only notes with Include set become rows, and the dataset is created lazily on the first
        ' one. c.FromCover is not part of c.Comments, so the front cover is never rendered in this
        ' section.
        If Not c.Comments Is Nothing AndAlso c.Comments.Count > 0 Then
            Dim add_comemnts As Boolean = False
            Dim ds As CommentsDataSet = Nothing
            For Each cmnt As CommentsPage In c.Comments
                If cmnt.Include Then
                    add_comemnts = True
                    If ds Is Nothing Then ds = New CommentsDataSet
                    Dim row As CommentsDataSet.CommentRow = ds.Comment.NewRow()
                    row.title = cmnt.Title
                    row.comment = cmnt.Comment
                    ds.Comment.AddCommentRow(row)
                End If
            Next

            If add_comemnts AndAlso Not ds Is Nothing Then
                Dim lndr As CommentsReport = New CommentsReport()
                lndr.DataSource = ds
                lndr.Parameters("Color").Value = c.Color.ToArgb
                lndr.CreateDocument()
                dbcr.Pages.AddRange(lndr.Pages)
            End If

        End If

        ' Only attachments held directly in c.Attachments with Include set are added. Each image
        ' is rebuilt from a.asq with StringToImage and stored as bytes with ImageToByte.
        Dim ads As New AttachmentsDataSet
        If Not c.Attachments Is Nothing AndAlso c.Attachments.Count > 0 Then
            For Each a As Attachment In c.Attachments
                If a.Include Then
                    Dim arow As AttachmentsDataSet.AttachmentRow = ads.Attachment.NewAttachmentRow()
                    arow.image = ImageToByte(StringToImage(a.asq), Nothing)
                    arow.description = a.Description
                    arow.notes = a.Notes
                    ads.Attachment.AddAttachmentRow(arow)
                End If
            Next
        End If

        If ads.Attachment.Rows.Count > 0 Then
            Dim axr As New AttachmentsXtraReport()
            axr.DataSource = ads
            axr.Parameters("Color").Value = c.Color.ToArgb
            axr.CreateDocument()
            dbcr.Pages.AddRange(axr.Pages)
        End If
    End Sub

    ''' <summary>
    ''' Adds one row per limitation of a single DBTest from three sources, in order: its inspection
    ''' items that have a limitation, its own limitations, then the limitations of each DBRow.
    ''' InspectrionItems may be Nothing and is skipped in that case, and the limitation lists are
    ''' only read when their count is above zero.
    ''' </summary>
    Public Sub AddLimitationData(ByRef d As LimitationsDataSet, dbt As DBTest)
        If Not dbt.InspectrionItems Is Nothing Then
            For Each ins As InspectedItem In dbt.InspectrionItems
                If Not ins.Limitation Is Nothing Then

                    Dim lrow As LimitationsDataSet.LimitationRow = d.Limitation.NewLimitationRow()
                    lrow.Limitation = ins.Limitation.asr
                    lrow.Reference = ins.Limitation.Reference
                    lrow.Type = ins.Limitation.Type
                    d.Limitation.AddLimitationRow(lrow)

                End If
            Next
        End If

        If dbt.LimitationsCount > 0 Then
            For Each l As Limitation In dbt.Limitations
                Dim lrow As LimitationsDataSet.LimitationRow = d.Limitation.NewLimitationRow()
                lrow.Limitation = l.asr
                lrow.Reference = l.Reference
                lrow.Type = l.Type
                d.Limitation.AddLimitationRow(lrow)
            Next
        End If

        For Each r As DBRow In dbt.DBRows
            If r.LimitationsCount > 0 Then
                For Each l As Limitation In r.Limitations
                    Dim lrow As LimitationsDataSet.LimitationRow = d.Limitation.NewLimitationRow()
                    lrow.Limitation = l.asr
                    lrow.Reference = l.Reference
                    lrow.Type = l.Type
                    d.Limitation.AddLimitationRow(lrow)
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Adds a row for each included attachment on the observations of a DBTest, first test-level
    ''' observations and then those of each DBRow. The description is prefixed with the observation
    ''' reference, so Reference "C1.2" and Description "Burnt socket" give "C1.2:Burnt socket".
    ''' </summary>
    Public Sub AddAttacmentData(ByRef d As AttachmentsDataSet, dbt As DBTest)

        If dbt.ObservationsCount > 0 Then
            For Each ob As DBObservation In dbt.Observations
                If ob.AttachmentsCount > 0 Then
                    For Each ats As Attachment In ob.Attachments
                        If ats.Include Then
                            Dim arow As AttachmentsDataSet.AttachmentRow = d.Attachment.NewAttachmentRow()
                            arow.image = ImageToByte(StringToImage(ats.asq), Nothing)
                            arow.description = ob.Reference & ":" & ats.Description
                            arow.notes = ats.Notes
                            d.Attachment.AddAttachmentRow(arow)
                        End If

                    Next
                End If
            Next
        End If

        For Each r As DBRow In dbt.DBRows
            If r.ObservationsCount > 0 Then
                For Each ob As DBObservation In r.Observations
                    If ob.AttachmentsCount > 0 Then
                        For Each ats As Attachment In ob.Attachments
                            If ats.Include Then
                                Dim arow As AttachmentsDataSet.AttachmentRow = d.Attachment.NewAttachmentRow()
                                arow.image = ImageToByte(StringToImage(ats.asq), Nothing)
                                arow.description = ob.Reference & ":" & ats.Description
                                arow.notes = ats.Notes
                                d.Attachment.AddAttachmentRow(arow)
                            End If
                        Next
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Opens the limitations dialog modally with c's lock state, c and the hosted control, and
    ''' shows its load-from-mobile button. Afterwards the form is marked as needing a save unless it
    ''' was disposed meanwhile.
    ''' </summary>
    Private Sub ToolStripButtonLimitations_Click(sender As Object, e As EventArgs) Handles ToolStripButtonLimitations.Click
        Dim lf As New LimitationsForm()
        lf.LockUnlock(c.IsLocked)
        lf.LimitationsGrid1.init(c, _certificate_control)
        lf.ToolStripButtonLoadFromMobileEOM.Visible = True
        lf.ShowDialog()
        If Not Me.IsDisposed Then
            SetNeedsSave(sender, e)
        End If
    End Sub

#End Region

End Class
