' Shows a property-grid string with 80% of the report's maximum earth fault loop impedance plus
' the clearing time, or "N/A" when earth voltage is below the minimum or a positive VSD clearing
' time applies.
Imports System.ComponentModel

Partial Public Class element
    Inherits Tree.TreeNode
    Implements System.Runtime.Serialization.ISerializable

    <Browsable(True)>
    <Category("Zs - No load conditions")>
    <DefaultValue("")>
    <Description("Max Zs(m) when measured, considering there is no load. Based on BS7671 APPENDIX 3 using a 80% temperature correction factor")>
    <DisplayName("2.Max Zs(m) 80%")>
    Public ReadOnly Property MaxEarthFaultZs80 As String
        Get
            If Me.VoltsEarth >= MinVoltsForEarth() AndAlso VSDClearingTimeInEffect() <= 0 Then
                ' For example, max_zs_for_report 1.37 times 0.8 gives 1.096, which rounds to 1.1,
                ' so the result is "1.1 Ω @ 0.4sec" when t is 0.4.
                Return Math.Round(Me.max_zs_for_report * 0.8, 2) & " Ω @ " & Me.t & "sec"
            Else
                Return "N/A"
            End If
        End Get
    End Property

End Class
