''' <summary>
''' A form that temporarily hosts controls from elsewhere in the main window and gives them back
''' when it closes. A normal instance moves its TabControls into TabPage and reinserts that page
''' into MainTabControl in integer Tag order. A warning instance (isWarning) instead moves every
''' control it holds into main's SplitContainer5.Panel2. Either way it removes itself from
''' main.FormTabPages and then drops its references.
''' </summary>
Public Class FormTabPage

    Friend main As main
    Friend MainTabControl As TabControl
    Friend TabPage As TabPage
    Friend TabControls As New List(Of Control)
    Friend isWarning As Boolean

    Private Sub FormTabPage_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing


        ' With no main, or while main reports UnderCloasing, the form closes without returning any
        ' controls.
        If Me.main Is Nothing OrElse Me.main.UnderCloasing Then Return

        ' Closing is vetoed only when the owner is closing and main asks to cancel.
        If Me.main.CancelClose AndAlso e.CloseReason = CloseReason.FormOwnerClosing Then
            e.Cancel = True
            Return
        End If

        Me.AutoScroll = False

        If Me.isWarning Then
            ' The controls are copied first because adding a control to another parent removes it
            ' from Me.Controls, which would change the collection mid-loop.
            Dim MyControls As New List(Of Control)
            For Each ctrl As Control In Me.Controls
                MyControls.Add(ctrl)
            Next
            For Each ctrl In MyControls
                Me.main.SplitContainer5.Panel2.Controls.Add(ctrl)
            Next

            Me.main.SplitContainer5.Panel2Collapsed = False
            Me.main.ToolStripButtonExtractWarnings.Visible = True
            Me.main.FormTabPages.Remove(Me)

        Else

            For Each ctrl In TabControls
                ctrl.SuspendLayout()
                Me.Controls.Remove(ctrl)
                Me.TabPage.Controls.Add(ctrl)
                ctrl.ResumeLayout()
            Next

            ' Shift counts the other pages with a smaller Tag, so the page goes back in sorted
            ' position: with tags 1, 3 and 4 present and this page tagged 2, Shift is 1. Every Tag
            ' must convert to Integer.
            Dim CatTag As Integer = CInt(Me.TabPage.Tag)
            Dim Shift As Integer = 0
            For Each tp As Control In Me.MainTabControl.TabPages
                Dim tpTnt As Integer = CInt(tp.Tag)
                If tp IsNot Me.TabPage AndAlso tpTnt < CatTag Then Shift += 1
            Next

            Me.MainTabControl.SuspendLayout()
            Me.MainTabControl.TabPages.Insert(Shift, Me.TabPage)
            Me.MainTabControl.SelectTab(Me.TabPage)
            Me.MainTabControl.ResumeLayout()

            Me.main.FormTabPages.Remove(Me)

            If Me.main.SplitContainer2.Panel2Collapsed = True Then

                Me.main.SplitContainer2.Panel2Collapsed = False

            End If

        End If

        ' Clearing these references stops the closed form from holding main-window objects alive.
        If Not e.Cancel Then

            Me.main = Nothing
            Me.MainTabControl = Nothing
            Me.TabPage = Nothing
            Me.TabControls = Nothing

        End If


    End Sub

    ''' <summary>
    ''' Rebuilds the page list ordered by ascending integer Tag. List.Sort is not stable, so pages
    ''' with equal tags may swap places.
    ''' </summary>
    Public Shared Sub Sort(ByVal tabControl As TabControl)
        Dim myTabPages As New List(Of TabPage)

        For Each tabPage As TabPage In tabControl.TabPages
            myTabPages.Add(tabPage)
        Next
        myTabPages.Sort(New TabPageComparer)
        Try
            If Not tabControl.IsDisposed Then
                tabControl.TabPages.Clear()
                tabControl.TabPages.AddRange(myTabPages.ToArray)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Keeps exactly one trailing asterisk on the tab when the form title has one: a tab named
    ''' "Plan" becomes "Plan*", and further title changes never add a second asterisk.
    ''' </summary>
    Private Sub FormTabPage_TextChanged(sender As Object, e As EventArgs) Handles Me.TextChanged
        If Me.TabPage IsNot Nothing Then
            If Me.Text.Contains("*") Then
                Me.TabPage.Text = Me.TabPage.Text.Replace("*", "") & "*"
            Else
                Me.TabPage.Text = Me.TabPage.Text.Replace("*", "")
            End If
        End If
    End Sub

End Class
