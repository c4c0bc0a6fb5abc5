Partial Public Class GlobalData

    ''' <summary>
    ''' The helper program DeserializeHelp4 has no schematics window: this gives it a new, empty
    ''' drawing in Functions._ActiveDoc4, which takes the symbols and the project it reads.
    ''' </summary>
    Public Shared Sub SetActiveDoc4()
        Functions._ActiveDoc4 = New MiviTro.Professional.Components.vdDocumentComponent().Document
        ' A read project adds its project data to the active project window: the helper is its own one.
        If Functions._GlobalData Is Nothing Then Functions._GlobalData = New GlobalData(New Helper4Main)
    End Sub

    ''' <summary>
    ''' The main window and its active project window (ActiveMain) as the project's classes reach them
    ''' in the helper program: its project data is the one a read project adds.
    ''' </summary>
    Private Class Helper4Main
        Public ReadOnly Property ActiveMain As Object
            Get
                Return Me
            End Get
        End Property
        Public ReadOnly Property ProjectData As ProjectData
            Get
                Dim pd As ProjectData = Nothing
                Functions._GlobalData.ProjectsData.TryGetValue(Me, pd)
                Return pd
            End Get
        End Property
    End Class

End Class

Partial Public Module Functions

    ''' <summary>The drawing of the helper program DeserializeHelp4, set by GlobalData.SetActiveDoc4.</summary>
    Public _ActiveDoc4 As MiviTro.Professional.vdObjects.vdDocument

End Module
