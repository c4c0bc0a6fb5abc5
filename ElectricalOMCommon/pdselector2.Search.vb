' Runs the search side of the device selector form. It draws result rows with the search words
' highlighted, moves the manufacturer, type and family lists to a picked hit, and locks the search
' field onto that hit while the selector controls are disabled. The methods share state through
' SearchLockedOn, SearchLockedWords, SearchLockedControls and SearchHitToGo. GoToSearchHit sets
' SearchHitToGo around its own list selections so that the selection handlers do not treat them as
' hand picks. LockSearch records the controls' enabled states, and UnlockSearch writes them back.
Partial Public Class pdselector2
    Inherits Form

    ' Paints one result, highlighting every occurrence of the search words; other items are plain text.
    Private Sub ListBoxSearch_DrawItem(sender As Object, e As DrawItemEventArgs)
        ' Skips an index of -1 or a stale index, which can reach the handler when the list is
        ' empty or has just changed.
        If e.Index < 0 OrElse e.Index >= ListBoxSearch.Items.Count Then Return
        e.DrawBackground()
        Dim hit = ListBoxSearch.Items(e.Index)
        Dim txt = hit.ToString()
        ' Holds one flag per character, set when the character lies inside an occurrence of any
        ' search word. VB's upper bound gives one spare element, which is never read.
        Dim hl(txt.Length) As Boolean
        ' Only SearchHit rows get highlighting; any other item is drawn as plain text.
        If TypeOf hit Is SearchHit Then
            For Each w In SearchWords
                Dim i = txt.IndexOf(w, StringComparison.OrdinalIgnoreCase)
                While i >= 0
                    ' Each match is marked, and the search resumes after it. For example, "ab" in
                    ' "xabyab" marks indices 1-2, then 4-5. Matches of different words can
                    ' overlap, and they simply set the same flags again.
                    For j = i To i + w.Length - 1 : hl(j) = True : Next
                    i = txt.IndexOf(w, i + w.Length, StringComparison.OrdinalIgnoreCase)
                End While
            Next
        End If
        ' Plain runs on a selected row use the highlight text colour. Highlighted runs are always
        ' black on yellow, so they read on either background.
        Dim baseFore = If((e.State And DrawItemState.Selected) = DrawItemState.Selected,
                          SystemColors.HighlightText, e.ForeColor)
        ' The same flags are used to measure and to draw, and NoPadding keeps each measured width
        ' tight. Adjacent runs therefore join without gaps.
        Dim drawFlags = TextFormatFlags.Left Or TextFormatFlags.VerticalCenter Or TextFormatFlags.NoPrefix Or
                        TextFormatFlags.NoPadding Or TextFormatFlags.SingleLine
        Dim x = e.Bounds.Left + 2
        Dim i2 = 0
        ' Splits the text into runs of equal flags and draws them left to right. "xabyab" with
        ' "ab" gives four runs: x, ab, y, ab.
        While i2 < txt.Length
            Dim hl2 = hl(i2), j = i2
            While j < txt.Length AndAlso hl(j) = hl2 : j += 1 : End While
            Dim seg = txt.Substring(i2, j - i2)
            ' An unbounded width stops the measurement from clipping a long run.
            Dim w = TextRenderer.MeasureText(e.Graphics, seg, e.Font, New Size(Int32.MaxValue, e.Bounds.Height),
                                               drawFlags).Width
            Dim r As New Rectangle(x, e.Bounds.Top, w, e.Bounds.Height)
            If hl2 Then
                Using bk As New SolidBrush(Color.FromArgb(255, 230, 110))
                    e.Graphics.FillRectangle(bk, r)
                End Using
                TextRenderer.DrawText(e.Graphics, seg, e.Font, r, Color.Black, drawFlags)
            Else
                TextRenderer.DrawText(e.Graphics, seg, e.Font, r, baseFore, drawFlags)
            End If
            x += w
            i2 = j
        End While
        ' The focus rectangle is drawn last, on top of the segments.
        e.DrawFocusRectangle()
    End Sub

    ' True when text carries (case-insensitively) every search word.
    Private Shared Function HasAllWords(text As String, words As String()) As Boolean
        ' A single missing word fails the whole test. An empty word array returns True.
        For Each w In words
            If text.IndexOf(w, StringComparison.OrdinalIgnoreCase) < 0 Then Return False
        Next
        Return True
    End Function

    ' Moves the selectors to a search hit and locks the search on it when its family is found.
    Private Sub GoToSearchHit(hit As SearchHit)
        ' A hit whose manufacturer is not in the list is ignored, and nothing changes.
        Dim mfrIdx = ManufacturerList().IndexOf(hit.Manufacturer)
        If mfrIdx < 0 Then Return
        Dim locked = False
        SuspendLayout()
        ' While this is set, Lists_SelectedIndexChanged_Search and
        ' ListBox1_SelectedIndexChanged_Search leave the lock and the results alone. The Finally
        ' clears it even if a selection handler throws.
        SearchHitToGo = hit
        Try
            ListBoxSearch.Visible = False
            ' Each level is looked up only after the level above it has been selected, because
            ' typeIndex and famelyIndex are read at that moment.
            ListBox1.SelectedIndex = mfrIdx
            Dim typeIdx = typeIndex.IndexOf(hit.DeviceType)
            If typeIdx >= 0 Then
                ListBox2.SelectedIndex = typeIdx
                Dim famIdx = famelyIndex.IndexOf(hit.Famely)
                If famIdx >= 0 Then
                    ListBox3.SelectedIndex = famIdx
                    ' The lock is taken only when ListBox3 still reports famIdx after the
                    ' assignment.
                    locked = (ListBox3.SelectedIndex = famIdx)
                End If
            End If
        Finally
            SearchHitToGo = Nothing
            ResumeLayout()
        End Try
        ' Locks only after SearchHitToGo is cleared and layout has resumed. A family that was not
        ' found leaves the search unlocked.
        If locked Then LockSearch(hit)
        If ListBox4.Visible Then
            ListBox4.Select()
        Else
            ListBox3.Select()
        End If
    End Sub

    ' Cross (clear search) button, shown when search locks on a hit.
    Private WithEvents ButtonSearchClear As Button

    ' The controls a locked search disables, so the search can no longer be changed while it is locked.
    Private Function SearchLockControls() As Control()
        Return {ListBox1, ListBox2, PictureBox1, PictureBox2, PictureBox3, PictureBox4, PictureBox5,
             PictureBox6, PictureBox7, PictureBox8, PictureBox9, PictureBox10, PictureBox11, PictureBox12,
             PictureBox13, PictureBox14, PictureBox15, PictureBox16, PictureBox17, PictureBox18,
             PictureBoxWylex, PictureBoxHavells, PictureBoxMK, CheckBoxMCB, CheckBoxMCCB, CheckBoxRCBO,
             CheckBoxACB, CheckBoxRCCB, CheckBoxRCD, CheckBoxFuse, CheckBoxRelay, ButtonCheckAll, Button2,
             CheckBoxKA, NumericUpDownKA, CheckBoxSearchAll}
    End Function

    ' Locks the search on a hit: the field is frozen, the selector controls are disabled,
    ' and the field is decorated with a cross (clear) button and a text margin for it.
    Private Sub LockSearch(hit As SearchHit)
        ' Words and enabled states are saved only on the first lock. Saving again while locked
        ' would record every control as disabled, and unlocking would then leave them all
        ' disabled.
        If SearchLockedOn Is Nothing Then
            SearchLockedWords = TextBoxSearch.Text
            SearchLockedControls.Clear()
            For Each ctl In SearchLockControls()
                SearchLockedControls.Add(New KeyValuePair(Of Control, Boolean)(ctl, ctl.Enabled))
                ctl.Enabled = False
            Next
        End If
        SearchLockedOn = hit
        TextBoxSearch.ReadOnly = True
        ' The field now shows the hit's path. SearchLockedWords keeps the typed query for
        ' TextBoxSearch_MouseUp.
        TextBoxSearch.Text = hit.ToString()
        ' The button is created once and then reused; unlocking only hides it.
        If ButtonSearchClear Is Nothing Then
            ButtonSearchClear = New Button() With {
            .Text = "",
            .FlatStyle = FlatStyle.Flat,
            .UseVisualStyleBackColor = False,
            .TabIndex = TextBoxSearch.TabIndex + 1,
            .AccessibleName = If(Electrical2OMeditionFunctions.lang = "_en", "Clear search", "Καθαρισμός αναζήτησης")}
            ButtonSearchClear.FlatAppearance.BorderSize = 1
            ButtonSearchClear.FlatAppearance.BorderColor = SystemColors.ControlDark
            TextBoxSearch.Parent.Controls.Add(ButtonSearchClear)
        End If
        ' The button is a sibling in the parent, so the field's client area is converted into the
        ' parent's coordinates.
        Dim b = TextBoxSearch.Parent.RectangleToClient(TextBoxSearch.RectangleToScreen(TextBoxSearch.ClientRectangle))
        ' Makes a square 6 px shorter than the field, at least 11. A field 23 px high gives side
        ' 17, placed 2 px from the right edge and (23-17)\2 = 3 px down.
        Dim side = Math.Max(11, b.Height - 6)
        ButtonSearchClear.SetBounds(b.Right - side - 2, b.Top + (b.Height - side) \ 2, side, side)
        ButtonSearchClear.BackColor = TextBoxSearch.BackColor
        ButtonSearchClear.Visible = True
        ButtonSearchClear.BringToFront()
        ' EM_SETMARGINS with wParam 2 sets only the right margin, taken from the high word of
        ' lParam. The reserved side+4 px (21 for side 17) keeps the text from running under the
        ' button.
        SendMessage(TextBoxSearch.Handle, EM_SETMARGINS, New IntPtr(2), New IntPtr((side + 4) << 16))
    End Sub

    Private Sub ButtonSearchClear_Paint(sender As Object, e As PaintEventArgs) Handles ButtonSearchClear.Paint
        Dim b = ButtonSearchClear
        ' Insets the cross by a quarter of the width, at least 3 px. Width 17 gives m = 4, so the
        ' lines run from 4 to 12.
        Dim m = Math.Max(3, b.Width \ 4)
        Dim lo = m, hi = b.Width - 1 - m
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Using pen As New Pen(SystemColors.ControlText, 1.4F)
            e.Graphics.DrawLine(pen, lo, lo, hi, hi)
            e.Graphics.DrawLine(pen, lo, hi, hi, lo)
        End Using
    End Sub

    ' Unlocks the search: restores every control's state, removes the clear button and the
    ' text margin, and sets the field text.
    Private Sub UnlockSearch(Optional text As String = "")
        ' Does nothing when not locked. ButtonSearchClear exists whenever a lock is on, because
        ' LockSearch creates it.
        If SearchLockedOn Is Nothing Then Return
        For Each ctl In SearchLockedControls
            ctl.Key.Enabled = ctl.Value
        Next
        SearchLockedControls.Clear()
        ButtonSearchClear.Visible = False
        ' An lParam of zero sets the right margin back to 0.
        SendMessage(TextBoxSearch.Handle, EM_SETMARGINS, New IntPtr(2), IntPtr.Zero)
        TextBoxSearch.ReadOnly = False
        SearchLockedOn = Nothing
        ' The text is set after the lock is cleared, so the TextChanged it raises refreshes the
        ' results in the unlocked state.
        TextBoxSearch.Text = text
    End Sub

    Private Sub ButtonSearchClear_Click(sender As Object, e As EventArgs) Handles ButtonSearchClear.Click
        UnlockSearch()
        TextBoxSearch.Select()
    End Sub

    ' Clicking the (read-only, locked) field unlocks it and restores the search words for editing.
    Private Sub TextBoxSearch_MouseUp(sender As Object, e As MouseEventArgs)
        ' Unlocks with the saved words and puts the cursor at their end.
        If SearchLockedOn IsNot Nothing AndAlso e.Button = Windows.Forms.MouseButtons.Left Then
            UnlockSearch(SearchLockedWords)
            TextBoxSearch.SelectionStart = TextBoxSearch.TextLength
        End If
    End Sub

    ' A cascade pick while locked moves the lock to the picked selection.
    Private Sub Lists_SelectedIndexChanged_Search(sender As Object, e As EventArgs) _
        Handles ListBox1.SelectedIndexChanged, ListBox2.SelectedIndexChanged, ListBox3.SelectedIndexChanged
        ' A hand pick while locked rebuilds the locked hit from the current selections. An index
        ' out of range gives Nothing for that level, and ToString then leaves that level out.
        If SearchLockedOn IsNot Nothing AndAlso SearchHitToGo Is Nothing Then
            Dim mfrs = ManufacturerList()
            Dim mi = ListBox1.SelectedIndex, tpi = ListBox2.SelectedIndex, fi = ListBox3.SelectedIndex
            SearchLockedOn = New SearchHit With {
                .Manufacturer = If(mi >= 0 AndAlso mi < mfrs.Count, mfrs(mi), Nothing),
                .DeviceType = If(tpi >= 0 AndAlso tpi < typeIndex.Count, typeIndex(tpi), Nothing),
                .Famely = If(fi >= 0 AndAlso fi < famelyIndex.Count, famelyIndex(fi), Nothing)}
            TextBoxSearch.Text = SearchLockedOn.ToString()
        End If
    End Sub

    ' Double-clicking a disabled list while locked enables it for editing, search still on.
    Private Sub Panel1_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles Panel1.MouseDoubleClick
        If SearchLockedOn IsNot Nothing AndAlso e.Button = Windows.Forms.MouseButtons.Left Then
            ' Only ListBox1 and ListBox2 can be reopened this way. The test uses list bounds in
            ' Panel1's coordinates, because the double click arrives at the panel.
            For Each lst In {ListBox1, ListBox2}
                If Not lst.Enabled AndAlso lst.Bounds.Contains(e.Location) Then
                    lst.Enabled = True
                    lst.Select()
                End If
            Next
        End If
    End Sub

    ' Leaving an enabled list while locked disables it again.
    Private Sub LockedList_Leave(sender As Object, e As EventArgs) Handles ListBox1.Leave, ListBox2.Leave
        If SearchLockedOn IsNot Nothing Then
            ' Undoes the enabling done by Panel1_MouseDoubleClick once focus leaves the list.
            DirectCast(sender, ListBox).Enabled = False
        End If
    End Sub

    ' Goes to the selected search hit, or to the first one when none is selected.
    Private Sub GoToSelectedSearchHit()
        Dim hit = TryCast(ListBoxSearch.SelectedItem, SearchHit)
        ' Falls back to the first item, but only when it is a SearchHit.
        If hit Is Nothing AndAlso ListBoxSearch.Items.Count > 0 Then hit = TryCast(ListBoxSearch.Items(0), SearchHit)
        If hit IsNot Nothing Then GoToSearchHit(hit)
    End Sub

    Private Sub TextBoxSearch_TextChanged(sender As Object, e As EventArgs)
        ShowSearchResults()
    End Sub

    ' Entering the search field shows the results again.
    Private Sub TextBoxSearch_Enter(sender As Object, e As EventArgs)
        ' Shows the results only if they are hidden, so entering the field does not rebuild a list
        ' that is already visible.
        If Not ListBoxSearch.Visible Then ShowSearchResults()
    End Sub

    ' Feeds Enter/Escape to KeyDown while the results list is visible.
    Private Sub TextBoxSearch_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs)
        ' Marks these keys as input keys so that TextBoxSearch_KeyDown receives them.
        If ListBoxSearch.Visible AndAlso (e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Escape) Then e.IsInputKey = True
    End Sub

    ' Enter goes to the selected result; Escape clears the query; Down enters the results list.
    Private Sub TextBoxSearch_KeyDown(sender As Object, e As KeyEventArgs)
        If ListBoxSearch.Visible Then
            Select Case e.KeyCode
                Case Keys.Enter
                    GoToSelectedSearchHit() : e.SuppressKeyPress = True
                Case Keys.Escape
                    TextBoxSearch.Clear() : e.SuppressKeyPress = True
                Case Keys.Down
                    ' Moves focus into the list only when the first row is a hit. The Down key is
                    ' suppressed either way.
                    If TypeOf ListBoxSearch.Items(0) Is SearchHit Then
                        ListBoxSearch.Select() : ListBoxSearch.SelectedIndex = 0
                    End If
                    e.SuppressKeyPress = True
            End Select
        End If
    End Sub

    Private Sub ListBoxSearch_KeyDown(sender As Object, e As KeyEventArgs)
        Select Case e.KeyCode
            Case Keys.Enter
                GoToSelectedSearchHit() : e.SuppressKeyPress = True
            Case Keys.Escape
                TextBoxSearch.Clear() : TextBoxSearch.Select() : e.SuppressKeyPress = True
            Case Keys.Up
                ' Up on the top row, or with no row selected, returns to the field. Any other Up
                ' is left to normal list navigation.
                If ListBoxSearch.SelectedIndex <= 0 Then
                    TextBoxSearch.Select() : e.SuppressKeyPress = True
                End If
        End Select
    End Sub

    Private Sub ListBoxSearch_MouseDoubleClick(sender As Object, e As MouseEventArgs)
        Dim i = ListBoxSearch.IndexFromPoint(e.Location)
        If i >= 0 Then
            Dim hit = TryCast(ListBoxSearch.Items(i), SearchHit)
            If hit IsNot Nothing Then GoToSearchHit(hit)
        End If
    End Sub

    ' A manufacturer picked by hand (not by a search hit) hides the results list.
    Private Sub ListBox1_SelectedIndexChanged_Search(sender As Object, e As EventArgs) Handles ListBox1.SelectedIndexChanged
        ' Programmatic picks made by GoToSearchHit are excluded through SearchHitToGo.
        If SearchHitToGo Is Nothing Then ListBoxSearch.Visible = False
    End Sub

    ' Hovering a result moves the highlight with the mouse.
    Private Sub ListBoxSearch_MouseMove(sender As Object, e As MouseEventArgs)
        Dim i = ListBoxSearch.IndexFromPoint(e.Location)
        ' Non-hit rows are skipped, so hovering never selects them.
        If i >= 0 AndAlso i <> ListBoxSearch.SelectedIndex AndAlso TypeOf ListBoxSearch.Items(i) Is SearchHit Then _
            ListBoxSearch.SelectedIndex = i
    End Sub

    Private Sub CheckBoxSearchAll_CheckedChanged(sender As Object, e As EventArgs)
        ' Gives focus back to the field before the results are rebuilt.
        TextBoxSearch.Select()
        ShowSearchResults()
    End Sub

    ' A changed device filter refreshes the visible results.
    Private Sub SearchFilters_Changed(sender As Object, e As EventArgs) _
        Handles CheckBoxRCD.CheckedChanged, CheckBoxRCCB.CheckedChanged, CheckBoxACB.CheckedChanged,
                CheckBoxRCBO.CheckedChanged, CheckBoxMCCB.CheckedChanged, CheckBoxMCB.CheckedChanged,
                CheckBoxFuse.CheckedChanged, NumericUpDownKA.ValueChanged, CheckBoxKA.CheckedChanged
        ' A hidden results list is not refreshed.
        If ListBoxSearch.Visible Then ShowSearchResults()
    End Sub

    ' One search result: manufacturer, device type and family.
    Private Class SearchHit
        Public Manufacturer As XElement
        Public DeviceType As XElement
        Public Famely As XElement

        ''' <summary>
        ''' Joins the N attributes of the levels that are not Nothing. A hit with only a
        ''' manufacturer and a type reads "A › B".
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim names As New List(Of String)
            For Each el In {Manufacturer, DeviceType, Famely}
                If el IsNot Nothing Then
                    names.Add(el.Attribute("N").Value)
                End If
            Next
            Return String.Join(" › ", names)
        End Function
    End Class

    Public Enum EnumSelectionType As Integer
        OverCurrent = 0
        EarthRCCB = 1
        EarthALL = 2
        All = 3
        PDSelection = 4
        RCD = 5
        RCBO = 6
        EAC = 7
        IKM = 8
        PD = 9
        OneDevice = 10
        pdPassante = 11
        SELECT_FROM_CATALOG_OR_SET_SETTINGS = 12
        FREE = 13
    End Enum

End Class
