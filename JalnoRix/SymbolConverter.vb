' Supplies property-grid support for symbol figures: a converter that shows a symbol block as
' "Category\Name", two modal editors, and an expandable converter that filters the listed
' properties. The selection editor opens the figure's symbol library dialog, set to the current
' symbol's category, and returns the block the user picks. The zoom editor leaves the value
' unchanged and zooms the view to the edited figure's bounding box. Both editors accept either one
' selected object or an array from multi-selection, using only its first element. Both return the
' incoming value on cancel or on any exception.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms
Imports System.Windows.Forms.Design
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports ElectricalOMCommon
Public Class SymbolConverter
    Inherits TypeConverter


    ''' <summary>
    ''' Only vdBlock values are converted, whatever destType is asked for: the Category and Name
    ''' extended properties are joined with a backslash (Category "Lights", Name "Lamp" gives
    ''' "Lights\Lamp"). Any other value gives Nothing.
    ''' </summary>
    Public Overloads Overrides Function ConvertTo(ByVal context As ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destType As Type) As Object
        If value IsNot Nothing And TypeOf (value) Is MiviTro.Professional.vdPrimaries.vdBlock Then
            Return CType(value, MiviTro.Professional.vdPrimaries.vdBlock).XProperties.Item("Category") & "\" & CType(value, MiviTro.Professional.vdPrimaries.vdBlock).XProperties.Item("Name")
        End If

        Return Nothing
    End Function

    Public Class SymbolsSelectionPropertyGridEditor
        Inherits UITypeEditor


        Public Sub New()

        End Sub

        Public Overloads Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
            Return UITypeEditorEditStyle.Modal
        End Function

        Public Overloads Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
            Try
                Dim editorService As IWindowsFormsEditorService = DirectCast(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
                If editorService IsNot Nothing Then

                    Dim block As MiviTro.Professional.vdPrimaries.vdBlock = Nothing
                    Dim library As ElectricalOMCommon.SymbolsLibrary
                    Dim s As SymbolFigureItem = Nothing
                    ' The grid passes an Object() when several items are selected; the first
                    ' element decides whose symbol and library are used.
                    If TypeOf (context.Instance) Is SymbolFigureItem Then
                        s = CType(context.Instance, SymbolFigureItem)
                    ElseIf TypeOf (context.Instance) Is Object() AndAlso CType(context.Instance, Object()).Length > 0 AndAlso TypeOf (CType(context.Instance, Object())(0)) Is SymbolFigureItem Then
                        s = DirectCast(CType(context.Instance, Object())(0), SymbolFigureItem)
                    End If

                    If s IsNot Nothing Then
                        block = s.Symbol
                        library = s.Library

                        ' The library control is cleared and reloaded before it is shown, and then
                        ' its category is set from the current symbol so the dialog opens there;
                        ' with no current symbol, the category stays as loading left it.
                        library.SymbolsLibraryControl1.ComboBox1.SelectedItem = Nothing

                        library.SymbolsLibraryControl1.LoadSymbols()

                        If block IsNot Nothing Then

                            library.SymbolsLibraryControl1.SelectionCategory = CStr(block.XProperties.Item("Category"))

                        End If

                        ' A cancelled dialog returns the incoming value unchanged. Any exception
                        ' also returns the incoming value.
                        If library.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ' The chosen block becomes the returned value, which the grid then
                            ' assigns to the property.
                            value = library.selectedBlock
                        End If
                    End If
                End If
                ' The value also comes back unchanged when there is no editor service or no
                ' SymbolFigureItem is found.
                Return value


            Catch err As Exception
                Return value
            End Try
        End Function

    End Class

    Public Class SymbolsZoomPropertyGridEditor
        Inherits UITypeEditor


        Public Sub New()

        End Sub

        Public Overloads Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
            Return UITypeEditorEditStyle.Modal
        End Function

        Public Overloads Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
            Try
                Dim editorService As IWindowsFormsEditorService = DirectCast(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
                If editorService IsNot Nothing Then
                    Dim pi As BasePropertyFigureItem = Nothing
                    If TypeOf (context.Instance) Is BasePropertyFigureItem Then
                        pi = DirectCast(context.Instance, BasePropertyFigureItem)
                    ElseIf TypeOf (context.Instance) Is Object() AndAlso CType(context.Instance, Object()).Length > 0 AndAlso TypeOf (CType(context.Instance, Object())(0)) Is BasePropertyFigureItem Then
                        pi = DirectCast(CType(context.Instance, Object())(0), BasePropertyFigureItem)
                    End If

                    ' This editor acts rather than edits: it zooms to the figure's bounding box
                    ' and redraws, and on every path it hands back the original value.
                    If pi IsNot Nothing Then
                        Dim fig As vdFigure = pi._fig
                        If fig.Document IsNot Nothing Then
                            fig.Document.ZoomWindow(fig.BoundingBox.Min, fig.BoundingBox.Max)
                            fig.Document.Redraw(True)
                        End If
                    End If
                End If
                Return value


            Catch err As Exception
                Return value
            End Try
        End Function

    End Class

End Class

Public Class GeneralSymbolConverter
    Inherits System.ComponentModel.ExpandableObjectConverter
    ''' <summary>
    ''' Removes each property whose display name is in GeneralSymbolExcludeProperties, keeping the
    ''' rest in the base order.
    ''' </summary>
    Public Overloads Overrides Function GetProperties(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal value As Object, ByVal attributes() As System.Attribute) As System.ComponentModel.PropertyDescriptorCollection
        Dim IZ_PROPERTIES As New List(Of PropertyDescriptor)
        For Each _prop As PropertyDescriptor In MyBase.GetProperties(context, value, attributes)
            If Not GeneralSymbolExcludeProperties.Contains(_prop.DisplayName) Then IZ_PROPERTIES.Add(_prop)
        Next
        Return New PropertyDescriptorCollection(IZ_PROPERTIES.ToArray)
    End Function
    Public Overloads Overrides Function ConvertTo(ByVal context As ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destType As Type) As Object
        ' A SymbolFigureItem is shown through the ToString of its figure, which is assumed to be a
        ' GeneralSymbol; any other value shows Nothing.
        If value IsNot Nothing And TypeOf (value) Is SymbolFigureItem Then
            Return CType(CType(value, SymbolFigureItem)._fig, CustomVDFObjects.Plan.GeneralSymbol).ToString
        Else
            Return Nothing
        End If
    End Function
End Class
