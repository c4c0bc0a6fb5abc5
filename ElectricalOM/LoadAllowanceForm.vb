' Hosts a LoadAllowanceEditor with OK and Cancel buttons and moves the editor's import and export
' buttons onto the form itself. On load it saves the text form of LoadAllowanceAlarm as a
' snapshot, then asks the editor to refresh. OK calls EndEdit on the editor's three grids and
' writes the settings to the registry, and it closes the form only if that save succeeds. Any
' other close restores the snapshot in FormClosed, so edits that were never saved are dropped.
Imports System.Windows.Forms
Imports ElectricalOMCommon
Imports DevExpress.XtraEditors

Public Class LoadAllowanceForm
    Inherits Form

    Friend Editor As LoadAllowanceEditor

    ' Snapshot of settings on open, used to detect changes
    Private openedWith As String

    ''' <summary>
    ''' Compares the current text form of the settings with the snapshot taken in Load.
    ''' </summary>
    Public ReadOnly Property Changed As Boolean
        Get
            Return (ElectricalOMCommon.LoadAllowanceAlarm.ToText <> openedWith)
        End Get
    End Property

    Public Sub New()
        ' With a 96 DPI base and Dpi scaling, the fixed pixel sizes and positions below are scaled
        ' on higher-DPI screens.
        MyBase.AutoScaleDimensions = New Drawing.SizeF(96.0!, 96.0!)
        MyBase.AutoScaleMode = AutoScaleMode.Dpi
        MyBase.ClientSize = New Drawing.Size(820, 600)
        Me.MinimumSize = New Drawing.Size(600, 400)
        MyBase.FormBorderStyle = FormBorderStyle.Sizable
        MyBase.MaximizeBox = False
        MyBase.MinimizeBox = False
        MyBase.ShowInTaskbar = False
        MyBase.StartPosition = FormStartPosition.CenterParent

        Me.Editor = New LoadAllowanceEditor() With {.Location = New Drawing.Point(12, 12),
                                                     .Size = New Drawing.Size(796, 535),
                                                     .Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Bottom}
        Me.OK_Button = New System.Windows.Forms.Button() With {.Text = "OK",
                                                              .Size = New Drawing.Size(75, 25),
                                                              .Location = New Drawing.Point(652, 563),
                                                              .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right,
                                                              .FlatStyle = FlatStyle.Popup,
                                                              .UseVisualStyleBackColor = True}
        ' The Cancel button needs no handler because its DialogResult closes the form. The OK
        ' button has no DialogResult, so its Click handler decides whether the form closes.
        Me.Cancel_Button = New System.Windows.Forms.Button() With {.Size = New Drawing.Size(75, 25),
                                                                      .Location = New Drawing.Point(733, 563),
                                                                      .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right,
                                                                      .FlatStyle = FlatStyle.Popup,
                                                                      .UseVisualStyleBackColor = True,
                                                                      .DialogResult = DialogResult.Cancel}
        Me.Controls.Add(Me.Editor)
        MyBase.Controls.Add(Me.OK_Button)
        MyBase.Controls.Add(Me.Cancel_Button)

        ' Reparent im/export buttons of editor to me, to keep them outside the
        ' scroll area of the editor.
        Me.Editor.ButtonImport.Parent = Me
        ' Both buttons sit at the same y as OK and Cancel, so they line up in one bottom row,
        ' anchored bottom-left.
        Me.Editor.ButtonImport.Location = New Drawing.Point(12, 563)
        Me.Editor.ButtonImport.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        Me.Editor.ButtonExport.Parent = Me
        Me.Editor.ButtonExport.Location = New Drawing.Point(98, 563)
        Me.Editor.ButtonExport.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left


        ' The form uses the main form's icon only when one is set. Otherwise the form keeps its
        ' default icon setting.
        If _MainForm IsNot Nothing Then
            MyBase.Icon = _MainForm.Icon
            MyBase.ShowIcon = True
        End If
        MyBase.AcceptButton = OK_Button
        MyBase.CancelButton = Cancel_Button

        ' If lang is "_en" the English text is shown. Any other value shows the Greek text.
        Me.Text = If(lang = "_en", "Load allowance", "Περιθώριο φορτίου")
        Cancel_Button.Text = If(lang = "_en", "Cancel", "Άκυρο")
    End Sub

    Private Sub LoadAllowanceForm_Load(sender As Object, _
                                      e As EventArgs) Handles MyBase.Load
        ' Set culture to get correct parsing of doubles in values
        ' stored in the registry.
        SetCulture(True)

        ' Store current load allowance settings to be able to detect changes
        openedWith = LoadAllowanceAlarm.ToText

        ' Fill in the form with relevant data
        Editor.RefreshSettings()

    End Sub

    Private Sub OK_Button_Click(sender As Object,
                               e As EventArgs) Handles OK_Button.Click
        ' Force cell editors commit their values to the underlying cell.
        Me.Validate()
        ' Save changes to the registry
        Editor.GridBoards.EndEdit()
        Editor.Grid1Ph.EndEdit()
        Editor.Grid3Ph.EndEdit()
        Try
            ' If the save throws, the error is shown and the form stays open with its edits in
            ' memory, so the user can retry or cancel.
            LoadAllowanceAlarm.SaveToRegistry()
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try
        ' DialogResult must be OK before Close, or FormClosed would revert the settings that were
        ' just saved.
        Me.DialogResult = DialogResult.OK
        MyBase.Close()
    End Sub

    ''' <summary>
    ''' This also runs for Escape, which triggers CancelButton, and for the title-bar close button.
    ''' FromText only resets the in-memory settings, because nothing was written to the registry on
    ''' these paths.
    ''' </summary>
    Private Sub LoadAllowanceForm_FormClosed(sender As Object, _
                                            e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' On cancel or close event revert to values loaded from registry on open
        If DialogResult <> DialogResult.OK Then _
            ElectricalOMCommon.LoadAllowanceAlarm.FromText(openedWith)
    End Sub

End Class
