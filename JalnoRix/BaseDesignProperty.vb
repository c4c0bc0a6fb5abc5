''' <summary>
''' Abstract base whose subclasses all share one public Plan field.
''' </summary>
Public MustInherit Class BaseDesignProperty
    Public Plan As PlanDesign
End Class
