Namespace Layouts

    ' Re-entry guards of the coupled boards' AfterModification, Displacement and Origin setters.
    Partial Public Class SourceToSupply(Of SourceType As {Class, Primitives.FeederOM, New}, ContainerType As {Groups.BasicContainer(Of Primitives.CircuitOM), New})

        <NonSerialized> Private _under_after_modification As Boolean
        <NonSerialized> Private _displacement As Boolean
        <NonSerialized> Private Shadows _origin As Boolean

    End Class

End Namespace
