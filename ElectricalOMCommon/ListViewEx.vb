' A ListView that draws a red rectangle around the full bounds of whichever item is assigned to
' _overItem after each paint message; setting that property to Nothing stops the outline.
Imports System.Drawing.Drawing2D
Public Class ListViewEx : Inherits ListView

    Private Const WM_PAINT As Integer = &HF

    Public Property _itemDnD As ListViewItem
    Public Property _overItem As ListViewItem

    'Constructor
    Public Sub New()
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
    End Sub

    Protected Overrides Sub WndProc(ByRef m As Message)
        ' The base paint runs first so the red outline is drawn over the finished list rather than
        ' painted over.
        MyBase.WndProc(m)

        If (Me._overItem IsNot Nothing) AndAlso (m.Msg = WM_PAINT) Then

            Dim rc As Rectangle = Me._overItem.GetBounds(ItemBoundsPortion.Entire)
            Me.DrawInsertionLine(rc)

        End If

    End Sub

    Private Sub DrawInsertionLine(rc As Rectangle)
        Using g As Graphics = Me.CreateGraphics()
            g.DrawRectangle(Pens.Red, rc)
        End Using
    End Sub

End Class
