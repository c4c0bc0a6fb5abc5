Imports System.Runtime.Serialization

Namespace VDFTypes
    ''' <summary>
    ''' The incoming conductor of a board: the conductor symbol drawn on the supply side, installed
    ''' and removed with the coupled devices (see MultiPowerSource._install_coupled_conductor_next).
    ''' </summary>
    <Serializable()>
    Public Class Incomer : Inherits Conductor

        Public Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
        End Sub
        Public Sub New()
        End Sub
        Public Sub New(kind As String)
            MyBase.New(kind)
        End Sub
        Public Sub New(cp As Incomer)
            MyBase.New(cp)
        End Sub
        Public Overrides Function Clone() As BaseShape
            Return New Incomer(Me)
        End Function
    End Class
End Namespace
