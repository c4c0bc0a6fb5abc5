''' <summary>
''' Starting-curve editor panel: a <see cref="UserControl"/> with a fixed title and one
''' labelled control per setting. It edits the starting characteristic - multiplier,
''' duration and, when given, the asymmetry factor - and passes every change to the
''' viewer through <see cref="CurveViewer.SetStartingValues"/>.
''' </summary>
Public Class PDSettingStartingCurve
    Inherits UserControl

    Private _viewer As CurveViewer
    Private _source As Object
    ''' <summary>
    ''' _loading stays True until every row is built, so Box_ValueChanged ignores changes while the
    ''' constructor sets limits and values.
    ''' </summary>
    Private _loading As Boolean
    Friend ReadOnly LabelSetting As New Label
    Friend ReadOnly BoxMult As New NumericUpDown
    Friend ReadOnly BoxDuration As New NumericUpDown
    Friend ReadOnly BoxAsym As New NumericUpDown

    Sub New(viewer As CurveViewer, source As Object, multiplier As Double, duration As Double, asymFactor As Double, minMultiplier As Decimal)
        _viewer = viewer
        _source = source
        _loading = True
        Dim en As Boolean = (lang = "_en")
        ' A NaN asymFactor means no asymmetry setting: the third row is left out and the panel is
        ' 82 instead of 108 pixels high, which is room for rows at tops 28 and 54 only.
        Dim hasAsym As Boolean = Not Double.IsNaN(asymFactor)

        Me.Width = 285
        Me.Height = If(hasAsym, 108, 82)


        LabelSetting.BackColor = Color.Gray
        LabelSetting.ForeColor = Color.White
        LabelSetting.Font = New Font("Microsoft Sans Serif", 9.75!, FontStyle.Bold, GraphicsUnit.Point, CType(161, Byte))
        LabelSetting.TextAlign = ContentAlignment.MiddleCenter
        LabelSetting.Text = If(hasAsym, If(en, "Starting curve", "Καμπύλη εκκίνησης"), If(en, "Inrush curve", "Καμπύλη εκκίνησης (inrush)"))
        ' The title spans the width less 4-pixel margins on each side, 277 pixels at width 285,
        ' and stretches with the panel through its anchors.
        LabelSetting.SetBounds(4, 2, Me.Width - 8, 21)
        LabelSetting.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right
        Me.Controls.Add(LabelSetting)

        AddRow(If(en, "Multiplier (x Ib)", "Πολλαπλασιαστής (x Ib)"), BoxMult, minMultiplier, 99999999D, 2, 0.1D, multiplier, 28)
        AddRow(If(en, "Duration (s)", "Διάρκεια (s)"), BoxDuration, 0.001D, 9999D, 3, 0.01D, duration, 54)
        If hasAsym Then
            AddRow(If(en, "Asymmetry factor", "Συντελεστής ασυμμετρίας"), BoxAsym, 1D, 10D, 2, 0.05D, asymFactor, 80)
        End If
        _loading = False
    End Sub

    Private Sub AddRow(text As String, box As NumericUpDown, min As Decimal, max As Decimal, decimals As Integer, increment As Decimal, value As Double, top As Integer)
        Dim lbl As New Label With {.Text = text, .AutoSize = False, .TextAlign = ContentAlignment.MiddleLeft, .Font = New Font("Segoe UI", 8.25!)}
        lbl.SetBounds(8, top, 160, 22)
        Me.Controls.Add(lbl)

        box.Font = New Font("Segoe UI", 8.25!)
        box.Minimum = min : box.Maximum = max
        box.DecimalPlaces = decimals : box.Increment = increment
        ' NaN becomes the minimum. The value is rounded to the shown decimals before clamping, so
        ' a duration of 0.0004 rounds to 0 and is raised to 0.001.
        box.Value = Math.Min(max, Math.Max(min, CDec(Math.Round(If(Double.IsNaN(value), CDbl(min), value), decimals))))
        ' Boxes are 100 pixels wide and right-aligned 4 pixels from the edge, at x = 181 for width
        ' 285.
        box.SetBounds(Me.Width - 4 - 100, top, 100, 22)
        box.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        box.TextAlign = HorizontalAlignment.Right
        AddHandler box.ValueChanged, AddressOf Box_ValueChanged
        Me.Controls.Add(box)
    End Sub

    Private Sub Box_ValueChanged(sender As Object, e As EventArgs)
        If _loading OrElse _viewer Is Nothing Then Exit Sub
        ' Every change sends all three values. BoxAsym is in Controls only when its row was added;
        ' otherwise NaN is sent, the same no-asymmetry marker the constructor accepts.
        _viewer.SetStartingValues(_source, CDbl(BoxMult.Value), CDbl(BoxDuration.Value), If(Me.Controls.Contains(BoxAsym), CDbl(BoxAsym.Value), Double.NaN))
    End Sub

    Protected Overrides Sub Dispose(disposing As Boolean)
        ' With the references dropped, a ValueChanged arriving after disposal stops at the null
        ' check in Box_ValueChanged.
        _viewer = Nothing
        _source = Nothing
        MyBase.Dispose(disposing)
    End Sub
End Class
