''' <summary>
''' Picks one power factor correction panel of the project (a PFC circuit with its panel) and draws
''' its first page, as PFC_PanelPrintPages draws it, into Selection for the caller to place on the
''' schematics.
''' </summary>
Public Class PowerFactorSelector
    Inherits Form

    ''' <summary>
    ''' The caller must set new_main before the form loads; without it the list stays empty and OK
    ''' is disabled.
    ''' </summary>
    Friend new_main As main
    ''' <summary>
    ''' Only OK_Button_Click fills this, so it stays Nothing after Cancel.
    ''' </summary>
    Friend Selection As MiviTro.Professional.vdCollections.vdSelection

    Private WithEvents _list As New ListBox With {.Dock = DockStyle.Fill}
    Private ReadOnly _buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 34, .FlowDirection = FlowDirection.RightToLeft}
    Private WithEvents OK_Button As New Button With {.Text = "OK"}
    Private WithEvents Cancel_Button As New Button
    ''' <summary>
    ''' This is kept in step with _list: item i of the list is the description of _pfcs(i), since
    ''' both are filled in the same order in the Load handler.
    ''' </summary>
    Private ReadOnly _pfcs As New List(Of element)
    Private ReadOnly _en As Boolean = Electrical2OMeditionFunctions.lang = "_en"

    Public Sub New()
        Text = If(_en, "Power factor correction panel", "Πίνακας διόρθωσης συνημιτόνου")
        Cancel_Button.Text = If(_en, "Cancel", "Άκυρο")
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(380, 300)
        _buttons.Controls.AddRange(New Control() {Cancel_Button, OK_Button})
        Controls.Add(_list)
        Controls.Add(_buttons)
        AcceptButton = OK_Button
        CancelButton = Cancel_Button
    End Sub

    Private Sub PowerFactorSelector_Load(sender As Object, e As EventArgs) Handles Me.Load
        If new_main Is Nothing Then Return
        For Each n As Tree.TreeNode In new_main.TreeView1.Nodes
            _collect(n)
        Next
        For Each p In _pfcs
            _list.Items.Add(p.Description)
        Next
        If _list.Items.Count > 0 Then _list.SelectedIndex = 0
        OK_Button.Enabled = _list.Items.Count > 0
    End Sub

    Private Sub _collect(n As Tree.TreeNode)
        Dim el As element = TryCast(n, element)
        ' Nodes that are not an element, or have no panel, are skipped, but their children are
        ' still searched.
        If el IsNot Nothing AndAlso el._PowerFactorPanel IsNot Nothing Then _pfcs.Add(el)
        For Each c As Tree.TreeNode In n.Nodes
            _collect(c)
        Next
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        If _list.SelectedIndex < 0 Then Return
        Dim pfc As element = _pfcs(_list.SelectedIndex)
        Using pages As New PFC_PanelPrintPages
            pages.PFCPanel = pfc._PowerFactorPanel
            pages.PFC = pfc
            pages.main = new_main
            ' Reading Handle creates the form's window handle without showing the form, before
            ' Init is called.
            Dim h As IntPtr = pages.Handle
            pages.Init()
            Selection = New MiviTro.Professional.vdCollections.vdSelection
            For Each f As MiviTro.Professional.vdPrimaries.vdFigure In pages.ActiveDoc.Model.Entities
                ' Only figures on the layer named "1" are taken, and they are added without the
                ' selection's checks.
                If f.Layer IsNot Nothing AndAlso f.Layer.Name = "1" Then Selection.AddItem(f, True, MiviTro.Professional.vdCollections.vdSelection.AddItemCheck.Nochecking)
            Next
            ' The links to the panel, circuit and main are cleared before Using disposes pages.
            pages.main = Nothing
            pages.PFC = Nothing
            pages.PFCPanel = Nothing
        End Using
        ' OK is set only after Selection has been filled.
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub
End Class
