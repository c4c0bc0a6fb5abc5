' A module holding a nested enum of plan add commands, covering three- and single-phase Db and
' Swb, their source variants, and FC.
Imports System.Runtime.CompilerServices

Public Module PlanCommon
    Public Enum EnumPlanAddFunctions
        Add3phDb
        Add1phDb
        Add3phSwb
        Add1PhSwb
        AddSource3phDb
        AddSource1phDb
        AddSource3phSwb
        AddSource1phSwb
        AddFC1ph
        AddFC3ph
    End Enum
End Module
