''' <summary>
''' Names of the default symbols: the active project's choice (ProjectData.DefaultSymbolNames, set
''' through SetDefaultSymbol) for a symbol type, or the type's own code when the project sets none.
''' </summary>
Public Class DefaultSymbols

    ''' <summary>Symbol types of protective devices.</summary>
    Public Enum DefaulSymbolType
        MCB
        Fuse
        RCD
        RCCB
        RCBO
        MCCB
        MCCBELECTRONIC
        ACB
        RELAY
    End Enum

    ''' <summary>Supply symbol codes.</summary>
    Public Enum DefaultSymbolsEnum
        E100000008 = 100000008
        E100000009 = 100000009
        E100000010 = 100000010
        E100000011 = 100000011
        E100000012 = 100000012
    End Enum

    Public Shared Function GetDefaultSymbolName(type As String) As String
        Dim main As Object = Nothing
        If Functions._GlobalData IsNot Nothing AndAlso Functions._GlobalData._MainFormObject IsNot Nothing Then
            main = Functions._GlobalData._MainFormObject.ActiveMain()
        End If
        If main IsNot Nothing Then
            Dim pd As ProjectData = main.ProjectData
            Dim name As String = Nothing
            If pd IsNot Nothing AndAlso pd.DefaultSymbolNames.TryGetValue(type, name) AndAlso Not String.IsNullOrEmpty(name) Then Return name
        End If
        Return type
    End Function

    Public Shared Function GetDefaultSymbolName(type As DefaulSymbolType) As String
        Return GetDefaultSymbolName(type.ToString())
    End Function

    Public Shared Function GetDefaultSymbolName(type As DefaultSymbolsEnum) As String
        Return GetDefaultSymbolName(CStr(CInt(type)))
    End Function

    ''' <summary>A supply symbol code given as a number, as the DefaultSymbolsEnum values are.</summary>
    Public Shared Function GetDefaultSymbolName(type As Integer) As String
        Return GetDefaultSymbolName(CStr(type))
    End Function

    Public Shared Function GetDefaultSymbolName(type As EnumSymbolType) As String
        Return GetDefaultSymbolName(type.ToString())
    End Function

    ''' <summary>
    ''' The symbol of a final-circuit type: the project's choice for "ID_phase", else the type's own
    ''' default symbol, else "General".
    ''' </summary>
    Public Shared Function GetDefaultFinalCircuitSymbolName(id As String, phase As Integer) As String
        Dim key As String = id & "_" & phase
        Dim name As String = GetDefaultSymbolName(key)
        If name <> key Then Return name
        Dim fc As Data.FinalCircuits.FinalCircuitType = ProjectData.GetFinalCircuitType(id, phase)
        Return If(fc IsNot Nothing, fc.DefaultSymbolName, "General")
    End Function
End Class

''' <summary>Symbol types that are not protective devices.</summary>
Public Enum EnumSymbolType
    simple_supply
End Enum
