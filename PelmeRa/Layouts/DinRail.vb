Imports System.Runtime.Serialization
Imports PelmeRa.Layouts.Algo
Imports PelmeRa.Elements

Namespace Layouts
  ''' <summary>
  ''' Layout for circuits comming from a feeder and going to
  ''' </summary>
  <Serializable()>
  Partial Public Class DinRail(Of ContainerType As {New, Groups.BasicContainer(Of Primitives.CircuitOM)})
    Inherits ExtendedSourceToGroup(Of Feeder, ContainerType)

#Region "Constructors"

    ''' <summary>
    ''' Simple initialization
    ''' </summary>
    Public Sub New(source_kind As String)
      MyBase.New(source_kind)
    End Sub

    Public Sub New(source_kind As String, T1 As Algo.Relative)
      ' Same as the single-argument form, but also passes T1 to the base as the offset.
      MyBase.New(source_kind, T1)
    End Sub


    ''' <summary>
    ''' Copy procedure
    ''' </summary>
    Public Sub New(cp As DinRail(Of ContainerType))
      MyBase.New(cp)
    End Sub

    ''' <summary>
    ''' Copy procedure
    ''' </summary>
    Public Sub New(cp As DinRail(Of ContainerType), _initialization_method As InitializationMethod)
      MyBase.New(cp, _initialization_method)
    End Sub


#End Region

  End Class

End Namespace
