' Shows the user's saved limitation texts in a grid, lets entries be added through the AutoLim
' dialog or removed, and writes the whole list back to the limitations file after each change. On
' load the file is read into Limitations, which then becomes the grid's data source, and only the
' asr and Type columns are left visible. Insert and Cancel close the form with OK or Cancel.
Imports System.IO
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid

''' <summary>
''' The user's limitation texts (GlobalData.UKFroms_LimitationsFile), to pick from, add to and save.
''' </summary>
Public Class LimitationsTemplates
    Inherits Form

    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents ToolStripButtonAdd As ToolStripButton
    Friend WithEvents ToolStripButtonRemove As ToolStripButton
    Friend WithEvents GridControl1 As GridControl
    Friend WithEvents GridView1 As GridView
    Friend WithEvents ButtonOK As Button
    Friend WithEvents ButtonCancel As Button
    ''' <summary>
    ''' LoadLimitations replaces this list instead of clearing it, so the grid must be bound after
    ''' loading, as the Load handler does.
    ''' </summary>
    Public Limitations As New List(Of Limitation)

    Public Sub New()
        Text = "Limitation templates"
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(700, 420)
        ToolStrip1 = New ToolStrip With {.GripStyle = ToolStripGripStyle.Hidden}
        ToolStripButtonAdd = New ToolStripButton("Add")
        ToolStripButtonRemove = New ToolStripButton("Remove")
        ToolStrip1.Items.AddRange(New ToolStripItem() {ToolStripButtonAdd, ToolStripButtonRemove})
        GridControl1 = New GridControl With {.Dock = DockStyle.Fill}
        GridView1 = New GridView(GridControl1)
        GridControl1.MainView = GridView1
        GridControl1.ViewCollection.Add(GridView1)
        GridView1.OptionsSelection.MultiSelect = True
        GridView1.OptionsView.ShowGroupPanel = False
        Dim buttons As New Panel With {.Dock = DockStyle.Bottom, .Height = 40}
        ButtonOK = New Button With {.Text = "Insert", .DialogResult = DialogResult.OK, .Bounds = New Rectangle(530, 6, 75, 28)}
        ButtonCancel = New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Bounds = New Rectangle(613, 6, 75, 28)}
        buttons.Controls.AddRange(New Control() {ButtonOK, ButtonCancel})
        ' The Fill grid is added first so the toolbar and the button panel, docked after it, take
        ' their edges and the grid gets the rest.
        Controls.Add(GridControl1)
        Controls.Add(ToolStrip1)
        Controls.Add(buttons)
        AcceptButton = ButtonOK
        CancelButton = ButtonCancel
    End Sub

    Private Sub LimitationsTemplates_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadLimitations()
        GridControl1.DataSource = Limitations
        GridView1.PopulateColumns()
        For Each col As DevExpress.XtraGrid.Columns.GridColumn In GridView1.Columns
            ' Every column is hidden except asr and Type, whatever other public properties
            ' Limitation has.
            col.Visible = col.FieldName = "asr" OrElse col.FieldName = "Type"
        Next
        If GridView1.Columns("asr") IsNot Nothing Then GridView1.Columns("asr").Caption = "Limitation"
    End Sub

    Public Sub LoadLimitations()
        Limitations = New List(Of Limitation)
        If File.Exists(GlobalData.UKFroms_LimitationsFile) Then
            Try
                ' Each child element of the root becomes one entry, read from its Limitation and
                ' Type attributes; a missing attribute gives Nothing. A read or parse error shows
                ' a message and keeps the entries read before it.
                For Each x As XElement In XDocument.Load(GlobalData.UKFroms_LimitationsFile).Root.Elements()
                    Limitations.Add(New Limitation With {.asr = CStr(x.Attribute("Limitation")), .Type = CStr(x.Attribute("Type"))})
                Next
            Catch ex As Exception
                MessageBox.Show("Error:" + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Public Sub SaveLimitations()
        GridView1.CloseEditor()
        Dim doc As New XElement("Limitations")
        For Each l In Limitations
            ' Nothing is written as an empty attribute, so a later load reads that value back as
            ' an empty string, not Nothing.
            doc.Add(New XElement("Limitation", New XAttribute("Limitation", If(l.asr, "")), New XAttribute("Type", If(l.Type, ""))))
        Next
        ' The whole file is rewritten from the list on each call, in list order.
        doc.Save(GlobalData.UKFroms_LimitationsFile)
    End Sub

    Private Sub ToolStripButtonAdd_Click(sender As Object, e As EventArgs) Handles ToolStripButtonAdd.Click
        Dim f As New AutoLim
        If f.ShowDialog(Me) = DialogResult.OK Then
            ' Type is "Agreed" when the dialog's first radio button is checked and "Operational"
            ' otherwise.
            Limitations.Add(New Limitation With {.asr = f.TextBoxEx1.Text, .Type = If(f.RadioButton1.Checked, "Agreed", "Operational")})
            GridControl1.RefreshDataSource()
            SaveLimitations()
        End If
    End Sub

    Private Sub ToolStripButtonRemove_Click(sender As Object, e As EventArgs) Handles ToolStripButtonRemove.Click
        ' Only the focused row is removed, even when several rows are selected.
        Dim l = TryCast(GridView1.GetFocusedRow(), Limitation)
        If l IsNot Nothing Then
            Limitations.Remove(l)
            GridControl1.RefreshDataSource()
            SaveLimitations()
        End If
    End Sub
End Class
