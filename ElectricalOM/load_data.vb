' Holds shared lookup data for cable calculations: Greek and English installation-method labels, a
' set of protection codes, a three-level nested table, and a function that turns a conductor
' material and start and end temperatures into a short-circuit k factor, all exposed as public
' module-level state.
Partial Public Module load_data

#Region "Database_XmlFileLoading"

    ' This File include all necessary information needed for calculation

#End Region

#Region "Database Facilities"

    Public VALVANIX_CablevsInn As Dictionary(Of String, Dictionary(Of Integer, Dictionary(Of Double, Double)))

    ''' <summary>
    ''' Each index names the same installation category as the same index in Method_Catgories_En, so
    ''' both arrays must keep equal length and order.
    ''' </summary>
    Public Method_Catgories() As String = New String() {"Πάνω ή σε απόσταση από επιφάνεια",
                                                        "Σε σωλήνα",
                                                        "Σε trunking ή κανάλι",
                                                        "Στο έδαφος",
                                                        "Απευθείας μέσα σε τοίχο, ταβάνι, κενό χώρο ή καλούπι",
                                                        "Σε σχάρα, σκάλα ή στον αέρα",
                                                        "Σε πλαίσια παραθύρου ή επιστήλια",
                                                        "Μέσα σε τάφρους"}

    Public Method_Catgories_En() As String = New String() {"On or spaced from a surface",
                                                           "In conduit",
                                                           "In trunking or ducting",
                                                           "In ground",
                                                           "Direct in wall, ceiling, void space or moulding",
                                                           "On tray, ladder or in free air",
                                                           "In window frame or architrave",
                                                           "Infloor troughs or trenches"}


    Public CpcWithEarthedMechanicalProtectionCode() As Object = New Object() {"ARMOURARMOUR",
                                                                              "ARMOURINTEGRALARMOUR",
                                                                           "TRUNKING",
                                                                           "CONDUIT",
                                                                           "ARMOURSEPARATEARMOUR"}

    Function getkFactor(kFactorMaterial As kFactorMaterial, Init_temp As Double, final_temp As Double) As Double
        ' The K factor (Short Circuit Coordinates factor) is defined based on:
        ' Material codes

        Dim Theta_e As Double = 0, beta As Double = 0

        ' A material matched by no branch leaves both constants at zero, so for ordinary positive
        ' temperatures the function returns 0.
        If kFactorMaterial = kFactorMaterial.Cu Then
            Theta_e = 226
            beta = 234.5
        ElseIf kFactorMaterial = kFactorMaterial.Al Then
            Theta_e = 148
            beta = 228
        ElseIf kFactorMaterial = kFactorMaterial.Al Then
            Theta_e = 78
            beta = 202
        End If
        ' k = Theta_e·√ln((beta+final)/(beta+initial)), rounded to a whole number; for copper from
        ' 70 to 160, 394.5/304.5 ≈ 1.2956, ln ≈ 0.2590, √ ≈ 0.5089, and ×226 ≈ 115.0, giving 115.
        Return Math.Round(Theta_e * Math.Sqrt(Math.Log((beta + final_temp) / (beta + Init_temp))))
    End Function

#End Region

End Module
