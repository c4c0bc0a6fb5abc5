<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class EditSchedules
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.ListBoxSchedules = New System.Windows.Forms.ListBox()
        Me.TextBoxName = New System.Windows.Forms.TextBox()
        Me.LabelName = New System.Windows.Forms.Label()
        Me.ButtonNew = New System.Windows.Forms.Button()
        Me.ButtonDelete = New System.Windows.Forms.Button()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.ListBoxSchedules.Location = New System.Drawing.Point(12, 12)
        Me.ListBoxSchedules.Size = New System.Drawing.Size(180, 290)
        Me.LabelName.Location = New System.Drawing.Point(205, 15)
        Me.LabelName.Size = New System.Drawing.Size(60, 20)
        Me.LabelName.Text = "Name"
        Me.TextBoxName.Location = New System.Drawing.Point(270, 12)
        Me.TextBoxName.Size = New System.Drawing.Size(200, 20)
        ' One box per month: the percentage of the load in use that month.
        Me.Months = New System.Windows.Forms.NumericUpDown(11) {}
        For m As Integer = 0 To 11
            Dim label As New System.Windows.Forms.Label()
            label.Text = Globalization.CultureInfo.InvariantCulture.DateTimeFormat.GetAbbreviatedMonthName(m + 1) & " %"
            label.Location = New System.Drawing.Point(205 + (m \ 6) * 140, 48 + (m Mod 6) * 28)
            label.Size = New System.Drawing.Size(60, 20)
            Me.Months(m) = New System.Windows.Forms.NumericUpDown()
            Me.Months(m).Maximum = 100
            Me.Months(m).DecimalPlaces = 0
            Me.Months(m).Location = New System.Drawing.Point(265 + (m \ 6) * 140, 46 + (m Mod 6) * 28)
            Me.Months(m).Size = New System.Drawing.Size(60, 20)
            AddHandler Me.Months(m).ValueChanged, AddressOf Month_ValueChanged
            Me.Controls.Add(label)
            Me.Controls.Add(Me.Months(m))
        Next
        Me.ButtonNew.Location = New System.Drawing.Point(12, 310)
        Me.ButtonNew.Size = New System.Drawing.Size(85, 25)
        Me.ButtonNew.Text = "New"
        Me.ButtonDelete.Location = New System.Drawing.Point(107, 310)
        Me.ButtonDelete.Size = New System.Drawing.Size(85, 25)
        Me.ButtonDelete.Text = "Delete"
        Me.ButtonOK.Location = New System.Drawing.Point(300, 310)
        Me.ButtonOK.Size = New System.Drawing.Size(85, 25)
        Me.ButtonOK.Text = "OK"
        Me.ButtonCancel.Location = New System.Drawing.Point(395, 310)
        Me.ButtonCancel.Size = New System.Drawing.Size(85, 25)
        Me.ButtonCancel.Text = "Cancel"
        Me.ClientSize = New System.Drawing.Size(492, 347)
        Me.Controls.Add(Me.ListBoxSchedules)
        Me.Controls.Add(Me.LabelName)
        Me.Controls.Add(Me.TextBoxName)
        Me.Controls.Add(Me.ButtonNew)
        Me.Controls.Add(Me.ButtonDelete)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.ButtonCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Load schedules"
        Me.AcceptButton = Me.ButtonOK
        Me.CancelButton = Me.ButtonCancel
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents ListBoxSchedules As System.Windows.Forms.ListBox
    Friend WithEvents TextBoxName As System.Windows.Forms.TextBox
    Friend WithEvents LabelName As System.Windows.Forms.Label
    Friend WithEvents ButtonNew As System.Windows.Forms.Button
    Friend WithEvents ButtonDelete As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend Months As System.Windows.Forms.NumericUpDown()
End Class
