' Adds two busbar entries, single-phase "Q999_1" and three-phase "Q999_2", to the shared method
' table, but only while electrical calculation is enabled.
Imports ElectricalOMCommon.Electrical2OMeditionFunctions
Imports ElectricalOM.Electrical2OMeditionFunctions
Imports GARVAVIKConnectionCore.CoreFunctions
Imports System.Data.Common

Partial Public Module load_data

    ''' <summary>
    ''' Hashtable.Add throws on an existing key, so calling this twice on the same table fails.
    ''' </summary>
    Private Sub addMethodsBUSBAR(ByRef methods As Hashtable)

        ' When the flag is False the table is left unchanged.
        If ElectricalCalc = True Then
            Dim method As Integer
            Dim submethod As Integer
            Dim pre As String = "Q"
            Dim txtcode As String
            Dim txtKey As String
            txtcode = "BUSBAR"
            method = 999
            submethod = 1
            ' Builds "Q" & 999 & "_" & 1, giving "Q999_1".
            txtKey = pre & method & "_" & submethod

            methods.Add(txtKey, New Hashtable())
            ' The inner table comes back as Object, so this Add call is late-bound.
            methods(txtKey).add("method", method)
            methods(txtKey).add("submethod", submethod)
            methods(txtKey).add("info_code", "999_1")
            methods(txtKey).add("phase", 1)
            methods(txtKey).add("cable_code", txtcode)
            methods(txtKey).add("1phase_sm", submethod)
            methods(txtKey).add("reference", "BUSBAR")
            methods(txtKey).add("reference17", "BUSBAR")
            methods(txtKey).add("category", 1)



            method = 999
            submethod = 2
            txtKey = pre & method & "_" & submethod

            methods.Add(txtKey, New Hashtable())
            methods(txtKey).add("method", method)
            methods(txtKey).add("submethod", submethod)
            methods(txtKey).add("info_code", "999_1")
            methods(txtKey).add("phase", 3)
            methods(txtKey).add("cable_code", txtcode)
            ' Points the three-phase entry at submethod 1, its single-phase counterpart, just as
            ' its info_code reuses "999_1".
            methods(txtKey).add("1phase_sm", 1)
            methods(txtKey).add("reference", "BUSBAR")
            methods(txtKey).add("reference17", "BUSBAR")
            methods(txtKey).add("category", 1)

        End If

    End Sub

End Module
