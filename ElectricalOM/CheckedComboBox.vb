Imports System.ComponentModel

Class CheckedComboBox

End Class


''' <summary>
''' Column header cell that draws a push button with its own checked state. Left click and Space
''' offer a toggle through ButtonCheckedChanged, which handlers may cancel or must mark handled to
''' keep the checked state.
''' </summary>
Public Class DatagridViewButtonHeaderCell
    Inherits DataGridViewColumnHeaderCell


#Region " Fields "

    ''' <summary>
    ''' Tracks the text assigned to the button.
    ''' </summary>
    Private _Text As String = ""

    ''' <summary>
    ''' Tracks the checked state of the button.
    ''' </summary>
    Private _Checked As Boolean

    ''' <summary>
    ''' Tracks the size of the button.
    ''' </summary>
    Private _ButtonSize As Size

    ''' <summary>
    ''' Tracks the upper left corner of the button in client coordinates that
    ''' include the HorizontalScrollingOffset so that the location can be used
    ''' to draw the button in the Paint event and to check for a mouse hit
    ''' on that button in the MouseClick event.
    ''' </summary>
    Private _ButtonLocation As Point

    ''' <summary>
    ''' Tracks the bounds of the button in client coordinates that include the
    ''' HorizontalScrollingOffset so that the location and size can be used to
    ''' draw the button in the Paint event and to check for a mouse hit on that
    ''' button in the MouseClick event.
    ''' </summary>
    Private _ButtonBounds As Rectangle

    ''' <summary>
    ''' Tracks the location of the cell in client coordinates.
    ''' </summary>
    Private _CellLocation As New Point

    ''' <summary>
    ''' Tracks the horizontal alignment of the button within the cell.
    ''' </summary>
    Private _ButtonAlignment As HorizontalAlignment = HorizontalAlignment.Center


    Private pressed As Boolean = False
    Private focued As Boolean = False

#End Region

#Region " Events "

    ''' <summary>
    ''' See complimentary event <see cref="OnButtonCheckedChanged(DataGridViewButtonHeaderCellEventArgs)"/>
    ''' </summary>
    Public Event ButtonCheckedChanged As DataGridViewButtonHeaderCellEvenHandler


#End Region

#Region " Constructor "

    ''' <summary>
    ''' Default constructor.
    ''' </summary>
    Public Sub New()

    End Sub

#End Region

#Region " Properties "

    ''' <summary>
    ''' Gets or sets the text displayed on the button.
    ''' </summary>
    Public Property Text() As String
        Get
            ' Setting Text does not invalidate the cell; the new text appears on the next paint.
            Text = _Text
        End Get
        Set(ByVal value As String)
            _Text = value
        End Set
    End Property


    Public Property ButtonAlignment() As HorizontalAlignment
        Get
            Return _ButtonAlignment
        End Get
        Set(ByVal value As HorizontalAlignment)
            ' An undefined alignment is rejected before any state changes.
            If Not [Enum].IsDefined(GetType(HorizontalAlignment), value) Then
                Throw New InvalidEnumArgumentException("value", CInt(value), GetType(HorizontalAlignment))
            End If

            If _ButtonAlignment <> value Then
                _ButtonAlignment = value
                If DataGridView IsNot Nothing Then
                    DataGridView.InvalidateCell(Me)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the checked state of the button.
    ''' </summary>
    Public Property [Checked] As Boolean
        Get
            [Checked] = _Checked
        End Get
        Set(ByVal value As Boolean)
            ' Assigning the current value does nothing.
            If _Checked <> value Then
                _Checked = value
                ' While the cell is not attached to a grid only the field changes; no event is
                ' raised and nothing is repainted.
                If DataGridView IsNot Nothing Then
                    OnButtonCheckedChanged(New DataGridViewButtonHeaderCellEventArgs(value))
                    DataGridView.InvalidateCell(Me)
                End If
            End If
        End Set
    End Property

#End Region

#Region " Handlers & Events "

    ''' <summary>
    ''' Event handler method for ButtonCheckedChanged events.
    ''' </summary>
    Protected Overridable Sub OnButtonCheckedChanged(ByVal e As DataGridViewButtonHeaderCellEventArgs)

        ' Handlers run synchronously, and RaiseButtonCheckedChanged reads Cancel and Handled from
        ' the same instance afterwards.
        RaiseEvent ButtonCheckedChanged(Me, e)

    End Sub

    ''' <summary>
    ''' Paints the header cell.
    ''' </summary>
    Protected Overrides Sub Paint( _
            ByVal graphics As Graphics, _
            ByVal clipBounds As Rectangle, _
            ByVal cellBounds As Rectangle, _
            ByVal rowIndex As Integer, _
            ByVal dataGridViewElementState As DataGridViewElementStates, _
            ByVal value As Object, _
            ByVal formattedValue As Object, _
            ByVal errorText As String, _
            ByVal cellStyle As DataGridViewCellStyle, _
            ByVal advancedBorderStyle As DataGridViewAdvancedBorderStyle, _
            ByVal paintParts As DataGridViewPaintParts)

        ' Sometimes the DatagridView will shift the cellBounds before calling
        ' the Paint event. Therefore, the location of the cell is saved. Note
        ' that _CellLocation.X may change (to reflect the change in ScrollBar
        ' position). The Y value will not change while the cell is displayed.
        _CellLocation = cellBounds.Location

        ' The button size is derived from the column width and the column
        ' header height.

        Dim columnWidth As Integer = Me.DataGridView.Columns(Me.ColumnIndex).Width
        Dim columnHeight As Integer = Me.DataGridView.ColumnHeadersHeight
        ' The button is four fifths of the column width and two thirds of the shared header
        ' height, rounded to whole pixels. For example, width 100 and height 30 give an 80 by 20
        ' button.
        _ButtonSize = New Size(columnWidth - (columnWidth / 5), columnHeight / 1.5)

        '创建将要在按钮中显示的文字
        Dim buttonText As String = _Text
        ' The label always uses this fixed font, so the cell style font has no effect on it.
        Dim Font As New Font("Microsoft Sans Serif", 6.5)
        ' The measured size is used only to centre the label on the button.
        Dim theTextSize As SizeF = graphics.MeasureString(buttonText, Font)

        '计算文本和按钮的大小
        Dim location As New Point

        ' Center vertically.
        location.Y = cellBounds.Location.Y + (cellBounds.Height / 2) - (_ButtonSize.Height / 2)

        ' Place horizontally according to the alignment.
        Select Case Me._ButtonAlignment

            Case HorizontalAlignment.Center
                ' With the cell at X 200, width 100 and an 80 pixel button, the button starts at
                ' 200 + (50 - 40 - 1) = 209.
                location.X = cellBounds.Location.X + ((cellBounds.Width / 2) - (_ButtonSize.Width / 2) - 1)

            Case HorizontalAlignment.Left
                location.X = cellBounds.Location.X + 2

            Case HorizontalAlignment.Right
                ' A 4 pixel gap to the right edge, matched by the strip width below.
                location.X = cellBounds.Right - _ButtonSize.Width - 4

        End Select

        ' Remember the button location in client coordinates including the
        ' HorizontalOffset. This will be used to draw and to check for a mouse
        ' hit on the button.
        _ButtonLocation = location

        ' Remember bounds for drawing and checking hit.
        _ButtonBounds = New Rectangle(_ButtonLocation, _ButtonSize)

        ' Strip off the selection state. This masks out the
        ' DataGridViewPaintPart.SelectionBackground byte value.
        paintParts = paintParts And Not DataGridViewPaintParts.SelectionBackground

        ' The standard rendering of the cell.
        MyBase.Paint( _
            graphics, clipBounds, cellBounds, rowIndex, dataGridViewElementState, _
            value, formattedValue, errorText, cellStyle, advancedBorderStyle, paintParts)

        ' And now adjust the cellBounds to the part of the cell beside the button.
        Select Case _ButtonAlignment

            Case HorizontalAlignment.Center
                ' The selection background is limited to the strip left of the button. With the
                ' numbers above, that strip is 209 - 200 - 2 = 7 pixels wide.
                cellBounds.Width = _ButtonLocation.X - cellBounds.X - 2

            Case HorizontalAlignment.Left
                ' For left alignment the strip starts 2 pixels after the button and ends at the
                ' cell's right edge.
                cellBounds.X = cellBounds.X + (_ButtonSize.Width + 2)
                cellBounds.Width = cellBounds.Width - (_ButtonSize.Width + 2)

            Case HorizontalAlignment.Right
                ' Keeps the same 4 pixel gap used when placing the button.
                cellBounds.Width = (cellBounds.Width - (_ButtonSize.Width + 4))

        End Select

        ' Paint only the selection background this time.
        paintParts = DataGridViewPaintParts.SelectionBackground

        ' Now paint with the adjusted bounds.
        MyBase.Paint( _
             graphics, clipBounds, cellBounds, rowIndex, dataGridViewElementState, _
             value, formattedValue, errorText, cellStyle, advancedBorderStyle, paintParts)

        ' Decide which state when state is pressed/not pressed, checked/unchecked.
        If _Checked Or pressed Then
            ' Checked or pressed takes priority over hover; the focus rectangle is drawn for both
            ' the pressed and hot states.
            ButtonRenderer.DrawButton(graphics, _ButtonBounds, True, VisualStyles.PushButtonState.Pressed)
        ElseIf focued Then
            ' Hot means the pointer is anywhere over the header cell, not only over the button
            ' bounds.
            ButtonRenderer.DrawButton(graphics, _ButtonBounds, True, VisualStyles.PushButtonState.Hot)
        Else
            ButtonRenderer.DrawButton(graphics, _ButtonBounds, False, VisualStyles.PushButtonState.Normal)
        End If

        '绘制文本
        graphics.DrawString(buttonText, Font, Brushes.Black, New PointF(_ButtonLocation.X + _ButtonSize.Width / 2 - theTextSize.Width / 2, _ButtonLocation.Y + theTextSize.Height / 2 + theTextSize.Height / 4))
        Font.Dispose()

    End Sub

    ''' <summary>
    ''' Handles the mouse click to simulate the actions of a button without
    ''' an IDataGridViewEditingControl.
    ''' </summary>
    Protected Overrides Sub OnMouseClick(ByVal e As DataGridViewCellMouseEventArgs)
        ' Check to see if the left mouse button is pressed.
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            ' Then make it look like pressed.
            pressed = True

            ' Any left click on the header cell offers a toggle, whether or not it lands inside
            ' _ButtonBounds.
            RaiseButtonCheckedChanged()

        End If
        ' And the rest of the MouseClick code executes.
        MyBase.OnMouseClick(e)
    End Sub

    ''' <summary>
    ''' Simulates the cell when the mouse leave.
    ''' </summary>
    Protected Overrides Sub OnMouseLeave(ByVal rowIndex As Integer)
        MyBase.OnMouseLeave(rowIndex)
        ' Clearing this only changes the look on the next paint, since nothing is invalidated
        ' here.
        focued = False
    End Sub

    ''' <summary>
    ''' Simulates the cell when the mouse enter.
    ''' </summary>
    Protected Overrides Sub OnMouseEnter(ByVal rowIndex As Integer)
        MyBase.OnMouseEnter(rowIndex)
        focued = True
    End Sub

    ''' <summary>
    ''' Simulates the cell when the mouse is up.
    ''' </summary>
    Protected Overrides Sub OnMouseUp(ByVal e As DataGridViewCellMouseEventArgs)
        MyBase.OnMouseUp(e)
        ' The pressed look lasts until the mouse button is released over the grid.
        pressed = False
    End Sub

    ''' <summary>
    ''' Handle keyboard events on the DataGridView when this header cell has
    ''' the current focus by pressing the space bar to toggle the button
    ''' state.
    ''' </summary>
    Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs, ByVal rowIndex As Integer)

        ' Only the keyboard path checks ReadOnly on the owning column.
        If e.KeyCode = Keys.Space AndAlso Not OwningColumn.ReadOnly Then
            RaiseButtonCheckedChanged()
        End If
        ' And the rest of the KeyDown code executes.
        MyBase.OnKeyDown(e, rowIndex)
    End Sub

    ''' <summary>
    ''' Raises the ButtonCheckedChanged event with the toggled checked state.
    ''' Unless the event is cancelled, the new state is taken over; when
    ''' Handled is False the button is kept in the unchecked state.
    ''' </summary>
    Private Sub RaiseButtonCheckedChanged()

        ' The proposed state is always the opposite of the current one; handlers cannot change it
        ' because Checked on the event args is read-only, so only Cancel and Handled decide the
        ' outcome.
        Dim e As New DataGridViewButtonHeaderCellEventArgs(Not _Checked)
        OnButtonCheckedChanged(e)
        If Not e.Cancel Then
            _Checked = e.Checked

            ' Repaint the header cell.
            DataGridView.InvalidateCell(Me)

            ' Unless handled by the custom button checked changed event for this
            ' cell, keep the button unchecked.
            If Not e.Handled And _Checked Then
                ' Only a True result is reverted. Unchecking always sticks unless cancelled, and a
                ' cancelled event leaves both the state and the display untouched.
                _Checked = Not _Checked
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets the value of this column in all selected rows of the DataGridView
    ''' to the given state.
    ''' </summary>
    Private Sub SetColumnButtonChecked(
            ByVal [checked] As Boolean)
        Dim cell As DataGridViewCell

        ' Set all values in the column to the value of the setButtonChecked state.
        For Each row As DataGridViewRow In DataGridView.SelectedRows
            ' Only selected rows are written; unselected rows keep their values.
            row.Cells(OwningColumn.Index).Value = [checked]
        Next

        cell = DataGridView.CurrentCell
        If cell IsNot Nothing AndAlso cell.ColumnIndex = OwningColumn.Index Then
            ' Refreshes the editing control so the current cell shows the new value when it sits
            ' in this column.
            DataGridView.RefreshEdit()
        End If

    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Gets the state of the Button.
    ''' </summary>
    Private ReadOnly Property ButtonState() As VisualStyles.PushButtonState
        Get
            '获取父级的状态
            Dim state As New VisualStyles.PushButtonState

            ' Treated as enabled while the cell is not attached to a grid.
            Dim enabled As Boolean = True
            ' Take into account the enabled state of the parent.
            If DataGridView IsNot Nothing _
                AndAlso Not DataGridView.Enabled Then
                enabled = False
            End If

            ' Simulate the element state as checked, normal or inactive.

            If enabled Then
                If _Checked Then
                    state = CType(System.Windows.Forms.ButtonState.Checked, VisualStyles.PushButtonState)
                Else
                    state = CType(System.Windows.Forms.ButtonState.Normal, VisualStyles.PushButtonState)
                End If
            Else
                state = CType(System.Windows.Forms.ButtonState.Inactive, VisualStyles.PushButtonState)
            End If
            ButtonState = state
        End Get
    End Property

#End Region


#Region " Methods "

    ''' <summary>
    ''' Raises the ButtonCheckedChanged event with a checked state of True.
    ''' </summary>
    Friend Sub PressFromCell()
        ' This path does not read Cancel or Handled, never changes _Checked and does not repaint;
        ' it only notifies handlers with a checked value of True.
        OnButtonCheckedChanged(New DataGridViewButtonHeaderCellEventArgs(True))
    End Sub

#End Region

End Class

#Region " Custom EventArgs "

''' <summary>
''' Event data for ButtonCheckedChanged. Cancel and Handled are the only values a receiver can
''' change.
''' </summary>
Public Class DataGridViewButtonHeaderCellEventArgs
    Inherits CancelEventArgs

#Region " Fields "

    ''' <summary>
    ''' Tracks the checked state during an 
    ''' <see cref="DatagridViewButtonHeaderCell.OnButtonCheckedChanged(DataGridViewButtonHeaderCellEventArgs)"/>
    ''' </summary>
    Private _Checked As Boolean = False

    ''' <summary>
    ''' Tracks the handled state of the RaiseButtonCheckedChanged event.
    ''' </summary>
    Private _Handled As Boolean = False

    ''' <summary>
    ''' Tracks the index of the ColumnHeaderCell.
    ''' </summary>
    Private _Index As Integer

#End Region

#Region " Constructors "

    ''' <summary>
    ''' Initializes a new instance of the <see cref="DataGridViewButtonHeaderCellEventArgs" /> class.
    ''' with a specified Boolean value.
    ''' </summary>
    ''' <param name="checkedValue">The value of the setButtonChecked state of the event.</param>
    Public Sub New(ByVal checkedValue As Boolean)
        ' Cancel and Handled start as False and Index as 0.
        MyBase.New()
        _Checked = checkedValue
    End Sub

    ''' <summary>
    ''' Initializes a new instance of the <see cref="DataGridViewButtonHeaderCellEventArgs" />
    ''' class with a specified Boolean value, a cancel value, and the index of
    ''' the column header.
    ''' </summary>
    ''' <param name="checkedValue">The value of the setButtonChecked state of the event.</param>
    ''' <param name="cancel">Indicates whether the event should be canceled.</param>
    ''' <param name="index">The index of the DataGridView to set the setButtonChecked state.</param>
    Public Sub New(ByVal checkedValue As Boolean, ByVal cancel As Boolean, ByVal index As Integer)
        MyBase.New(cancel)
        _Checked = checkedValue
        _Index = index
    End Sub

    ''' <summary>
    ''' Initializes a new instance of the <see cref="DataGridViewButtonHeaderCellEventArgs" />
    ''' class with a specified Boolean value, a cancel value, and the index of
    ''' the column header.
    ''' </summary>
    ''' <param name="checkedValue">The value of the setButtonChecked state of the event.</param>
    ''' <param name="handled">Indicates whether or not the event has been handled.</param>
    ''' <param name="cancel">Indicates whether the event should be canceled.</param>
    ''' <param name="index">The index of the DataGridView to set the setButtonChecked state.</param>
    Public Sub New(ByVal checkedValue As Boolean, ByVal handled As Boolean, ByVal cancel As Boolean, ByVal index As Integer)
        MyBase.New(cancel)
        _Checked = checkedValue
        _Handled = handled
        _Index = index
    End Sub

#End Region

#Region " Properties "

    ''' <summary>
    ''' Gets the setButtonChecked state of the <see cref="DatagridViewButtonHeaderCell"/>.
    ''' </summary>
    Public ReadOnly Property [Checked]() As Boolean
        Get
            ' Read-only, so the receiver cannot alter the proposed state, only cancel it or mark
            ' it handled.
            [Checked] = _Checked
        End Get
    End Property

    ''' <summary>
    ''' Gets or sets a value indicating whether the click action was handled
    ''' by the receiver of the <see cref="DatagridViewButtonHeaderCell.OnButtonCheckedChanged(DataGridViewButtonHeaderCellEventArgs)"/>
    ''' of the ColumnHeader.
    ''' </summary>
    Public Property Handled() As Boolean
        Get
            Handled = _Handled
        End Get
        Set(ByVal value As Boolean)
            ' Receivers must set this to True for a newly checked state to be kept.
            _Handled = value
        End Set
    End Property

#End Region

End Class

#End Region
