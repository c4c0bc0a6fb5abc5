#If Not NETFRAMEWORK Then
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Geometry
Imports MiviTro.Render
Imports PelmeRa.VDFTypes
Imports CustomVDFObjects.Schematic

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class SchematicsControl
    Inherits System.Windows.Forms.UserControl
    Implements IViewportHost

    Public StatusColorOf As Func(Of Integer, Drawing.Color)

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public WithEvents VdFramedControl1 As vdControls.vdFramedControl
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer

    Private _dm_owner As Object
    Private _dm_getter As Func(Of Boolean)

#Region "Control"
    Private _frame_selected_layer As MiviTro.Professional.vdPrimaries.vdLayer
    Private Const _frame_hit_pixels As Double = 6.0
    Private Const _frame_grip_half_pixels As Double = 5.0
    Private Const SeqMinCirclePixels As Double = 9.0
    Private Const SeqSignInner As Double = 0.015
    Private Shared ReadOnly _seq_sign_core_h As Double = 0.8200000000000001
    Private Shared ReadOnly _seq_sign_half_w As Double = _seq_sign_core_h / Math.Sqrt(3) + 0.09
    Private Shared ReadOnly _seq_sign_axis As Double = -_seq_sign_half_w
    Private Shared ReadOnly _seq_sign_outer As List(Of gPoint) = _seq_sign_rounded(0.09)
    Private Shared ReadOnly _seq_sign_yellow As List(Of gPoint) = _seq_sign_rounded(0.015)
    Private Shared ReadOnly _seq_sign_bolt As Double(,) = {{-0.04, 0.68}, {-0.134, 0.354}, {-0.009, 0.414}, {-0.02, 0.234}, {-0.06, 0.251}, {-0.031, 0.109}, {0.046, 0.226}, {0.009, 0.229}, {0.089, 0.506}, {-0.009, 0.486}, {0.051, 0.68}}

#Region "Diagram Drawing"

    Public Shared message_object As Object = Nothing

    Public Shared LastLoadTimes As String = ""

#End Region

#Region "toolbar Group"
    Public WithEvents BaseControl As MiviTro.Professional.Control.MiviTroBaseControl
    Public PropertyGrid As System.Windows.Forms.PropertyGrid
    Private Default_LineType As vdLineType
    Private Default_PenColor As vdColor
    Private Default_LineWeight As Pen
    Public _user_figures_custom_figure As VDFTypes.CustomFigure
    Private _undo_lock_for_drawing_mode As Integer
    Friend WithEvents PropertyGridView As vdPropertyGrid.vdPropertyGrid

    Public symbolAwait As Boolean
    Private LastInsert As MiviTro.Professional.vdFigures.vdInsert

    Public _SymbolsLibraryControl As SymbolsLibraryControl

#End Region
    Private _movedVertexes As Vertexes
    Const _threshold As Double = 0.00001
    Public _multi_selections_for_resize,
        _multi_selections_for_create_page,
        _multi_selections_for_transformation,
        _multi_selections_for_copy_paste,
        _multi_selections As List(Of MiviTro.Professional.vdPrimaries.vdFigure),
        _tmp_multi_selections As List(Of MiviTro.Professional.vdPrimaries.vdFigure)

    Public _tmp_txt_additional_comp As vdMText
    Public CancelOpenMenuStrip As Boolean
#End Region

#Region "Traced Switches"


#End Region

    Public Function StatusColor(node As Tree.TreeNode) As Drawing.Color
        If node Is Nothing OrElse node._Status = 0 OrElse StatusColorOf Is Nothing Then Return Drawing.Color.Empty
        Return StatusColorOf(node._Status)
    End Function
    Public Function ColoringMethodColor(node As Tree.TreeNode) As Drawing.Color
        If node Is Nothing Then Return Drawing.Color.Empty
        Select Case ColoringMethod
            Case EnumColoringMethod.Status
                Return StatusColor(node)
            Case EnumColoringMethod.LoadTypes
                Dim dbnode = TryCast(node, DistributionBoard)
                If dbnode IsNot Nothing AndAlso dbnode.AllowSpaces Then
                    If dbnode.useDForPreDefineLoad = 1 Then Return LoadTypeColorPredefined
                    If dbnode.useDForPreDefineLoad = 2 Then Return LoadTypeColorLoadDensity
                    Return LoadTypeColorSubCircuit
                End If
            Case EnumColoringMethod.EquipmentTag
                Dim el = TryCast(node, element)
                If el IsNot Nothing Then
                    If el.EqTag IsNot Nothing AndAlso el.EqTag.Length > 0 AndAlso el.EqTagColor <> 0 Then Return Drawing.Color.FromArgb(el.EqTagColor)
                Else
                    Dim sup = TryCast(node, supply)
                    If sup IsNot Nothing AndAlso sup._EqTag IsNot Nothing AndAlso sup._EqTag.Length > 0 AndAlso sup._EqTagColor <> 0 Then Return Drawing.Color.FromArgb(sup._EqTagColor)
                End If
        End Select
        Return Drawing.Color.Empty
    End Function

    <Diagnostics.Conditional("DEBUG")>
    Friend Sub _trace_status_draw(sender As Object, com As Primitives.CircuitOM, isParallelSource As Boolean)
        If ColoringMethod <> EnumColoringMethod.Status Then Return
        Try
            Dim n = If(com Is Nothing, Nothing, com.TreeNode)
            Dim info = String.Format("{0} node {1} status {2} colour {3} lookup {4} inactive {5} parallel {6}",
                                     sender.GetType.Name, If(n Is Nothing, "-", n.Text),
                                     If(n Is Nothing, -1, n._Status), StatusColor(n).Name,
                                     StatusColorOf IsNot Nothing, If(com Is Nothing, "-", isInactiveTreeNode(com).ToString), isParallelSource)
            Dim prev As String = Nothing
            If _traced_status_draws.TryGetValue(sender.GetHashCode, prev) AndAlso prev = info Then Exit Sub
            _traced_status_draws(sender.GetHashCode) = info
            IO.File.AppendAllText(IO.Path.Combine(IO.Path.GetTempPath, "status_colour_trace.log"), DateTime.Now.ToString("HH:mm:ss.fff") & " " & info & Environment.NewLine)
        Catch
        End Try
    End Sub

    Private Sub _draw_locked(ByVal s As vdFigure, ByVal render As vdRender, ByVal col As Drawing.Color, ByRef cancel As Boolean, check_box As Boolean)
        Dim style As New vdGdiPenStyle(col, 255)
        ActiveDoc.FreezeEntityDrawEvents.Push(True)
        render.LockPenStyle = style

        If Not check_box OrElse Not CheckDrawBox(s, render, cancel, False) Then
            s.Draw(render)
        End If

        render.LockPenStyle = Nothing
        ActiveDoc.FreezeEntityDrawEvents.Pop()
        cancel = True
    End Sub
    Private Function _figure_node(f As vdFigure) As Tree.TreeNode
        Try
            If TypeOf f Is CustomFeeder OrElse TypeOf f Is FinalCircuit Then
                Dim com = TryCast(CType(f, BaseShape).ref, Primitives.CircuitOM)
                If com Is Nothing Then Return Nothing
                Return com.TreeNode
            ElseIf TypeOf f Is PolyLine Then
                Dim c = CType(f, PolyLine)
                If c.ref IsNot Nothing AndAlso c.ref.Circuit IsNot Nothing Then
                    Return TryCast(c.ref.Circuit.Treenode, Tree.TreeNode)
                End If
            End If
        Catch

        End Try
        Return Nothing
    End Function
    Private Function _export_method_color(f As vdFigure) As Drawing.Color
        If ColoringMethod = EnumColoringMethod.Normal Then Return Drawing.Color.Empty
        Dim n = _figure_node(f)
        If n Is Nothing OrElse n.TreeView Is Nothing Then Return Drawing.Color.Empty
        Return ColoringMethodColor(n)
    End Function
    Private Sub _add_export_colored(e As vdFigure, col As Drawing.Color, l As vdLayer, target As vdDocument)
        If TypeOf e Is vdInsert Then
            Dim ex As Object = Nothing
            Try
                ex = e.Explode
            Catch
            End Try
            If ex IsNot Nothing Then
                For Each f As vdFigure In ex
                    _add_export_colored(f, col, l, target)
                Next
                Exit Sub
            End If
        End If
        Dim nf = CType(CType(e, vdPrimary).Clone(target), vdFigure)
        nf.Layer = l
        nf.PenColor = New vdColor(col)
        Dim fc = New vdColor(col)
        If TypeOf nf Is vdPolyline AndAlso CType(nf, vdPolyline).HatchProperties IsNot Nothing Then
            CType(nf, vdPolyline).HatchProperties.FillColor = fc
        ElseIf TypeOf nf Is vdPolyhatch AndAlso CType(nf, vdPolyhatch).HatchProperties IsNot Nothing Then
            CType(nf, vdPolyhatch).HatchProperties.FillColor = fc
        ElseIf TypeOf nf Is vdCircle AndAlso CType(nf, vdCircle).HatchProperties IsNot Nothing Then
            CType(nf, vdCircle).HatchProperties.FillColor = fc
        ElseIf TypeOf nf Is vdRect AndAlso CType(nf, vdRect).HatchProperties IsNot Nothing Then
            CType(nf, vdRect).HatchProperties.FillColor = fc
        ElseIf TypeOf nf Is vdEllipse AndAlso CType(nf, vdEllipse).HatchProperties IsNot Nothing Then
            CType(nf, vdEllipse).HatchProperties.FillColor = fc
        End If
        target.Model.Entities.Add(nf)
    End Sub


    Private Function _content_figure_mouse_up(e As System.Windows.Forms.MouseEventArgs) As Boolean
        Dim menuState As New ContentFigureMenu
        menuState.Control2 = Me
        If Not DrawingMode OrElse e.Button <> Windows.Forms.MouseButtons.Right Then Return False
        Dim ub = ActiveDoc.ActionLayout.OverAllActiveActions
        If ub IsNot Nothing AndAlso ub.Count > 1 Then Return False
        Dim fig As vdFigure = Nothing
        Try
            fig = ActiveDoc.Model.GetEntityFromPoint(e.Location, ActiveDoc.GlobalRenderProperties.PickSize, False)
        Catch ex As Exception
        End Try
        menuState.Figure = TryCast(fig, CustomVDFObjects.Schematic.SchematicContentFigure)
        If menuState.Figure Is Nothing OrElse menuState.Figure.Deleted Then Return False
        Dim el As Boolean = Electrical2OMeditionFunctions.lang = "_en"
        menuState.Menu = New ContextMenuStrip
        menuState.Menu.Items.Add(If(el, "Refresh", "Ανανέωση"), Nothing, AddressOf menuState.OnRefreshClick)
        menuState.Menu.Items.Add(If(el, "Refresh all", "Ανανέωση όλων"), Nothing, Sub(sender, args) RefreshContent())
        menuState.Menu.Items.Add(If(el, "Reset edits", "Επαναφορά αλλαγών"), Nothing, AddressOf menuState.OnResetClick).Enabled = menuState.Figure.HasEdits
        menuState.Menu.Items.Add(New ToolStripSeparator)
        menuState.Menu.Items.Add(If(el, "Explode", "Διάσπαση"), Nothing, AddressOf menuState.OnExplodeClick)
        AddHandler menuState.Menu.Closed, AddressOf menuState.OnMenuClosed
        menuState.Menu.Show(BaseControl, e.Location)
        Return True
    End Function
    Public Sub ResetContentFigureEdits(obj As CustomVDFObjects.Schematic.SchematicContentFigure)
        If obj Is Nothing OrElse obj.Deleted Then Exit Sub
        ActiveDoc.UndoHistory.StoreUndoGroup(True, "Reset edits")
        Try
            obj.Texts = ""
            _main.RefreshSchematicContent(obj)
        Finally
            ActiveDoc.UndoHistory.StoreUndoGroup(False, "Reset edits")
        End Try
        Try : _main.IsSave = "*" : Catch ex As Exception : End Try
        ActiveDoc.Redraw(True)
    End Sub
    Public Sub ExplodeContentFigure(obj As CustomVDFObjects.Schematic.SchematicContentFigure)
        If obj Is Nothing OrElse obj.Deleted Then Exit Sub
        Dim exploded As vdEntities = obj.Explode()
        If exploded Is Nothing Then Exit Sub
        ActiveDoc.UndoHistory.PushEnable(True)
        ActiveDoc.UndoHistory.StoreUndoGroup(True, "Explode")
        Try
            For Each f As vdFigure In exploded
                f.SetUnRegisterDocument(ActiveDoc)
                f.Layer = obj.Layer
                f.Deleted = True
                ActiveDoc.Model.Entities.AddItem(f)
                f.Deleted = False
            Next
            obj.Deleted = True
        Finally
            ActiveDoc.UndoHistory.StoreUndoGroup(False, "Explode")
            ActiveDoc.UndoHistory.PopEnable()
        End Try
        Try : _main.IsSave = "*" : Catch ex As Exception : End Try
        ActiveDoc.Redraw(True)
    End Sub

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()

        VdFramedControl1 = New vdControls.vdFramedControl()
        SplitContainer1 = New SplitContainer()
        _DrawingCommands = New DrawingCommands()

        CType(SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        SplitContainer1.Panel1.SuspendLayout()
        SplitContainer1.Panel2.SuspendLayout()
        SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'VdFramedControl1
        '
        VdFramedControl1.AccessibleRole = System.Windows.Forms.AccessibleRole.Pane
        VdFramedControl1.DisplayPolarCoord = False
        VdFramedControl1.Dock = DockStyle.Fill
        VdFramedControl1.HistoryLines = CUInt(1)
        VdFramedControl1.Location = New System.Drawing.Point(0, 0)
        VdFramedControl1.Name = "VdFramedControl1"
        VdFramedControl1.PropertyGridWidth = CUInt(250)
        VdFramedControl1.Size = New System.Drawing.Size(597, 426)
        VdFramedControl1.TabIndex = 4
        '
        'SplitContainer1
        '
        SplitContainer1.Dock = DockStyle.Fill
        SplitContainer1.FixedPanel = FixedPanel.Panel1
        SplitContainer1.IsSplitterFixed = True
        SplitContainer1.Location = New System.Drawing.Point(0, 0)
        SplitContainer1.Name = "SplitContainer1"
        SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal

        SplitContainer1.Panel1.Controls.Add(_DrawingCommands)
        SplitContainer1.Panel1Collapsed = True

        SplitContainer1.Panel2.Controls.Add(VdFramedControl1)

        SplitContainer1.Size = New System.Drawing.Size(597, 426)
        SplitContainer1.SplitterDistance = 75
        SplitContainer1.SplitterWidth = 3
        SplitContainer1.TabIndex = 5
        '
        '_DrawingCommands
        '
        _DrawingCommands._base = Nothing
        _DrawingCommands.ActiveDoc = Nothing
        _DrawingCommands.CommandLine = Nothing
        _DrawingCommands.Location = New Point(3, 3)
        _DrawingCommands.mColorComboBox = Nothing
        _DrawingCommands.mLayersComboBox = Nothing
        _DrawingCommands.mLinetypeComboBox = Nothing
        _DrawingCommands.mLineWeightComboBox = Nothing

        _DrawingCommands.Name = "_DrawingCommands"
        _DrawingCommands.Size = New System.Drawing.Size(595, 99)
        _DrawingCommands.TabIndex = 0
        '
        'SchematicsControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(SplitContainer1)
        Me.Name = "SchematicsControl"
        Me.Size = New System.Drawing.Size(597, 426)
        SplitContainer1.Panel1.ResumeLayout(False)
        SplitContainer1.Panel2.ResumeLayout(False)
        CType(SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Private Function _main_drawing_mode_enabled() As Boolean
        Dim owner = _main
        If owner IsNot _dm_owner Then
            _dm_getter = Nothing
            Try
                Dim p = owner.GetType.GetProperty("DrawingModeEnabled", Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance, Nothing, GetType(Boolean), Type.EmptyTypes, Nothing)
                Dim gm = p?.GetGetMethod()
                If gm IsNot Nothing Then _dm_getter = CType([Delegate].CreateDelegate(GetType(Func(Of Boolean)), owner, gm), Func(Of Boolean))
            Catch
                _dm_getter = Nothing
            End Try
            _dm_owner = owner
        End If
        If _dm_getter IsNot Nothing Then Return _dm_getter()
        Return CBool(owner.DrawingModeEnabled)
    End Function
End Class
#End If
