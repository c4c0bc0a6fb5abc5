<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SolarPV_Control_RelatedReferenceDocuments
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtSolarInspectionReport = New System.Windows.Forms.TextBox()
        Me.txtSolarTestReport = New System.Windows.Forms.TextBox()
        Me.txtSolarPVArrayInspection = New System.Windows.Forms.TextBox()
        Me.txtSolarPVArrayTestReport = New System.Windows.Forms.TextBox()
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 46)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(201, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "IEC 60364-6 inspection report reference"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(407, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(172, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "IEC 60364-6 test report reference"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 114)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(182, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "PV array inspection report reference"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(407, 114)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(153, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "PV array test report reference"
        '
        'txtSolarInspectionReport
        '
        Me.txtSolarInspectionReport.Location = New System.Drawing.Point(17, 76)
        Me.txtSolarInspectionReport.Name = "txtSolarInspectionReport"
        Me.txtSolarInspectionReport.Size = New System.Drawing.Size(369, 21)
        Me.txtSolarInspectionReport.TabIndex = 4
        '
        'txtSolarTestReport
        '
        Me.txtSolarTestReport.Location = New System.Drawing.Point(407, 77)
        Me.txtSolarTestReport.Name = "txtSolarTestReport"
        Me.txtSolarTestReport.Size = New System.Drawing.Size(442, 21)
        Me.txtSolarTestReport.TabIndex = 5
        '
        'txtSolarPVArrayInspection
        '
        Me.txtSolarPVArrayInspection.Location = New System.Drawing.Point(17, 150)
        Me.txtSolarPVArrayInspection.Name = "txtSolarPVArrayInspection"
        Me.txtSolarPVArrayInspection.Size = New System.Drawing.Size(369, 21)
        Me.txtSolarPVArrayInspection.TabIndex = 6
        '
        'txtSolarPVArrayTestReport
        '
        Me.txtSolarPVArrayTestReport.Location = New System.Drawing.Point(407, 150)
        Me.txtSolarPVArrayTestReport.Name = "txtSolarPVArrayTestReport"
        Me.txtSolarPVArrayTestReport.Size = New System.Drawing.Size(442, 21)
        Me.txtSolarPVArrayTestReport.TabIndex = 7
        '
        'GroupControl1
        '
        Me.GroupControl1.Controls.Add(Me.txtSolarInspectionReport)
        Me.GroupControl1.Controls.Add(Me.Label1)
        Me.GroupControl1.Controls.Add(Me.txtSolarTestReport)
        Me.GroupControl1.Controls.Add(Me.txtSolarPVArrayTestReport)
        Me.GroupControl1.Controls.Add(Me.Label3)
        Me.GroupControl1.Controls.Add(Me.Label2)
        Me.GroupControl1.Controls.Add(Me.Label4)
        Me.GroupControl1.Controls.Add(Me.txtSolarPVArrayInspection)
        Me.GroupControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupControl1.Location = New System.Drawing.Point(0, 0)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(863, 203)
        Me.GroupControl1.TabIndex = 8
        Me.GroupControl1.Text = "Related Reference Documents"
        '
        'SolarPV_Control_RelatedReferenceDocuments
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupControl1)
        Me.Name = "SolarPV_Control_RelatedReferenceDocuments"
        Me.Size = New System.Drawing.Size(863, 203)
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        Me.GroupControl1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtSolarInspectionReport As System.Windows.Forms.TextBox
    Friend WithEvents txtSolarTestReport As System.Windows.Forms.TextBox
    Friend WithEvents txtSolarPVArrayInspection As System.Windows.Forms.TextBox
    Friend WithEvents txtSolarPVArrayTestReport As System.Windows.Forms.TextBox
    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl

End Class
