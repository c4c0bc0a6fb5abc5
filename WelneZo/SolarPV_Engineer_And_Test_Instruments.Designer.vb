<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class SolarPV_Engineer_And_Test_Instruments
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        cbUse = New CheckBox()
        pbSignature = New PictureBox()
        DateEnginner = New DevExpress.XtraEditors.DateEdit()
        txtTested = New TextBox()
        txtRcdTester = New TextBox()
        txtIrradiance = New TextBox()
        txtInsulation = New TextBox()
        txtContinuity = New TextBox()
        txtMultifunction = New TextBox()
        Label8 = New Label()
        Label7 = New Label()
        Label6 = New Label()
        Label5 = New Label()
        Label4 = New Label()
        Label3 = New Label()
        Label2 = New Label()
        Label1 = New Label()
        CType(GroupControl1, ComponentModel.ISupportInitialize).BeginInit()
        GroupControl1.SuspendLayout()
        CType(pbSignature, ComponentModel.ISupportInitialize).BeginInit()
        CType(DateEnginner.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(DateEnginner.Properties.CalendarTimeProperties, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' GroupControl1
        ' 
        GroupControl1.Controls.Add(cbUse)
        GroupControl1.Controls.Add(pbSignature)
        GroupControl1.Controls.Add(DateEnginner)
        GroupControl1.Controls.Add(txtTested)
        GroupControl1.Controls.Add(txtRcdTester)
        GroupControl1.Controls.Add(txtIrradiance)
        GroupControl1.Controls.Add(txtInsulation)
        GroupControl1.Controls.Add(txtContinuity)
        GroupControl1.Controls.Add(txtMultifunction)
        GroupControl1.Controls.Add(Label8)
        GroupControl1.Controls.Add(Label7)
        GroupControl1.Controls.Add(Label6)
        GroupControl1.Controls.Add(Label5)
        GroupControl1.Controls.Add(Label4)
        GroupControl1.Controls.Add(Label3)
        GroupControl1.Controls.Add(Label2)
        GroupControl1.Controls.Add(Label1)
        GroupControl1.Dock = DockStyle.Fill
        GroupControl1.Location = New Point(0, 0)
        GroupControl1.Name = "GroupControl1"
        GroupControl1.Size = New Size(844, 167)
        GroupControl1.TabIndex = 0
        GroupControl1.Text = "ENGINNEER AND TEST INSTRUMENTS"
        ' 
        ' cbUse
        ' 
        cbUse.AutoSize = True
        cbUse.Location = New Point(268, 131)
        cbUse.Name = "cbUse"
        cbUse.Size = New Size(44, 17)
        cbUse.TabIndex = 17
        cbUse.Text = "Use"
        cbUse.UseVisualStyleBackColor = True
        ' 
        ' pbSignature
        ' 
        pbSignature.BackColor = Color.White
        pbSignature.BorderStyle = BorderStyle.FixedSingle
        pbSignature.Cursor = Cursors.Hand
        pbSignature.Location = New Point(329, 114)
        pbSignature.Name = "pbSignature"
        pbSignature.Size = New Size(178, 50)
        pbSignature.SizeMode = PictureBoxSizeMode.StretchImage
        pbSignature.TabIndex = 16
        pbSignature.TabStop = False
        ' 
        ' DateEnginner
        ' 
        DateEnginner.EditValue = Nothing
        DateEnginner.Location = New Point(649, 122)
        DateEnginner.Name = "DateEnginner"
        DateEnginner.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        DateEnginner.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        DateEnginner.Size = New Size(180, 20)
        DateEnginner.TabIndex = 15
        ' 
        ' txtTested
        ' 
        txtTested.Location = New Point(5, 125)
        txtTested.Name = "txtTested"
        txtTested.Size = New Size(141, 21)
        txtTested.TabIndex = 13
        ' 
        ' txtRcdTester
        ' 
        txtRcdTester.Location = New Point(649, 54)
        txtRcdTester.Name = "txtRcdTester"
        txtRcdTester.Size = New Size(180, 21)
        txtRcdTester.TabIndex = 12
        ' 
        ' txtIrradiance
        ' 
        txtIrradiance.Location = New Point(509, 54)
        txtIrradiance.Name = "txtIrradiance"
        txtIrradiance.Size = New Size(124, 21)
        txtIrradiance.TabIndex = 11
        ' 
        ' txtInsulation
        ' 
        txtInsulation.Location = New Point(329, 54)
        txtInsulation.Name = "txtInsulation"
        txtInsulation.Size = New Size(174, 21)
        txtInsulation.TabIndex = 10
        ' 
        ' txtContinuity
        ' 
        txtContinuity.Location = New Point(152, 54)
        txtContinuity.Name = "txtContinuity"
        txtContinuity.Size = New Size(165, 21)
        txtContinuity.TabIndex = 9
        ' 
        ' txtMultifunction
        ' 
        txtMultifunction.Location = New Point(5, 54)
        txtMultifunction.Name = "txtMultifunction"
        txtMultifunction.Size = New Size(141, 21)
        txtMultifunction.TabIndex = 8
        ' 
        ' Label8
        ' 
        Label8.AutoSize = True
        Label8.Location = New Point(653, 97)
        Label8.Name = "Label8"
        Label8.Size = New Size(30, 13)
        Label8.TabIndex = 7
        Label8.Text = "Date"
        ' 
        ' Label7
        ' 
        Label7.AutoSize = True
        Label7.Location = New Point(329, 97)
        Label7.Name = "Label7"
        Label7.Size = New Size(53, 13)
        Label7.TabIndex = 6
        Label7.Text = "Signature"
        ' 
        ' Label6
        ' 
        Label6.AutoSize = True
        Label6.Location = New Point(5, 97)
        Label6.Name = "Label6"
        Label6.Size = New Size(104, 13)
        Label6.TabIndex = 5
        Label6.Text = "Tested by (Capitals)"
        ' 
        ' Label5
        ' 
        Label5.AutoSize = True
        Label5.Location = New Point(653, 38)
        Label5.Name = "Label5"
        Label5.Size = New Size(60, 13)
        Label5.TabIndex = 4
        Label5.Text = "RCD tester"
        ' 
        ' Label4
        ' 
        Label4.AutoSize = True
        Label4.Location = New Point(509, 38)
        Label4.Name = "Label4"
        Label4.Size = New Size(56, 13)
        Label4.TabIndex = 3
        Label4.Text = "Irradiance"
        ' 
        ' Label3
        ' 
        Label3.AutoSize = True
        Label3.Location = New Point(329, 38)
        Label3.Name = "Label3"
        Label3.Size = New Size(106, 13)
        Label3.TabIndex = 2
        Label3.Text = "Insulation resistance"
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.Location = New Point(152, 38)
        Label2.Name = "Label2"
        Label2.Size = New Size(56, 13)
        Label2.TabIndex = 1
        Label2.Text = "Continuity"
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Location = New Point(5, 38)
        Label1.Name = "Label1"
        Label1.Size = New Size(68, 13)
        Label1.TabIndex = 0
        Label1.Text = "Multifunction"
        ' 
        ' SolarPV_Engineer_And_Test_Instruments
        ' 
        AutoScaleDimensions = New SizeF(7F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        Controls.Add(GroupControl1)
        Name = "SolarPV_Engineer_And_Test_Instruments"
        Size = New Size(844, 167)
        CType(GroupControl1, ComponentModel.ISupportInitialize).EndInit()
        GroupControl1.ResumeLayout(False)
        GroupControl1.PerformLayout()
        CType(pbSignature, ComponentModel.ISupportInitialize).EndInit()
        CType(DateEnginner.Properties.CalendarTimeProperties, ComponentModel.ISupportInitialize).EndInit()
        CType(DateEnginner.Properties, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
    End Sub
    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents txtTested As TextBox
    Friend WithEvents txtRcdTester As TextBox
    Friend WithEvents txtIrradiance As TextBox
    Friend WithEvents txtInsulation As TextBox
    Friend WithEvents txtContinuity As TextBox
    Friend WithEvents txtMultifunction As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents DateEnginner As DevExpress.XtraEditors.DateEdit
    Friend WithEvents pbSignature As PictureBox
    Friend WithEvents cbUse As CheckBox
End Class
