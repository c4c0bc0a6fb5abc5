''' <summary>
''' Holds the ratings of a surge protective device and turns them into label text for schematics,
''' incomer boxes, Greek-language EAC lines and bills. Init fills T1+T2 defaults and chooses the
''' connection by phase count. Description then picks its wording from Type ("T1", another type
''' containing "T1", "T3", or the rest), from the DC flag and from OverwriteLabel. The class is
''' serializable, and Clone copies its properties by reflection.
''' </summary>
<System.Serializable()>
Public Class SPDSettings
    Public Property Type As String
    Public Property Up As Double
    Public Property Iimp As Double
    Public Property Imax As Double
    Public Property ConductorSize As Double
    Public Property Uc As Double
    Public Property ConnectionType As String
    Public Property CPCSize As Double
    Public Property OverwriteLabel As Boolean
    Public Property LabelLine1 As String
    Public Property LabelLine2 As String
    Public Property Lightning As Boolean
    Public Property Symbol As Integer
    Public Property Position As Integer
    Public Property DC As Boolean
    ''' <summary>
    ''' Marked optional so serialized data without this field still deserializes, leaving it 0.
    ''' </summary>
    <Runtime.Serialization.OptionalField>
    Public IscPV As Double
    ''' <summary>
    ''' Maps Symbol 0 to 3 to block names; any other value gives "surge".
    ''' </summary>
    Public Function getSymboleName() As String
        If Symbol = 0 Then
            Return "_SPDDevice"
        ElseIf Symbol = 1 Then
            Return "isol_surge"
        ElseIf Symbol = 2 Then
            Return "cb_surge"
        ElseIf Symbol = 3 Then
            Return "fuse_surge"
        End If
        Return "surge"

    End Function
    ''' <summary>
    ''' A CPCSize of 0 means the earth conductor matches the phase conductor size.
    ''' </summary>
    Function getCPCSize() As Double
        If CPCSize = 0 Then
            Return ConductorSize
        Else
            Return CPCSize
        End If
    End Function

    ''' <summary>
    ''' Hide returns empty text. With ConductorSize 16 and CPCSize 16, the schematic form puts
    ''' "16mm² E" on a second line, and the other form gives "16mm² + 16mm² E". A CPCSize of 0 gives
    ''' only the conductor size.
    ''' </summary>
    Public Function getConductorDescription(ForSchematic As Boolean, Hide As Boolean) As String
        If Hide Then
            Return ""
        End If
        If CPCSize > 0 Then
            If ForSchematic Then
                Return CStr(ConductorSize) & "mm²" & vbCrLf & CStr(CPCSize) & "mm² E"
            Else
                Return CStr(ConductorSize) & "mm² + " & CStr(CPCSize) & "mm² E"
            End If
        Else
            Return CStr(ConductorSize) & "mm²"
        End If
    End Function
    ''' <summary>
    ''' Resets the ratings to T1+T2 defaults; Phase 1 gives connection "1+1" and any other value
    ''' "3+1". The labels, Symbol, Position, Lightning and IscPV keep their values.
    ''' </summary>
    Public Sub Init(Phase As Integer, _DC As Boolean)

        DC = _DC
        Me.Type = "T1+T2"
        Me.Up = 2.5
        Me.Iimp = 12.5
        Me.Imax = 20
        Me.ConductorSize = 16
        Me.Uc = 320
        If Phase = 1 Then
            Me.ConnectionType = "1+1"
        Else
            Me.ConnectionType = "3+1"
        End If

        Me.CPCSize = 16

    End Sub

    ''' <summary>
    ''' Calls the schematic form with ForIncomerSPD, so the type appears once on the "SPD Type:"
    ''' line and not again before Up. An overriding label is joined with a line break even when
    ''' LabelLine2 is empty, unlike in Description.
    ''' </summary>
    Public Function DescriptionForDBIncomer() As String
        If Me.OverwriteLabel Then
            Return Me.LabelLine1 & vbCrLf & Me.LabelLine2
        End If
        Return "SPD Type: " & Me.Type & vbCrLf & Me.Description(True, , , True)
    End Function
    ''' <summary>
    ''' forsch takes precedence over forEAC, and the forEAC form ignores OverwriteLabel. Forbill
    ''' only drops the connection from the plain form. Type must not be Nothing in the schematic and
    ''' plain forms, since Contains is called on it once it is not "T1".
    ''' </summary>
    Public Function Description(Optional forsch As Boolean = False, Optional forEAC As Boolean = False, Optional Forbill As Boolean = False, Optional ForIncomerSPD As Boolean = False) As String
        If forsch = True Then

            If Me.OverwriteLabel Then
                Dim res As String = ""
                ' A missing LabelLine1 yields empty text, and an empty LabelLine2 adds no second
                ' line.
                If LabelLine1 IsNot Nothing Then
                    res = LabelLine1
                End If
                If LabelLine2 IsNot Nothing AndAlso LabelLine2.Length > 0 Then
                    Return res & vbCrLf & Me.LabelLine2
                Else
                    Return res
                End If
            Else
                Dim res As String = ""
                ' Pure T1 shows Iimp but no In value; In is drawn from Imax only for the other
                ' types.
                If Me.Type = "T1" Then
                    If Me.DC Then
                        If ForIncomerSPD Then
                            res = "Up:" & Me.Up & "kV"
                        Else
                            res = Type & "/Up:" & Me.Up & "kV"
                        End If
                        res = res & vbCrLf & "Iimp:" & CStr(Me.Iimp) & "kA"
                    Else
                        If ForIncomerSPD Then
                            res = "Up:" & Me.Up & "kV"
                        Else
                            res = Type & "/Up:" & Me.Up & "kV"
                        End If
                        res = res & "/Iimp:" & CStr(Me.Iimp) & "kA" & vbCrLf
                        res = res & "Connection: " & Me.ConnectionType
                    End If
                ElseIf Me.Type.Contains("T1") Then
                    If Me.DC Then
                        If ForIncomerSPD Then
                            res = "Up:" & Me.Up & "kV"
                        Else
                            res = Type & "/Up:" & Me.Up & "kV"
                        End If
                        res = res & vbCrLf & "Iimp:" & CStr(Me.Iimp) & "kA/In:" & CStr(Me.Imax) & "kA"
                    Else
                        If ForIncomerSPD Then
                            res = "Up:" & Me.Up & "kV"
                        Else
                            res = Type & "/Up:" & Me.Up & "kV"
                        End If
                        res = res & "/Iimp:" & CStr(Me.Iimp) & "kA" & vbCrLf
                        res = res & "In:" & CStr(Me.Imax) & "kA"
                        res = res & "/Connection: " & Me.ConnectionType
                    End If
                ElseIf Me.Type <> "T3" Then
                    If Me.DC Then
                        If ForIncomerSPD Then
                            res = "Up:" & Me.Up & "kV" & vbCrLf
                        Else
                            res = Me.Type & "/Up:" & Me.Up & "kV" & vbCrLf
                        End If

                        res = res & "In:" & CStr(Me.Imax) & "kA"
                    Else
                        If ForIncomerSPD Then
                            res = "Up:" & Me.Up & "kV" & vbCrLf
                        Else
                            res = Me.Type & "/Up:" & Me.Up & "kV" & vbCrLf
                        End If
                        res = res & "In:" & CStr(Me.Imax) & "kA"
                        res = res & "/Connection:" & Me.ConnectionType
                    End If
                Else
                    ' T3 never shows the connection, whether DC or not.
                    If ForIncomerSPD Then
                        res = "Up:" & Me.Up & "kV" & vbCrLf
                    Else
                        res = Me.Type & "/Up:" & Me.Up & "kV" & vbCrLf
                    End If


                    res = res & "In:" & CStr(Me.Imax) & "kA"
                End If
                Return res
            End If
        Else
            ' Single Greek-language line that adds Uc; for pure T1 a fixed marker stands in place
            ' of the In value.
            If forEAC Then
                Dim Res As String = ""

                If Me.Type = "T1" Then
                    Res = "Είδος: SPD / Τύπος: " & Me.Type & " / Up(kV): " & CStr(Me.Up) & " / Uc(V): " & CStr(Me.Uc) & " / In(kA): " & "Δ/Ε"
                Else

                    Res = "Είδος: SPD / Τύπος: " & Me.Type & " / Up(kV): " & CStr(Me.Up) & " / Uc(V): " & CStr(Me.Uc) & " / In(kA): " & CStr(Me.Imax)
                End If
                Return Res
            Else
                If Me.OverwriteLabel Then
                    Dim res As String = ""
                    If LabelLine1 IsNot Nothing Then
                        res = LabelLine1
                    End If
                    If LabelLine2 IsNot Nothing AndAlso LabelLine2.Length > 0 Then
                        Return res & vbCrLf & Me.LabelLine2
                    Else
                        Return res
                    End If
                Else
                    ' Plain single line ordered as type, currents, Up, then connection. Defaults
                    ' give "T1+T2/Iimp:12.5kA/Imax:20kA/Up:2.5kV/Connection:3+1", labelling as
                    ' Imax what the schematic calls In.
                    Dim Res As String = Me.Type & "/"
                    If Me.Type = "T1" Then
                        Res = Res & "Iimp:" & CStr(Me.Iimp) & "kA/"
                    ElseIf Me.Type.Contains("T1") Then
                        Res = Res & "Iimp:" & CStr(Me.Iimp) & "kA/Imax:" & CStr(Me.Imax) & "kA/"
                    Else
                        Res = Res & "In:" & CStr(Me.Imax) & "kA/"
                    End If
                    Res = Res & "Up:" & Me.Up & "kV"
                    ' Connection is left out for DC devices, for bill text and for T3.
                    If Me.DC = False AndAlso Forbill = False AndAlso Me.Type <> "T3" Then
                        Res = Res & "/Connection:" & ConnectionType
                    End If
                    Return Res
                End If
            End If
        End If


    End Function

    ''' <summary>
    ''' Copies only properties with both a getter and a setter. IscPV is a field, so GetProperties
    ''' skips it and the copy keeps 0.
    ''' </summary>
    Public Function Clone() As SPDSettings
        Dim spd As New SPDSettings

        For Each prop In Me.GetType.GetProperties()
            If prop.CanRead AndAlso prop.CanWrite Then
                spd.GetType.GetProperty(prop.Name).SetValue(spd, prop.GetValue(Me, Nothing), Nothing)
            End If
        Next
        Return spd
    End Function
End Class
