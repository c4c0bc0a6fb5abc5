' Builds a layout from a document, from a source kind plus a relative value, or as a copy of
' another layout, each through the base constructor; the first two then hand a relative value to
' Source.LayoutDependentFigure.
Imports PelmeRa.VDFTypes
Imports PelmeRa.Primitives
Imports PelmeRa.Groups
Imports MiviTro.Geometry

Namespace Layouts

    
    Partial Public MustInherit Class StandardLayout(Of SourceType As {Class, FeederOM, New})
        Inherits BasicLayout(Of SourceType)


#Region "Serialize"


        Public Sub New(ByVal Doc As Object)
            MyBase.New(Doc)
            ' VB requires MyBase.New to run first, so this call sees whatever the base constructor
            ' set up.
            Source.LayoutDependentFigure(T1)
        End Sub

        ''' <summary>
        ''' Creates a Layout Based on an orientaion of the source 
        ''' </summary>
        Public Sub New(source_kind As String, ByVal _T1 As Algo.Relative)
            MyBase.New(source_kind)
            ' Passes the argument _T1, not the T1 member.
            Source.LayoutDependentFigure(_T1)
        End Sub

        Public Sub New(ByVal cp As StandardLayout(Of SourceType),
                       ByVal _initialization_method As Elements.InitializationMethod)
            ' The copy path makes no LayoutDependentFigure call, unlike the other two
            ' constructors.
            MyBase.New(cp, _initialization_method)
        End Sub

#End Region


        ''' <summary>
        ''' Recomputed on every read by Algo._mirror(T1), so it always follows the current T1.
        ''' </summary>
        Protected ReadOnly Property T2 As Algo.Relative
            Get
                T2 = Algo._mirror(T1)
            End Get
        End Property

    End Class
End Namespace
