Imports ElectricalOMCommon.Elements

Namespace Elements
    ''' <summary>
    ''' Each feeder kind binds BasicFeeder to its own pair of VDFTypes. The copy constructors and
    ''' clone just forward to it, so a new feeder kind needs the same four members.
    ''' </summary>
    <Serializable> Public Class Feeder
        Inherits BasicFeeder(Of VDFTypes.MixedFeeder, VDFTypes.PolyLine)
        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(cp As Feeder)
            MyBase.New(cp)
        End Sub


        Public Sub New(cp As Feeder, _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub
        ''' <summary>
        ''' Builds through this class's own copy constructor, so a clone keeps its concrete feeder
        ''' type and does not fall back to BasicFeeder.
        ''' </summary>
        Public Overrides Function clone() As Primitives.ExposedOM
            Return New Feeder(Me)
        End Function

    End Class
    ''' <summary>
    ''' Same shape as Feeder with different VDFTypes arguments. clone must construct FeederPair, or
    ''' the copy changes type.
    ''' </summary>
    <Serializable> Public Class FeederPair
        Inherits BasicFeeder(Of VDFTypes.FeederPair, VDFTypes.PolyLine)


        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(cp As FeederPair)
            MyBase.New(cp)
        End Sub


        Public Sub New(cp As FeederPair, _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub
        Public Overrides Function clone() As Primitives.ExposedOM
            Return New FeederPair(Me)
        End Function

    End Class
    ''' <summary>
    ''' Same shape as Feeder. clone must return a FeederSection.
    ''' </summary>
    <Serializable> Public Class FeederSection
        Inherits BasicFeeder(Of VDFTypes.BusBarTrunkingSection, VDFTypes.PolyLine)

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(cp As FeederSection)
            MyBase.New(cp)
        End Sub


        Public Sub New(cp As FeederSection, _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub
        Public Overrides Function clone() As Primitives.ExposedOM
            Return New FeederSection(Me)
        End Function

    End Class
    ''' <summary>
    ''' Same shape as Feeder. clone must return a BusBarFeeder.
    ''' </summary>
    <Serializable> Public Class BusBarFeeder
        Inherits BasicFeeder(Of VDFTypes.BusBarTrunkingSystem, VDFTypes.PolyLine)

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(cp As BusBarFeeder)
            MyBase.New(cp)
        End Sub


        Public Sub New(cp As BusBarFeeder, _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub
        Public Overrides Function clone() As Primitives.ExposedOM
            Return New BusBarFeeder(Me)
        End Function

    End Class
    ''' <summary>
    ''' Same shape as Feeder. clone must return a LeveledFeeder.
    ''' </summary>
    <Serializable> Public Class LeveledFeeder
        Inherits BasicFeeder(Of VDFTypes.LeveledFeeder, VDFTypes.PolyLine)

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(cp As LeveledFeeder)
            MyBase.New(cp)
        End Sub


        Public Sub New(cp As LeveledFeeder, _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub
        Public Overrides Function clone() As Primitives.ExposedOM
            Return New LeveledFeeder(Me)
        End Function

    End Class
End Namespace
