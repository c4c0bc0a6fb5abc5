' Property-grid editor that edits a string in a drop-down multi-line text box and returns the
' box's text once the drop-down closes.
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Drawing.Design
Imports System.Windows.Forms.Design
Public Class MultiLinePGTextBox
    Inherits System.Drawing.Design.UITypeEditor

    Private _editorService As IWindowsFormsEditorService

    Public Overloads Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
        Return UITypeEditorEditStyle.DropDown
    End Function

    Public Overloads Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal value As Object) As Object
        _editorService = provider.GetService(GetType(IWindowsFormsEditorService))
        Dim grid As New TextBoxEx
        grid.Multiline = True
        grid.ScrollBars = ScrollBars.Vertical
        Try
            ' One property name gets a larger box; a missing context or descriptor throws here and
            ' falls back to 100 by 50.
            If context.PropertyDescriptor.Name = "NotesForSchematicPropertyGridOption" Then
                grid.Width = 200
                grid.Height = 70
            Else
                grid.Width = 100
                grid.Height = 50
            End If
        Catch ex As Exception
            grid.Width = 100
            grid.Height = 50
        End Try
        grid.BorderStyle = BorderStyle.None
        grid.AcceptsReturn = True
        grid.Text = TryCast(value, String)
        ' DropDownControl blocks until the drop-down is closed, so the text read on the next line
        ' is the edited result, taken before the box is disposed.
        _editorService.DropDownControl(grid)
        Dim result As String = grid.Text
        grid.Dispose()
        Return result
    End Function
End Class
