Namespace Layouts
    Partial Public MustInherit Class BasicLayout(Of SourceType As {Primitives.FeederOM, Class, New})

        ''' <summary>
        ''' Rebuilds the layout's geometry. Every derived layout rebuilds its own ways and ends with
        ''' an update; the base only updates.
        ''' </summary>
        Public Overridable Sub _Regrow()
            Me.Update()
        End Sub

        ''' <summary>
        ''' The count includes the main level. Every level must hold at least one way, so there may
        ''' be no more levels than ways counted in modules of _number.
        ''' </summary>
        Protected Shared Function _acceptable_number_of_levels_internal(ByVal _length As UInteger, ByVal _number_of_levels As UInteger, ByVal _number As UInteger) As Boolean
            Return _number_of_levels >= 1 AndAlso _number_of_levels <= Math.Ceiling(_length / _number)
        End Function

        ' Takes the CPD at index off and hands back its place and label properties, as
        ' _install_protective_device_cpd puts it back.
        Protected MustOverride Overloads Sub _remove_protective_device_cpd(ByVal index As UInteger, ByRef lindex As Object, ByRef _label_properties As VDFTypes.LabelProperties)

        ''' <summary>
        ''' Modules of the boards this layout manages, for the padding; a layout without managed
        ''' boards has none.
        ''' </summary>
        Protected Overridable Function _obtain_lower_modules() As Integer
            Return 0
        End Function

    End Class
End Namespace
