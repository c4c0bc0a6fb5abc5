''' <summary>A site-library user relay curve definition: the formula type
''' (pow/poly/rd/rdx/thermal/vip), its name, its coefficients and the time dial key.</summary>
<Serializable()> Public Class RelayLibCurveDef
    ''' <summary>Trip-time formula type: "pow", "poly", "rd", "rdx", "thermal" or
    ''' "vip".</summary>
    Public Form As String
    ''' <summary>Curve name.</summary>
    Public Name As String
    ''' <summary>Coefficients of the formula.</summary>
    Public K() As Double
    ''' <summary>Time dial key; "m" when not declared.</summary>
    Public TimeKey As String

    ''' <summary>Form-type codes for <see cref="Form"/>: pow, poly, rd,
    ''' rdx, thermal, vip. 0 = unrecognised form string.</summary>
    Public Const FormPow As Integer = 1
    ''' <summary>
    ''' Fixed codes, because FormId keeps these numbers after load.
    ''' </summary>
    Public Const FormPoly As Integer = 2
    Public Const FormRd As Integer = 3
    Public Const FormRdx As Integer = 4
    Public Const FormThermal As Integer = 5
    Public Const FormVip As Integer = 6
    ''' <summary><see cref="Form"/> resolved to a numeric form-type code at curve
    ''' load; 0 = unrecognised form string.</summary>
    Public FormId As Integer

    ''' <summary>The form type code for a form string, 0 when unrecognised.</summary>
    Public Shared Function FormIdOf(form As String) As Integer
        ' The match is exact and case-sensitive. ParseRelayLibCurves trims and lowercases the form
        ' before calling, and any other caller must do the same.
        Select Case form
            Case "pow" : Return FormPow
            Case "poly" : Return FormPoly
            Case "rd" : Return FormRd
            Case "rdx" : Return FormRdx
            Case "thermal" : Return FormThermal
            Case "vip" : Return FormVip
            Case Else : Return 0
        End Select
    End Function

    ''' <summary>The coefficient K(i), 0 when the array is shorter than i + 1.</summary>
    Public Function C(i As Integer) As Double
        ' Missing trailing coefficients read as 0, so a short or absent K never throws here. A
        ' negative i still indexes K directly.
        If K Is Nothing OrElse i >= K.Length Then Return 0.0
        Return K(i)
    End Function
End Class
