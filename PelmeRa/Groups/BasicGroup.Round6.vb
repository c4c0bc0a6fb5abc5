Namespace Groups
    Partial Public MustInherit Class BasicGroup(Of SourceType As {Class, Primitives.FeederOM, New})

        ''' <summary>
        ''' Puts a copied circuit into slot idx, as an add does.
        ''' </summary>
        Public Overridable Sub _AddCopy(ByVal where As Primitives.CircuitOM, ByVal idx As UInteger)
            AddInternal(where, idx)
        End Sub

    End Class
End Namespace
