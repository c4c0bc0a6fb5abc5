' --------------------------------------------------------------------------------
' Severity ordering: Critical=0, Important=1, Simple=2. Lower values are more
' severe.
' --------------------------------------------------------------------------------
Public Enum EnumWarnignSeverity
    ''' <summary>
    ''' Append new members after Simple to keep the existing severity numbers.
    ''' </summary>
    Critical
    Important
    Simple
End Enum
