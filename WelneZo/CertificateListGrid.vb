' Shows one list of a certificate in a DevExpress grid, with a title label and an Add/Remove tool
' strip. A subclass calls Bind with the list. Bind wraps the list in a BindingList so that grid
' edits and Add/Remove change the wrapped list, and it keeps a factory for new items. Add and
' Remove do nothing until Bind has run with a list, and again after Close.
Imports System.ComponentModel
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid

''' <summary>
''' A list of a certificate (devices, deviations, arrays) edited in a grid under a title, with Add
''' and Remove. The grid is bound through a BindingList that wraps the certificate's own list, so
''' edits land in the certificate.
''' </summary>
Public Class CertificateListGrid
    Inherits UserControl

    Friend WithEvents LabelTitle As Label
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents GridControl1 As GridControl
    Friend WithEvents GridView1 As GridView
    ''' <summary>
    ''' This is the non-generic view of the BindingList, so Add and Remove work without knowing T.
    ''' </summary>
    Protected _list As IList
    ''' <summary>
    ''' Bind captures this factory; it makes a new T through T's parameterless constructor.
    ''' </summary>
    Private _make As Func(Of Object)

    Public Sub New()
        GridControl1 = New GridControl With {.Dock = DockStyle.Fill}
        GridView1 = New GridView(GridControl1)
        GridControl1.MainView = GridView1
        GridControl1.ViewCollection.Add(GridView1)
        GridView1.OptionsView.ShowGroupPanel = False
        GridView1.OptionsView.RowAutoHeight = True
        ToolStrip1 = New ToolStrip With {.GripStyle = ToolStripGripStyle.Hidden}
        ToolStrip1.Items.Add("Add row", Nothing, Sub() Add())
        ToolStrip1.Items.Add("Remove selected", Nothing, Sub() Remove())
        ' The label stays hidden until Title is given non-empty text.
        LabelTitle = New Label With {.Dock = DockStyle.Top, .Height = 24, .TextAlign = ContentAlignment.MiddleCenter, .Visible = False}
        ' The fill-docked grid is added first, so it gets only the space that the top-docked tool
        ' strip and title leave. The title is added last, so it docks above the tool strip.
        Controls.Add(GridControl1)
        Controls.Add(ToolStrip1)
        Controls.Add(LabelTitle)
    End Sub

    Public Property Title As String
        Get
            Return LabelTitle.Text
        End Get
        Set(value As String)
            LabelTitle.Text = value
            LabelTitle.Visible = Not String.IsNullOrEmpty(value)
        End Set
    End Property

    ''' <summary>
    ''' A Nothing list is ignored, and any earlier binding stays. PopulateColumns builds one column
    ''' for each public property of T.
    ''' </summary>
    Protected Sub Bind(Of T As New)(list As List(Of T))
        If list Is Nothing Then Exit Sub
        _list = New BindingList(Of T)(list)
        _make = Function() New T()
        GridControl1.DataSource = _list
        GridView1.PopulateColumns()
    End Sub

    Public Sub Add()
        If _list Is Nothing Then Exit Sub
        ' Commits any open cell edit before the list changes.
        GridView1.CloseEditor()
        _list.Add(_make())
        GridControl1.RefreshDataSource()
        ' Focuses the last row, which is the one just appended.
        GridView1.FocusedRowHandle = _list.Count - 1
    End Sub

    Public Sub Remove()
        If _list Is Nothing Then Exit Sub
        GridView1.CloseEditor()
        ' GetFocusedRow returns the bound item itself, or Nothing when no row is focused.
        Dim row = GridView1.GetFocusedRow()
        If row IsNot Nothing Then
            _list.Remove(row)
            GridControl1.RefreshDataSource()
        End If
    End Sub

    Public Sub reload()
        GridControl1.RefreshDataSource()
    End Sub

    ''' <summary>
    ''' Unbinds the grid and forgets the wrapper. The certificate's own list is left as it is.
    ''' </summary>
    Public Sub Close()
        GridControl1.DataSource = Nothing
        _list = Nothing
    End Sub
End Class
