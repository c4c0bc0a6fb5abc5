<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CerficateAcceptanceGeneral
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CerficateAcceptanceGeneral))
        Me.GroupControlClient = New DevExpress.XtraEditors.GroupControl()
        Me.Position_1 = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl13 = New DevExpress.XtraEditors.LabelControl()
        Me.SimpleButtonEnginner1 = New DevExpress.XtraEditors.SimpleButton()
        Me.Design_1_Sign_Use = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl12 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl40 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl42 = New DevExpress.XtraEditors.LabelControl()
        Me.Designer_1_Date = New DevExpress.XtraEditors.DateEdit()
        Me.Designer_1 = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl11 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl10 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl8 = New DevExpress.XtraEditors.LabelControl()
        Me.MemoEditAcceptanceOnBehalf = New DevExpress.XtraEditors.MemoEdit()
        CType(Me.GroupControlClient, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControlClient.SuspendLayout()
        CType(Me.Position_1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Design_1_Sign_Use.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Designer_1_Date.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Designer_1_Date.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Designer_1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MemoEditAcceptanceOnBehalf.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupControlClient
        '
        Me.GroupControlClient.Controls.Add(Me.Position_1)
        Me.GroupControlClient.Controls.Add(Me.LabelControl13)
        Me.GroupControlClient.Controls.Add(Me.SimpleButtonEnginner1)
        Me.GroupControlClient.Controls.Add(Me.Design_1_Sign_Use)
        Me.GroupControlClient.Controls.Add(Me.LabelControl12)
        Me.GroupControlClient.Controls.Add(Me.LabelControl40)
        Me.GroupControlClient.Controls.Add(Me.LabelControl42)
        Me.GroupControlClient.Controls.Add(Me.Designer_1_Date)
        Me.GroupControlClient.Controls.Add(Me.Designer_1)
        Me.GroupControlClient.Controls.Add(Me.LabelControl11)
        Me.GroupControlClient.Controls.Add(Me.LabelControl10)
        Me.GroupControlClient.Controls.Add(Me.LabelControl8)
        Me.GroupControlClient.Controls.Add(Me.MemoEditAcceptanceOnBehalf)
        Me.GroupControlClient.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupControlClient.Location = New System.Drawing.Point(0, 0)
        Me.GroupControlClient.Margin = New System.Windows.Forms.Padding(5)
        Me.GroupControlClient.Name = "GroupControlClient"
        Me.GroupControlClient.Size = New System.Drawing.Size(871, 220)
        Me.GroupControlClient.TabIndex = 2
        Me.GroupControlClient.Text = "CERTIFICATE OF ACCEPTANCE"
        '
        'Position_1
        '
        Me.Position_1.Location = New System.Drawing.Point(296, 196)
        Me.Position_1.Name = "Position_1"
        Me.Position_1.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Position_1.Properties.Appearance.Options.UseFont = True
        Me.Position_1.Size = New System.Drawing.Size(178, 20)
        Me.Position_1.TabIndex = 79
        '
        'LabelControl13
        '
        Me.LabelControl13.Location = New System.Drawing.Point(254, 197)
        Me.LabelControl13.Name = "LabelControl13"
        Me.LabelControl13.Size = New System.Drawing.Size(37, 13)
        Me.LabelControl13.TabIndex = 78
        Me.LabelControl13.Text = "Position"
        '
        'SimpleButtonEnginner1
        '
        Me.SimpleButtonEnginner1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SimpleButtonEnginner1.Location = New System.Drawing.Point(839, 192)
        Me.SimpleButtonEnginner1.Name = "SimpleButtonEnginner1"
        Me.SimpleButtonEnginner1.Size = New System.Drawing.Size(26, 23)
        Me.SimpleButtonEnginner1.TabIndex = 77
        Me.SimpleButtonEnginner1.TabStop = False
        Me.SimpleButtonEnginner1.Text = "..."
        '
        'Design_1_Sign_Use
        '
        Me.Design_1_Sign_Use.Location = New System.Drawing.Point(55, 195)
        Me.Design_1_Sign_Use.Name = "Design_1_Sign_Use"
        Me.Design_1_Sign_Use.Properties.Caption = "Use"
        Me.Design_1_Sign_Use.Size = New System.Drawing.Size(47, 19)
        Me.Design_1_Sign_Use.TabIndex = 76
        '
        'LabelControl12
        '
        Me.LabelControl12.Location = New System.Drawing.Point(494, 200)
        Me.LabelControl12.Name = "LabelControl12"
        Me.LabelControl12.Size = New System.Drawing.Size(27, 13)
        Me.LabelControl12.TabIndex = 75
        Me.LabelControl12.Text = "Name"
        '
        'LabelControl40
        '
        Me.LabelControl40.Location = New System.Drawing.Point(108, 198)
        Me.LabelControl40.Name = "LabelControl40"
        Me.LabelControl40.Size = New System.Drawing.Size(23, 13)
        Me.LabelControl40.TabIndex = 73
        Me.LabelControl40.Text = "Date"
        '
        'LabelControl42
        '
        Me.LabelControl42.Location = New System.Drawing.Point(4, 198)
        Me.LabelControl42.Name = "LabelControl42"
        Me.LabelControl42.Size = New System.Drawing.Size(46, 13)
        Me.LabelControl42.TabIndex = 72
        Me.LabelControl42.Text = "Signature"
        '
        'Designer_1_Date
        '
        Me.Designer_1_Date.EditValue = Nothing
        Me.Designer_1_Date.Location = New System.Drawing.Point(137, 196)
        Me.Designer_1_Date.Name = "Designer_1_Date"
        Me.Designer_1_Date.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Designer_1_Date.Properties.Appearance.Options.UseFont = True
        Me.Designer_1_Date.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.Designer_1_Date.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.Designer_1_Date.Properties.DisplayFormat.FormatString = ""
        Me.Designer_1_Date.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.Designer_1_Date.Properties.EditFormat.FormatString = "dd/MM/yyyy"
        Me.Designer_1_Date.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.Designer_1_Date.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.Designer_1_Date.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.Designer_1_Date.Size = New System.Drawing.Size(103, 20)
        Me.Designer_1_Date.TabIndex = 74
        '
        'Designer_1
        '
        Me.Designer_1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Designer_1.Location = New System.Drawing.Point(527, 195)
        Me.Designer_1.Name = "Designer_1"
        Me.Designer_1.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Designer_1.Properties.Appearance.Options.UseFont = True
        Me.Designer_1.Size = New System.Drawing.Size(301, 20)
        Me.Designer_1.TabIndex = 71
        '
        'LabelControl11
        '
        Me.LabelControl11.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl11.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.LabelControl11.Location = New System.Drawing.Point(4, 170)
        Me.LabelControl11.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl11.Name = "LabelControl11"
        Me.LabelControl11.Size = New System.Drawing.Size(385, 21)
        Me.LabelControl11.TabIndex = 70
        Me.LabelControl11.Text = "For the ACCEPTANCE of the system:"
        '
        'LabelControl10
        '
        Me.LabelControl10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl10.Appearance.Options.UseTextOptions = True
        Me.LabelControl10.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.LabelControl10.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.LabelControl10.Location = New System.Drawing.Point(3, 150)
        Me.LabelControl10.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl10.Name = "LabelControl10"
        Me.LabelControl10.Size = New System.Drawing.Size(862, 18)
        Me.LabelControl10.TabIndex = 69
        Me.LabelControl10.Text = "The extent of liability of the signatory/signatories is limited to the work descr" & _
    "ibed above."
        '
        'LabelControl8
        '
        Me.LabelControl8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl8.Appearance.Options.UseTextOptions = True
        Me.LabelControl8.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.LabelControl8.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.LabelControl8.Location = New System.Drawing.Point(4, 21)
        Me.LabelControl8.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl8.Name = "LabelControl8"
        Me.LabelControl8.Size = New System.Drawing.Size(861, 60)
        Me.LabelControl8.TabIndex = 67
        Me.LabelControl8.Text = resources.GetString("LabelControl8.Text")
        '
        'MemoEditAcceptanceOnBehalf
        '
        Me.MemoEditAcceptanceOnBehalf.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MemoEditAcceptanceOnBehalf.Location = New System.Drawing.Point(3, 88)
        Me.MemoEditAcceptanceOnBehalf.Margin = New System.Windows.Forms.Padding(4)
        Me.MemoEditAcceptanceOnBehalf.Name = "MemoEditAcceptanceOnBehalf"
        Me.MemoEditAcceptanceOnBehalf.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.MemoEditAcceptanceOnBehalf.Properties.Appearance.Options.UseFont = True
        Me.MemoEditAcceptanceOnBehalf.Size = New System.Drawing.Size(862, 54)
        Me.MemoEditAcceptanceOnBehalf.TabIndex = 68
        '
        'CerficateAcceptanceGeneral
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.GroupControlClient)
        Me.Name = "CerficateAcceptanceGeneral"
        Me.Size = New System.Drawing.Size(871, 220)
        CType(Me.GroupControlClient, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControlClient.ResumeLayout(False)
        Me.GroupControlClient.PerformLayout()
        CType(Me.Position_1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Design_1_Sign_Use.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Designer_1_Date.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Designer_1_Date.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Designer_1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MemoEditAcceptanceOnBehalf.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupControlClient As DevExpress.XtraEditors.GroupControl
    Friend WithEvents Position_1 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl13 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents SimpleButtonEnginner1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Design_1_Sign_Use As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LabelControl12 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl40 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl42 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Designer_1_Date As DevExpress.XtraEditors.DateEdit
    Friend WithEvents Designer_1 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl11 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl10 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl8 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents MemoEditAcceptanceOnBehalf As DevExpress.XtraEditors.MemoEdit

End Class
