' Matches an imported entity's installation method identifier, refined by its optional
' configuration text and group id, to one entry of the shared methods table, then records that
' method on the element. A cable record is taken from the shared cables table, and its Run70 entry
' is used instead when the element is flagged for it. That cable's method keys are walked in
' order. The first method whose phase equals the element's type and whose method number or info
' code pairs with the identifier is written to the element, and the routine returns. If none
' matches, the element's method fields keep their earlier values.
Imports System.Xml.XPath
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Imports System.Xml.Linq
Imports DevExpress.Utils.CommonDialogs
Imports DevExpress.XtraBars
Imports DevExpress.XtraPrinting.Preview
Imports ElectricalOMCommon.Electrical2OMeditionFunctions

Imports MathNet.Numerics
Imports MathNet.Numerics.Optimization.TrustRegion
Imports Oasis2Om

Partial Module PDimportFunctions
  Partial Public Class PDEntity

    Public Shared Sub SetInstallactionMethodDetails(c As PDEntity, ByRef eom As ElectricalOMCommon.element)

      ' InstallationMethodId is required: if the element is absent, reading Value throws a
      ' NullReferenceException.
      Dim installationMethodId As String = c.x.Element("InstallationMethodId").Value
      Dim configuration As String = ""
      ' When Configuration is absent the text stays empty, so the branches for identifiers 57 to
      ' 60, which need a configuration prefix, cannot match.
      If c.x.Element("Configuration") IsNot Nothing Then
        configuration = c.x.Element("Configuration").Value
      End If

      Dim originalCable As Integer = eom.cable
      If cables(originalCable)("core") <> "S" Then
      End If

      ' The Run70 value replaces only the local key. It is used for both the method list and the
      ' cable code lookup, while eom.cable itself is left unchanged.
      If eom.IsRunTo70 AndAlso cables(eom.cable).ContainsKey("Run70") Then
        originalCable = cables(eom.cable)("Run70")
      End If
      ' The order of this list sets priority, because the first matching method ends the routine.
      Dim methods As String() = cables(originalCable)("methods")

      ' This is set before the search, and nothing below resets it when no method matches.
      eom.InstallationMethodComply = True
      If c.x.Element("InstallationGroupId") IsNot Nothing Then
        ' Group "j" overrides whatever identifier was read, forcing "56", which then matches
        ' method "1" just as "17" does.
        If c.x.Element("InstallationGroupId").Value = "j" Then
          installationMethodId = "56"
        End If
      End If

      For Each method As String In methods

        Dim toUse As Boolean = False
        ' Every key in the cable's list must exist in the methods table.
        Dim met As Hashtable = CType(ElectricalOMCommon.Electrical2OMeditionFunctions.methods(method), Hashtable)
        ' Methods for a phase other than the element's type are skipped before any identifier is
        ' compared.
        If met("phase") = eom.type Then

          ' Several identifiers share a target. For example, "54" and "53" both select method
          ' "22", and "30" and "6" both select info code "8_1".
          If installationMethodId = "54" AndAlso met("method") = "22" Then
            toUse = True
          ElseIf installationMethodId = "21" AndAlso met("method") = "11" Then
            toUse = True
          ElseIf installationMethodId = "20" AndAlso met("info_code") = "1_4" Then
            toUse = True
          ElseIf installationMethodId = "17" AndAlso met("method") = "1" Then
            toUse = True
          ElseIf installationMethodId = "56" AndAlso met("method") = "1" Then
            toUse = True
          ElseIf installationMethodId = "24" AndAlso met("info_code") = "11_6" Then
            toUse = True
          ElseIf installationMethodId = "30" AndAlso met("info_code") = "8_1" Then
            toUse = True
          ElseIf installationMethodId = "10" AndAlso met("info_code") = "8_2" Then
            toUse = True
          ElseIf installationMethodId = "6" AndAlso met("info_code") = "8_1" Then
            toUse = True
          ElseIf installationMethodId = "7" AndAlso met("info_code") = "8_3" Then
            toUse = True
          ElseIf installationMethodId = "53" AndAlso met("method") = "22" Then
            toUse = True
          ElseIf installationMethodId = "46" AndAlso met("method") = "24" Then
            toUse = True
          ElseIf installationMethodId = "47" AndAlso met("method") = "23" Then
            toUse = True
          ElseIf installationMethodId = "48" AndAlso met("method") = "23" Then
            toUse = True
          ElseIf installationMethodId = "57" AndAlso configuration.StartsWith("HFS") AndAlso met("info_code") = "117_1" Then
            toUse = True
            eom.UseCgForParallel = True
          ElseIf installationMethodId = "57" AndAlso configuration.StartsWith("VFS") AndAlso met("info_code") = "117_2" Then
            toUse = True
            eom.UseCgForParallel = True
          ElseIf installationMethodId = "58" AndAlso configuration.StartsWith("HFS") AndAlso met("info_code") = "118_1" Then
            toUse = True
          ElseIf installationMethodId = "58" AndAlso configuration.StartsWith("Trefoil") AndAlso met("info_code") = "118_2" Then
            toUse = True
          ElseIf installationMethodId = "59" AndAlso configuration.StartsWith("Trefoil") AndAlso met("info_code") = "119_2" Then
            toUse = True
          ElseIf installationMethodId = "59" AndAlso configuration.StartsWith("VFS") AndAlso met("info_code") = "119_1" Then
            toUse = True
          ElseIf installationMethodId = "60" AndAlso configuration.StartsWith("HFS") AndAlso met("info_code") = "120_1" Then
            toUse = True
          ElseIf installationMethodId = "60" AndAlso configuration.StartsWith("VFS") AndAlso met("info_code") = "120_2" Then
            toUse = True
          ElseIf installationMethodId = "60" AndAlso configuration.StartsWith("Trefoil") AndAlso met("info_code") = "120_3" Then
            toUse = True
          ElseIf installationMethodId = "49" AndAlso met("method") = "100" Then
            toUse = True
          ElseIf installationMethodId = "50" AndAlso met("method") = "101" Then
            toUse = True
          ElseIf installationMethodId = "51" AndAlso met("method") = "102" Then
            toUse = True
          ElseIf installationMethodId = "52" AndAlso met("method") = "103" Then
            toUse = True

          ElseIf installationMethodId = "2" AndAlso met("method") = "6" Then
            toUse = True
          ElseIf installationMethodId = "1" AndAlso met("method") = "4" Then
            toUse = True
          End If
        End If
        If toUse Then

          eom._MethodCode = method
          ' The default code joins method, submethod and phase with slashes, e.g. "22/1/3" for
          ' method 22, submethod 1, phase 3.
          eom.install_method_code = met("method") & "/" & met("submethod") & "/" & met("phase")
          ' When the method carries a per-cable table keyed by the cable's code, that entry
          ' replaces the slash-joined default.
          If met.ContainsKey("table_values_codes") AndAlso met("table_values_codes").ContainsKey(cables(originalCable)("code")) Then
            eom.install_method_code = met("table_values_codes")(cables(originalCable)("code"))
          End If
          eom.install_method = ElectricalOMCommon.Electrical2OMeditionFunctions.methods(method)("method")
          ' Returning here keeps later methods in the list from overwriting the chosen one.
          Exit Sub
        End If
      Next

    End Sub



  End Class

End Module
