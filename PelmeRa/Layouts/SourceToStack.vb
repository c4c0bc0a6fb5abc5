' Sets up a feeder-to-stack layout: the constructor sets a default of two circuits per page and
' swaps the inherited Atoms for a ways container of circuits, and the orientation property reports
' a runtime type.
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries

Namespace Layouts
    Partial Public Class SourceToStack(Of SourceType As {Class, Primitives.FeederOM, New},
                                                   ContainerType As {Groups.BasicContainer(Of _
                                                   Primitives.CircuitOM), New}) : Inherits SourceToGroup(Of SourceType, ContainerType)
        ' State used across this class's files and declared in none of them.
        Private _circuits_per_page As Integer
        Private _group As vdGroup
        Private _pages As List(Of Primitives.LayoutOM)
        Private _pl As PolyLine


        Public Sub New()
            MyBase.New()
            ' Each page holds two circuits by default.
            _circuits_per_page = 2
            Atoms = New Groups.WaysContainer(Of Primitives.CircuitOM)
        End Sub

        Public Overrides ReadOnly Property LayoutOrientation() As System.Type
            Get
                ' GetType yields the runtime type of the current Orientation2 value.
                Return Orientation2.GetType()
            End Get
        End Property

    End Class

End Namespace
