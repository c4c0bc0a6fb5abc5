''' <summary>
''' Shows or hides a control; if that first creates its handle inside a scrolled AutoScroll parent,
''' it shifts the control by the scroll offset, e.g. up 50 when scrolled down 50.
''' </summary>
Friend Module ScrolledPanelShow
	Friend Sub SetVisibleInScrolledPanel(ByVal c As Control, visible As Boolean)
		Dim wasHandleCreated As Boolean = c.IsHandleCreated
		c.Visible = visible
		If Not wasHandleCreated AndAlso c.IsHandleCreated Then
			Dim P = TryCast(c.Parent, ScrollableControl)
			If P IsNot Nothing AndAlso P.AutoScroll Then
				Dim cp = P.AutoScrollPosition
				If cp.X <> 0 OrElse cp.Y <> 0 Then
					c.Location += New Size(cp)
				End If
			End If
		End If
	End Sub
End Module
