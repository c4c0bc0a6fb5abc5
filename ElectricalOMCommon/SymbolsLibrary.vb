' A dialog around SymbolsLibraryControl1 that exposes the current selection as a block, list item
' or image, and can switch itself into a frame-picking mode. While the form is open it forces
' Functions.DisableAutoSave on, having stored the previous value on Load so FormClosed can put it
' back.
Imports System.ComponentModel
Imports MiviTro.Professional.Components
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdFigures

Public Class SymbolsLibrary
    ''' <summary>
    ''' Fallback name returned by getSymbolNameForSymbolChange when no list item is selected.
    ''' </summary>
    Public defRestName As String
    Private previousDisableAutoSave As Boolean
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Returns the selected item's Name key rather than its display text. With no declared return
    ''' type, the result is typed Object.
    ''' </summary>
    Public Function getSymbolNameForSymbolChange()
        If Not selectedListViewItem Is Nothing Then
            Return selectedListViewItem.Name
        End If
        Return defRestName
    End Function

    ''' <summary>
    ''' Reconfigures the shared control for frames: title, paper-size categories plus "All" and
    ''' "Custom", hidden rename, move and insert-from-file items, and visible export and import.
    ''' Selection mode is set with this form as the owner, so it should be called before the form is
    ''' shown.
    ''' </summary>
    Public Sub SetForFrame()
        With Me
            .Text = "Frames library"
            .SymbolsLibraryControl1.ComboBox1.Items.Clear()
            .SymbolsLibraryControl1.ComboBox1.Items.Add("All")
            .SymbolsLibraryControl1.ComboBox1.Items.Add("A4 Portrait")
            .SymbolsLibraryControl1.ComboBox1.Items.Add("A4 Landscape")
            .SymbolsLibraryControl1.ComboBox1.Items.Add("A3 Portrait")
            .SymbolsLibraryControl1.ComboBox1.Items.Add("A3 Landscape")
            .SymbolsLibraryControl1.ComboBox1.Items.Add("A2 Portrait")
            .SymbolsLibraryControl1.ComboBox1.Items.Add("A2 Landscape")
            .SymbolsLibraryControl1.ComboBox1.Items.Add("A1 Portrait")
            .SymbolsLibraryControl1.ComboBox1.Items.Add("A1 Landscape")
            .SymbolsLibraryControl1.ComboBox1.Items.Add("A0 Portrait")
            .SymbolsLibraryControl1.ComboBox1.Items.Add("A0 Landscape")
            .SymbolsLibraryControl1.ComboBox1.Items.Add("Custom")
            .SymbolsLibraryControl1.RenameToolStripMenuItem.Visible = False
            .SymbolsLibraryControl1.MoveToCategoryToolStripMenuItem.Visible = False
            .SymbolsLibraryControl1.InsertSymbolsFromDrawingFileToolStripMenuItem.Visible = False
            .SymbolsLibraryControl1.EditSymbolToolStripMenuItem.Text = "Edit frame..."
            .SymbolsLibraryControl1.InsertSymbolsFromDrawingFileToolStripMenuItem.Text = "Insert frames from file..."
            .SymbolsLibraryControl1.GroupBoxInsertionSettings.Visible = False
            .SymbolsLibraryControl1.ExportToolStripMenuItem.Visible = True
            .SymbolsLibraryControl1.ImportToolStripMenuItem.Visible = True
            .SymbolsLibraryControl1.ForSelection = True
            .SymbolsLibraryControl1._frame = True
            .SymbolsLibraryControl1.ForSelectionLibrary = Me
        End With
    End Sub

    Public ReadOnly Property selectedBlock() As MiviTro.Professional.vdPrimaries.vdBlock
        Get
            Return SymbolsLibraryControl1.Block
        End Get
    End Property

    Public ReadOnly Property selectedListViewItem() As System.Windows.Forms.ListViewItem
        Get
            ' With several items selected, only the first one counts.
            If SymbolsLibraryControl1.ListView1.SelectedItems.Count > 0 Then
                Return SymbolsLibraryControl1.ListView1.SelectedItems(0)
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public ReadOnly Property selectedImage() As System.Drawing.Image
        Get
            If SymbolsLibraryControl1.ListView1.SelectedItems.Count > 0 Then
                ' The image is taken from LargeImageList at the first selected item's ImageIndex.
                Return SymbolsLibraryControl1.ListView1.LargeImageList.Images(SymbolsLibraryControl1.ListView1.SelectedItems(0).ImageIndex)
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public Function getImageFromName(ByVal name As String) As System.Drawing.Image
        ' Symbols are loaded lazily the first time an image is requested while SchematicControl is
        ' still Nothing.
        If SymbolsLibraryControl1.SchematicControl Is Nothing Then
            SymbolsLibraryControl1.LoadSymbols()
        End If
        Return SymbolsLibraryControl1.getBlockImagebyName(name)
    End Function

    Public Sub AssignDocComponent(ByVal SymbolsDocumentComponent As MiviTro.Professional.Components.vdDocumentComponent)
        SymbolsLibraryControl1.SymbolsDocumentComponent = SymbolsDocumentComponent
    End Sub
    Public Sub HideMenus()
        SymbolsLibraryControl1.ContextMenuStrip1.Visible = False
        SymbolsLibraryControl1.GroupBoxInsertionSettings.Visible = False
    End Sub

    ''' <summary>
    ''' Restores the autosave state that was in effect before the dialog opened.
    ''' </summary>
    Private Sub SymbolsLibrary_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Functions.DisableAutoSave = previousDisableAutoSave
    End Sub

    Private Sub SymbolsLibrary_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The prior value is captured before autosave is forced off, so FormClosed restores
        ' exactly what was in effect.
        previousDisableAutoSave = Functions.DisableAutoSave
        Functions.DisableAutoSave = True
    End Sub
End Class
