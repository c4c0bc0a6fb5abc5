Imports PelmeRa.Primitives
Imports PelmeRa.Groups
Imports PelmeRa.VDFTypes

Namespace Elements

    ''' <summary>
    ''' Each feeder kind differs only in the VDF type it binds in BasicFeeder; all construction and
    ''' copying is left to the base.
    ''' </summary>
    <Serializable()> Public Class Feeder
        Inherits BasicFeeder(Of VDFTypes.MixedFeeder, VDFTypes.PolyLine)

        ''' <summary>
        ''' Empty Constructor
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Creates a feeder based to the given Feeder
        ''' </summary>
        Public Sub New(ByVal cp As Feeder)
            MyBase.New(cp)
        End Sub

        ''' <summary>
        ''' Passes the source and the chosen InitializationMethod on to the base; the one-argument
        ''' form leaves that choice to the base.
        ''' </summary>
        Public Sub New(ByVal cp As Feeder, ByVal _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub

        Public Overrides Function clone() As Primitives.ExposedOM
            ' Copies through the copy constructor so the clone keeps the concrete Feeder type and
            ' its VDF binding.
            Return New Feeder(Me)
        End Function

    End Class

    ''' <summary>
    ''' Same pattern as Feeder, bound to the paired-feeder VDF type.
    ''' </summary>
    <Serializable()> Public Class FeederPair
        Inherits BasicFeeder(Of VDFTypes.FeederPair, VDFTypes.PolyLine)


        Public Sub New()
            MyBase.New()
        End Sub


        Public Sub New(ByVal cp As FeederPair)
            MyBase.New(cp)
        End Sub

        Public Sub New(ByVal cp As FeederPair, ByVal _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub

        Public Overrides Function clone() As Primitives.ExposedOM
            ' Must construct its own type; returning another feeder kind would change the bound
            ' VDF type of the copy.
            Return New FeederPair(Me)
        End Function

    End Class

    ''' <summary>
    ''' Same pattern, bound to a busbar trunking section.
    ''' </summary>
    <Serializable()> Public Class FeederSection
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

        Public Overrides Function clone() As Primitives.ExposedOM
            Return New FeederSection(Me)
        End Function

    End Class

    ''' <summary>
    ''' Same pattern, bound to a whole busbar trunking system.
    ''' </summary>
    <Serializable()> Public Class BusBarFeeder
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

        Public Overrides Function clone() As Primitives.ExposedOM
            Return New BusBarFeeder(Me)
        End Function
    End Class

    <Serializable()> Public Class LeveledFeeder
        Inherits BasicFeeder(Of VDFTypes.LeveledFeeder, VDFTypes.PolyLine)

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal cp As LeveledFeeder)
            MyBase.New(cp)
        End Sub

        Public Sub New(ByVal cp As LeveledFeeder, ByVal _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub

        Public Overrides Function clone() As Primitives.ExposedOM
            Return New LeveledFeeder(Me)
        End Function

    End Class

End Namespace
