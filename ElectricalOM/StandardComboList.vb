Public Module StandardComboList

    ' Full human-readable description of each standard / code of practice key.
    ' Returns an empty string for unknown keys.
    Public Function getStandardDescription(ByVal st As String) As String
        Select Case st
            Case "BS" : Return "British Standard (IEC)"
            Case "IEC" : Return "IEC 60364-5-52"
            Case "IS" : Return "Indian Standard (IEC)"
            Case "AS" : Return "Australian Standard (IEC)"
            Case "NEC US" : Return "USA National Electrical Code"
            Case "AS/NZS (AU)" : Return "AS/NZS 3008.1.1 (Australian conditions)"
            Case "AS/NZS (NZ)" : Return "AS/NZS 3008.1.2 (New Zealand conditions)"
            Case "BTS" : Return "Busbar Trunking System (IEC)"
            Case "ET" : Return "Irish Wiring Regulations (IEC)"
            Case "EN" : Return "European Standard (IEC)"
            Case "SANS" : Return "South African National Standard (IEC)"
            Case "KSA" : Return "Saudi Arabia (IEC)"
            Case "Eland", "Doncaster", "Cleveland" : Return " Cables UK (IEC)"
            Case "NR" : Return "Network Rail (IEC)"
            Case "SSEN" : Return "Scottish and Southern Electricity Networks (IEC)"
            Case "TFKable" : Return " TELE-FONIKA Kable S.A (IEC)"
            Case "Vodafone" : Return " Vodafone UK DC Cables (IEC)"
            Case "FlexiShield" : Return " Amokabel UK (IEC)"
            Case "FleXbus" : Return " nVent ERIFLEX flexible busbar, CCA (IEC)"
            Case "Oblatra" : Return " India (IEC)"
            ' Unknown keys measure as zero width and draw no description.
            Case Else : Return ""
        End Select
    End Function

    ' X offset (relative to the item's origin) where descriptions start,
    ' derived from the widest key label plus padding.
    Private Function descriptionX(ByVal combo As ComboBox, ByVal font As Font) As Integer
        Dim maxKeyWidth As Integer = 0
        For Each item As Object In combo.Items
            maxKeyWidth = Math.Max(maxKeyWidth, TextRenderer.MeasureText(CType(item, String), font).Width)
        Next
        ' The 8 px keeps descriptions clear of the widest key.
        Return maxKeyWidth + 8
    End Function

    ' Sizes the dropdown list so descriptions fit: at least as wide as the
    ' closed control, and wide enough to show its longest description.
    Public Sub fitStandardDropDown(ByVal combo As ComboBox)
        Dim maxDescWidth As Integer = 0
        For Each item As Object In combo.Items
            maxDescWidth = Math.Max(maxDescWidth, TextRenderer.MeasureText(getStandardDescription(CType(item, String)), combo.Font).Width)
        Next

        ' Reserves the scrollbar width and a trailing gap, e.g. widest key 40, description 200,
        ' scrollbar 17: 40+8+200+17+8 = 273 px, never narrower than the closed box.
        combo.DropDownWidth = Math.Max(combo.Width, descriptionX(combo, combo.Font) + maxDescWidth + SystemInformation.VerticalScrollBarWidth + 8)
    End Sub

    ' OwnerDrawFixed DrawItem handler: paints each item as its key and, while
    ' the list is dropped down, the key's description beside it.
    Public Sub drawStandardItem(ByVal combo As ComboBox, ByVal e As DrawItemEventArgs)
        ' DrawItem can fire with index -1 when there is no item to paint.
        If e.Index < 0 Then Return
        ' Background first, so the selection highlight sits under the text.
        e.DrawBackground()

        Dim key As String = CType(combo.Items(e.Index), String)
        Dim x As Integer = e.Bounds.Location.X
        Dim y As Integer = e.Bounds.Location.Y

        TextRenderer.DrawText(e.Graphics, key, e.Font, New Point(x, y), e.ForeColor)

        ' The closed box shows only the key, since the description would not fit its width.
        If combo.DroppedDown Then
            ' Measured with the item's font so every description starts in the same column as
            ' sized by fitStandardDropDown.
            TextRenderer.DrawText(e.Graphics, getStandardDescription(key), e.Font, New Point(x + descriptionX(combo, e.Font), y), e.ForeColor, TextFormatFlags.Left)
        End If

        e.DrawFocusRectangle()
    End Sub

End Module
