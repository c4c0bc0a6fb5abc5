Imports Microsoft.Win32
Imports System.IO
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Geometry
Imports System.Data.OleDb

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SymbolsLibraryControlPlanTAB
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SymbolsLibraryControlPlanTAB))
        Me.ToolStripComboBoxCategories = New System.Windows.Forms.ToolStripComboBox()
        Me.MoveToCategoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripTextBox1 = New System.Windows.Forms.ToolStripTextBox()
        Me.RenameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CreateNewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CreateNewFromSelectionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemFromSymbol = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.EditSymbolToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FavoriteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.InsertSymbolsFromDrawingFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.DefaultSymbolPropertiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.SyncSymbolsWithPlanDocumentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExportLibraryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportLibraryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.FindToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStripComboBoxCategories
        '
        Me.ToolStripComboBoxCategories.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolStripComboBoxCategories.Name = "ToolStripComboBoxCategories"
        Me.ToolStripComboBoxCategories.Size = New System.Drawing.Size(121, 23)
        '
        'MoveToCategoryToolStripMenuItem
        '
        Me.MoveToCategoryToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripComboBoxCategories})
        Me.MoveToCategoryToolStripMenuItem.Name = "MoveToCategoryToolStripMenuItem"
        Me.MoveToCategoryToolStripMenuItem.Size = New System.Drawing.Size(273, 26)
        Me.MoveToCategoryToolStripMenuItem.Text = "Move to category"
        '
        'ToolStripTextBox1
        '
        Me.ToolStripTextBox1.Name = "ToolStripTextBox1"
        Me.ToolStripTextBox1.Size = New System.Drawing.Size(100, 23)
        '
        'RenameToolStripMenuItem
        '
        Me.RenameToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripTextBox1})
        Me.RenameToolStripMenuItem.Name = "RenameToolStripMenuItem"
        Me.RenameToolStripMenuItem.Size = New System.Drawing.Size(273, 26)
        Me.RenameToolStripMenuItem.Text = "Rename"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(270, 6)
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CreateNewToolStripMenuItem, Me.CreateNewFromSelectionToolStripMenuItem, Me.ToolStripMenuItemFromSymbol, Me.ToolStripSeparator2, Me.EditSymbolToolStripMenuItem, Me.DeleteToolStripMenuItem, Me.ToolStripSeparator1, Me.RenameToolStripMenuItem, Me.MoveToCategoryToolStripMenuItem, Me.FavoriteToolStripMenuItem, Me.ToolStripSeparator3, Me.FindToolStripMenuItem, Me.ToolStripSeparator7, Me.InsertSymbolsFromDrawingFileToolStripMenuItem, Me.ToolStripSeparator4, Me.DefaultSymbolPropertiesToolStripMenuItem, Me.ToolStripSeparator6, Me.SyncSymbolsWithPlanDocumentToolStripMenuItem, Me.ToolStripSeparator5, Me.ExportLibraryToolStripMenuItem, Me.ImportLibraryToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(274, 432)
        '
        'CreateNewToolStripMenuItem
        '
        Me.CreateNewToolStripMenuItem.Name = "CreateNewToolStripMenuItem"
        Me.CreateNewToolStripMenuItem.Size = New System.Drawing.Size(273, 26)
        Me.CreateNewToolStripMenuItem.Text = "Create new..."
        '
        'CreateNewFromSelectionToolStripMenuItem
        '
        Me.CreateNewFromSelectionToolStripMenuItem.Name = "CreateNewFromSelectionToolStripMenuItem"
        Me.CreateNewFromSelectionToolStripMenuItem.Size = New System.Drawing.Size(273, 26)
        Me.CreateNewFromSelectionToolStripMenuItem.Text = "Create new from figures selection..."
        '
        'ToolStripMenuItemFromSymbol
        '
        Me.ToolStripMenuItemFromSymbol.Name = "ToolStripMenuItemFromSymbol"
        Me.ToolStripMenuItemFromSymbol.Size = New System.Drawing.Size(273, 26)
        Me.ToolStripMenuItemFromSymbol.Text = "Create new from symbol selection..."
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(270, 6)
        '
        'EditSymbolToolStripMenuItem
        '
        Me.EditSymbolToolStripMenuItem.Name = "EditSymbolToolStripMenuItem"
        Me.EditSymbolToolStripMenuItem.Size = New System.Drawing.Size(273, 26)
        Me.EditSymbolToolStripMenuItem.Text = "Edit symbol..."
        '
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.Image = CType(resources.GetObject("DeleteToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DeleteToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.Delete
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(273, 26)
        Me.DeleteToolStripMenuItem.Text = "Delete"
        '
        'FavoriteToolStripMenuItem
        '
        Me.FavoriteToolStripMenuItem.CheckOnClick = True
        Me.FavoriteToolStripMenuItem.Name = "FavoriteToolStripMenuItem"
        Me.FavoriteToolStripMenuItem.Size = New System.Drawing.Size(273, 26)
        Me.FavoriteToolStripMenuItem.Text = "Favourite"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(270, 6)
        '
        'InsertSymbolsFromDrawingFileToolStripMenuItem
        '
        Me.InsertSymbolsFromDrawingFileToolStripMenuItem.Name = "InsertSymbolsFromDrawingFileToolStripMenuItem"
        Me.InsertSymbolsFromDrawingFileToolStripMenuItem.Size = New System.Drawing.Size(273, 26)
        Me.InsertSymbolsFromDrawingFileToolStripMenuItem.Text = "Insert symbols from file..."
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(270, 6)
        '
        'DefaultSymbolPropertiesToolStripMenuItem
        '
        Me.DefaultSymbolPropertiesToolStripMenuItem.Name = "DefaultSymbolPropertiesToolStripMenuItem"
        Me.DefaultSymbolPropertiesToolStripMenuItem.Size = New System.Drawing.Size(273, 26)
        Me.DefaultSymbolPropertiesToolStripMenuItem.Text = "Default symbols printing properties..."
        Me.DefaultSymbolPropertiesToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(270, 6)
        '
        'SyncSymbolsWithPlanDocumentToolStripMenuItem
        '
        Me.SyncSymbolsWithPlanDocumentToolStripMenuItem.Name = "SyncSymbolsWithPlanDocumentToolStripMenuItem"
        Me.SyncSymbolsWithPlanDocumentToolStripMenuItem.Size = New System.Drawing.Size(273, 26)
        Me.SyncSymbolsWithPlanDocumentToolStripMenuItem.Text = "Sync symbols with Plan Document"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(270, 6)
        '
        'ExportLibraryToolStripMenuItem
        '
        Me.ExportLibraryToolStripMenuItem.Name = "ExportLibraryToolStripMenuItem"
        Me.ExportLibraryToolStripMenuItem.Size = New System.Drawing.Size(273, 26)
        Me.ExportLibraryToolStripMenuItem.Text = "Export library..."
        '
        'ImportLibraryToolStripMenuItem
        '
        Me.ImportLibraryToolStripMenuItem.Name = "ImportLibraryToolStripMenuItem"
        Me.ImportLibraryToolStripMenuItem.Size = New System.Drawing.Size(273, 26)
        Me.ImportLibraryToolStripMenuItem.Text = "Import library..."
        '
        'TabControl1
        '
        Me.TabControl1.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(476, 85)
        Me.TabControl1.TabIndex = 17
        '
        'FindToolStripMenuItem
        '
        Me.FindToolStripMenuItem.Name = "FindToolStripMenuItem"
        Me.FindToolStripMenuItem.Size = New System.Drawing.Size(273, 26)
        Me.FindToolStripMenuItem.Text = "Find symbol..."
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(270, 6)
        '
        'SymbolsLibraryControlPlanTAB
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "SymbolsLibraryControlPlanTAB"
        Me.Size = New System.Drawing.Size(476, 85)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolStripComboBoxCategories As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents MoveToCategoryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripTextBox1 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents RenameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DeleteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents EditSymbolToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CreateNewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents CreateNewFromSelectionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemFromSymbol As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents InsertSymbolsFromDrawingFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SyncSymbolsWithPlanDocumentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DefaultSymbolPropertiesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExportLibraryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportLibraryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FavoriteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FindToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
End Class
