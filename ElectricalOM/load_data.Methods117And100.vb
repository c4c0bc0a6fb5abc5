' Registers cable installation-method entries into a shared Hashtable that the caller passes in,
' and does so only when ElectricalCalc is true. Each entry is a nested Hashtable stored under a
' key built from a letter, the method number and the submethod. The entry holds the fields method,
' submethod, info_code, phase, cable_code, 1phase_sm, reference, reference17 and category. The
' "A1_29" entry also carries two maps from cable code to a slash-separated triple. Hashtable.Add
' throws on a duplicate key, so each sub can run only once against the same table, and keys must
' stay distinct across subs.
Imports ElectricalOMCommon.Electrical2OMeditionFunctions
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.Win32

Imports JalnoRix.BRANERIO.Electrical
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports ElectricalOM.ClassesForMethods
Imports ElectricalOM.ClassesForMethods.Condition
Imports ElectricalOM.ClassesForMethods.Conductor
Imports ElectricalOM.ClassesForMethods.Scheme
Partial Public Module load_data
    ''' <summary>
    ''' Adds the single entry "A1_29" and leaves the table unchanged when ElectricalCalc is false.
    ''' </summary>
    Private Sub addMethods117(ByRef methods As Hashtable)
        If ElectricalCalc Then
            Dim cable_code As String = "PVC70/S/Cu"
            Dim method As Integer = 1
            Dim submethod As Integer = 29
            Dim reference_1ph As Integer = 29
            ' Concatenating with & converts the Integers to text, so "A" & 1 & "_" & 29 gives
            ' "A1_29".
            Dim key As String = "A" & method & "_" & submethod
            ' Hashtable.Add raises ArgumentException if "A1_29" is already present, so a second
            ' call on the same table fails here before any field is written.
            methods.Add(key, New Hashtable())
            ' methods(key) is typed Object, so .add binds late at run time to Hashtable.Add, which
            ' requires Option Strict Off.
            methods(key).add("method", method)
            methods(key).add("submethod", submethod)
            methods(key).add("info_code", "117_4")
            methods(key).add("phase", 1)
            methods(key).add("cable_code", cable_code)
            ' Stored as the String "29", whereas addMethods100 stores 1phase_sm as an Integer, so
            ' code reading this field must cope with both types.
            methods(key).add("1phase_sm", reference_1ph.ToString)
            ' 1-method  
            methods(key).add("reference", 1)
            ' Here reference is the Integer 1 and reference17 is the letter "C". In addMethods100
            ' both values come from the method number instead.
            methods(key).add("reference17", "C")
            methods(key).add("category", 6)

            ' Maps each cable code to a string of three slash-separated numbers. Every key has
            ' three slash-separated parts, with S or M in the middle and Cu or Al last.
            Dim table_values_1 = New Hashtable()
            table_values_1.Add("PVC70/S/Cu", "1/1/1")
            table_values_1.Add("6381Y/S/Cu", "1/1/1")
            table_values_1.Add("6181Y/S/Cu", "1/1/1")
            table_values_1.Add("PVC70/S/Al", "1/1/1")
            table_values_1.Add("XLPE90NA/S/Cu", "1/11/1")
            table_values_1.Add("XLPE90NA/S/Al", "1/11/1")
            table_values_1.Add("XLPE90/M/Cu", "1/4/1")
            table_values_1.Add("SWAPVC70/M/Cu", "1/6/1")
            table_values_1.Add("XLPE90/M/Al", "1/16/1")
            table_values_1.Add("SWAPVC70/M/Al", "1/18/1")
            table_values_1.Add("AWAPVC70/S/Cu", "1/25/1")
            table_values_1.Add("AWAPVC70/S/Al", "1/25/1")
            table_values_1.Add("AWAXLPE90/S/Cu", "1/27/1")
            table_values_1.Add("AWAXLPE90/S/Al", "1/27/1")
            table_values_1.Add("PVC70/M/Cu", "1/9/1")
            table_values_1.Add("PVC70/M/Al", "1/9/1")
            table_values_1.Add("XLPE90NA/M/Cu", "1/14/1")
            table_values_1.Add("XLPE90NA/M/Al", "1/14/1") 
            table_values_1.Add("MineralLightCoveredExp/S/Cu", "1/1/1")
            table_values_1.Add("MineralLightBareExp/S/Cu", "1/1/1") 
            table_values_1.Add("MineralLightCoveredExp/M/Cu", "1/9/1")
            table_values_1.Add("MineralLightBareExp/M/Cu", "1/9/1")
            table_values_1.Add("MineralHeavyCoveredExp/S/Cu", "1/1/1")
            table_values_1.Add("MineralHeavyBareExp/S/Cu", "1/1/1") 
            table_values_1.Add("MineralLightBareNotExp/S/Cu", "1/1/1")
            table_values_1.Add("MineralHeavyBareNotExp/S/Cu", "1/1/1")
            table_values_1.Add("MineralHeavyCoveredExp/M/Cu", "1/9/1")
            table_values_1.Add("MineralHeavyBareExp/M/Cu", "1/9/1") 
            table_values_1.Add("MineralLightBareNotExp/M/Cu", "1/9/1")
            table_values_1.Add("MineralHeavyBareNotExp/M/Cu", "1/9/1") 
            table_values_1.Add("PirelliLSXScreened/M/Cu", "1/9/1")

            ' Holds the same keys and values as table_values_1 but is a separate Hashtable object,
            ' so changing one map does not change the other.
            Dim table_values_1ph = New Hashtable()
            table_values_1ph.Add("PVC70/S/Cu", "1/1/1")
            table_values_1ph.Add("6381Y/S/Cu", "1/1/1")
            table_values_1ph.Add("6181Y/S/Cu", "1/1/1")
            table_values_1ph.Add("PVC70/S/Al", "1/1/1")
            table_values_1ph.Add("XLPE90NA/S/Cu", "1/11/1")
            table_values_1ph.Add("XLPE90NA/S/Al", "1/11/1")
            table_values_1ph.Add("XLPE90/M/Cu", "1/4/1")
            table_values_1ph.Add("SWAPVC70/M/Cu", "1/6/1")
            table_values_1ph.Add("XLPE90/M/Al", "1/16/1")
            table_values_1ph.Add("SWAPVC70/M/Al", "1/18/1")
            table_values_1ph.Add("AWAPVC70/S/Cu", "1/25/1")
            table_values_1ph.Add("AWAPVC70/S/Al", "1/25/1")
            table_values_1ph.Add("AWAXLPE90/S/Cu", "1/27/1")
            table_values_1ph.Add("AWAXLPE90/S/Al", "1/27/1")
            table_values_1ph.Add("PVC70/M/Cu", "1/9/1")
            table_values_1ph.Add("PVC70/M/Al", "1/9/1")
            table_values_1ph.Add("XLPE90NA/M/Cu", "1/14/1")
            table_values_1ph.Add("XLPE90NA/M/Al", "1/14/1")
            table_values_1ph.Add("MineralLightCoveredExp/S/Cu", "1/1/1")
            table_values_1ph.Add("MineralLightBareExp/S/Cu", "1/1/1")
            table_values_1ph.Add("MineralLightCoveredExp/M/Cu", "1/9/1")
            table_values_1ph.Add("MineralLightBareExp/M/Cu", "1/9/1")
            table_values_1ph.Add("MineralHeavyCoveredExp/S/Cu", "1/1/1")
            table_values_1ph.Add("MineralHeavyBareExp/S/Cu", "1/1/1")
            table_values_1ph.Add("MineralLightBareNotExp/S/Cu", "1/1/1")
            table_values_1ph.Add("MineralHeavyBareNotExp/S/Cu", "1/1/1")
            table_values_1ph.Add("MineralHeavyCoveredExp/M/Cu", "1/9/1")
            table_values_1ph.Add("MineralHeavyBareExp/M/Cu", "1/9/1")
            table_values_1ph.Add("MineralLightBareNotExp/M/Cu", "1/9/1")
            table_values_1ph.Add("MineralHeavyBareNotExp/M/Cu", "1/9/1")
            table_values_1ph.Add("PirelliLSXScreened/M/Cu", "1/9/1")

            ' The entry's own cable_code "PVC70/S/Cu" is one of the keys in both maps.
            methods(key).add("table_values_codes", table_values_1)
            methods(key).add("table_values_codes_1ph", table_values_1ph)

        End If
    End Sub
    ''' <summary>
    ''' Adds four entries, P100_1 through P103_1, and attaches no table_values_codes maps to them.
    ''' All four share phase 1, category 5 and one cable code.
    ''' </summary>
    Private Sub addMethods100(ByRef methods As Hashtable)
        If ElectricalCalc Then

            ' These variables are reused across the four blocks, and each block reassigns method
            ' and submethod before rebuilding key.
            Dim method As Integer
            Dim submethod As Integer
            Dim cable_code As String
            Dim method_letter As String = "P"

            ' 100
            cable_code = "TWINPVC70/M/Cu"
            method = 100
            submethod = 1
            ' key is inferred as String, so "P" & 100 & "_" & 1 gives "P100_1".
            Dim key = method_letter & method & "_" & submethod
            methods.Add(key, New Hashtable())
            methods(key).add("method", method)
            methods(key).add("submethod", submethod)
            methods(key).add("info_code", "100_1")
            methods(key).add("phase", 1)
            methods(key).add("cable_code", cable_code)
            ' Unlike addMethods117, this stores the Integer submethod (1) rather than a String.
            methods(key).add("1phase_sm", submethod)

            ' 1-method  
            methods(key).add("reference", method)
            ' With method 100, reference is the Integer 100 and reference17 is the String "100".
            methods(key).add("reference17", method.ToString)
            methods(key).add("category", 5)

            '  101
            method = 101
            submethod = 1
            ' This gives "P101_1", and cable_code is not reassigned, so it still holds
            ' "TWINPVC70/M/Cu" from the first block.
            key = method_letter & method & "_" & submethod
            methods.Add(key, New Hashtable())
            methods(key).add("method", method)
            methods(key).add("submethod", submethod)
            methods(key).add("info_code", "101_1")
            methods(key).add("phase", 1)
            methods(key).add("cable_code", cable_code)
            methods(key).add("1phase_sm", submethod)

            '  1-method
            methods(key).add("reference", method)
            methods(key).add("reference17", method.ToString)
            methods(key).add("category", 5)

            '  102
            method = 102
            submethod = 1
            ' This gives "P102_1". If method or submethod changes, the literal info_code below
            ' must be edited to match by hand.
            key = method_letter & method & "_" & submethod
            methods.Add(key, New Hashtable())
            methods(key).add("method", method)
            methods(key).add("submethod", submethod)
            methods(key).add("info_code", "102_1")
            methods(key).add("phase", 1)
            methods(key).add("cable_code", cable_code)
            methods(key).add("1phase_sm", submethod)

            '  1-method
            methods(key).add("reference", method)
            methods(key).add("reference17", method.ToString)
            methods(key).add("category", 5)

            '  103
            method = 103
            submethod = 1
            ' This gives "P103_1", the last of the four keys, and a duplicate of any earlier key
            ' would throw on the next Add.
            key = method_letter & method & "_" & submethod
            methods.Add(key, New Hashtable())
            methods(key).add("method", method)
            methods(key).add("submethod", submethod)
            methods(key).add("info_code", "103_1")
            methods(key).add("phase", 1)
            methods(key).add("cable_code", cable_code)
            methods(key).add("1phase_sm", submethod)

            '  1-method
            methods(key).add("reference", method)
            methods(key).add("reference17", method.ToString)
            methods(key).add("category", 5)
 
        End If
    End Sub
End Module
