''' <summary>
''' Holds one temperature-factor lookup and five loaders. Each loader fills a shared Hashtable with
''' the tables for one cable catalogue. A loader adds an A hashtable holding an ArrayList of
''' conductor sections under the key "1/1/1", plus an empty B hashtable. It then makes one AddIt
''' call and one AddVdOther call per section, in the same order as that list, and stores a
''' Dictionary of section to DC resistance directly in TABLES under the B name plus "_DC".
''' Hashtable.Add rejects a key that already exists, so each loader can run only once per Hashtable.
''' </summary>
Module load_cables_other


    ''' <summary>
    ''' Picks the first band whose inclusive upper bound is not exceeded. For temp = 42 the 30, 35
    ''' and 40 tests fail and the 45 test passes, giving 0.71; exactly 40 gives 0.82.
    ''' </summary>
    Function getCaForH07RN_F(temp As Double) As Double

        Dim Ca As Double


        ' Anything at or below 30, including negative values, keeps the full factor of 1.
        If (temp <= 30) Then
            Ca = 1
        ElseIf (temp <= 35) Then
            Ca = 0.91
        ElseIf (temp <= 40) Then
            Ca = 0.82
        ElseIf (temp <= 45) Then
            Ca = 0.71
        ElseIf (temp <= 50) Then
            Ca = 0.58
        Else
            ' Every value above 50 gets 0.41, since there are no further bands; a NaN input also
            ' lands here because each comparison with NaN is false.
            Ca = 0.41
        End If

        Return Ca

    End Function






    '''''''''''''''''''''''''''''''''''''''''''''


    ' HELUKABEL TFL

    Friend Function load_tablesTFL(TABLES As Hashtable)

        ' The function has no declared return type. TABLES.Item yields Object, so the .add and
        ' .item calls made on it below are late bound and depend on Option Strict being off.
        Dim strAptera As String
        Dim strCatalogeA As String
        Dim strCatalogeB As String
        Dim dict As Dictionary(Of Double, Double)

        strCatalogeA = "TFLA"
        strCatalogeB = "TFLB"
        '-----------------------------------------------------------------------------

        TABLES.Add(strCatalogeA, New Hashtable)
        ' The B table is created empty; this loader writes nothing into it directly, leaving that
        ' to the AddIt and AddVdOther calls that get its name.
        TABLES.Add(strCatalogeB, New Hashtable)

        ' i is set back to 0 before each group of calls below, so both groups are handed the same
        ' starting value.
        Dim i As Integer = 0

        '   Master table creation
        strAptera = "1/1/1" : TABLES.Item(strCatalogeA).add(strAptera, New ArrayList) : TABLES.Item(strCatalogeA).item(strAptera).add(2.5) : TABLES.Item(strCatalogeA).item(strAptera).add(6) : TABLES.Item(strCatalogeA).item(strAptera).add(10) : TABLES.Item(strCatalogeA).item(strAptera).add(16)

        '   Slave table construction

        'CA
        i = 0
        ' These values follow the order of the master list (2.5, 6, 10, 16), so adding a section
        ' means inserting its value at the same position in each group and in the DC dictionary.
        AddIt(TABLES, strCatalogeA, strCatalogeB, strAptera, i, 31.4) :  '  2.5
        AddIt(TABLES, strCatalogeA, strCatalogeB, strAptera, i, 55.1) :  '  6
        AddIt(TABLES, strCatalogeA, strCatalogeB, strAptera, i, 76) :  ' 10
        AddIt(TABLES, strCatalogeA, strCatalogeB, strAptera, i, 101.6) :  ' 16

        'VD
        i = 0
        ' Every section in this catalogue passes 0 and 2 as the last two arguments.
        AddVdOther(TABLES, strCatalogeA, strCatalogeB, strAptera, i, 10.5, 0, 2)
        AddVdOther(TABLES, strCatalogeA, strCatalogeB, strAptera, i, 4.34, 0, 2)
        AddVdOther(TABLES, strCatalogeA, strCatalogeB, strAptera, i, 2.49, 0, 2)
        AddVdOther(TABLES, strCatalogeA, strCatalogeB, strAptera, i, 1.58, 0, 2)

        'R
        dict = New Dictionary(Of Double, Double)
        ' This dictionary sits at the top level of TABLES, not inside the B hashtable, under the B
        ' name with "_DC" appended; Dictionary.Add throws if a section is repeated.
        TABLES.Add("TFLB_DC", dict)
        '   2,5mm2	=>> R=  21 om / km
        '   6mm2	=>> R= 8,68 om /km
        '   10mm2	=>> R= 4,98 om /km
        '   16mm2	=>> R= 3,16 om /km
        dict.Add(2.5, 21) : dict.Add(6, 8.68) : dict.Add(10, 4.98) : dict.Add(16, 3.16)

        ' The result is a constant 0 on every path; a failure shows up only as an exception from
        ' one of the Add calls.
        Return 0

    End Function

    '''''''''''''''''''''''''''''''''''''''''''''

    ' 16. NKT cables TFL-NKT

    ' TFL-NKT valid only for Class-2 !!!
    Friend Function load_tablesTFL_NKT(TABLES As Hashtable)

        Dim strAptera As String
        Dim strCatalogeA As String
        Dim strCatalogeB As String
        Dim dict As Dictionary(Of Double, Double)

        ' Same layout as the TFL loader but with six sections, from 2.5 to 35; the catalogue names
        ' differ, so both loaders can fill one TABLES without a key clash.
        strCatalogeA = "TFL-NKTA"
        strCatalogeB = "TFL-NKTB"
        '-----------------------------------------------------------------------------

        TABLES.Add(strCatalogeA, New Hashtable)
        TABLES.Add(strCatalogeB, New Hashtable)

        Dim i As Integer = 0

        '   Master table creation
        strAptera = "1/1/1" : TABLES.Item(strCatalogeA).add(strAptera, New ArrayList)
        ' The order of these Add calls fixes the order that each value group below must follow.
        TABLES.Item(strCatalogeA).item(strAptera).add(2.5)
        TABLES.Item(strCatalogeA).item(strAptera).add(6)
        TABLES.Item(strCatalogeA).item(strAptera).add(10)
        TABLES.Item(strCatalogeA).item(strAptera).add(16)
        TABLES.Item(strCatalogeA).item(strAptera).add(25)
        TABLES.Item(strCatalogeA).item(strAptera).add(35)

        '   Slave table construction

        'CA
        i = 0
        ' Each value pairs with the master list entry at the same position: 25 with 2.5, up to 130
        ' with 35.
        AddIt(TABLES, strCatalogeA, strCatalogeB, strAptera, i, 25) :  '   2.5
        AddIt(TABLES, strCatalogeA, strCatalogeB, strAptera, i, 43) :  '     6
        AddIt(TABLES, strCatalogeA, strCatalogeB, strAptera, i, 60) :  '    10
        AddIt(TABLES, strCatalogeA, strCatalogeB, strAptera, i, 79) :  '    16  
        AddIt(TABLES, strCatalogeA, strCatalogeB, strAptera, i, 105) :  '    25
        AddIt(TABLES, strCatalogeA, strCatalogeB, strAptera, i, 130) :  '    35

        'VD
        i = 0
        AddVdOther(TABLES, strCatalogeA, strCatalogeB, strAptera, i, 7.98, 0, 2)
        AddVdOther(TABLES, strCatalogeA, strCatalogeB, strAptera, i, 3.3, 0, 2)
        AddVdOther(TABLES, strCatalogeA, strCatalogeB, strAptera, i, 1.91, 0, 2)
        AddVdOther(TABLES, strCatalogeA, strCatalogeB, strAptera, i, 1.21, 0, 2)
        ' From 25 upward the fourth argument is nonzero (0.08845 for 25, 0.10535 for 35), while
        ' the smaller sections pass 0.
        AddVdOther(TABLES, strCatalogeA, strCatalogeB, strAptera, i, 0.78, 0.08845, 2)
        AddVdOther(TABLES, strCatalogeA, strCatalogeB, strAptera, i, 0.55, 0.10535, 2)

        'R
        dict = New Dictionary(Of Double, Double)
        ' The DC key is built from the B name, "TFL-NKTB", plus "_DC".
        TABLES.Add("TFL-NKTB_DC", dict)
        ' 2,5mm2	=>> R= 15.96 om / km
        ' 6mm2	    =>> R= 6.6 om /km
        ' 10mm2	    =>> R= 3.82 om /km
        ' 16mm2	    =>> R= 2.42 om /km
        ' 25mm2	    =>> R= 1.56 om /km
        ' 35mm2	    =>> R= 1.1 om /km
        dict.Add(2.5, 15.96) : dict.Add(6, 6.6) : dict.Add(10, 3.82) : dict.Add(16, 2.42) : dict.Add(25, 1.56) : dict.Add(35, 1.1)

        Return 0

    End Function

    '''''''''''''''''''''''''''''''''''''''''''''

    ' 17. NKT-RQAQ-Xtra kabel upgrade

    ' NKT-RQAQ-Xtra valid only for Class-2 !!!
    Friend Function load_tablesNKT_RQAQ_XTRA(TABLES As Hashtable)

        Dim strAptera As String
        Dim strCatalogeA As String
        Dim strCatalogeB As String
        Dim dict As Dictionary(Of Double, Double)

        ' This list starts at 6 and reaches 50, with no 2.5 entry, so the first value in each
        ' group belongs to 6.
        strCatalogeA = "NKT-RQAQ-XtraA"
        strCatalogeB = "NKT-RQAQ-XtraB"
        '-----------------------------------------------------------------------------

        TABLES.Add(strCatalogeA, New Hashtable)
        TABLES.Add(strCatalogeB, New Hashtable)

        Dim i As Integer = 0

        '   Master table creation
        strAptera = "1/1/1" : TABLES.Item(strCatalogeA).add(strAptera, New ArrayList)
        TABLES.Item(strCatalogeA).item(strAptera).add(6)
        TABLES.Item(strCatalogeA).item(strAptera).add(10)
        TABLES.Item(strCatalogeA).item(strAptera).add(16)
        TABLES.Item(strCatalogeA).item(strAptera).add(25)
        TABLES.Item(strCatalogeA).item(strAptera).add(35)
        TABLES.Item(strCatalogeA).item(strAptera).add(50)

        '   Slave table construction

        'CA
        i = 0
        ' Six values, one per section: 54 pairs with 6 and 192 with 50.
        AddIt(TABLES, strCatalogeA, strCatalogeB, strAptera, i, 54) :  '     6 
        AddIt(TABLES, strCatalogeA, strCatalogeB, strAptera, i, 75) :  '    10
        AddIt(TABLES, strCatalogeA, strCatalogeB, strAptera, i, 100) :  '    16  
        AddIt(TABLES, strCatalogeA, strCatalogeB, strAptera, i, 127) :  '    25
        AddIt(TABLES, strCatalogeA, strCatalogeB, strAptera, i, 158) :  '    35
        AddIt(TABLES, strCatalogeA, strCatalogeB, strAptera, i, 192) :  '    50

        'VD
        i = 0
        AddVdOther(TABLES, strCatalogeA, strCatalogeB, strAptera, i, 3.3, 0, 2)
        AddVdOther(TABLES, strCatalogeA, strCatalogeB, strAptera, i, 1.91, 0, 2)
        AddVdOther(TABLES, strCatalogeA, strCatalogeB, strAptera, i, 1.21, 0, 2)
        AddVdOther(TABLES, strCatalogeA, strCatalogeB, strAptera, i, 0.78, 0.08845, 2)
        ' Sections 35 and 50 both pass 0.10535 and section 25 passes 0.08845; sections 6 to 16
        ' pass 0.
        AddVdOther(TABLES, strCatalogeA, strCatalogeB, strAptera, i, 0.554, 0.10535, 2)
        AddVdOther(TABLES, strCatalogeA, strCatalogeB, strAptera, i, 0.386, 0.10535, 2)

        'R
        dict = New Dictionary(Of Double, Double)
        ' The keys run from 6 to 50, matching the master list exactly; a section added there needs
        ' its own entry here too.
        TABLES.Add("NKT-RQAQ-XtraB_DC", dict)
        ' 6mm2	    =>> R= 6.6 om /km
        ' 10mm2	    =>> R= 3.82 om /km
        ' 16mm2	    =>> R= 2.42 om /km
        ' 25mm2	    =>> R= 1.56 om /km
        ' 35mm2	    =>> R= 1.108 om /km
        ' 50mm2	    =>> R= 0.772 om /km
        dict.Add(6, 6.6) : dict.Add(10, 3.82) : dict.Add(16, 2.42) : dict.Add(25, 1.56) : dict.Add(35, 1.108) : dict.Add(50, 0.772)

        Return 0

    End Function

    '''''''''''''''''''''''''''''''''''''''''''''

    ' 18. MLEH  & DLEH

    ' TFL-NKT-6C

    ' TFL-NKT-6C valid only for Class-2 !!!
    ' No jumper conduit
    ' Only load
    Friend Function load_tablesTFL_NKT_6C(TABLES As Hashtable)

        Dim strAptera As String
        Dim strCatalogeA As String
        Dim strCatalogeB As String
        Dim dict As Dictionary(Of Double, Double)

        ' The B name carries an underscore before the B, so the DC key below becomes
        ' "TFL-NKT-6C_B_DC".
        strCatalogeA = "TFL-NKT-6C_A"
        strCatalogeB = "TFL-NKT-6C_B"
        '-----------------------------------------------------------------------------

        TABLES.Add(strCatalogeA, New Hashtable)
        TABLES.Add(strCatalogeB, New Hashtable)

        Dim i As Integer = 0

        '   Master table creation
        strAptera = "1/1/1" : TABLES.Item(strCatalogeA).add(strAptera, New ArrayList)
        ' Only three sections (6, 10 and 16), so each group below has exactly three calls.
        TABLES.Item(strCatalogeA).item(strAptera).add(6)
        TABLES.Item(strCatalogeA).item(strAptera).add(10)
        TABLES.Item(strCatalogeA).item(strAptera).add(16)

        '   Slave table construction
        'CA
        i = 0
        ' 32, 45 and 59 pair with 6, 10 and 16 in that order.
        AddIt(TABLES, strCatalogeA, strCatalogeB, strAptera, i, 32) :  '    6
        AddIt(TABLES, strCatalogeA, strCatalogeB, strAptera, i, 45) :  '   10
        AddIt(TABLES, strCatalogeA, strCatalogeB, strAptera, i, 59) :  '   16 

        'VD
        i = 0
        AddVdOther(TABLES, strCatalogeA, strCatalogeB, strAptera, i, 3.3, 0, 2)
        AddVdOther(TABLES, strCatalogeA, strCatalogeB, strAptera, i, 1.91, 0, 2)
        AddVdOther(TABLES, strCatalogeA, strCatalogeB, strAptera, i, 1.215, 0, 2)

        'R
        dict = New Dictionary(Of Double, Double)
        TABLES.Add("TFL-NKT-6C_B_DC", dict)
        ' 6mm2	    =>> R= 6.6 om/km
        ' 10mm2	    =>> R= 3.82 om/km
        ' 16mm2	    =>> R= 2.43 om/km
        dict.Add(6, 6.6) : dict.Add(10, 3.82) : dict.Add(16, 2.43)

        Return 0

    End Function

    '''''''''''''''''''''''''''''''''''''''''''''

    ' 18. MLEH  & DLEH

    Friend Function load_tablesMLEH6(TABLES As Hashtable)

        Dim strAptera As String
        Dim strCatalogeA As String
        Dim strCatalogeB As String
        Dim dict As Dictionary(Of Double, Double)

        ' Its smallest section is 4, which no other loader in this module lists.
        strCatalogeA = "MLEH-6A"
        strCatalogeB = "MLEH-6B"
        '-----------------------------------------------------------------------------

        TABLES.Add(strCatalogeA, New Hashtable)
        TABLES.Add(strCatalogeB, New Hashtable)

        Dim i As Integer = 0

        '   Master table creation
        strAptera = "1/1/1" : TABLES.Item(strCatalogeA).add(strAptera, New ArrayList)
        TABLES.Item(strCatalogeA).item(strAptera).add(4)
        TABLES.Item(strCatalogeA).item(strAptera).add(6)
        TABLES.Item(strCatalogeA).item(strAptera).add(10)
        TABLES.Item(strCatalogeA).item(strAptera).add(16)

        '   Slave table construction

        'CA
        i = 0
        ' The first value, 22, pairs with section 4 because it is the first AddIt call after the
        ' reset.
        AddIt(TABLES, strCatalogeA, strCatalogeB, strAptera, i, 22) :  '  4
        AddIt(TABLES, strCatalogeA, strCatalogeB, strAptera, i, 28) :  '  6
        AddIt(TABLES, strCatalogeA, strCatalogeB, strAptera, i, 39) :  '  10 
        AddIt(TABLES, strCatalogeA, strCatalogeB, strAptera, i, 53) :  '  16

        'VD
        i = 0
        ' All four sections pass 0 and 2 as the last two arguments, as in the TFL loader.
        AddVdOther(TABLES, strCatalogeA, strCatalogeB, strAptera, i, 5.9, 0, 2)
        AddVdOther(TABLES, strCatalogeA, strCatalogeB, strAptera, i, 3.9, 0, 2)
        AddVdOther(TABLES, strCatalogeA, strCatalogeB, strAptera, i, 2.34, 0, 2)
        AddVdOther(TABLES, strCatalogeA, strCatalogeB, strAptera, i, 1.55, 0, 2)

        'R
        dict = New Dictionary(Of Double, Double)
        ' Keys 4, 6, 10 and 16 match the master list, and the resistance falls as the section
        ' grows.
        TABLES.Add("MLEH-6B_DC", dict)
        ' 4mm2	    =>> R= 11.8 om/km
        ' 6mm2	    =>> R= 7.8 om/km
        ' 10mm2	    =>> R= 4.68 om/km
        ' 16mm2	    =>> R= 3.1 om/km

        dict.Add(4, 11.8) : dict.Add(6, 7.8) : dict.Add(10, 4.68) : dict.Add(16, 3.1)

        ' As in the other loaders, 0 is returned whatever was added.
        Return 0

    End Function

    '''''''''''''''''''''''''''''''''''''''''''''

End Module
