' Keeps the tab page's scroll position instead of scrolling a newly focused control into view.
Imports System.Windows.Forms
Imports System.Drawing

Public Class TabPageScrolledOnVisible
    Inherits System.Windows.Forms.TabPage

    Protected Overrides Function ScrollToControl(activeControl As Control) As Point
        Return DisplayRectangle.Location
    End Function
End Class
