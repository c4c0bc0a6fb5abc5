' Builds in-memory lookup data for cable sizing and adds it to collections the caller passes in.
' load_tables07BN4_AF_M fills a shared TABLES Hashtable with two sub-tables and a DC dictionary;
' the values for each layout key are passed, one per size, through the helpers AddIt and AddVd.
' AEI_FIRETEC_STANDARD appends one property Hashtable to a caller-owned cables collection. Neither
' routine reads anything back, so callers must run them before any lookup that expects these keys.
Imports ApplicationForms
Imports DevExpress.XtraBars.ToolbarForm
Imports DevExpress.XtraEditors
Imports DevExpress.XtraSpreadsheet.Import.Xls
Imports DevExpress.XtraVerticalGrid
Imports iTextSharp.text
Imports MathNet.Numerics
Imports Microsoft.Win32
Imports Microsoft.WindowsAPICodePack.Shell
Imports GARVAVIKConnectionCore
Imports Multicube.Array
Imports Newtonsoft.Json
Imports SmartThreadPool
Imports System.Collections.Generic
Imports System.DirectoryServices.ActiveDirectory
Imports System.Drawing.Drawing2D
Imports System.Reflection.Emit
Imports System.Web
Imports System.Windows
Imports System.Windows.Forms
Imports MiviTro.Actions
Imports MiviTro.Geometry

Partial Module load_cables_other

    ''' <summary>
    ''' Registers the "07BN4-AF_M_A" and "07BN4-AF_M_B" tables and a "07BN4-AF_M_B_DC" dictionary in
    ''' TABLES, then fills them for the layout keys "1/1/1" and "1/2/3". TABLES entries are typed
    ''' Object, so the .add and .item calls below are late-bound and resolved at run time. A second
    ''' call on the same TABLES fails, because Hashtable.Add throws on a key that already exists.
    ''' </summary>
    Friend Function load_tables07BN4_AF_M(TABLES As Hashtable)

        Dim tb_name_AF_M_A As String = "07BN4-AF_M_A"
        Dim tb_name_AF_M_B As String = "07BN4-AF_M_B"


        ' Both sub-tables must exist before any AddIt or AddVd call, since every call receives
        ' both names.
        TABLES.Add(tb_name_AF_M_A, New Hashtable)
        TABLES.Add(tb_name_AF_M_B, New Hashtable)

        Dim iCount As Integer = 0

        ' Under each key the A table holds a list of twelve cross-section sizes, 6 to 240. The
        ' values passed in the AddIt and AddVd series that follow are written in the same order as
        ' these sizes.
        Dim key As String = "1/1/1"
        TABLES(tb_name_AF_M_A).add(key, New ArrayList)
        TABLES(tb_name_AF_M_A).item(key).add(6)
        TABLES(tb_name_AF_M_A).item(key).add(10)
        TABLES(tb_name_AF_M_A).item(key).add(16)
        TABLES(tb_name_AF_M_A).item(key).add(25)
        TABLES(tb_name_AF_M_A).item(key).add(35)
        TABLES(tb_name_AF_M_A).item(key).add(50)
        TABLES(tb_name_AF_M_A).item(key).add(70)
        TABLES(tb_name_AF_M_A).item(key).add(95)
        TABLES(tb_name_AF_M_A).item(key).add(120)
        TABLES(tb_name_AF_M_A).item(key).add(150)
        TABLES(tb_name_AF_M_A).item(key).add(185)
        TABLES(tb_name_AF_M_A).item(key).add(240)


        ' iCount goes back to 0 before each series, so every series hands the helpers the same
        ' starting count, whatever an earlier series left in it.
        iCount = 0
        'καλώδια αλουμινίου με μόνωση XLPE_EPR με 1 πυρήνα
        AddIt(TABLES, tb_name_AF_M_A, tb_name_AF_M_B, key, iCount, 40)
        AddIt(TABLES, tb_name_AF_M_A, tb_name_AF_M_B, key, iCount, 55)
        AddIt(TABLES, tb_name_AF_M_A, tb_name_AF_M_B, key, iCount, 73)
        AddIt(TABLES, tb_name_AF_M_A, tb_name_AF_M_B, key, iCount, 96)
        AddIt(TABLES, tb_name_AF_M_A, tb_name_AF_M_B, key, iCount, 119)
        AddIt(TABLES, tb_name_AF_M_A, tb_name_AF_M_B, key, iCount, 143)
        AddIt(TABLES, tb_name_AF_M_A, tb_name_AF_M_B, key, iCount, 179)
        AddIt(TABLES, tb_name_AF_M_A, tb_name_AF_M_B, key, iCount, 216)
        AddIt(TABLES, tb_name_AF_M_A, tb_name_AF_M_B, key, iCount, 253)
        AddIt(TABLES, tb_name_AF_M_A, tb_name_AF_M_B, key, iCount, 287)
        AddIt(TABLES, tb_name_AF_M_A, tb_name_AF_M_B, key, iCount, 328)
        AddIt(TABLES, tb_name_AF_M_A, tb_name_AF_M_B, key, iCount, 395)


        iCount = 0
        ' For the "1/1/1" key each value is scaled by 2/√3 (about 1.1547), so the first entry
        ' passes 12.2 × 1.1547 ≈ 14.09 and the last passes 0.31 × 1.1547 ≈ 0.358.
        AddVd(TABLES, tb_name_AF_M_A, tb_name_AF_M_B, key, iCount, 12.2 * (2 / Math.Sqrt(3)), 0.0)
        AddVd(TABLES, tb_name_AF_M_A, tb_name_AF_M_B, key, iCount, 6.84 * (2 / Math.Sqrt(3)), 0.0)
        AddVd(TABLES, tb_name_AF_M_A, tb_name_AF_M_B, key, iCount, 4.24 * (2 / Math.Sqrt(3)), 0.0)
        AddVd(TABLES, tb_name_AF_M_A, tb_name_AF_M_B, key, iCount, 2.67 * (2 / Math.Sqrt(3)), 0.0)
        AddVd(TABLES, tb_name_AF_M_A, tb_name_AF_M_B, key, iCount, 1.93 * (2 / Math.Sqrt(3)), 0.0)
        AddVd(TABLES, tb_name_AF_M_A, tb_name_AF_M_B, key, iCount, 1.43 * (2 / Math.Sqrt(3)), 0.0)
        AddVd(TABLES, tb_name_AF_M_A, tb_name_AF_M_B, key, iCount, 0.99 * (2 / Math.Sqrt(3)), 0.0)
        AddVd(TABLES, tb_name_AF_M_A, tb_name_AF_M_B, key, iCount, 0.73 * (2 / Math.Sqrt(3)), 0.0)
        AddVd(TABLES, tb_name_AF_M_A, tb_name_AF_M_B, key, iCount, 0.58 * (2 / Math.Sqrt(3)), 0.0)
        AddVd(TABLES, tb_name_AF_M_A, tb_name_AF_M_B, key, iCount, 0.48 * (2 / Math.Sqrt(3)), 0.0)
        AddVd(TABLES, tb_name_AF_M_A, tb_name_AF_M_B, key, iCount, 0.39 * (2 / Math.Sqrt(3)), 0.0)
        AddVd(TABLES, tb_name_AF_M_A, tb_name_AF_M_B, key, iCount, 0.31 * (2 / Math.Sqrt(3)), 0.0)


        ' The second layout key reuses the same twelve sizes and the same AddIt values. Only its
        ' AddVd series differs.
        key = "1/2/3"
        TABLES(tb_name_AF_M_A).add(key, New ArrayList)
        TABLES(tb_name_AF_M_A).item(key).add(6)
        TABLES(tb_name_AF_M_A).item(key).add(10)
        TABLES(tb_name_AF_M_A).item(key).add(16)
        TABLES(tb_name_AF_M_A).item(key).add(25)
        TABLES(tb_name_AF_M_A).item(key).add(35)
        TABLES(tb_name_AF_M_A).item(key).add(50)
        TABLES(tb_name_AF_M_A).item(key).add(70)
        TABLES(tb_name_AF_M_A).item(key).add(95)
        TABLES(tb_name_AF_M_A).item(key).add(120)
        TABLES(tb_name_AF_M_A).item(key).add(150)
        TABLES(tb_name_AF_M_A).item(key).add(185)
        TABLES(tb_name_AF_M_A).item(key).add(240)


        iCount = 0
        'καλώδια αλουμινίου με μόνωση XLPE_EPR με 1 πυρήνα
        AddIt(TABLES, tb_name_AF_M_A, tb_name_AF_M_B, key, iCount, 40)
        AddIt(TABLES, tb_name_AF_M_A, tb_name_AF_M_B, key, iCount, 55)
        AddIt(TABLES, tb_name_AF_M_A, tb_name_AF_M_B, key, iCount, 73)
        AddIt(TABLES, tb_name_AF_M_A, tb_name_AF_M_B, key, iCount, 96)
        AddIt(TABLES, tb_name_AF_M_A, tb_name_AF_M_B, key, iCount, 119)
        AddIt(TABLES, tb_name_AF_M_A, tb_name_AF_M_B, key, iCount, 143)
        AddIt(TABLES, tb_name_AF_M_A, tb_name_AF_M_B, key, iCount, 179)
        AddIt(TABLES, tb_name_AF_M_A, tb_name_AF_M_B, key, iCount, 216)
        AddIt(TABLES, tb_name_AF_M_A, tb_name_AF_M_B, key, iCount, 253)
        AddIt(TABLES, tb_name_AF_M_A, tb_name_AF_M_B, key, iCount, 287)
        AddIt(TABLES, tb_name_AF_M_A, tb_name_AF_M_B, key, iCount, 328)
        AddIt(TABLES, tb_name_AF_M_A, tb_name_AF_M_B, key, iCount, 395)


        iCount = 0
        ' Unlike the "1/1/1" series, these values are passed unscaled, so the first entry here is
        ' 12.2 rather than about 14.09.
        AddVd(TABLES, tb_name_AF_M_A, tb_name_AF_M_B, key, iCount, 12.2, 0.0)
        AddVd(TABLES, tb_name_AF_M_A, tb_name_AF_M_B, key, iCount, 6.84, 0.0)
        AddVd(TABLES, tb_name_AF_M_A, tb_name_AF_M_B, key, iCount, 4.24, 0.0)
        AddVd(TABLES, tb_name_AF_M_A, tb_name_AF_M_B, key, iCount, 2.67, 0.0)
        AddVd(TABLES, tb_name_AF_M_A, tb_name_AF_M_B, key, iCount, 1.93, 0.0)
        AddVd(TABLES, tb_name_AF_M_A, tb_name_AF_M_B, key, iCount, 1.43, 0.0)
        AddVd(TABLES, tb_name_AF_M_A, tb_name_AF_M_B, key, iCount, 0.99, 0.0)
        AddVd(TABLES, tb_name_AF_M_A, tb_name_AF_M_B, key, iCount, 0.73, 0.0)
        AddVd(TABLES, tb_name_AF_M_A, tb_name_AF_M_B, key, iCount, 0.58, 0.0)
        AddVd(TABLES, tb_name_AF_M_A, tb_name_AF_M_B, key, iCount, 0.48, 0.0)
        AddVd(TABLES, tb_name_AF_M_A, tb_name_AF_M_B, key, iCount, 0.39, 0.0)
        AddVd(TABLES, tb_name_AF_M_A, tb_name_AF_M_B, key, iCount, 0.31, 0.0)


        ' Stored in TABLES before it is filled. The later Adds are still visible through TABLES
        ' because the same dictionary object is held there. It maps a size directly to a value,
        ' and Dictionary.Add throws if a size is repeated.
        Dim tb_name_DC As New Dictionary(Of Double, Double)
        TABLES.Add("07BN4-AF_M_B_DC", tb_name_DC)
        ' The values use the same 2/√3 scaling as the "1/1/1" AddVd series. For size 6 the value
        ' is 12.2 × 1.1547 ≈ 14.09.
        tb_name_DC.Add(6, 12.2 * (2 / Math.Sqrt(3)))
        tb_name_DC.Add(10, 6.84 * (2 / Math.Sqrt(3)))
        tb_name_DC.Add(16, 4.24 * (2 / Math.Sqrt(3)))
        tb_name_DC.Add(25, 2.67 * (2 / Math.Sqrt(3)))
        tb_name_DC.Add(35, 1.93 * (2 / Math.Sqrt(3)))
        tb_name_DC.Add(50, 1.43 * (2 / Math.Sqrt(3)))
        tb_name_DC.Add(70, 0.99 * (2 / Math.Sqrt(3)))
        tb_name_DC.Add(95, 0.73 * (2 / Math.Sqrt(3)))
        tb_name_DC.Add(120, 0.58 * (2 / Math.Sqrt(3)))
        tb_name_DC.Add(150, 0.48 * (2 / Math.Sqrt(3)))
        tb_name_DC.Add(185, 0.39 * (2 / Math.Sqrt(3)))
        tb_name_DC.Add(240, 0.31 * (2 / Math.Sqrt(3)))
        tb_name_DC.Add(300, 12.2 * (2 / Math.Sqrt(3)))


        ' The function has no declared return type and always returns 0.
        Return 0

    End Function


    ''' <summary>
    ''' Appends one cable definition to cables. The cables argument is late-bound Object, so it only
    ''' needs Count and an Add that takes a key and a value.
    ''' </summary>
    Friend Sub AEI_FIRETEC_STANDARD(ByRef cables As Object)

        Dim CableColumnsFromTable As Hashtable = Nothing
        CableColumnsFromTable = New Hashtable

        ' The key is the current Count, so entries added this way get keys 0, 1, 2 and so on in
        ' call order. The Hashtable is added while still empty. Its keys filled in below are seen
        ' through cables because the same object is stored there.
        cables.Add(cables.Count, CableColumnsFromTable)

        CableColumnsFromTable.Add("description", "AEI FIRETEC STANDARD BS7629-1")
        CableColumnsFromTable.Add("description_en", "AEI FIRETEC STANDARD BS7629-1")
        CableColumnsFromTable.Add("description_new", "AEI FIRETEC STANDARD BS7629-1")
        CableColumnsFromTable.Add("description_new_en", "AEI FIRETEC STANDARD BS7629-1")
        CableColumnsFromTable.Add("short_description", "AEI FIRETEC")
        CableColumnsFromTable.Add("element", "Cu")
        CableColumnsFromTable.Add("core", "M")
        ' Both max temperatures are 250, the normal temperature is 90 and the minimum is 20.
        CableColumnsFromTable.Add("max_temperature1", 250)
        CableColumnsFromTable.Add("max_temperature2", 250)
        CableColumnsFromTable.Add("min_temperature", 20)
        CableColumnsFromTable.Add("normal_temperature", 90)
        ' k1 and k2 are both 143 for this cable.
        CableColumnsFromTable.Add("k1_PhaseFault", 143)
        CableColumnsFromTable.Add("k2_PhaseFault", 143)
        ' These values are key names, not data. Code that reads this entry would look up "4D2A",
        ' "4D2B" and "4D2B_DC", not the 07BN4 tables built above.
        CableColumnsFromTable.Add("table", "4D2")
        CableColumnsFromTable.Add("table_A", "4D2A")
        CableColumnsFromTable.Add("table_V", "4D2B")
        CableColumnsFromTable.Add("table_DC", "4D2B_DC")
        CableColumnsFromTable.Add("code", "AEI_FIRETEC/M/Cu")
        CableColumnsFromTable.Add("cpc_default", False)
        CableColumnsFromTable.Add("armour", "Όχι")
        CableColumnsFromTable.Add("armour_en", "No")
        CableColumnsFromTable.Add("FP", True)
        CableColumnsFromTable.Add("insulation", "XLPE")
        CableColumnsFromTable.Add("form_code", "O")
        ' The ItLimitsMin and ItLimitsMax pair gives a range from 1.5 to 4.0.
        CableColumnsFromTable.Add("ItLimitsMin", 1.5)
        CableColumnsFromTable.Add("ItLimitsMax", 4.0)
        CableColumnsFromTable.Add("table_value_cable_code", "PVC70/M/Cu")


        ' The categories array leaves out 4 and anything above 7.
        CableColumnsFromTable.Add("categories", New Integer() {1, 2, 3, 5, 6, 7})
        ' The method codes are stored as a fixed string array in the order listed here, and that
        ' order is not strictly sorted.
        CableColumnsFromTable.Add("methods", New String() {"A1_9", "A1_10", "A1_29", "A1_30", "A1_32", "A1_33", "A1_34", "A1_35", "A1_36", "A1_37", "E5_1", "E5_2", "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "F6_2", "F6_3", "D4_7", "D4_8", "D4_9", "D4_10", "G7_3", "G7_4", "H8_3", "H8_4", "I9_3", "I9_4", "K11_8", "K11_9", "K11_31", "K11_32", "K11_35", "K11_34", "K11_37", "K11_38", "K11_40", "K11_41", "M13_3", "M13_4"})

    End Sub


End Module
