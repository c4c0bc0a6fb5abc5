' Resolves an element's cable index by matching its actual cable code against the codes in the
' cables list, and maps installation-method compliance values to the clause text they cite.
Imports DevExpress.XtraBars
Imports DevExpress.XtraNavBar
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Columns
Imports JalnoRix
Imports ElectricalOMCommon.Electrical2OMeditionFunctions
Imports ElectricalOMCommon.GlobalData
Imports DevExpress.Spreadsheet
Imports DevExpress.Utils
Imports ElectricalOMCommon.Functions
Imports ElectricalOMCommon.Load_DataFunctions

Partial Public Module load_data
    ''' <summary>
    ''' Fix cable when use actual cable code
    ''' </summary>
    ''' <param name="e">previous selected cable</param>
    Public Sub FixCable_FromActualCode(ByVal e As ElectricalOMCommon.element)
        ' When the actual code is Nothing or empty, it takes cable_code, so the lookup below falls
        ' back to the element's own code.
        If e.CableActualCode Is Nothing OrElse e.CableActualCode = "" Then
            e.CableActualCode = e.cable_code
        End If
        ' The first row whose "code" matches wins; with no match, e.cable keeps its previous
        ' index.
        For i As Integer = 0 To cables.Count - 1
            If cables(i)("code") = e.CableActualCode Then
                e.cable = i
                Exit For
            End If
        Next
    End Sub



    Function InstallationMethodComplyEnumToString(ByVal c As InstallationMethodComplyEnum) As String
        If c = InstallationMethodComplyEnum.R_522_6_201 Then Return "522.6.201"
        If c = InstallationMethodComplyEnum.R_522_6_202 Then Return "522.6.202"
        If c = InstallationMethodComplyEnum.R_522_6_203 Then
            ' Under the 18th Edition this clause gives an empty string, which
            ' callers cannot tell apart from an unmapped value.
            If GlobalData.IsAny18thEdition() Then
                Return ""
            End If
            Return "522.6.203"
        End If
        If c = InstallationMethodComplyEnum.R_522_6_204 Then Return "522.6.204"
        ' IEC values prefix the same clause with "60364-5-52.", for example IEC_60364_522_6 gives
        ' "60364-5-52.522.6".
        If c = InstallationMethodComplyEnum.IEC_60364_522_6 Then Return "60364-5-52.522.6"
        If c = InstallationMethodComplyEnum.R_522_8_10 Then Return "522.8.10"
        If c = InstallationMethodComplyEnum.IEC_60364_522_8_10 Then Return "60364-5-52.522.8.10"

        ' Any enum value not listed above gives an empty string.
        Return ""
    End Function

End Module
