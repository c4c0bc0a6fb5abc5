' Builds and serves cable-rating lookup data and fixed note text. InitVALVANIX_CablevsInn fills a
' shared three-level dictionary: cable-type string, then phase count, then conductor area mapped
' to a paired value. BS8436Notes returns canned advisory text for a note number.
' getEquivalentTableFromBS translates a table identifier into a substitute table reference, but
' only when the active regulation is not BS or the caller forces it.
Imports DevExpress.XtraSpreadsheet.Utils
Imports ElectricalOMCommon.GlobalData
Imports Newtonsoft.Json

Partial Public Module load_data

    ''' <summary>
    ''' Assigns a new dictionary on every call, so any earlier contents are discarded rather than
    ''' merged. Dictionary.Add throws on a duplicate key, so each cable key, phase and area may
    ''' appear only once.
    ''' </summary>
    Public Sub InitVALVANIX_CablevsInn()
        VALVANIX_CablevsInn = New Dictionary(Of String, Dictionary(Of Integer, Dictionary(Of Double, Double)))

        Dim key = "PVC70/S/Cu"
        VALVANIX_CablevsInn.Add(key, New Dictionary(Of Integer, Dictionary(Of Double, Double)))
        ' PVC70/S/Cu is the only cable key given a phase-1 table. Indexing the other keys with
        ' phase 1 will throw KeyNotFoundException.
        VALVANIX_CablevsInn(key).Add(1, New Dictionary(Of Double, Double))
        VALVANIX_CablevsInn(key)(1).Add(2.5, 10)
        VALVANIX_CablevsInn(key)(1).Add(4, 20)
        VALVANIX_CablevsInn(key)(1).Add(6, 32)
        VALVANIX_CablevsInn(key)(1).Add(10, 40)
        VALVANIX_CablevsInn(key)(1).Add(16, 50)
        VALVANIX_CablevsInn(key)(1).Add(25, 63)
        VALVANIX_CablevsInn(key)(1).Add(35, 80)
        ' The phase-3 table for this cable starts at a different value than phase 1 (2.5 maps to
        ' 15 instead of 10) and runs to 120 rather than 35.
        VALVANIX_CablevsInn(key).Add(3, New Dictionary(Of Double, Double))
        VALVANIX_CablevsInn(key)(3).Add(2.5, 15)
        VALVANIX_CablevsInn(key)(3).Add(4, 20)
        VALVANIX_CablevsInn(key)(3).Add(6, 25)
        VALVANIX_CablevsInn(key)(3).Add(10, 32)
        VALVANIX_CablevsInn(key)(3).Add(16, 40)
        VALVANIX_CablevsInn(key)(3).Add(25, 50)
        VALVANIX_CablevsInn(key)(3).Add(35, 63)
        VALVANIX_CablevsInn(key)(3).Add(50, 80)
        VALVANIX_CablevsInn(key)(3).Add(70, 100)
        VALVANIX_CablevsInn(key)(3).Add(95, 125)
        VALVANIX_CablevsInn(key)(3).Add(120, 160)
        ' The key variable is reused for each cable type, so it must be reassigned before its
        ' outer entry is added.
        key = "SWAPVC70/M/Cu"
        VALVANIX_CablevsInn.Add(key, New Dictionary(Of Integer, Dictionary(Of Double, Double)))
        VALVANIX_CablevsInn(key).Add(3, New Dictionary(Of Double, Double))
        VALVANIX_CablevsInn(key)(3).Add(2.5, 15)
        VALVANIX_CablevsInn(key)(3).Add(4, 20)
        VALVANIX_CablevsInn(key)(3).Add(6, 32)
        VALVANIX_CablevsInn(key)(3).Add(10, 40)
        VALVANIX_CablevsInn(key)(3).Add(16, 50)
        VALVANIX_CablevsInn(key)(3).Add(25, 63)
        VALVANIX_CablevsInn(key)(3).Add(35, 80)
        VALVANIX_CablevsInn(key)(3).Add(50, 100)
        VALVANIX_CablevsInn(key)(3).Add(70, 125)
        VALVANIX_CablevsInn(key)(3).Add(95, 160)
        VALVANIX_CablevsInn(key)(3).Add(120, 180)
        VALVANIX_CablevsInn(key)(3).Add(150, 200)
        VALVANIX_CablevsInn(key)(3).Add(185, 250)
        VALVANIX_CablevsInn(key)(3).Add(240, 315)
        VALVANIX_CablevsInn(key)(3).Add(300, 350)
        VALVANIX_CablevsInn(key)(3).Add(400, 400)

        ' This table has no entries below area 10. A lookup of 2.5, 4 or 6 under this key finds
        ' nothing.
        key = "XLPE90/M/Cu"
        VALVANIX_CablevsInn.Add(key, New Dictionary(Of Integer, Dictionary(Of Double, Double)))
        VALVANIX_CablevsInn(key).Add(3, New Dictionary(Of Double, Double))
        VALVANIX_CablevsInn(key)(3).Add(10, 50)
        VALVANIX_CablevsInn(key)(3).Add(16, 63)
        VALVANIX_CablevsInn(key)(3).Add(25, 80)
        VALVANIX_CablevsInn(key)(3).Add(35, 100)
        VALVANIX_CablevsInn(key)(3).Add(50, 125)
        VALVANIX_CablevsInn(key)(3).Add(70, 160)
        VALVANIX_CablevsInn(key)(3).Add(95, 200)
        VALVANIX_CablevsInn(key)(3).Add(120, 225)
        VALVANIX_CablevsInn(key)(3).Add(150, 250)
        VALVANIX_CablevsInn(key)(3).Add(185, 315)
        VALVANIX_CablevsInn(key)(3).Add(240, 350)
        VALVANIX_CablevsInn(key)(3).Add(300, 400)
    End Sub

    ''' <summary>
    ''' Any note_id other than 1 or 2 returns the empty string set on the next line.
    ''' </summary>
    Public Function BS8436Notes(ByVal note_id As Integer) As String
        BS8436Notes = ""
        If note_id = 1 Then
            BS8436Notes = "Only B circuit breakers conforming to BS EN 60898 or B RCBOs conforming to BS EN 61009-12 should be used. They shall also have a maximum let-through energy (I²t) not greater than 42000 A²s for 1.0mm² and 1.5mm² cable and 60000 A²s for 2.5mm² cables."
            ' Each later paragraph is appended after two newlines, so the paragraphs are separated
            ' by a blank line.
            BS8436Notes = BS8436Notes + vbNewLine & vbNewLine & "For 1.0mm² cable the largest rated circuit breaker that shall be used is 16 amps, and may be lower depending on how the cable is used and installed."
            BS8436Notes = BS8436Notes + vbNewLine & vbNewLine & "For 1.5mm² cable the largest rated circuit breaker that shall be used is 20 amps, and may be lower depending on how the cable is used and installed."
            BS8436Notes = BS8436Notes + vbNewLine & vbNewLine & "For 2.5mm² cable the largest rated circuit breaker that shall be used is 32 amps, and may be lower depending on how the cable is used and installed"
        ElseIf note_id = 2 Then
            BS8436Notes = "The normal manufacture of 1.0-4.0 mm2 cable is to BS 8436. Voltage rated 300/500 V."
            BS8436Notes = BS8436Notes + vbNewLine & vbNewLine & "The manufacture of 6.0 mm2 cable is to IS 273. Voltage rated 600/1000 V."
            BS8436Notes = BS8436Notes + vbNewLine & vbNewLine & "10 mm2 cable, not standard approved but manufactured to IS 273 requirements. Voltage rated 600/1000 V."
        End If

    End Function
    ''' <summary>
    ''' Matching uses only the first two characters of table. Any phase other than 1 takes the
    ''' multi-phase branch. Example: table "4D3A", phase 3, cu True, with a non-BS regulation,
    ''' returns "B52.4,10".
    ''' </summary>
    Public Function getEquivalentTableFromBS(table As String, phase As Integer, cu As Boolean, Optional forceIEC As Boolean = False) As String
        ' Under the BS regulation, and with forceIEC False, every table comes back unchanged from
        ' the final Return.
        If CoreRegulation <> EnumCoreRegulation.BS OrElse forceIEC Then
            If table.StartsWith("4D") OrElse table.StartsWith("4J") Then
                'cable installed in conduit in thermal insulation
                If cu Then
                    If phase = 1 Then
                        Return "B52.2,10"
                    Else
                        Return "B52.4,10"
                    End If
                Else 'Alu
                    If phase = 1 Then
                        Return "B52.2,11"
                    Else
                        Return "B52.4,11"
                    End If
                End If
            ElseIf table.StartsWith("4E") OrElse table.StartsWith("4H") Then
                'cable installed laid direct in thermal insulation
                If cu Then
                    If phase = 1 Then
                        Return "B52.3,12"
                    Else
                        Return "B52.5,12"
                    End If
                Else 'Alu
                    If phase = 1 Then
                        Return "B52.3,13"
                    Else
                        Return "B52.5,13"
                    End If
                End If
            ElseIf table.StartsWith("4G") Then
                ' The 4G prefix ignores both phase and conductor material.
                Return "B52.6-9"
            ElseIf table.StartsWith("4F") Then
                ' Returns the literal marker "IEC" instead of a table reference, so callers must
                ' handle this value separately.
                Return "IEC"
            End If
        End If

        ' Also reached when no prefix matches, so unrecognised tables are returned as given.
        Return table
    End Function

End Module
