Namespace Primitives
    ''' <summary>Marks a motor-starter extension board; the layouts and the root container test for it to leave such boards out of regrowing.</summary>
    Public Interface MotorStarterOM
    End Interface
End Namespace

Namespace Layouts
    Partial Public Class MotorStarter(Of ContainerType As {New, PelmeRa.Groups.BasicContainer(Of Primitives.CircuitOM)})
        Implements Primitives.MotorStarterOM
    End Class
End Namespace
