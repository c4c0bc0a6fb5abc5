' Builds the method catalogue by starting from the table initMethods returns and passing that same
' Hashtable through a fixed sequence of adder routines, including ones in load_data_flexbus and
' load_data_asnzs. A separate function orders the keys of the shared
' Electrical2OMeditionFunctions.methods table, using a helper that reads each entry's numeric
' fields.
Imports ElectricalOMCommon

Partial Public Module load_data

    Public Function load_methods() As Hashtable

        Dim nfpamethods As Hashtable = initMethods()

        ' Each adder fills the one table in place, so later calls see entries added by earlier
        ' ones.
        addMethods1(nfpamethods)
        addMethods2(nfpamethods)
        addMethods3(nfpamethods)
        addMethods4(nfpamethods)
        addMethods5(nfpamethods)
        addMethods6(nfpamethods)
        addMethods7(nfpamethods)
        addMethods8(nfpamethods)
        addMethods9(nfpamethods)
        addMethods10(nfpamethods)
        addMethods11(nfpamethods)
        addMethods12(nfpamethods)
        addMethods13(nfpamethods)
        addMethods15(nfpamethods)
        addMethods21(nfpamethods)
        addMethods22(nfpamethods)
        addMethods23(nfpamethods)
        addMethods24(nfpamethods)
        addMethods100(nfpamethods)
        addMethods117to120(nfpamethods)
        addMethodsBUSBAR(nfpamethods)
        addMethodsNEC(nfpamethods)
        load_data_flexbus.addMethodsFleXbus(nfpamethods)
        load_data_asnzs.addMethodsASNZS(nfpamethods)

        Return nfpamethods

    End Function

    ''' <summary>
    ''' Returns the keys of the method catalogue sorted by their "method" number,
    ''' then by their "submethod" number, then by the key itself (ordinal).
    ''' Keys that carry no number fall back to the end.
    ''' </summary>
    Public Function MethodKeysInOrder() As List(Of String)

        ' Each ThenBy only breaks ties. For example, keys with method 3 and submethods 2 and 1
        ' come out with submethod 1 first.
        Return Electrical2OMeditionFunctions.methods.Keys.Cast(Of String)() _
            .OrderBy(Function(k) MethodNumber(k, "method")) _
            .ThenBy(Function(k) MethodNumber(k, "submethod")) _
            .ThenBy(Function(k) k, StringComparer.Ordinal) _
            .ToList()

    End Function

    Private Function MethodNumber(key As String, field As String) As Double

        Dim row = CType(Electrical2OMeditionFunctions.methods(key), Hashtable)

        ' A missing row, a missing field or a non-numeric value all yield Double.MaxValue, so such
        ' keys tie among themselves and fall to the next ordering.
        If Not row Is Nothing AndAlso row.ContainsKey(field) AndAlso IsNumeric(row(field)) Then
            Return CDbl(row(field))
        End If

        Return Double.MaxValue

    End Function

End Module
