Partial Public Class GlobalData

    ''' <summary>
    ''' The helper program DeserializeHelp4 has no schematics window: this gives it a new, empty
    ''' drawing in Functions._ActiveDoc4, which takes the symbols and the project it reads.
    ''' </summary>
    Public Shared Sub SetActiveDoc4()
        Functions._ActiveDoc4 = New MiviTro.Professional.Components.vdDocumentComponent().Document
    End Sub

End Class

Partial Public Module Functions

    ''' <summary>The drawing of the helper program DeserializeHelp4, set by GlobalData.SetActiveDoc4.</summary>
    Public _ActiveDoc4 As MiviTro.Professional.vdObjects.vdDocument

End Module
