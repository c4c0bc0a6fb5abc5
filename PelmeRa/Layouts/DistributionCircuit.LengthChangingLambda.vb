' Supplies this layout's length-changing handler as a container event delegate, extending the
' partial StandardLayout and DistributionCircuit classes.
Imports ElectricalOMCommon
Imports PelmeRa.Extensions
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry

Namespace Layouts
    
    Partial Public MustInherit Class StandardLayout(Of SourceType As {Class, FeederOM, New})
        Inherits BasicLayout(Of SourceType)

    End Class

    
    Partial Public MustInherit Class DistributionCircuit(Of SourceType As {Class, FeederOM, New},
                                                    ContainerType As {New, Groups.BasicContainer(Of CircuitOM)})
        Inherits StandardLayout(Of SourceType)

#Region "Standard section"
#End Region

#Region "Event handlers"
        ''' <summary>
        ''' Each call makes a new delegate bound to this instance's _LengthChangingHandler;
        ''' delegates compare equal by target and method, so a later one can still detach an earlier
        ''' one.
        ''' </summary>
        Private Function _length_changing_lambda() As Groups.BasicContainer(Of CircuitOM).LengthChangingEventHandler
            Return AddressOf _LengthChangingHandler
        End Function

#End Region

    End Class
End Namespace
