<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DateSelectionForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DateSelectionForm))
        Me.dtpStartDate = New DateTimePicker
        Me.dtpEndDate = New DateTimePicker
        Me.lblStartDate = New Label
        Me.lblEndDate = New Label
        Me.btnOK = New Button
        Me.rbnByDay = New RadioButton
        Me.rbnHalfHour = New RadioButton
        Me.dtpDate = New DateTimePicker
        Me.lblDate = New Label
        Me.cbxFrom = New ComboBox
        Me.lblFrom = New Label
        Me.cbxTo = New ComboBox
        Me.lblTo = New Label
        Me.Label2 = New Label
        Me.clbFastLog = New CheckedListBox
        Me.lblParameters = New Label
        Me.SuspendLayout()
        '
        'dtpStartDate
        '
        Me.dtpStartDate.Location = New System.Drawing.Point(20, 60)
        Me.dtpStartDate.Name = "dtpStartDate"
        Me.dtpStartDate.Size = New System.Drawing.Size(191, 23)
        Me.dtpStartDate.TabIndex = 0
        '
        'dtpEndDate
        '
        Me.dtpEndDate.Location = New System.Drawing.Point(233, 60)
        Me.dtpEndDate.Name = "dtpEndDate"
        Me.dtpEndDate.Size = New System.Drawing.Size(190, 23)
        Me.dtpEndDate.TabIndex = 1
        '
        'lblStartDate
        '
        Me.lblStartDate.AutoSize = True
        Me.lblStartDate.Location = New System.Drawing.Point(20, 42)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.Size = New System.Drawing.Size(58, 15)
        Me.lblStartDate.TabIndex = 2
        Me.lblStartDate.Text = "Start Date"
        '
        'lblEndDate
        '
        Me.lblEndDate.AutoSize = True
        Me.lblEndDate.Location = New System.Drawing.Point(233, 42)
        Me.lblEndDate.Name = "lblEndDate"
        Me.lblEndDate.Size = New System.Drawing.Size(54, 15)
        Me.lblEndDate.TabIndex = 3
        Me.lblEndDate.Text = "End Date"
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOK.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowOnly
        Me.btnOK.Location = New System.Drawing.Point(171, 235)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(113, 23)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "Show Report"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'rbnByDay
        '
        Me.rbnByDay.AutoSize = True
        Me.rbnByDay.Checked = True
        Me.rbnByDay.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.rbnByDay.Location = New System.Drawing.Point(20, 12)
        Me.rbnByDay.Name = "rbnByDay"
        Me.rbnByDay.Size = New System.Drawing.Size(109, 19)
        Me.rbnByDay.TabIndex = 5
        Me.rbnByDay.TabStop = True
        Me.rbnByDay.Text = "Results per day"
        Me.rbnByDay.UseVisualStyleBackColor = True
        '
        'rbnHalfHour
        '
        Me.rbnHalfHour.AutoSize = True
        Me.rbnHalfHour.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.rbnHalfHour.Location = New System.Drawing.Point(20, 112)
        Me.rbnHalfHour.Name = "rbnHalfHour"
        Me.rbnHalfHour.Size = New System.Drawing.Size(152, 19)
        Me.rbnHalfHour.TabIndex = 6
        Me.rbnHalfHour.Text = "Results per 30 minutes"
        Me.rbnHalfHour.UseVisualStyleBackColor = True
        '
        'dtpDate
        '
        Me.dtpDate.Location = New System.Drawing.Point(20, 164)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(191, 23)
        Me.dtpDate.TabIndex = 7
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Location = New System.Drawing.Point(20, 146)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(31, 15)
        Me.lblDate.TabIndex = 8
        Me.lblDate.Text = "Date"
        '
        'cbxFrom
        '
        Me.cbxFrom.FormattingEnabled = True
        Me.cbxFrom.Items.AddRange(New Object() {"00:00", "01:00", "02:00", "03:00", "04:00", "05:00", "06:00", "07:00", "08:00", "09:00", "10:00", "11:00", "12:00", "13:00", "14:00", "15:00", "16:00", "17:00", "18:00", "19:00", "20:00", "21:00", "22:00", "23:00"})
        Me.cbxFrom.Location = New System.Drawing.Point(233, 164)
        Me.cbxFrom.Name = "cbxFrom"
        Me.cbxFrom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbxFrom.Size = New System.Drawing.Size(75, 23)
        Me.cbxFrom.TabIndex = 9
        Me.cbxFrom.Text = "00:00"
        '
        'lblFrom
        '
        Me.lblFrom.AutoSize = True
        Me.lblFrom.Location = New System.Drawing.Point(233, 146)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(35, 15)
        Me.lblFrom.TabIndex = 10
        Me.lblFrom.Text = "From"
        '
        'cbxTo
        '
        Me.cbxTo.FormattingEnabled = True
        Me.cbxTo.Items.AddRange(New Object() {"00:00", "01:00", "02:00", "03:00", "04:00", "05:00", "06:00", "07:00", "08:00", "09:00", "10:00", "11:00", "12:00", "13:00", "14:00", "15:00", "16:00", "17:00", "18:00", "19:00", "20:00", "21:00", "22:00", "23:00"})
        Me.cbxTo.Location = New System.Drawing.Point(348, 164)
        Me.cbxTo.Name = "cbxTo"
        Me.cbxTo.Size = New System.Drawing.Size(75, 23)
        Me.cbxTo.TabIndex = 11
        Me.cbxTo.Text = "23:00"
        '
        'lblTo
        '
        Me.lblTo.AutoSize = True
        Me.lblTo.Location = New System.Drawing.Point(348, 146)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(20, 15)
        Me.lblTo.TabIndex = 12
        Me.lblTo.Text = "To"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(322, 169)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(12, 15)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "-"
        '
        'clbFastLog
        '
        Me.clbFastLog.FormattingEnabled = True
        Me.clbFastLog.Location = New System.Drawing.Point(487, 38)
        Me.clbFastLog.Name = "clbFastLog"
        Me.clbFastLog.Size = New System.Drawing.Size(233, 220)
        Me.clbFastLog.TabIndex = 14
        '
        'lblParameters
        '
        Me.lblParameters.AutoSize = True
        Me.lblParameters.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblParameters.Location = New System.Drawing.Point(487, 16)
        Me.lblParameters.Name = "lblParameters"
        Me.lblParameters.Size = New System.Drawing.Size(71, 15)
        Me.lblParameters.TabIndex = 15
        Me.lblParameters.Text = "Parameters"
        '
        'DateSelectionForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(741, 270)
        Me.Controls.Add(Me.lblParameters)
        Me.Controls.Add(Me.clbFastLog)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblTo)
        Me.Controls.Add(Me.cbxTo)
        Me.Controls.Add(Me.lblFrom)
        Me.Controls.Add(Me.cbxFrom)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.dtpDate)
        Me.Controls.Add(Me.rbnHalfHour)
        Me.Controls.Add(Me.rbnByDay)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblEndDate)
        Me.Controls.Add(Me.lblStartDate)
        Me.Controls.Add(Me.dtpEndDate)
        Me.Controls.Add(Me.dtpStartDate)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DateSelectionForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select Period Range"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dtpStartDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpEndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblStartDate As System.Windows.Forms.Label
    Friend WithEvents lblEndDate As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents rbnByDay As System.Windows.Forms.RadioButton
    Friend WithEvents rbnHalfHour As System.Windows.Forms.RadioButton
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents cbxFrom As System.Windows.Forms.ComboBox
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents cbxTo As System.Windows.Forms.ComboBox
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents clbFastLog As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblParameters As System.Windows.Forms.Label
End Class
