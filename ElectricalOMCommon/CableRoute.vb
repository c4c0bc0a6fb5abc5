''' <summary>
''' Describes the cable route for a cable selection/design.
''' </summary>
<Serializable>
Public Class CableRoute
    Public Property Description As String
    Public Property Prefix As String
    Public Property S1 As Double
    Public Property Section As String
    Public Property Length As Double
    Public Property Multiplier As Double

    ''' <summary>
    ''' Calculate the total length of the cables in the cable route list.
    ''' </summary>
    ''' <param name="routes">list of routes</param>
    ''' <param name="_s1">reference s1 value (used to check consistency with the cable list).</param>
    ''' <param name="csa_err">byref used to return an error if _s1 provided is inconsistent with the routes cable size values.</param>
    ''' <returns>total calculated length</returns>
    Public Shared Function getTotalLength(ByVal routes As List(Of CableRoute), ByVal _s1 As Double, ByRef csa_err As Boolean) As Double
        ' Each route adds Length × Multiplier to the total. csa_err is only written while it is
        ' still False, so once a mismatch sets it True it stays True, and a caller passing True in
        ' gets no check. Only routes with positive length and multiplier are compared, using exact
        ' Double equality. Example: (10 m ×2, S1 16) and (5 m ×1, S1 10) with _s1 16 give 25 and
        ' csa_err True.
        Dim sum As Double = 0.0
        If routes IsNot Nothing Then
            For Each el In routes
                sum += el.Length * el.Multiplier
                If csa_err = False AndAlso el.Length > 0.0 AndAlso el.Multiplier > 0.0 Then
                    csa_err = Not (el.S1 = _s1)
                End If
            Next
        End If
        Return sum
    End Function

    ''' <summary>
    ''' Builds a label that repeats a prefix only when it changes, joining groups with " + " and
    ''' same-prefix items with "+". Routes with multiplier ≤ 0 are left out. Example: prefixes A, A,
    ''' B with 2×10, 1×5, 1×3 give "A 2x10m+1x5m + B 1x3m". In feet, lengths go through m2feet and
    ''' are rounded.
    ''' </summary>
    Public Shared Function getSectionsText(ByVal routes As List(Of CableRoute), Optional ByVal extra_length As Integer = 0, Optional ByVal in_feet As Boolean = False) As String
        Dim txt As String = ""
        Dim l As Integer
        If routes IsNot Nothing Then
            Dim last_prefix As String = Nothing
            For Each el In routes
                If el.Multiplier > 0.0 Then
                    Dim t As String
                    If last_prefix Is Nothing OrElse last_prefix <> el.Prefix Then
                        t = If(last_prefix Is Nothing, "", " + ") & el.Prefix & " "
                        last_prefix = el.Prefix
                    Else
                        t = "+"
                    End If
                    txt += t & el.Multiplier & "x" & If(in_feet, Math.Round(m2feet(el.Length)) & "ft", el.Length & "m")
                End If
            Next
        End If
        ' extra_length counts characters already used on the output line, so it counts toward the
        ' 25-character limit and seeds the position counter xx.
        l = txt.Length + extra_length
        If l > 25 Then
            Dim mid As Integer = l / 2
            Dim txtA As String = ""
            Dim txtB As String = ""
            Dim secondPart As Boolean = False
            Dim xx As Integer = extra_length
            For Each c In txt
                xx += 1
                ' The text is split at the first "+" past the midpoint. That "+" ends line one
                ' after a space, and leading spaces of line two are dropped. If no such "+"
                ' exists, line two is empty.
                If secondPart = False AndAlso c = "+" AndAlso xx > mid Then
                    secondPart = True
                    txtA += " " & c
                Else
                    If secondPart = True Then
                        If c <> " " OrElse txtB.Length <> 0 Then
                            txtB += c
                        End If
                    Else
                        txtA += c
                    End If
                End If
            Next
            Return txtA & vbCrLf & txtB
        End If
        Return txt
    End Function
    Public Function BoQString()
        Return Section & " - " & Description
    End Function
    ''' <summary>
    ''' Copies every readable and writable property by reflection into a new instance.
    ''' </summary>
    Public Function Clone() As CableRoute
        Dim newclone As New CableRoute()
        For Each p In Me.GetType().GetProperties()
            If p.CanRead AndAlso p.CanWrite Then
                newclone.GetType().GetProperty(p.Name).SetValue(newclone, p.GetValue(Me, Nothing), Nothing)
            End If
        Next
        Return newclone
    End Function
End Class
