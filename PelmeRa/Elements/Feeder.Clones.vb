' Each feeder kind answers clone() by passing itself to its own copy constructor, so the copy has
' the same concrete type while being returned as Primitives.ExposedOM.
Imports PelmeRa.Primitives
Imports PelmeRa.Groups
Imports PelmeRa.VDFTypes

Namespace Elements

    Partial Public Class Feeder
        Inherits BasicFeeder(Of VDFTypes.MixedFeeder, VDFTypes.PolyLine)

        ''' <summary>
        ''' Copies through Feeder's constructor that takes a Feeder, so the result is a Feeder and
        ''' not just a BasicFeeder.
        ''' </summary>
        Public Overrides Function clone() As Primitives.ExposedOM
            Return New Feeder(Me)
        End Function

    End Class

    Partial Public Class FeederPair
        Inherits BasicFeeder(Of VDFTypes.FeederPair, VDFTypes.PolyLine)

        ''' <summary>
        ''' Same pattern: FeederPair's own copy constructor builds the copy.
        ''' </summary>
        Public Overrides Function clone() As Primitives.ExposedOM
            Return New FeederPair(Me)
        End Function

    End Class

    Partial Public Class FeederSection
        Inherits BasicFeeder(Of VDFTypes.BusBarTrunkingSection, VDFTypes.PolyLine)

        ''' <summary>
        ''' The copy comes from FeederSection's copy constructor.
        ''' </summary>
        Public Overrides Function clone() As Primitives.ExposedOM
            Return New FeederSection(Me)
        End Function

    End Class

    Partial Public Class BusBarFeeder
        Inherits BasicFeeder(Of VDFTypes.BusBarTrunkingSystem, VDFTypes.PolyLine)

        ''' <summary>
        ''' The copy comes from BusBarFeeder's copy constructor.
        ''' </summary>
        Public Overrides Function clone() As Primitives.ExposedOM
            Return New BusBarFeeder(Me)
        End Function
    End Class

    Partial Public Class LeveledFeeder
        Inherits BasicFeeder(Of VDFTypes.LeveledFeeder, VDFTypes.PolyLine)

        ''' <summary>
        ''' The copy comes from LeveledFeeder's copy constructor.
        ''' </summary>
        Public Overrides Function clone() As Primitives.ExposedOM
            Return New LeveledFeeder(Me)
        End Function

    End Class

End Namespace
