Imports ElectricalOMCommon
Imports PelmeRa

''' <summary>
''' The project window as the schematic reaches it, late bound: its tree, save mark, supply factory
''' and calculation calls, with the schematic control docked in it.
''' </summary>
Public Class TestMain
    Inherits Form

    Public ReadOnly _schematics_control As New SchematicsControl With {.Dock = DockStyle.Fill}
    Public ReadOnly TreeView1 As New Tree.TreeView
    Public ReadOnly Layers As New ToolStripComboBox
    Public ReadOnly ToolStripComboBoxPaperSize As New ToolStripComboBox
    Public ReadOnly ToolStripButtonShowFrame As New ToolStripButton With {.CheckOnClick = True}
    Public ReadOnly ToolStripButtonRefreshCalcs As New ToolStripButton With {.CheckOnClick = True}
    Public ReadOnly ToolStripButtonAutoLayoutMode As New ToolStripButton With {.CheckOnClick = True}
    Public ReadOnly DBCalcLabelsToolStripMenuItem As New ToolStripMenuItem With {.CheckOnClick = True}
    Public ReadOnly panGrid As New ToolStripButton With {.CheckOnClick = True}
    Public ReadOnly Options As New TestOptions
    Public OpenedRoot As RootContainer
    Public FromOpen As Boolean
    Public mainUnderUndoRedo As Boolean
    Public underComboBoxPaperSize As Boolean
    Public underUpdateCalcs As Boolean
    Public AutoLayoutModeBypass As Boolean
    Public Saved As Integer
    Public Calculated As Integer

    Sub New()
        Size = New Size(900, 700)
        ToolStripComboBoxPaperSize.Items.AddRange(New Object() {"A4 Portrait", "A4 Landscape", "A3 Portrait", "A3 Landscape", "A2 Portrait", "A2 Landscape", "A1 Portrait", "A1 Landscape", "A0 Portrait", "A0 Landscape", "Custom"})
        Controls.Add(_schematics_control)
        Functions._GlobalData = New GlobalData(New TestMainForm With {.ActiveMain = Me})
        Functions._GlobalData.ProjectsData.Add(Me, New ProjectData(Functions._GlobalData))
    End Sub

    Public ReadOnly Property ProjectData As ProjectData
        Get
            Return Functions._GlobalData.ProjectsData.Item(Me)
        End Get
    End Property

    Public Sub is_save()
        Saved += 1
    End Sub
    Public Sub isSave()
        Saved += 1
    End Sub
    Public Sub updatecalcs(Optional a As Object = Nothing)
        Calculated += 1
    End Sub
    Public Sub RecalculateAllSupplies()
        Calculated += 1
    End Sub
    Public Function getOrientationKindFromOption() As Integer
        Return 0
    End Function
    Public Function CreateSupplyNode(type As Integer, Optional dc As Boolean = False) As supply
        Dim s As New supply With {.Text = "Supply", .type = type}
        Return s
    End Function

    ''' <summary>Shows the window and joins the schematic to it, as the project window does when it opens.</summary>
    Public Function Open(Optional fromFile As Boolean = False) As RootContainer
        Show()
        ' A new project's drawing takes the data folder's symbol library, as the project window's does.
        If OpenedRoot Is Nothing Then ElectricalOMCommon.Library._initialize_symbols(_schematics_control.vdfBaseControl.ActiveDocument, True, False)
        _schematics_control.InitializeSchema(Me, Layers, TreeView1, New PropertyGrid, Nothing, fromFile, "")
        Application.DoEvents()
        Return _schematics_control._ptr_root
    End Function

End Class

''' <summary>The program's main window as the schematic reaches it: the active project window.</summary>
Public Class TestMainForm
    Public ActiveMain As TestMain
End Class

''' <summary>The project window's options page as the schematic reads it: the page frame chosen for new pages.</summary>
Public Class TestOptions
    Public DefaultFrameName As String = ""
End Class

Partial Public Class TestMain
    ''' <summary>The project window's tree view under the name its designer gives it.</summary>
    Public ReadOnly Property _TreeView1 As Tree.TreeView
        Get
            Return TreeView1
        End Get
    End Property
End Class

Partial Public Class TestMain
    ''' <summary>The board front view the project window holds, whose drawing the front view's figures take their blocks from.</summary>
    Public _panel_control As PanelControl

    ''' <summary>
    ''' The project window's node copy as the front view reaches it: a new node of the same kind
    ''' carrying the original's own board data (021's fields), outside any tree.
    ''' </summary>
    Public Function copy_any(node As Tree.TreeNode, Optional AllNodes As Boolean = True) As Tree.TreeNode
        Dim copy = CType(Activator.CreateInstance(node.GetType()), Tree.TreeNode)
        Dim t = node.GetType()
        While t IsNot Nothing AndAlso t.Assembly Is GetType(db).Assembly
            For Each f In t.GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.DeclaredOnly)
                If Not GetType(Tree.ExtendedTreeNodeCollection).IsAssignableFrom(f.FieldType) Then f.SetValue(copy, f.GetValue(node))
            Next
            t = t.BaseType
        End While
        Return copy
    End Function
End Class

Partial Public Class TestMainForm
    ''' <summary>The main window's undo and redo buttons, which the drawing toolbar's state is mirrored to.</summary>
    Public ReadOnly BarButtonItemUndo As New ToolStripButton, BarButtonItemRedo As New ToolStripButton
End Class
