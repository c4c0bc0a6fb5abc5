' --------------------------------------------------------------------------------
' Type identifies the domain family of a problem.
' --------------------------------------------------------------------------------
Public Enum EnumWarnignType
    ''' <summary>
    ''' Calculation is 0 and the default, and Load is 3.
    ''' </summary>
    Calculation
    Voltagedrop
    Descrinimation
    Load
End Enum
