<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MobileEOMImport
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MobileEOMImport))
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ContextMenuStripElectricalDistribution = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SyncAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemSyncSelected = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.InsertToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.UpdateAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectedDBAndConnectedCircuitsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConnectedCircuitsOfTheSelectedBoardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectedCircuitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.LocateInSchematicToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.CancelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButtonSyncAll = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonNextMissingDB = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonNextDiff = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.DBsWithStructureChangesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStripElectricalDistribution.SuspendLayout()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'ContextMenuStripElectricalDistribution
        '
        Me.ContextMenuStripElectricalDistribution.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SyncAllToolStripMenuItem, Me.ToolStripMenuItemSyncSelected, Me.ToolStripSeparator1, Me.InsertToolStripMenuItem, Me.ToolStripSeparator3, Me.UpdateAllToolStripMenuItem, Me.ToolStripSeparator4, Me.LocateInSchematicToolStripMenuItem, Me.ToolStripSeparator2, Me.CancelToolStripMenuItem})
        Me.ContextMenuStripElectricalDistribution.Name = "ContextMenuStripElectricalDistribution"
        Me.ContextMenuStripElectricalDistribution.Size = New System.Drawing.Size(195, 160)
        '
        'SyncAllToolStripMenuItem
        '
        Me.SyncAllToolStripMenuItem.Image = My.Resources.Resources.refresh_22_NEW
        Me.SyncAllToolStripMenuItem.Name = "SyncAllToolStripMenuItem"
        Me.SyncAllToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.SyncAllToolStripMenuItem.Text = "Sync all"
        '
        'ToolStripMenuItemSyncSelected
        '
        Me.ToolStripMenuItemSyncSelected.Image = My.Resources.Resources.refresh_22_NEW
        Me.ToolStripMenuItemSyncSelected.Name = "ToolStripMenuItemSyncSelected"
        Me.ToolStripMenuItemSyncSelected.Size = New System.Drawing.Size(194, 22)
        Me.ToolStripMenuItemSyncSelected.Text = "Sync selected"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(191, 6)
        '
        'InsertToolStripMenuItem
        '
        Me.InsertToolStripMenuItem.Name = "InsertToolStripMenuItem"
        Me.InsertToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.InsertToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.InsertToolStripMenuItem.Text = "Insert selected"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(191, 6)
        '
        'UpdateAllToolStripMenuItem
        '
        Me.UpdateAllToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AllToolStripMenuItem, Me.SelectedDBAndConnectedCircuitsToolStripMenuItem, Me.ConnectedCircuitsOfTheSelectedBoardToolStripMenuItem, Me.SelectedCircuitToolStripMenuItem})
        Me.UpdateAllToolStripMenuItem.Name = "UpdateAllToolStripMenuItem"
        Me.UpdateAllToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.UpdateAllToolStripMenuItem.Text = "Update test results"
        '
        'AllToolStripMenuItem
        '
        Me.AllToolStripMenuItem.Name = "AllToolStripMenuItem"
        Me.AllToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F2
        Me.AllToolStripMenuItem.Size = New System.Drawing.Size(306, 22)
        Me.AllToolStripMenuItem.Text = "All circuits"
        '
        'SelectedDBAndConnectedCircuitsToolStripMenuItem
        '
        Me.SelectedDBAndConnectedCircuitsToolStripMenuItem.Name = "SelectedDBAndConnectedCircuitsToolStripMenuItem"
        Me.SelectedDBAndConnectedCircuitsToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F3
        Me.SelectedDBAndConnectedCircuitsToolStripMenuItem.Size = New System.Drawing.Size(306, 22)
        Me.SelectedDBAndConnectedCircuitsToolStripMenuItem.Text = "Selected board and connected circuits"
        '
        'ConnectedCircuitsOfTheSelectedBoardToolStripMenuItem
        '
        Me.ConnectedCircuitsOfTheSelectedBoardToolStripMenuItem.Name = "ConnectedCircuitsOfTheSelectedBoardToolStripMenuItem"
        Me.ConnectedCircuitsOfTheSelectedBoardToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F4
        Me.ConnectedCircuitsOfTheSelectedBoardToolStripMenuItem.Size = New System.Drawing.Size(306, 22)
        Me.ConnectedCircuitsOfTheSelectedBoardToolStripMenuItem.Text = "Connected circuits of the selected board"
        '
        'SelectedCircuitToolStripMenuItem
        '
        Me.SelectedCircuitToolStripMenuItem.Name = "SelectedCircuitToolStripMenuItem"
        Me.SelectedCircuitToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.SelectedCircuitToolStripMenuItem.Size = New System.Drawing.Size(306, 22)
        Me.SelectedCircuitToolStripMenuItem.Text = "Selected circuit only"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(191, 6)
        '
        'LocateInSchematicToolStripMenuItem
        '
        Me.LocateInSchematicToolStripMenuItem.Name = "LocateInSchematicToolStripMenuItem"
        Me.LocateInSchematicToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F6
        Me.LocateInSchematicToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.LocateInSchematicToolStripMenuItem.Text = "Select in schematic"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(191, 6)
        '
        'CancelToolStripMenuItem
        '
        Me.CancelToolStripMenuItem.Name = "CancelToolStripMenuItem"
        Me.CancelToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.CancelToolStripMenuItem.Text = "Cancel"
        '
        'TreeView1
        '
        Me.TreeView1.ContextMenuStrip = Me.ContextMenuStripElectricalDistribution
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView1.HideSelection = False
        Me.TreeView1.HotTracking = True
        Me.TreeView1.ImageIndex = 0
        Me.TreeView1.ImageList = Me.ImageList1
        Me.TreeView1.Location = New System.Drawing.Point(0, 0)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.SelectedImageIndex = 0
        Me.TreeView1.Size = New System.Drawing.Size(320, 459)
        Me.TreeView1.TabIndex = 1
        '
        'ToolStripContainer1
        '
        Me.ToolStripContainer1.BottomToolStripPanelVisible = False
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.TreeView1)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(320, 459)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.LeftToolStripPanelVisible = False
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.RightToolStripPanelVisible = False
        Me.ToolStripContainer1.Size = New System.Drawing.Size(320, 505)
        Me.ToolStripContainer1.TabIndex = 2
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.ToolStrip1)
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonSyncAll, Me.ToolStripSeparator5, Me.ToolStripButtonNextMissingDB, Me.ToolStripSeparator6, Me.ToolStripButton1, Me.ToolStripSeparator7, Me.ToolStripButtonNextDiff, Me.ToolStripSeparator8, Me.ToolStripDropDownButton1})
        Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(320, 46)
        Me.ToolStrip1.Stretch = True
        Me.ToolStrip1.TabIndex = 0
        '
        'ToolStripButtonSyncAll
        '
        Me.ToolStripButtonSyncAll.Image = My.Resources.Resources.refresh_22_NEW
        Me.ToolStripButtonSyncAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonSyncAll.Name = "ToolStripButtonSyncAll"
        Me.ToolStripButtonSyncAll.Size = New System.Drawing.Size(67, 20)
        Me.ToolStripButtonSyncAll.Text = "Sync all"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripButtonNextMissingDB
        '
        Me.ToolStripButtonNextMissingDB.Image = CType(resources.GetObject("ToolStripButtonNextMissingDB.Image"), System.Drawing.Image)
        Me.ToolStripButtonNextMissingDB.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonNextMissingDB.Name = "ToolStripButtonNextMissingDB"
        Me.ToolStripButtonNextMissingDB.Size = New System.Drawing.Size(114, 20)
        Me.ToolStripButtonNextMissingDB.Text = "Next missing DB"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(113, 20)
        Me.ToolStripButton1.Text = "Next missing FC"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripButtonNextDiff
        '
        Me.ToolStripButtonNextDiff.Image = CType(resources.GetObject("ToolStripButtonNextDiff.Image"), System.Drawing.Image)
        Me.ToolStripButtonNextDiff.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonNextDiff.Name = "ToolStripButtonNextDiff"
        Me.ToolStripButtonNextDiff.Size = New System.Drawing.Size(108, 20)
        Me.ToolStripButtonNextDiff.Text = "Next difference"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DBsWithStructureChangesToolStripMenuItem})
        Me.ToolStripDropDownButton1.Image = CType(resources.GetObject("ToolStripDropDownButton1.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(91, 19)
        Me.ToolStripDropDownButton1.Text = "Other actions"
        '
        'DBsWithStructureChangesToolStripMenuItem
        '
        Me.DBsWithStructureChangesToolStripMenuItem.Name = "DBsWithStructureChangesToolStripMenuItem"
        Me.DBsWithStructureChangesToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
        Me.DBsWithStructureChangesToolStripMenuItem.Text = "Remove ciruits not in MobileEOM"
        '
        'MobileEOMImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(320, 505)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MobileEOMImport"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "MobileEOM Import"
        Me.ContextMenuStripElectricalDistribution.ResumeLayout(False)
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ImageList1 As ImageList
    Friend WithEvents ContextMenuStripElectricalDistribution As ContextMenuStrip
    Friend WithEvents LocateInSchematicToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents UpdateAllToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AllToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SelectedDBAndConnectedCircuitsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SelectedCircuitToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents InsertToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents CancelToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SyncAllToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents ConnectedCircuitsOfTheSelectedBoardToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TreeView1 As TreeView
    Friend WithEvents ToolStripContainer1 As ToolStripContainer
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents ToolStripButtonSyncAll As ToolStripButton
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents ToolStripButtonNextMissingDB As ToolStripButton
    Friend WithEvents ToolStripButton1 As ToolStripButton
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator7 As ToolStripSeparator
    Friend WithEvents ToolStripButtonNextDiff As ToolStripButton
    Friend WithEvents ToolStripMenuItemSyncSelected As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As ToolStripSeparator
    Friend WithEvents ToolStripDropDownButton1 As ToolStripDropDownButton
    Friend WithEvents DBsWithStructureChangesToolStripMenuItem As ToolStripMenuItem
End Class
