Namespace Groups

    Partial Public MustInherit Class BasicGroup(Of SourceType As {Class, Primitives.FeederOM, New})

        ''' <summary>group(hspot) is the group's Origin(hspot).</summary>
        Default Public Overridable Property Indexer(hspot As Boolean) As MiviTro.Geometry.gPoint Implements Primitives.BaseOM.Indexer
            Get
                Return Origin(hspot)
            End Get
            Set(value As MiviTro.Geometry.gPoint)
                Origin(hspot) = value
            End Set
        End Property

        ''' <summary>group(index) is the group's conductor at index.</summary>
        Default Public Overridable ReadOnly Property Indexer(index As UInteger) As Primitives.ConductorOM Implements Primitives.CircuitOM.Indexer
            Get
                Return Conductor(index)
            End Get
        End Property

        ''' <summary>Removes every circuit of the group, each through _Remove (undo and figures included).</summary>
        Public Overridable Sub Clear() Implements Primitives.GroupOM.Clear
            For Each _circuit As Primitives.CircuitOM In New List(Of Primitives.CircuitOM)(Atoms)
                If _circuit IsNot Nothing Then _Remove(_circuit)
            Next
        End Sub

        ''' <summary>A click on one of the group's conductors goes to the root container as a click on the group.</summary>
        Public Overridable Sub HandleClickFromConductor(ByVal _click As Primitives.Click, ByVal _grip_selection As Primitives.GripSelection, ByVal _object As Primitives.ConductorOM) Implements Primitives.CircuitOM.HandleClickFromConductor
            Dim data = Array.CreateInstance(GetType(Object), 2)
            data(0) = _grip_selection
            data(1) = _object
            _obtain_root_container().Click_Hndler_From_Circuit(Me, _click, data, False)
        End Sub

        ''' <summary>The group's own figure is its source's: the layout matrix goes to the source.</summary>
        Public Overridable Sub LayoutDependentFigure(ByVal _matrix As MiviTro.Geometry.Matrix, Optional ByVal _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) Implements Primitives.CircuitOM.LayoutDependentFigure
            _check_undo()
            Me.Source.LayoutDependentFigure(_matrix, _side)
        End Sub

    End Class

End Namespace
