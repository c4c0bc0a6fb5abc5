''' <summary>
''' Slider of the disconnection sequence: one tick per step, labelled with the step's sequence
''' number. Value is the number of steps shown (0 none); clicking or dragging picks a step and
''' raises StepPicked with it (counted from 1).
''' </summary>
Public Class SequenceSlider
    Inherits System.Windows.Forms.Control

    Public Event StepPicked(stepIndex As Integer)

    Private _numbers As New List(Of Integer)
    Private _value As Integer

    Public Sub New()
        ' Everything is drawn in OnPaint and redrawn on resize, since tick positions depend on
        ' Width.
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
    End Sub

    Public Sub SetNumbers(numbers As List(Of Integer))
        ' The caller's list is copied. Nothing gives an empty slider, and Value is cut back to the
        ' new count.
        _numbers = If(numbers Is Nothing, New List(Of Integer), New List(Of Integer)(numbers))
        _value = Math.Min(_value, _numbers.Count)
        Invalidate()
    End Sub

    Public Property Value As Integer
        Get
            Return _value
        End Get
        Set(v As Integer)
            ' Kept within 0 to the number count: with 5 numbers, 9 becomes 5 and -2 becomes 0.
            _value = Math.Max(0, Math.Min(v, _numbers.Count))
            Invalidate()
        End Set
    End Property

    Private Function TickX(i As Integer) As Single
        Dim margin As Single = 10
        If _numbers.Count <= 1 Then Return margin
        ' Ticks are spaced evenly between 10-pixel margins: width 210 with 5 numbers gives 10,
        ' 57.5, 105, 152.5, 200.
        Return margin + i * (Width - 2 * margin) / (_numbers.Count - 1)
    End Function

    Private Function StepAt(x As Integer) As Integer
        If _numbers.Count = 0 Then Return 0
        Dim best As Integer = 0
        For i As Integer = 1 To _numbers.Count - 1
            ' The strict comparison lets ties go to the lower tick.
            If Math.Abs(TickX(i) - x) < Math.Abs(TickX(best) - x) Then best = i
        Next
        ' Steps are counted from 1, so 0 can mean no numbers, which Pick ignores.
        Return best + 1
    End Function

    Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
        MyBase.OnMouseDown(e)
        If e.Button = MouseButtons.Left Then Pick(e.X)
    End Sub

    Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
        MyBase.OnMouseMove(e)
        If e.Button = MouseButtons.Left Then Pick(e.X)
    End Sub

    Private Sub Pick(x As Integer)
        Dim s As Integer = StepAt(x)
        ' Dragging across the current tick raises no repeated events.
        If s = 0 OrElse s = _value Then Return
        Value = s
        RaiseEvent StepPicked(s)
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim g As Graphics = e.Graphics
        Dim y As Single = Height / 3.0F
        g.DrawLine(SystemPens.ControlDark, TickX(0), y, TickX(Math.Max(0, _numbers.Count - 1)), y)
        For i As Integer = 0 To _numbers.Count - 1
            Dim x As Single = TickX(i)
            ' Ticks below Value are filled. Value 3 colours the first three.
            Dim brush As Brush = If(i < _value, Brushes.SteelBlue, SystemBrushes.ControlDark)
            g.FillEllipse(brush, x - 4, y - 4, 8, 8)
            Dim t As String = CStr(_numbers(i))
            Dim sz As SizeF = g.MeasureString(t, Font)
            g.DrawString(t, Font, SystemBrushes.ControlText, x - sz.Width / 2, y + 5)
        Next
    End Sub
End Class
