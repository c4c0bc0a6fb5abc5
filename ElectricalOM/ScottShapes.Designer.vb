<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ScottShapes
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ScottShapes))
        Me.dgvAllTransojinShapes = New System.Windows.Forms.DataGridView()
        CType(Me.dgvAllTransojinShapes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvAllTransojinShapes
        '
        Me.dgvAllTransojinShapes.AllowUserToAddRows = False
        Me.dgvAllTransojinShapes.AllowUserToDeleteRows = False
        Me.dgvAllTransojinShapes.AllowUserToResizeColumns = False
        Me.dgvAllTransojinShapes.AllowUserToResizeRows = False
        Me.dgvAllTransojinShapes.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvAllTransojinShapes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAllTransojinShapes.Location = New System.Drawing.Point(0, 0)
        Me.dgvAllTransojinShapes.Name = "dgvAllTransojinShapes"
        Me.dgvAllTransojinShapes.ReadOnly = True
        Me.dgvAllTransojinShapes.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.dgvAllTransojinShapes.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvAllTransojinShapes.Size = New System.Drawing.Size(290, 285)
        Me.dgvAllTransojinShapes.TabIndex = 0
        '
        'ScottShapes
        '
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(292, 287)
        Me.Controls.Add(Me.dgvAllTransojinShapes)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ScottShapes"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Scott Connection Schematics"
        CType(Me.dgvAllTransojinShapes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgvAllTransojinShapes As System.Windows.Forms.DataGridView
End Class
