' Defines five serializable feeder element types, each a thin subclass of BasicFeeder that fixes a
' different first type argument (MixedFeeder or a VDFTypes type) and shares VDFTypes.PolyLine as
' the second. Each class adds only three constructors, and each passes its arguments unchanged to
' the matching BasicFeeder constructor, so creation and copying behave as the base defines them.
Imports PelmeRa.Primitives
Imports PelmeRa.Groups
Imports PelmeRa.VDFTypes

Namespace Elements
    <Serializable>
    Partial Public Class Feeder
        Inherits BasicFeeder(Of MixedFeeder, VDFTypes.PolyLine)

        Public Sub New()
            MyBase.New()
        End Sub
        ''' <summary>
        ''' The copy source must be the same concrete class, so a Feeder cannot be copied from a
        ''' sibling feeder type with different type arguments.
        ''' </summary>
        Public Sub New(ByVal cp As Feeder)
            MyBase.New(cp)
        End Sub
        ''' <summary>
        ''' The initialization method is forwarded as given; how it shapes the copy is decided by
        ''' BasicFeeder.
        ''' </summary>
        Public Sub New(ByVal cp As Feeder, ByVal _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)

        End Sub
    End Class

    <Serializable>
    Partial Public Class FeederPair
        Inherits BasicFeeder(Of VDFTypes.FeederPair, VDFTypes.PolyLine)

        ''' <summary>
        ''' The base type argument is qualified as VDFTypes.FeederPair because this class has the
        ''' same name; inside this class an unqualified FeederPair, as in the copy constructors,
        ''' means Elements.FeederPair.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub
        Public Sub New(ByVal cp As FeederPair)
            MyBase.New(cp)

        End Sub
        Public Sub New(ByVal cp As FeederPair, ByVal _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)

        End Sub
    End Class

    <Serializable>
    Partial Public Class FeederSection
        Inherits BasicFeeder(Of VDFTypes.BusBarTrunkingSection, VDFTypes.PolyLine)


        Public Sub New()
            MyBase.New()
        End Sub
        Public Sub New(ByVal cp As FeederSection)
            MyBase.New(cp)
        End Sub
        Public Sub New(ByVal cp As FeederSection, ByVal _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)

        End Sub
    End Class

    <Serializable>
    Partial Public Class BusBarFeeder
        Inherits BasicFeeder(Of VDFTypes.BusBarTrunkingSystem, VDFTypes.PolyLine)

        Public Sub New()
            MyBase.New()
        End Sub
        Public Sub New(ByVal cp As BusBarFeeder)
            MyBase.New(cp)

        End Sub
        Public Sub New(ByVal cp As BusBarFeeder, ByVal _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)

        End Sub
    End Class

    <Serializable>
    Partial Public Class LeveledFeeder
        Inherits BasicFeeder(Of VDFTypes.LeveledFeeder, VDFTypes.PolyLine)

        Public Sub New()
            MyBase.New()
        End Sub
        ''' <summary>
        ''' As with FeederPair, the unqualified LeveledFeeder here is this class, while the base
        ''' uses VDFTypes.LeveledFeeder.
        ''' </summary>
        Public Sub New(ByVal cp As LeveledFeeder)
            MyBase.New(cp)

        End Sub
        Public Sub New(ByVal cp As LeveledFeeder, ByVal _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)

        End Sub

    End Class


End Namespace
