' A column header cell that draws a text-box-styled box holding its Text and flips a checked state
' when the box is left-clicked or Space is pressed. Paint recomputes the box size and position on
' every call and stores them, with the cell origin, in fields. OnMouseClick tests clicks against
' those stored values, so hit testing always matches the last paint. Clicks and key presses go
' through RaiseButtonCheckedChanged, which raises ButtonCheckedChanged and then reads the
' handler's Cancel and Handled flags before keeping the new state. A cancelable event-args class
' with an index follows the cell.
Imports System.ComponentModel

Public Class DatagridViewTextButtonHeaderCell
    Inherits System.Windows.Forms.DataGridViewColumnHeaderCell

#Region "Public Private Propeties"

    Private _Text As String = ""
    ''' <summary>
    ''' Drawn centred inside the box by Paint; setting it does not invalidate the cell, so the new
    ''' text shows at the next repaint.
    ''' </summary>
    Public Property Text As String
        Get
            Return Me._Text
        End Get
        Set(value As String)
            Me._Text = value
        End Set
    End Property
    Private _ValueText As String = ""
    Public Property ValueText As String
        Get
            Return Me._ValueText
        End Get
        Set(value As String)
            Me._ValueText = value
        End Set
    End Property

    ''' <summary>
    ''' A direct set raises ButtonCheckedChanged but never reads the handler's Cancel or Handled;
    ''' assigning the current value does nothing, and nothing is raised or redrawn while the cell
    ''' has no grid.
    ''' </summary>
    Public Property [Checked]() As Boolean
        Get
            Return Me._Checked
        End Get
        Set(ByVal Value As Boolean)
            If Me._Checked = Value Then Return
            Me._Checked = Value
            If Not Me.DataGridView Is Nothing Then
                Me.OnButtonCheckedChanged(New DataGridViewButtonHeaderCellEventArgs(Value))
                Me.DataGridView.InvalidateCell(Me)
            End If
        End Set
    End Property
    Private _Checked As Boolean
    Private _ButtonSize As System.Drawing.Size
    Private _ButtonLocation As System.Drawing.Point
    Private _ButtonBounds As System.Drawing.Rectangle
    ''' <summary>
    ''' Mouse events give coordinates relative to the cell, so this origin, refreshed by each Paint,
    ''' turns them into grid coordinates for the test against _ButtonBounds.
    ''' </summary>
    Private _CellLocation As New System.Drawing.Point() 'X,Y is 0 at first



    ''' <summary>
    ''' Only Left, Center and Right pass the check; a real change invalidates the cell so the box
    ''' moves on the next paint.
    ''' </summary>
    Public Property ButtonAlignment() As HorizontalAlignment
        Get
            Return Me._ButtonAlignment
        End Get
        Set(ByVal Value As HorizontalAlignment)
            ' Validate the ButtonAlignment enumaration values (Left/Center/Right)
            If Not [Enum].IsDefined(GetType(HorizontalAlignment), Value) Then
                Throw New InvalidEnumArgumentException("value", CInt(Value), GetType(HorizontalAlignment))
            End If

            If Me._ButtonAlignment <> Value Then
                Me._ButtonAlignment = Value

                'Update the header cell button alignment
                If Not Me.DataGridView Is Nothing Then
                    Me.DataGridView.InvalidateCell(Me)
                End If
            End If
        End Set
    End Property
    Private _ButtonAlignment As HorizontalAlignment = HorizontalAlignment.Center
#End Region

#Region "Public Events & Virtual Calls"


    Public Event ButtonCheckedChanged As DataGridViewButtonHeaderCellEvenHandler
    ''' <summary>
    ''' Called by the Checked setter and by RaiseButtonCheckedChanged; in the latter, Cancel and
    ''' Handled set on e by handlers are read after this returns.
    ''' </summary>
    Protected Overridable Sub OnButtonCheckedChanged(ByVal e As DataGridViewButtonHeaderCellEventArgs)
        RaiseEvent ButtonCheckedChanged(Me, e)
    End Sub

#End Region

#Region "Public Override Methods"

    ''' <summary>
    ''' Paints in passes: background and borders over the whole cell, then the header foreground in
    ''' a narrowed area beside the box, then the box and its text on top.
    ''' </summary>
    Protected Overrides Sub Paint(ByVal graphics As Graphics, ByVal clipBounds As Rectangle, ByVal cellBounds As Rectangle, ByVal rowIndex As Integer, ByVal dataGridViewElementState As DataGridViewElementStates, ByVal value As Object, ByVal formattedValue As Object, ByVal errorText As String, ByVal cellStyle As DataGridViewCellStyle, ByVal advancedBorderStyle As DataGridViewAdvancedBorderStyle, ByVal paintParts As DataGridViewPaintParts)
        'The cell location is kept for the cell mouse events

        Me._CellLocation = cellBounds.Location

        'Calculate and update the button size and location
        Dim columnWidth As Integer = Me.DataGridView.Columns(Me.ColumnIndex).Width
        Dim columnHeadersHeight As Integer = Me.DataGridView.ColumnHeadersHeight
        ' The box takes four fifths of the column width and two thirds of the header height; for
        ' example, width 100 and height 30 give an 80 by 20 box.
        Me._ButtonSize = New Size(CInt((columnWidth - columnWidth / 5)), CInt((columnHeadersHeight / 1.5)))




        Dim strTexteditor As String = Me._Text    'This is you Text to editText
        Dim font As Font = New Font("Microsoft Sans Serif", 7.5F)
        Dim stringSize As SizeF = graphics.MeasureString(strTexteditor, font)

        Dim buttonLocation = New Point
        'All Text Centered Vertically
        buttonLocation.Y = CInt(cellBounds.Location.Y + cellBounds.Height / 2 - Me._ButtonSize.Height / 2)
        Select Case Me._ButtonAlignment
            Case HorizontalAlignment.Center
                'Text Center Horizontally
                buttonLocation.X = CInt(cellBounds.Location.X + cellBounds.Width / 2 - Me._ButtonSize.Width / 2 - 1)
            Case HorizontalAlignment.Left
                'Text Left Horizontally
                buttonLocation.X = cellBounds.Location.X + 2
            Case HorizontalAlignment.Right
                'Text Right Horizontally
                buttonLocation.X = cellBounds.Right - Me._ButtonSize.Width - 4
        End Select
        Me._ButtonLocation = buttonLocation
        Me._ButtonBounds = New Rectangle(Me._ButtonLocation, Me._ButtonSize)

        'Draw the cell without the button
        paintParts = paintParts And Not System.Windows.Forms.DataGridViewPaintParts.ContentForeground
        MyBase.Paint(graphics, clipBounds, cellBounds, rowIndex, dataGridViewElementState, value, formattedValue, errorText, cellStyle, advancedBorderStyle, paintParts)

        'Adjust for the button alignment
        Select Case Me._ButtonAlignment
            Case HorizontalAlignment.Center
                ' For Center the foreground area ends 2 pixels left of the box; with the numbers
                ' above the width becomes 9 - 0 - 2 = 7.
                cellBounds.Width = Me._ButtonLocation.X - cellBounds.X - 2
            Case HorizontalAlignment.Left
                cellBounds.X += Me._ButtonSize.Width + 2
                cellBounds.Width -= Me._ButtonSize.Width + 2
            Case HorizontalAlignment.Right
                cellBounds.Width -= (Me._ButtonSize.Width + 4)
        End Select

        'Draw the cell with the button and without the text


        'Draw the button
        paintParts = DataGridViewPaintParts.ContentForeground
        MyBase.Paint(graphics, clipBounds, cellBounds, rowIndex, dataGridViewElementState, value, formattedValue, errorText, cellStyle, advancedBorderStyle, paintParts)


        ' Drawn after both base passes so the box covers anything they painted in its area.
        System.Windows.Forms.TextBoxRenderer.DrawTextBox(graphics, Me._ButtonBounds, System.Windows.Forms.VisualStyles.TextBoxState.Normal)

        ' The text is centred horizontally in the box and placed three quarters of its measured
        ' height below the box top.
        graphics.DrawString(strTexteditor, font, Brushes.Black, New PointF(CSng(Me._ButtonLocation.X + Me._ButtonSize.Width / 2 - stringSize.Width / 2), Me._ButtonLocation.Y + stringSize.Height / 2 + stringSize.Height / 4))
    End Sub

    Protected Overrides Sub OnMouseClick(ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs)

        ' Only left clicks landing inside the box from the last Paint flip the state; every click
        ' is still passed on to the base handler.
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            'Detect a button click
            Dim p As New Point(Me._CellLocation.X + e.X, Me._CellLocation.Y + e.Y)
            If Me._ButtonBounds.Contains(p) Then Me.RaiseButtonCheckedChanged()
        End If

        MyBase.OnMouseClick(e)
    End Sub

    Protected Overrides Sub OnKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs, ByVal rowIndex As Integer)
        ' Space flips the state from anywhere in the cell unless the owning column is read-only;
        ' the key is still passed to the base handler.
        If e.KeyCode = Keys.Space AndAlso Not Me.OwningColumn.ReadOnly Then

            Me.RaiseButtonCheckedChanged()
        End If

        MyBase.OnKeyDown(e, rowIndex)
    End Sub

#End Region


#Region "Construction"
    Sub New()
    End Sub
#End Region

#Region "Private MEthods"

    Private Sub RaiseButtonCheckedChanged()
        ' The proposed state is the opposite of the current one, and handlers read it through
        ' e.Checked.
        Dim e As New DataGridViewButtonHeaderCellEventArgs(Not Me._Checked)
        Me.OnButtonCheckedChanged(e)

        'If someone wants to cancel the ButtonCheckedChanged event do not toggle the value
        If Not e.Cancel Then
            Me._Checked = e.[Checked]
            Me.DataGridView.InvalidateCell(Me)

            ' Unless a handler set Handled, a true state falls straight back to false. For
            ' example, an unchecked cell is clicked, e.Checked is True, no handler sets Handled,
            ' so _Checked becomes True and is then reset to False.
            If Not e.Handled And Me._Checked Then Me._Checked = Not Me._Checked
        End If
    End Sub

    Private Sub SetColumnButtonChecked(ByVal [checked] As Boolean)
        'Update all the column cells with the new checked value
        For Each selectedRow As System.Windows.Forms.DataGridViewRow In Me.DataGridView.SelectedRows
            selectedRow.Cells(Me.OwningColumn.Index).Value = [checked]
        Next

        'Commit any ongoing cell updates on the grid
        Dim dataGridViewCell As System.Windows.Forms.DataGridViewCell = Me.DataGridView.CurrentCell
        If dataGridViewCell IsNot Nothing AndAlso dataGridViewCell.ColumnIndex = Me.OwningColumn.Index Then Me.DataGridView.RefreshEdit()
    End Sub

    Private ReadOnly Property ButtonState() As System.Windows.Forms.VisualStyles.PushButtonState
        Get
            Dim enabled As Boolean = True

            If Me.DataGridView IsNot Nothing AndAlso (Not Me.DataGridView.Enabled) Then
                enabled = False
            End If

            If enabled Then
                If Not Me._Checked Then
                    Return CType(System.Windows.Forms.ButtonState.Normal, System.Windows.Forms.VisualStyles.PushButtonState)
                Else
                    Return CType(System.Windows.Forms.ButtonState.Checked, System.Windows.Forms.VisualStyles.PushButtonState)
                End If
            Else
                Return CType(System.Windows.Forms.ButtonState.Inactive, System.Windows.Forms.VisualStyles.PushButtonState)
            End If
        End Get
    End Property

#End Region

End Class

''' <summary>
''' Cancelable event arguments holding a checked value fixed at construction, a settable Handled
''' flag and an index that only the two longer constructors store.
''' </summary>
Public Class DataGridViewTextButtonHeaderCellEventArgs
    Inherits System.ComponentModel.CancelEventArgs
#Region "Construction"
    Sub New(ByVal checkedValue As Boolean)
        Me._Checked = checkedValue
    End Sub

    Sub New(ByVal checkedValue As Boolean, ByVal [cancel] As Boolean, ByVal [index] As Integer)
        MyBase.New([cancel])
        Me._Checked = checkedValue
        Me._Index = [index]
    End Sub
    Sub New(ByVal checkedValue As Boolean, ByVal handled As Boolean, ByVal [cancel] As Boolean, ByVal [index] As Integer)
        MyBase.New([cancel])
        Me._Checked = checkedValue
        Me._Handled = handled
        Me._Index = [index]
    End Sub
#End Region


#Region "Public Property"
    Private _Checked As Boolean = False
    ReadOnly Property [Checked]() As Boolean
        Get
            Return Me._Checked
        End Get
    End Property
    Private _Handled As Boolean = False
    Property [Handled]() As Boolean
        Get
            Return Me._Handled
        End Get
        Set(ByVal Value As Boolean)
            Me._Handled = Value
        End Set
    End Property
    Private _Index As Integer
#End Region


End Class
