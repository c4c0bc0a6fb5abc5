''' <summary>
''' A modal dialog where the user picks a viewport shape, the page layer it shows and a scale
''' factor, read back through Shape, Page and ViewScale once it closes with OK. The constructor sets
''' the text to English or Greek, places each control, fills the page list from the given pairs and
''' preselects the caller's shape, page and scale. The pair list is kept so the chosen combo index
''' can be mapped back to its layer. OK stays enabled only while a page is selected.
''' </summary>
Public Class ViewportForm

    ''' <summary>
    ''' Holds entries in the same order as the ComboPage items, so a combo index is also an index
    ''' into this list.
    ''' </summary>
    ReadOnly _pages As List(Of KeyValuePair(Of String, MiviTro.Professional.vdPrimaries.vdLayer))

    Public Sub New(ByVal pages As List(Of KeyValuePair(Of String, MiviTro.Professional.vdPrimaries.vdLayer)), ByVal selectedPage As MiviTro.Professional.vdPrimaries.vdLayer, ByVal shape As Integer, ByVal scale As Double, ByVal newViewport As Boolean)

        Me._pages = pages

        ' Any language value other than "_en" gives the Greek captions.
        Dim EN As Boolean = Electrical2OMeditionFunctions.lang = "_en"
        Me.Text = If(EN, "Viewport", "Παράθυρο προβολής")
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.AutoScaleMode = AutoScaleMode.Dpi
        Me.AutoScaleDimensions = New SizeF(96.0F, 96.0F)
        Me.ClientSize = New Size(420, 184)

        'Shape
        Dim lblShape As New Label() With {.Text = If(EN, "Shape", "Σχήμα"), .AutoSize = True}
        lblShape.SetBounds(12, 16, 90, 15)
        Me.RadioRectangle.Text = If(EN, "Rectangle", "Ορθογώνιο")
        Me.RadioCircle.Text = If(EN, "Circle", "Κύκλος")
        Me.RadioPolygon.Text = If(EN, "Polygon", "Πολύγωνο")
        Me.RadioRectangle.SetBounds(110, 13, 95, 21)
        Me.RadioCircle.SetBounds(210, 13, 80, 21)
        Me.RadioPolygon.SetBounds(295, 13, 110, 21)
        ' Shape 0 is rectangle, 1 circle and 2 polygon; any other value leaves no button checked,
        ' and Shape then reads back 0.
        Me.RadioRectangle.Checked = (shape = 0)
        Me.RadioCircle.Checked = (shape = 1)
        Me.RadioPolygon.Checked = (shape = 2)
        ' The shape can be chosen only for a new viewport; otherwise the buttons show the current
        ' shape but cannot be changed.
        Me.RadioRectangle.Enabled = newViewport
        Me.RadioCircle.Enabled = newViewport
        Me.RadioPolygon.Enabled = newViewport

        'Page
        Dim lblPage As New Label() With {.Text = If(EN, "Page shown", "Σελίδα"), .AutoSize = True}
        lblPage.SetBounds(12, 52, 90, 15)
        Me.ComboPage.DropDownStyle = ComboBoxStyle.DropDownList
        Me.ComboPage.SetBounds(110, 48, 298, 23)
        Me.ComboPage.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right

        For Each itm In pages
            Me.ComboPage.Items.Add(itm.Key)
        Next

        ' Pages are matched by reference; an unmatched layer falls back to the first page, and an
        ' empty list keeps -1, so nothing is selected.
        Dim selectedPageIndex As Integer = pages.FindIndex(Function(p) p.Value Is selectedPage)
        If selectedPageIndex < 0 AndAlso Me.ComboPage.Items.Count > 0 Then selectedPageIndex = 0
        Me.ComboPage.SelectedIndex = selectedPageIndex

        'Scale
        Dim lblScale As New Label() With {.Text = If(EN, "Scale", "Κλίμακα"), .AutoSize = True}
        lblScale.SetBounds(12, 89, 90, 15)
        Me.NumericScale.DecimalPlaces = 3
        Me.NumericScale.Minimum = 0.001D
        Me.NumericScale.Maximum = 1000D
        Me.NumericScale.Increment = 0.1D
        Me.NumericScale.SetBounds(110, 85, 100, 23)
        ' Clamped to the control's range so the assignment cannot throw: a scale of 0 becomes
        ' 0.001 and 5000 becomes 1000.
        Me.NumericScale.Value = CDec(Math.Min(1000.0, Math.Max(0.001, scale)))
        Dim lblScaleUnits As New Label() With {.Text = If(EN, "x the page (2 = twice the size)", "x της σελίδας (2 = διπλάσιο μέγεθος)"), .AutoSize = True}
        lblScaleUnits.SetBounds(216, 89, 190, 15)

        'Buttons
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.DialogResult = DialogResult.OK
        Me.ButtonOK.SetBounds(252, 147, 75, 25)
        Me.ButtonOK.Anchor = AnchorStyles.Right Or AnchorStyles.Bottom
        Me.ButtonCancel.Text = If(EN, "Cancel", "Άκυρο")
        Me.ButtonCancel.DialogResult = DialogResult.Cancel
        Me.ButtonCancel.SetBounds(333, 147, 75, 25)
        Me.ButtonCancel.Anchor = AnchorStyles.Right Or AnchorStyles.Bottom


        Me.Controls.AddRange(New Control() {lblShape, Me.RadioRectangle, Me.RadioCircle, Me.RadioPolygon, lblPage, Me.ComboPage, lblScale, Me.NumericScale, lblScaleUnits, Me.ButtonOK, Me.ButtonCancel})

        Me.AcceptButton = Me.ButtonOK
        Me.CancelButton = Me.ButtonCancel

        ' Covers the empty list, where the index stays -1 and the change handler never runs.
        Me.ButtonOK.Enabled = (Me.ComboPage.SelectedIndex >= 0)
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)
        ' Owner is known only once the dialog is shown, so the icon is copied here rather than in
        ' the constructor.
        If Me.Owner IsNot Nothing Then Me.Icon = Me.Owner.Icon
    End Sub

    Public ReadOnly Property Shape As Integer
        Get
            ' Polygon is checked only after circle; with neither checked the result is 0,
            ' rectangle.
            Return If(Me.RadioCircle.Checked, 1, If(Me.RadioPolygon.Checked, 2, 0))
        End Get
    End Property

    Public ReadOnly Property Page As MiviTro.Professional.vdPrimaries.vdLayer
        Get
            ' Returns Nothing when no page is selected, so callers must check before using the
            ' layer.
            If ComboPage.SelectedIndex < 0 OrElse ComboPage.SelectedIndex >= _pages.Count Then Return Nothing
            Return _pages(ComboPage.SelectedIndex).Value
        End Get
    End Property

    Public ReadOnly Property ViewScale As Double
        Get
            ' Always between 0.001 and 1000, the limits of the scale box.
            Return CDbl(Me.NumericScale.Value)
        End Get
    End Property

    Private Sub ComboPage_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ComboPage.SelectedIndexChanged
        Me.ButtonOK.Enabled = (Me.ComboPage.SelectedIndex >= 0)
    End Sub

End Class
