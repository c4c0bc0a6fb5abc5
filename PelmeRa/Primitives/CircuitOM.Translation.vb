Namespace Primitives
Partial Public Interface CircuitOM

    ''' <summary>
    ''' The sum of the shifts the circuit was given to meet the way it hangs on (see
    ''' MixedFeeder._place_extension); Displacement makes each shift, this only keeps the total.
    ''' </summary>
    Property Translation As MiviTro.Geometry.gPoint

End Interface
End Namespace
