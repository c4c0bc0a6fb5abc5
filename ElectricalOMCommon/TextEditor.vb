''' <summary>
''' Edits the text and height of a single-line or multi-line text of a drawing. OK writes them to
''' the text; for a text already in a drawing (not InsetAction) the text is updated and redrawn.
''' </summary>
Partial Public Class TextEditor

    ''' <summary>The text is about to be inserted by the caller, which places and draws it itself.</summary>
    Public InsetAction As Boolean
    ''' <summary>Set when the user asks to pick the text again before editing it.</summary>
    Public re_select As Boolean

    Private _entity As MiviTro.Professional.vdPrimaries.vdFigure

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>The vdText or vdMText edited; setting it shows its text and height.</summary>
    Public Property TextEntity As MiviTro.Professional.vdPrimaries.vdFigure
        Get
            Return _entity
        End Get
        Set(value As MiviTro.Professional.vdPrimaries.vdFigure)
            _entity = value
            If value Is Nothing Then Return
            Dim textFigure As Object = value
            TextBox1.Text = CStr(textFigure.TextString)
            NumericUpDownHeight.Value = CDec(Math.Min(Math.Max(CDbl(textFigure.Height), CDbl(NumericUpDownHeight.Minimum)), CDbl(NumericUpDownHeight.Maximum)))
        End Set
    End Property

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        If _entity IsNot Nothing Then
            Dim textFigure As Object = _entity
            textFigure.TextString = TextBox1.Text
            textFigure.Height = CDbl(NumericUpDownHeight.Value)
            If Not InsetAction Then
                _entity.Update()
                If _entity.Document IsNot Nothing Then _entity.Document.Redraw(True)
            End If
        End If
        DialogResult = DialogResult.OK
    End Sub

    Private Sub ToolStripButtonReselect_Click(sender As Object, e As EventArgs) Handles ToolStripButtonReselect.Click
        re_select = True
        DialogResult = DialogResult.Cancel
    End Sub

End Class
