<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class RevitOptions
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RevitOptions))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ButtonBrowse = New System.Windows.Forms.Button()
        Me.CheckBoxCompacted = New System.Windows.Forms.CheckBox()
        Me.CheckBoxPrefix = New System.Windows.Forms.CheckBox()
        Me.CheckBoxDescription = New System.Windows.Forms.CheckBox()
        Me.CheckBoxLength = New System.Windows.Forms.CheckBox()
        Me.CheckBoxLoad = New System.Windows.Forms.CheckBox()
        Me.CheckBoxPoints = New System.Windows.Forms.CheckBox()
        Me.CheckBoxPf = New System.Windows.Forms.CheckBox()
        Me.CheckBoxEmptyToSpaces = New System.Windows.Forms.CheckBox()
        Me.CheckBoxRating = New System.Windows.Forms.CheckBox()
        Me.CheckBoxExcludeWiring = New System.Windows.Forms.CheckBox()
        Me.CheckBoxExcludeSyncStructure = New System.Windows.Forms.CheckBox()
        Me.CheckBoxIncludeLoadDensities = New System.Windows.Forms.CheckBox()
        Me.CheckBoxLoadDensitiesAsOne = New System.Windows.Forms.CheckBox()
        Me.CheckBoxLoadDensityTypeToSpaceName = New System.Windows.Forms.CheckBox()
        Me.CheckBoxFinalCircuitKind = New System.Windows.Forms.CheckBox()
        Me.TextBoxSyncDir = New ElectricalOMCommon.TextBoxEx()
        Me.CheckBoxExcludeLocation = New System.Windows.Forms.CheckBox()
        Me.CheckBoxUseBoardsPrefix = New System.Windows.Forms.CheckBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.CheckBoxWays = New System.Windows.Forms.CheckBox()
        Me.CheckBoxDisableUndo = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(261, 420)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 15)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Sync directory"
        '
        'ButtonBrowse
        '
        Me.ButtonBrowse.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonBrowse.Location = New System.Drawing.Point(579, 21)
        Me.ButtonBrowse.Name = "ButtonBrowse"
        Me.ButtonBrowse.Size = New System.Drawing.Size(72, 23)
        Me.ButtonBrowse.TabIndex = 3
        Me.ButtonBrowse.Text = "Browse..."
        Me.ButtonBrowse.UseVisualStyleBackColor = True
        '
        'CheckBoxCompacted
        '
        Me.CheckBoxCompacted.AutoSize = True
        Me.CheckBoxCompacted.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxCompacted.Location = New System.Drawing.Point(35, 64)
        Me.CheckBoxCompacted.Name = "CheckBoxCompacted"
        Me.CheckBoxCompacted.Size = New System.Drawing.Size(200, 19)
        Me.CheckBoxCompacted.TabIndex = 4
        Me.CheckBoxCompacted.Text = "Compacted new imported panels"
        Me.CheckBoxCompacted.UseVisualStyleBackColor = True
        '
        'CheckBoxPrefix
        '
        Me.CheckBoxPrefix.AutoSize = True
        Me.CheckBoxPrefix.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxPrefix.Location = New System.Drawing.Point(35, 98)
        Me.CheckBoxPrefix.Name = "CheckBoxPrefix"
        Me.CheckBoxPrefix.Size = New System.Drawing.Size(96, 19)
        Me.CheckBoxPrefix.TabIndex = 5
        Me.CheckBoxPrefix.Text = "Exclude prefix"
        Me.CheckBoxPrefix.UseVisualStyleBackColor = True
        '
        'CheckBoxDescription
        '
        Me.CheckBoxDescription.AutoSize = True
        Me.CheckBoxDescription.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxDescription.Location = New System.Drawing.Point(35, 136)
        Me.CheckBoxDescription.Name = "CheckBoxDescription"
        Me.CheckBoxDescription.Size = New System.Drawing.Size(126, 19)
        Me.CheckBoxDescription.TabIndex = 6
        Me.CheckBoxDescription.Text = "Exclude description"
        Me.CheckBoxDescription.UseVisualStyleBackColor = True
        '
        'CheckBoxLength
        '
        Me.CheckBoxLength.AutoSize = True
        Me.CheckBoxLength.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxLength.Location = New System.Drawing.Point(35, 173)
        Me.CheckBoxLength.Name = "CheckBoxLength"
        Me.CheckBoxLength.Size = New System.Drawing.Size(101, 19)
        Me.CheckBoxLength.TabIndex = 7
        Me.CheckBoxLength.Text = "Exclude length"
        Me.CheckBoxLength.UseVisualStyleBackColor = True
        '
        'CheckBoxLoad
        '
        Me.CheckBoxLoad.AutoSize = True
        Me.CheckBoxLoad.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxLoad.Location = New System.Drawing.Point(35, 214)
        Me.CheckBoxLoad.Name = "CheckBoxLoad"
        Me.CheckBoxLoad.Size = New System.Drawing.Size(157, 19)
        Me.CheckBoxLoad.TabIndex = 8
        Me.CheckBoxLoad.Text = "Exclude final circuits load"
        Me.CheckBoxLoad.UseVisualStyleBackColor = True
        '
        'CheckBoxPoints
        '
        Me.CheckBoxPoints.AutoSize = True
        Me.CheckBoxPoints.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxPoints.Location = New System.Drawing.Point(35, 237)
        Me.CheckBoxPoints.Name = "CheckBoxPoints"
        Me.CheckBoxPoints.Size = New System.Drawing.Size(228, 19)
        Me.CheckBoxPoints.TabIndex = 9
        Me.CheckBoxPoints.Text = "Exclude final circuits installation points"
        Me.CheckBoxPoints.UseVisualStyleBackColor = True
        '
        'CheckBoxPf
        '
        Me.CheckBoxPf.AutoSize = True
        Me.CheckBoxPf.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxPf.Location = New System.Drawing.Point(35, 262)
        Me.CheckBoxPf.Name = "CheckBoxPf"
        Me.CheckBoxPf.Size = New System.Drawing.Size(201, 19)
        Me.CheckBoxPf.TabIndex = 10
        Me.CheckBoxPf.Text = "Exclude final circuits power factor" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.CheckBoxPf.UseVisualStyleBackColor = True
        '
        'CheckBoxEmptyToSpaces
        '
        Me.CheckBoxEmptyToSpaces.AutoSize = True
        Me.CheckBoxEmptyToSpaces.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxEmptyToSpaces.Location = New System.Drawing.Point(359, 64)
        Me.CheckBoxEmptyToSpaces.Name = "CheckBoxEmptyToSpaces"
        Me.CheckBoxEmptyToSpaces.Size = New System.Drawing.Size(234, 19)
        Me.CheckBoxEmptyToSpaces.TabIndex = 110
        Me.CheckBoxEmptyToSpaces.Text = "Handle empty positions as panel spaces"
        Me.CheckBoxEmptyToSpaces.UseVisualStyleBackColor = True
        Me.CheckBoxEmptyToSpaces.Visible = False
        '
        'CheckBoxRating
        '
        Me.CheckBoxRating.AutoSize = True
        Me.CheckBoxRating.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxRating.Location = New System.Drawing.Point(359, 95)
        Me.CheckBoxRating.Name = "CheckBoxRating"
        Me.CheckBoxRating.Size = New System.Drawing.Size(191, 19)
        Me.CheckBoxRating.TabIndex = 120
        Me.CheckBoxRating.Text = "Exclude protective device rating"
        Me.CheckBoxRating.UseVisualStyleBackColor = True
        '
        'CheckBoxExcludeWiring
        '
        Me.CheckBoxExcludeWiring.AutoSize = True
        Me.CheckBoxExcludeWiring.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxExcludeWiring.Location = New System.Drawing.Point(359, 132)
        Me.CheckBoxExcludeWiring.Name = "CheckBoxExcludeWiring"
        Me.CheckBoxExcludeWiring.Size = New System.Drawing.Size(171, 19)
        Me.CheckBoxExcludeWiring.TabIndex = 130
        Me.CheckBoxExcludeWiring.Text = "Exclude wiring type and size"
        Me.CheckBoxExcludeWiring.UseVisualStyleBackColor = True
        '
        'CheckBoxExcludeSyncStructure
        '
        Me.CheckBoxExcludeSyncStructure.AutoSize = True
        Me.CheckBoxExcludeSyncStructure.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxExcludeSyncStructure.Location = New System.Drawing.Point(359, 166)
        Me.CheckBoxExcludeSyncStructure.Name = "CheckBoxExcludeSyncStructure"
        Me.CheckBoxExcludeSyncStructure.Size = New System.Drawing.Size(187, 19)
        Me.CheckBoxExcludeSyncStructure.TabIndex = 140
        Me.CheckBoxExcludeSyncStructure.Text = "Exclude sync network structure"
        Me.CheckBoxExcludeSyncStructure.UseVisualStyleBackColor = True
        '
        'CheckBoxIncludeLoadDensities
        '
        Me.CheckBoxIncludeLoadDensities.AutoSize = True
        Me.CheckBoxIncludeLoadDensities.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxIncludeLoadDensities.Location = New System.Drawing.Point(359, 242)
        Me.CheckBoxIncludeLoadDensities.Name = "CheckBoxIncludeLoadDensities"
        Me.CheckBoxIncludeLoadDensities.Size = New System.Drawing.Size(231, 19)
        Me.CheckBoxIncludeLoadDensities.TabIndex = 150
        Me.CheckBoxIncludeLoadDensities.Text = "Include load densities from space types"
        Me.CheckBoxIncludeLoadDensities.UseVisualStyleBackColor = True
        '
        'CheckBoxLoadDensitiesAsOne
        '
        Me.CheckBoxLoadDensitiesAsOne.AutoSize = True
        Me.CheckBoxLoadDensitiesAsOne.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxLoadDensitiesAsOne.Location = New System.Drawing.Point(359, 288)
        Me.CheckBoxLoadDensitiesAsOne.Name = "CheckBoxLoadDensitiesAsOne"
        Me.CheckBoxLoadDensitiesAsOne.Size = New System.Drawing.Size(250, 19)
        Me.CheckBoxLoadDensitiesAsOne.TabIndex = 170
        Me.CheckBoxLoadDensitiesAsOne.Text = "Combine load densities (Lights and Power)"
        Me.CheckBoxLoadDensitiesAsOne.UseVisualStyleBackColor = True
        '
        'CheckBoxLoadDensityTypeToSpaceName
        '
        Me.CheckBoxLoadDensityTypeToSpaceName.AutoSize = True
        Me.CheckBoxLoadDensityTypeToSpaceName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxLoadDensityTypeToSpaceName.Location = New System.Drawing.Point(359, 265)
        Me.CheckBoxLoadDensityTypeToSpaceName.Name = "CheckBoxLoadDensityTypeToSpaceName"
        Me.CheckBoxLoadDensityTypeToSpaceName.Size = New System.Drawing.Size(272, 19)
        Me.CheckBoxLoadDensityTypeToSpaceName.TabIndex = 160
        Me.CheckBoxLoadDensityTypeToSpaceName.Text = "Include load density description to space name"
        Me.CheckBoxLoadDensityTypeToSpaceName.UseVisualStyleBackColor = True
        '
        'CheckBoxFinalCircuitKind
        '
        Me.CheckBoxFinalCircuitKind.AutoSize = True
        Me.CheckBoxFinalCircuitKind.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxFinalCircuitKind.Location = New System.Drawing.Point(35, 286)
        Me.CheckBoxFinalCircuitKind.Name = "CheckBoxFinalCircuitKind"
        Me.CheckBoxFinalCircuitKind.Size = New System.Drawing.Size(157, 19)
        Me.CheckBoxFinalCircuitKind.TabIndex = 11
        Me.CheckBoxFinalCircuitKind.Text = "Exclude final circuits kind"
        Me.CheckBoxFinalCircuitKind.UseVisualStyleBackColor = True
        '
        'TextBoxSyncDir
        '
        Me.TextBoxSyncDir.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxSyncDir.Location = New System.Drawing.Point(112, 21)
        Me.TextBoxSyncDir.Name = "TextBoxSyncDir"
        Me.TextBoxSyncDir.ReadOnly = True
        Me.TextBoxSyncDir.Size = New System.Drawing.Size(461, 23)
        Me.TextBoxSyncDir.TabIndex = 2
        '
        'CheckBoxExcludeLocation
        '
        Me.CheckBoxExcludeLocation.AutoSize = True
        Me.CheckBoxExcludeLocation.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxExcludeLocation.Location = New System.Drawing.Point(359, 201)
        Me.CheckBoxExcludeLocation.Name = "CheckBoxExcludeLocation"
        Me.CheckBoxExcludeLocation.Size = New System.Drawing.Size(183, 19)
        Me.CheckBoxExcludeLocation.TabIndex = 141
        Me.CheckBoxExcludeLocation.Text = "Exclude circuit location details"
        Me.CheckBoxExcludeLocation.UseVisualStyleBackColor = True
        '
        'CheckBoxUseBoardsPrefix
        '
        Me.CheckBoxUseBoardsPrefix.AutoSize = True
        Me.CheckBoxUseBoardsPrefix.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxUseBoardsPrefix.Location = New System.Drawing.Point(66, 337)
        Me.CheckBoxUseBoardsPrefix.Name = "CheckBoxUseBoardsPrefix"
        Me.CheckBoxUseBoardsPrefix.Size = New System.Drawing.Size(453, 19)
        Me.CheckBoxUseBoardsPrefix.TabIndex = 171
        Me.CheckBoxUseBoardsPrefix.Text = "Identify common panels using the plan prefix description during the sync process"
        Me.CheckBoxUseBoardsPrefix.UseVisualStyleBackColor = True
        '
        'PictureBox6
        '
        Me.PictureBox6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(35, 336)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox6.TabIndex = 172
        Me.PictureBox6.TabStop = False
        '
        'CheckBoxWays
        '
        Me.CheckBoxWays.AutoSize = True
        Me.CheckBoxWays.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxWays.Location = New System.Drawing.Point(66, 371)
        Me.CheckBoxWays.Name = "CheckBoxWays"
        Me.CheckBoxWays.Size = New System.Drawing.Size(332, 19)
        Me.CheckBoxWays.TabIndex = 173
        Me.CheckBoxWays.Text = "Identify circuit ways based on slot number and phase label"
        Me.CheckBoxWays.UseVisualStyleBackColor = True
        '
        'CheckBoxDisableUndo
        '
        Me.CheckBoxDisableUndo.AutoSize = True
        Me.CheckBoxDisableUndo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxDisableUndo.Location = New System.Drawing.Point(66, 395)
        Me.CheckBoxDisableUndo.Name = "CheckBoxDisableUndo"
        Me.CheckBoxDisableUndo.Size = New System.Drawing.Size(431, 19)
        Me.CheckBoxDisableUndo.TabIndex = 174
        Me.CheckBoxDisableUndo.Text = "Disable undo during the sync (faster; the undo history is cleared after the sync)"
        Me.CheckBoxDisableUndo.UseVisualStyleBackColor = True
        '
        'RevitOptions
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(663, 461)
        Me.Controls.Add(Me.CheckBoxDisableUndo)
        Me.Controls.Add(Me.CheckBoxWays)
        Me.Controls.Add(Me.PictureBox6)
        Me.Controls.Add(Me.CheckBoxUseBoardsPrefix)
        Me.Controls.Add(Me.CheckBoxExcludeLocation)
        Me.Controls.Add(Me.CheckBoxFinalCircuitKind)
        Me.Controls.Add(Me.CheckBoxLoadDensityTypeToSpaceName)
        Me.Controls.Add(Me.CheckBoxLoadDensitiesAsOne)
        Me.Controls.Add(Me.CheckBoxIncludeLoadDensities)
        Me.Controls.Add(Me.CheckBoxExcludeSyncStructure)
        Me.Controls.Add(Me.CheckBoxExcludeWiring)
        Me.Controls.Add(Me.CheckBoxRating)
        Me.Controls.Add(Me.CheckBoxEmptyToSpaces)
        Me.Controls.Add(Me.CheckBoxPf)
        Me.Controls.Add(Me.CheckBoxPoints)
        Me.Controls.Add(Me.CheckBoxLoad)
        Me.Controls.Add(Me.CheckBoxLength)
        Me.Controls.Add(Me.CheckBoxDescription)
        Me.Controls.Add(Me.CheckBoxPrefix)
        Me.Controls.Add(Me.CheckBoxCompacted)
        Me.Controls.Add(Me.ButtonBrowse)
        Me.Controls.Add(Me.TextBoxSyncDir)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RevitOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Revit Sync Options"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents TextBoxSyncDir As ElectricalOMCommon.TextBoxEx
    Friend WithEvents ButtonBrowse As Button
    Friend WithEvents CheckBoxCompacted As CheckBox
    Friend WithEvents CheckBoxPrefix As CheckBox
    Friend WithEvents CheckBoxDescription As CheckBox
    Friend WithEvents CheckBoxLength As CheckBox
    Friend WithEvents CheckBoxLoad As CheckBox
    Friend WithEvents CheckBoxPoints As CheckBox
    Friend WithEvents CheckBoxPf As CheckBox
    Friend WithEvents CheckBoxEmptyToSpaces As CheckBox
    Friend WithEvents CheckBoxRating As CheckBox
    Friend WithEvents CheckBoxExcludeWiring As CheckBox
    Friend WithEvents CheckBoxExcludeSyncStructure As CheckBox
    Friend WithEvents CheckBoxIncludeLoadDensities As CheckBox
    Friend WithEvents CheckBoxLoadDensitiesAsOne As CheckBox
    Friend WithEvents CheckBoxLoadDensityTypeToSpaceName As CheckBox
    Friend WithEvents CheckBoxFinalCircuitKind As CheckBox
    Friend WithEvents CheckBoxExcludeLocation As CheckBox
    Friend WithEvents CheckBoxUseBoardsPrefix As CheckBox
    Friend WithEvents PictureBox6 As PictureBox
    Friend WithEvents CheckBoxWays As CheckBox
    Friend WithEvents CheckBoxDisableUndo As CheckBox
End Class
