Imports PelmeRa.Primitives

Namespace Groups
    Partial Public MustInherit Class BasicGroup(Of SourceType As {Class, FeederOM, New})
        ''' <summary>
        ''' Paste puts a circuit that was cut from another group into this one, the way AddInternal
        ''' of this class does; the layouts above add their own layout work.
        ''' </summary>
        Protected Sub _Paste(ByVal where As CircuitOM)
            _check_undo()
            MyClass.AddInternal(where)
        End Sub

        Protected Sub _Paste(ByVal where As CircuitOM, ByVal idx As UInteger)
            _check_undo()
            MyClass.AddInternal(where, idx)
        End Sub

        ''' <summary>
        ''' Cut takes a circuit out of this group without disposing of it, so it can be pasted
        ''' into another group.
        ''' </summary>
        Protected Sub CutInternal(ByVal where As CircuitOM)
            _check_undo()
            MyClass._Remove(where, False)
        End Sub

        Protected Sub CutInternal(ByVal where As CircuitOM, ByVal idx As UInteger)
            _check_undo()
            MyClass._Remove(where, idx, False)
        End Sub

        ''' <summary>Regrows the layout after a circuit enters or leaves; BasicLayout does it.</summary>
        Public MustOverride Sub Regrow()
    End Class
End Namespace
