' Resolves a soil resistivity factor for an electrical element and switches the element's CPC
' installation label between Greek and English wording. The resistivity lookup returns the
' element's own Cc2Value when it is set. Otherwise it picks a fixed table from the element's cable
' standard and, for standards other than "Is" and "SANS", from the code m. It then reads the table
' entry at the given index. The label routine changes CPC_Installation in place according to the
' shared lang setting.
Imports DevExpress.Office.Utils
Imports DevExpress.Utils.Extensions
Imports DevExpress.XtraEditors
Imports CustomVDFObjects
Imports SmartThreadPool
Imports MiviTro.Block
Imports MiviTro.Persistence
Imports MiviTro.Professional.Control
Imports MiviTro.Professional.vdBlockPatterns
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Render
Partial Public Module Electrical2OMeditionFunctions

    ''' <summary>
    ''' Finds the factor in three steps: the stored override, then the table for the standard, then
    ''' the index within that table. An index of -1 selects a default entry for each table. An index
    ''' past the table's end returns 0.0, so 0.0 also means that no value was found.
    ''' </summary>
    Public Function getSoilResistivityFromCc2_index(el As element, index As Integer, m As Integer) As Double
        ' A nonzero Cc2Value is returned as it is and the index is ignored, so zero is the only
        ' value that means the element has no override.
        If el.Cc2Value <> 0 Then
            getSoilResistivityFromCc2_index = el.Cc2Value
            Exit Function
        End If

        Dim Cc2_val As Double = 0.0
        Dim str_temp As New ArrayList()

        'Is Standards
        If el._StandardForCable = "Is" Then
            ' The "Is" table has six entries, indices 0 to 5, so this bound stops any read past
            ' its end.
            If (index > 5) Then
                Return 0.0
            End If
            ' The value -1 asks for the default. For example, index -1 becomes 2, which returns
            ' 1.5.
            If index = -1 Then
                index = 2
            End If
            str_temp.Add(1.0)
            str_temp.Add(1.2)
            str_temp.Add(1.5)
            str_temp.Add(2.0)
            str_temp.Add(2.5)
            str_temp.Add(3.0)
            Cc2_val = str_temp(index)

            ' sans standards
        ElseIf el._StandardForCable = "SANS" Then
            ' The SANS table has eleven entries, indices 0 to 10. A default request maps to index
            ' 4, which gives 1.2.
            If (index > 10) Then
                Return 0.0
            End If
            If index = -1 Then
                index = 4
            End If
            str_temp.Add(0.7)
            str_temp.Add(0.8)
            str_temp.Add(0.9)
            str_temp.Add(1.0)
            str_temp.Add(1.2)
            str_temp.Add(1.5)
            str_temp.Add(2.0)
            str_temp.Add(2.5)
            str_temp.Add(3.0)
            str_temp.Add(3.5)
            str_temp.Add(4.0)
            Cc2_val = str_temp(index)

        Else 'standard RG electrical

            ' Under any other standard the table depends on m. Codes 21 and 22 share a seven-entry
            ' table, indices 0 to 6, and the default index 3 gives 1.2.
            If m = 21 Or m = 22 Then
                If (index > 6) Then
                    Return 0.0
                End If
                If index = -1 Then
                    index = 3
                End If
                str_temp.Add(0.8)
                str_temp.Add(0.9)
                str_temp.Add(1.0)
                str_temp.Add(1.2)
                str_temp.Add(1.5)
                str_temp.Add(2.0)
                str_temp.Add(2.5)
                Cc2_val = str_temp(index)

            ElseIf m = 23 Or m = 24 Then
                ' Codes 23 and 24 share an eight-entry table, indices 0 to 7. The default index 6
                ' gives 2.5, unlike the 1.2 default of the table above.
                If (index > 7) Then
                    Return 0.0
                End If
                If index = -1 Then
                    index = 6
                End If
                str_temp.Add(0.5)
                str_temp.Add(0.8)
                str_temp.Add(1.0)
                str_temp.Add(1.2)
                str_temp.Add(1.5)
                str_temp.Add(2.0)
                str_temp.Add(2.5)
                str_temp.Add(3.0)
                Cc2_val = str_temp(index)
            End If

        End If

        ' If m is not 21, 22, 23 or 24 under this branch, no table is filled and Cc2_val stays
        ' 0.0. The caller then gets the same result as for an index out of range.
        getSoilResistivityFromCc2_index = Cc2_val

    End Function
    ''' <summary>
    ''' Rewrites CPC_Installation so the label matches the current interface language. Each known
    ''' label maps to exactly one counterpart. A value that matches no entry, for example one
    ''' already in the target language, is left unchanged.
    ''' </summary>
    Public Sub FixCPCLang(element As element)
        ' Only the exact value "_en" selects English. Every other lang value, including an empty
        ' one, takes the Greek branch below.
        If lang = "_en" Then
            ' The labels are compared in full, so a label with any difference in wording or
            ' spacing falls through every branch and stays as it is.
            If element.CPC_Installation = "Χωριστά από το καλώδιο" Then
                element.CPC_Installation = "Separate conductor"
                Exit Sub
            ElseIf element.CPC_Installation = "Μέσα στο καλώδιο" Then
                element.CPC_Installation = "Integral conductor"
                Exit Sub
            ElseIf element.CPC_Installation = "Θωράκιση καλωδίου" Then
                element.CPC_Installation = "Cable armour"
                Exit Sub
            ElseIf element.CPC_Installation = "Χωριστά από το καλώδιο και Θωράκιση καλωδίου" Then
                element.CPC_Installation = "Cable armour and separate conductor"
                Exit Sub
            ElseIf element.CPC_Installation = "Μέσα στο καλώδιο και Θωράκιση καλωδίου" Then
                element.CPC_Installation = "Cable armour and integral conductor"
                Exit Sub
            ElseIf element.CPC_Installation = "Μεταλλική Σωλήνωση" Then
                element.CPC_Installation = "Metallic Conduit"
                Exit Sub
            ElseIf element.CPC_Installation = "Χωριστά από το καλώδιο και Μεταλλική Σωλήνωση" Then
                element.CPC_Installation = "Metallic Conduit and Separate Conductor"
                Exit Sub
            ElseIf element.CPC_Installation = "Μεταλλικό Trunking" Then
                element.CPC_Installation = "Metallic Trunking"
                Exit Sub
            ElseIf element.CPC_Installation = "Χωριστά από το καλώδιο και Μεταλλικό Trunking" Then
                element.CPC_Installation = "Metallic Trunking and Separate Conductor"
                Exit Sub
            ElseIf element.CPC_Installation = "Μέσα στο καλώδιο και χωριστά από το καλώδιο" Then
                element.CPC_Installation = "Integral and separate conductor"
                Exit Sub
            ElseIf element.CPC_Installation = "Περίβλημα καλωδίου" Then
                element.CPC_Installation = "Cable sheath"
                Exit Sub
            ElseIf element.CPC_Installation = "Χωριστά από το καλώδιο και Περίβλημα καλωδίου" Then
                element.CPC_Installation = "Cable sheath and separate conductor"
                Exit Sub
            ElseIf element.CPC_Installation = "Μέσα στο καλώδιο και Περίβλημα καλωδίου" Then
                element.CPC_Installation = "Cable sheath and integral conductor"
                Exit Sub
            End If

        Else
            ' This reverse table mirrors the one above pair by pair. Calling the routine again
            ' after lang switches therefore restores the earlier text.
            If element.CPC_Installation = "Separate conductor" Then
                element.CPC_Installation = "Χωριστά από το καλώδιο"
                Exit Sub
            ElseIf element.CPC_Installation = "Integral conductor" Then
                element.CPC_Installation = "Μέσα στο καλώδιο"
                Exit Sub
            ElseIf element.CPC_Installation = "Cable armour" Then
                element.CPC_Installation = "Θωράκιση καλωδίου"
                Exit Sub
            ElseIf element.CPC_Installation = "Cable armour and separate conductor" Then
                element.CPC_Installation = "Χωριστά από το καλώδιο και Θωράκιση καλωδίου"
                Exit Sub
            ElseIf element.CPC_Installation = "Cable armour and integral conductor" Then
                element.CPC_Installation = "Μέσα στο καλώδιο και Θωράκιση καλωδίου"
                Exit Sub
            ElseIf element.CPC_Installation = "Metallic Conduit" Then
                element.CPC_Installation = "Μεταλλική Σωλήνωση"
                Exit Sub
            ElseIf element.CPC_Installation = "Metallic Conduit and Separate Conductor" Then
                element.CPC_Installation = "Χωριστά από το καλώδιο και Μεταλλική Σωλήνωση"
                Exit Sub
            ElseIf element.CPC_Installation = "Metallic Trunking" Then
                ' The English "Metallic Trunking" maps to a target that itself contains the word
                ' "Trunking", and the first branch maps that same target back. Both strings must
                ' stay identical in the two tables, or the round trip breaks.
                element.CPC_Installation = "Μεταλλικό Trunking"
                Exit Sub
            ElseIf element.CPC_Installation = "Metallic Trunking and Separate Conductor" Then
                element.CPC_Installation = "Χωριστά από το καλώδιο και Μεταλλικό Trunking"
                Exit Sub
            ElseIf element.CPC_Installation = "Integral and separate conductor" Then
                element.CPC_Installation = "Μέσα στο καλώδιο και χωριστά από το καλώδιο"
                Exit Sub
            ElseIf element.CPC_Installation = "Cable sheath" Then
                element.CPC_Installation = "Περίβλημα καλωδίου"
                Exit Sub
            ElseIf element.CPC_Installation = "Cable sheath and separate conductor" Then
                element.CPC_Installation = "Χωριστά από το καλώδιο και Περίβλημα καλωδίου"
                Exit Sub
            ElseIf element.CPC_Installation = "Cable sheath and integral conductor" Then
                element.CPC_Installation = "Μέσα στο καλώδιο και Περίβλημα καλωδίου"
                Exit Sub
            End If
        End If
    End Sub
End Module
