<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ActiveScenarios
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ActiveScenarios))
        Me.ListBoxScenarios = New System.Windows.Forms.ListBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ButtonCreate = New System.Windows.Forms.Button()
        Me.TextBoxDescripionNew = New System.Windows.Forms.TextBox()
        Me.ButtonLoad = New System.Windows.Forms.Button()
        Me.ButtonDelete = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBoxDescriptionLoaded = New System.Windows.Forms.TextBox()
        Me.TextBoxComment = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.DataGridViewFCs = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescriptionFC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ActiveStateFC = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewDBs = New System.Windows.Forms.DataGridView()
        Me.key = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Description = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ActiveState = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.DataGridViewFCs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridViewDBs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ListBoxScenarios
        '
        Me.ListBoxScenarios.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListBoxScenarios.FormattingEnabled = True
        Me.ListBoxScenarios.Location = New System.Drawing.Point(3, 16)
        Me.ListBoxScenarios.Name = "ListBoxScenarios"
        Me.ListBoxScenarios.Size = New System.Drawing.Size(301, 442)
        Me.ListBoxScenarios.TabIndex = 3
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ButtonCreate)
        Me.GroupBox1.Controls.Add(Me.TextBoxDescripionNew)
        Me.GroupBox1.Location = New System.Drawing.Point(9, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(307, 79)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Δημιουργία νέου σεναρίου"
        '
        'ButtonCreate
        '
        Me.ButtonCreate.Location = New System.Drawing.Point(225, 45)
        Me.ButtonCreate.Name = "ButtonCreate"
        Me.ButtonCreate.Size = New System.Drawing.Size(71, 23)
        Me.ButtonCreate.TabIndex = 1
        Me.ButtonCreate.Text = "Δημιουργία"
        Me.ButtonCreate.UseVisualStyleBackColor = True
        '
        'TextBoxDescripionNew
        '
        Me.TextBoxDescripionNew.Location = New System.Drawing.Point(7, 19)
        Me.TextBoxDescripionNew.Name = "TextBoxDescripionNew"
        Me.TextBoxDescripionNew.Size = New System.Drawing.Size(289, 20)
        Me.TextBoxDescripionNew.TabIndex = 0
        '
        'ButtonLoad
        '
        Me.ButtonLoad.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonLoad.Location = New System.Drawing.Point(16, 517)
        Me.ButtonLoad.Name = "ButtonLoad"
        Me.ButtonLoad.Size = New System.Drawing.Size(125, 23)
        Me.ButtonLoad.TabIndex = 5
        Me.ButtonLoad.Text = "Εφαρμογή σεναρίου"
        Me.ButtonLoad.UseVisualStyleBackColor = True
        '
        'ButtonDelete
        '
        Me.ButtonDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonDelete.Location = New System.Drawing.Point(419, 517)
        Me.ButtonDelete.Name = "ButtonDelete"
        Me.ButtonDelete.Size = New System.Drawing.Size(71, 23)
        Me.ButtonDelete.TabIndex = 6
        Me.ButtonDelete.Text = "Διαγραφή"
        Me.ButtonDelete.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.ListBoxScenarios)
        Me.GroupBox2.Location = New System.Drawing.Point(9, 97)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(307, 461)
        Me.GroupBox2.TabIndex = 7
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Δημιουργημένα σενάρια"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(62, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Περιγραφή"
        '
        'TextBoxDescriptionLoaded
        '
        Me.TextBoxDescriptionLoaded.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxDescriptionLoaded.Location = New System.Drawing.Point(91, 19)
        Me.TextBoxDescriptionLoaded.Name = "TextBoxDescriptionLoaded"
        Me.TextBoxDescriptionLoaded.Size = New System.Drawing.Size(397, 20)
        Me.TextBoxDescriptionLoaded.TabIndex = 7
        '
        'TextBoxComment
        '
        Me.TextBoxComment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxComment.Location = New System.Drawing.Point(91, 44)
        Me.TextBoxComment.Multiline = True
        Me.TextBoxComment.Name = "TextBoxComment"
        Me.TextBoxComment.Size = New System.Drawing.Size(397, 46)
        Me.TextBoxComment.TabIndex = 9
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(13, 47)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Σημειώσεις"
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.ButtonDelete)
        Me.GroupBox3.Controls.Add(Me.DataGridViewFCs)
        Me.GroupBox3.Controls.Add(Me.DataGridViewDBs)
        Me.GroupBox3.Controls.Add(Me.ButtonLoad)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.TextBoxDescriptionLoaded)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.TextBoxComment)
        Me.GroupBox3.Enabled = False
        Me.GroupBox3.Location = New System.Drawing.Point(322, 12)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(496, 546)
        Me.GroupBox3.TabIndex = 11
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Λεπτομέρειες επιλεγμένου σεναρίου"
        '
        'DataGridViewFCs
        '
        Me.DataGridViewFCs.AllowUserToAddRows = False
        Me.DataGridViewFCs.AllowUserToDeleteRows = False
        Me.DataGridViewFCs.AllowUserToResizeColumns = False
        Me.DataGridViewFCs.AllowUserToResizeRows = False
        Me.DataGridViewFCs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridViewFCs.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridViewFCs.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewFCs.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DescriptionFC, Me.ActiveStateFC})
        Me.DataGridViewFCs.Location = New System.Drawing.Point(16, 300)
        Me.DataGridViewFCs.MultiSelect = False
        Me.DataGridViewFCs.Name = "DataGridViewFCs"
        Me.DataGridViewFCs.RowHeadersVisible = False
        Me.DataGridViewFCs.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridViewFCs.Size = New System.Drawing.Size(472, 198)
        Me.DataGridViewFCs.TabIndex = 15
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "key"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Visible = False
        '
        'DescriptionFC
        '
        Me.DescriptionFC.HeaderText = "Περιγραφή"
        Me.DescriptionFC.Name = "DescriptionFC"
        Me.DescriptionFC.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'ActiveStateFC
        '
        Me.ActiveStateFC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.ActiveStateFC.HeaderText = "Ενεργό"
        Me.ActiveStateFC.Name = "ActiveStateFC"
        Me.ActiveStateFC.Width = 50
        '
        'DataGridViewDBs
        '
        Me.DataGridViewDBs.AllowUserToAddRows = False
        Me.DataGridViewDBs.AllowUserToDeleteRows = False
        Me.DataGridViewDBs.AllowUserToResizeColumns = False
        Me.DataGridViewDBs.AllowUserToResizeRows = False
        Me.DataGridViewDBs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridViewDBs.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridViewDBs.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewDBs.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.key, Me.Description, Me.ActiveState})
        Me.DataGridViewDBs.Location = New System.Drawing.Point(16, 117)
        Me.DataGridViewDBs.MultiSelect = False
        Me.DataGridViewDBs.Name = "DataGridViewDBs"
        Me.DataGridViewDBs.RowHeadersVisible = False
        Me.DataGridViewDBs.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridViewDBs.Size = New System.Drawing.Size(472, 151)
        Me.DataGridViewDBs.TabIndex = 14
        '
        'key
        '
        Me.key.HeaderText = "key"
        Me.key.Name = "key"
        Me.key.Visible = False
        '
        'Description
        '
        Me.Description.HeaderText = "Περιγραφή"
        Me.Description.Name = "Description"
        Me.Description.ReadOnly = True
        '
        'ActiveState
        '
        Me.ActiveState.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.ActiveState.HeaderText = "Ενεργό"
        Me.ActiveState.Name = "ActiveState"
        Me.ActiveState.Width = 50
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(13, 284)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(97, 13)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "Τελικά κυκλώματα"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(13, 101)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(112, 13)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Κυκλώματα διανομής"
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button1.Location = New System.Drawing.Point(7, 564)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(71, 23)
        Me.Button1.TabIndex = 12
        Me.Button1.Text = "OK"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ActiveScenarios
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(825, 595)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ActiveScenarios"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Σενάρια λειτουργίας"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.DataGridViewFCs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridViewDBs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ListBoxScenarios As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonCreate As System.Windows.Forms.Button
    Friend WithEvents TextBoxDescripionNew As System.Windows.Forms.TextBox
    Friend WithEvents ButtonLoad As System.Windows.Forms.Button
    Friend WithEvents ButtonDelete As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBoxDescriptionLoaded As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBoxComment As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridViewDBs As System.Windows.Forms.DataGridView
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents DataGridViewFCs As System.Windows.Forms.DataGridView
    Friend WithEvents key As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Description As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ActiveState As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DescriptionFC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ActiveStateFC As System.Windows.Forms.DataGridViewCheckBoxColumn
End Class
