Option Explicit On
Imports System.Windows.Forms

Public Class SupplySelector

    Inherits System.Windows.Forms.Form

    Private _callback As Func(Of Object, Boolean)

    ''' <summary>
    ''' The dialog runs inside the constructor; callers read DialogResult once New returns.
    ''' </summary>
    Sub New(_cb As Func(Of Object, Boolean), _supplies As Object(), _text As String, Optional _always_show As Boolean = False)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _callback = _cb
        Me.Name = CType(_text.Clone(), String)
        Text = CType(_text.Clone(), String)

        ListBox1.Items.AddRange(_supplies)

        If _always_show Then
            ' shows the dialog if invoked regardless of how many
            ' items it contains.
            Dim maxWidth = 0
            For Each _item As Object In _supplies
                Dim itemWidth = TextRenderer.MeasureText(_item.ToString(), ListBox1.Font).Width
                maxWidth = Math.Max(maxWidth, itemWidth)
            Next

            ' Compute a new client width based on the maximum item width, allowing for padding.
            ' Here, we allow up to an 90% of the screen width of the screen where the cursor currently resides.
            ' Also, we require a minimal client width of 640 pixels.
            Dim _wa = Screen.FromPoint(Cursor.Position).WorkingArea
            ' Width is the widest item plus 40, capped at 90% of the working area and never
            ' below 640; a 1000 px item on a 1920 px screen gives 1040.
            Dim newClientWidth = Math.Max(640, Math.Min(maxWidth + 40, CInt(_wa.Width * 0.9)))
            ' Height never drops below the designed client height; it grows to 480, or 80% of
            ' screen height if that is smaller.
            Dim newClientHeight = Math.Max(ClientSize.Height, Math.Min(480, CInt(_wa.Height * 0.8)))

            ' Temporarily change the form style to allow resizing
            ClientSize = New Size(newClientWidth, newClientHeight)
            FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable

            ' Must come after the ClientSize change so the user cannot shrink the form below
            ' the computed size.
            MinimumSize = [Size] ' Set minimum size to current size

            ' Position the controls near the lower right corner
            SplitContainer2.SplitterDistance = Math.Max(50, SplitContainer2.Height - 34)
            SplitContainer2.FixedPanel = FixedPanel.Panel2
            SplitContainer1.FixedPanel = FixedPanel.Panel1
            Label1.Left = CInt((ClientSize.Width - Label1.Width) / 2)
            Label1.Anchor = AnchorStyles.None
            SplitContainer3.SplitterDistance = CInt(ClientSize.Width * 1.0 / 2.0)
            ListBox1.HorizontalScrollbar = True
            ' Needs at least one item; preselecting index 0 lets OK work at once.
            ListBox1.SelectedIndex = 0
            ShowDialog()
            Return

        End If

        ' If only one item, do it automatically
        If _supplies.Length = 1 AndAlso _supplies(0) IsNot Nothing AndAlso Not TypeOf _supplies(0) Is LayoutManager Then
            ' Late-bound call, so a lone item that is not a LayoutManager must expose
            ' CheckIfCanBeClosed.
            If _supplies(0).CheckIfCanBeClosed = False Then
                MessageBox.Show("Action cannot be allowed!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                DialogResult = DialogResult.Cancel
                Return
            End If
        End If

        ' With a single item the dialog is never shown, and the callback's result becomes the
        ' DialogResult.
        If ListBox1.Items.Count = 1 Then
            ListBox1.SelectedIndex = 0
            Me.Cursor = Cursors.WaitCursor
            DialogResult = If(_callback.Invoke(ListBox1.SelectedItem) = True, System.Windows.Forms.DialogResult.OK, DialogResult.Cancel)
            Me.Cursor = Cursors.Default
            Return
        End If

        ShowDialog()

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        ' OK is set first and becomes Cancel when nothing is selected or the callback returns
        ' False.
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
        Me.Cursor = Cursors.WaitCursor
        If ListBox1.SelectedItem Is Nothing OrElse _callback(ListBox1.SelectedItem) = False Then DialogResult = DialogResult.Cancel
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        DialogResult = DialogResult.Cancel
        Close()
    End Sub

End Class
''' <summary>
''' Wraps a supply for the list; _supply must not be Nothing, because ToString delegates to it.
''' </summary>
Public Class LayoutManager

    Public _index As Integer
    Public _supply As Object
    Public _from_index As Integer

    Public Sub New(ByVal supply As Object, ByVal index As Integer, ByVal from_index As Integer)
        Me._supply = supply
        Me._index = index
        Me._from_index = from_index
    End Sub

    Public Overrides Function ToString() As String

        Return _supply.ToString
    End Function

End Class
