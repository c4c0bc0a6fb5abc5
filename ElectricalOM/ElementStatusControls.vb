' Wraps an existing status label, combo and comment box and raises Changed only for user edits.
' Load and RefreshList fill the controls, and Apply writes them back to a tree node. _loading is
' set while the code fills the controls, so those changes are not reported. Index 0 always holds
' the undefined-name placeholder, which is not an ElementStatus and stands for status id 0.
Imports ElectricalOMCommon
''' <summary>Common Status/Comment ComboBox+TextBox logic. The combo is an
''' owner-draw list that paints the status colour next to each name.</summary>
Public Class ElementStatusControls
    Public ReadOnly LabelStatus As Label
    Public ReadOnly ComboStatus As ComboBox
    Public ReadOnly LabelComment As Label
    Public ReadOnly TextComment As TextBox

    ''' <summary>
    ''' Set to True only inside Load and RefreshList and reset in their Finally blocks, so an
    ''' exception cannot leave Changed muted.
    ''' </summary>
    Private _loading As Boolean

    Public Event Changed()

    ''' <summary>
    ''' commentLabel may be Nothing; Load checks for that before setting its caption.
    ''' </summary>
    Public Sub New(ByVal label As Label, ByVal combo As ComboBox, ByVal comment As TextBox, Optional ByVal commentLabel As Label = Nothing)
        LabelStatus = label
        ComboStatus = combo
        TextComment = comment
        LabelComment = commentLabel

        ' DropDownList allows no free text, so SelectedItem is always a list entry. OwnerDrawFixed
        ' leaves all painting to _drawItem.
        ComboStatus.DropDownStyle = ComboBoxStyle.DropDownList
        ComboStatus.DrawMode = DrawMode.OwnerDrawFixed
        AddHandler ComboStatus.DrawItem, AddressOf _drawItem
        AddHandler ComboStatus.SelectedIndexChanged, Sub() If Not _loading Then RaiseEvent Changed()
        AddHandler TextComment.TextChanged, Sub() If Not _loading Then RaiseEvent Changed()
    End Sub

    ''' <summary>
    ''' selId is 0 when the placeholder or nothing is selected, which keeps index 0. If the
    ''' previously chosen status no longer exists, newIndex also stays 0.
    ''' </summary>
    Public Sub RefreshList(ByVal project As ProjectData)
        ' Repopulates the combo preserving the currently selected status.
        Dim sel = ComboStatus.SelectedItem, selId As Integer = If(TypeOf sel Is ElementStatus, DirectCast(sel, ElementStatus).Id, 0)
        Dim comment As String = TextComment.Text
        _loading = True
        Try
            ComboStatus.BeginUpdate()
            ComboStatus.Items.Clear()
            ComboStatus.Items.Add(ElementStatus.UndefinedName())
            Dim newIndex As Integer = 0
            For Each es As ElementStatus In project.GetElementStatuses()
                ComboStatus.Items.Add(es)
                If es.Id = selId Then newIndex = ComboStatus.Items.Count - 1
            Next
            ComboStatus.SelectedIndex = newIndex
            ComboStatus.EndUpdate()
            ' Puts the captured comment back while _loading is still set, so rebuilding the list
            ' raises no Changed.
            TextComment.Text = comment
        Finally
            _loading = False
        End Try
    End Sub

    ''' <summary>
    ''' With a Nothing node, the placeholder is selected and the comment is left empty.
    ''' </summary>
    Public Sub Load(ByVal node As ElectricalOMCommon.Tree.TreeNode, ByVal project As ProjectData)
        _loading = True
        Try
            Dim isEn = (lang = "_en")
            LabelStatus.Text = If(isEn, "Status", "Κατάσταση")
            If LabelComment IsNot Nothing Then LabelComment.Text = If(isEn, "Status comment", "Σχόλιο κατάστασης")

            ComboStatus.BeginUpdate()
            ComboStatus.Items.Clear()
            ComboStatus.Items.Add(ElementStatus.UndefinedName())
            Dim newIndex As Integer = 0
            For Each es As ElementStatus In project.GetElementStatuses()
                ComboStatus.Items.Add(es)
                If node IsNot Nothing AndAlso es.Id = node._Status Then newIndex = ComboStatus.Items.Count - 1
            Next
            ComboStatus.SelectedIndex = newIndex
            ComboStatus.EndUpdate()

            TextComment.Text = If(node?._StatusComment, "")
        Finally
            _loading = False
        End Try
    End Sub

    ''' <summary>Applies the combo/comment values to the node. Returns True when
    ''' the status actually changed.</summary>
    Public Function Apply(ByVal node As ElectricalOMCommon.Tree.TreeNode) As Boolean
        If node Is Nothing Then Return False
        Dim es = TryCast(ComboStatus.SelectedItem, ElementStatus)
        Dim newId As Integer = If(es Is Nothing, 0, es.Id)
        Dim changed As Boolean = (newId <> node._Status)
        node.Status = newId
        node.StatusComment = TextComment.Text
        Return changed
    End Function

    ''' <summary>
    ''' The swatch side is the row height minus 6, with a minimum of 6. For example, a 16 px row
    ''' gives a 10 px square starting 3 px from the top. Its text then starts at Left + 2 + d + 4,
    ''' which equals Left + height. The placeholder's x of Left + 2 + height - 2 lands on the same
    ''' column, so all text lines up.
    ''' </summary>
    Private Sub _drawItem(ByVal sender As Object, ByVal e As DrawItemEventArgs)
        e.DrawBackground()
        If e.Index >= 0 Then
            Dim item As Object = ComboStatus.Items(e.Index)
            Dim x As Integer = e.Bounds.Left + 2
            Dim es = TryCast(item, ElementStatus)
            If es IsNot Nothing Then
                Dim d As Integer = Math.Max(e.Bounds.Height - 6, 6)
                Dim r As New Rectangle(x, e.Bounds.Top + (e.Bounds.Height - d) \ 2, d, d)
                Using brush As New SolidBrush(es.StatusColor)
                    e.Graphics.FillRectangle(brush, r)
                End Using
                e.Graphics.DrawRectangle(Pens.Gray, r)
                x = r.Right + 4
            Else
                x += e.Bounds.Height - 2
            End If
            TextRenderer.DrawText(e.Graphics, item.ToString(), e.Font, New Point(x, e.Bounds.Top + 1), e.ForeColor)
            e.DrawFocusRectangle()
        End If
    End Sub
End Class
