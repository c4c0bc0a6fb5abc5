''' <summary>
''' Pick lists of the certificate pages and the schedule of test results. Lists read by the same
''' index stand side by side: bsens with bsens_value, bsen_type and bsen_kA; bsens_RCD with
''' bsens_RCD_value, bsen_RCD_type and bsen_RCD_IDn; typesOfWiring with typesOfWiringValue;
''' refMethods with refMethodsValue.
''' </summary>
Public Module Data

    ''' <summary>
    ''' Each entry begins with the code held at the same index of typesOfWiringValue, then " - " and
    ''' its wording; the codes run A to H, then O.
    ''' </summary>
    Public ReadOnly typesOfWiring As New List(Of String) From {
        "A - Thermoplastic insulated/sheathed cables",
        "B - Thermoplastic cables in metallic conduit",
        "C - Thermoplastic cables in non-metallic conduit",
        "D - Thermoplastic cables in metallic trunking",
        "E - Thermoplastic cables in non-metallic trunking",
        "F - Thermoplastic/SWA cables",
        "G - Thermosetting/SWA cables",
        "H - Mineral-insulated cables",
        "O - Other"}
    ''' <summary>
    ''' Nine codes, one per typesOfWiring entry; adding, removing or reordering an entry in only one
    ''' of the two lists shifts every pairing after it.
    ''' </summary>
    Public ReadOnly typesOfWiringValue As New List(Of String) From {"A", "B", "C", "D", "E", "F", "G", "H", "O"}

    ''' <summary>
    ''' The last four codes are the numbers 100 to 103, so the code is all the text before " - ",
    ''' not just the first character.
    ''' </summary>
    Public ReadOnly refMethods As New List(Of String) From {
        "A - Enclosed in conduit in thermally insulating wall",
        "B - Enclosed in conduit on a wall or in trunking",
        "C - Clipped direct",
        "D - In ducts in the ground or direct in the ground",
        "E - In free air, multicore cable",
        "F - In free air, single-core cables touching",
        "G - In free air, single-core cables spaced",
        "100 - In a stud wall, clipped to a joist, not covered by insulation",
        "101 - In a stud wall, clipped to a joist, covered by insulation up to 100 mm",
        "102 - In a stud wall, touching the inner wall surface",
        "103 - In a stud wall, surrounded by thermal insulation"}
    ''' <summary>
    ''' Eleven codes, in the same order as the eleven refMethods entries.
    ''' </summary>
    Public ReadOnly refMethodsValue As New List(Of String) From {"A", "B", "C", "D", "E", "F", "G", "100", "101", "102", "103"}

    ''' <summary>
    ''' Built once, when the module is first used. Enumerable.Range(1, 72) takes a start and a
    ''' count, so it gives the strings "1" to "72".
    ''' </summary>
    Public ReadOnly circuitNos As List(Of String) = Enumerable.Range(1, 72).Select(Function(i) CStr(i)).ToList()

    ''' <summary>
    ''' Sizes are kept as text in ascending order, and the smallest is written "1.0", not "1".
    ''' </summary>
    Public ReadOnly lives As New List(Of String) From {"1.0", "1.5", "2.5", "4", "6", "10", "16", "25", "35", "50", "70", "95", "120", "150", "185", "240", "300"}
    ''' <summary>
    ''' Same sizes as lives plus "N/A" at the end, so an index into lives picks the same size here.
    ''' </summary>
    Public ReadOnly cpcs As New List(Of String) From {"1.0", "1.5", "2.5", "4", "6", "10", "16", "25", "35", "50", "70", "95", "120", "150", "185", "240", "300", "N/A"}

    Public ReadOnly maxTimes As New List(Of String) From {"0.1", "0.2", "0.4", "1", "5"}
    Public ReadOnly InsulationVoltages As New List(Of String) From {"250", "500", "1000"}

    Public ReadOnly RCDIDns As New List(Of String) From {"10", "30", "100", "300", "500"}
    Public ReadOnly RCDBSENs As New List(Of String) From {"61008", "61009", "62423", "60947-2", "N/A"}
    Public ReadOnly RCDBTypes As New List(Of String) From {"AC", "A", "F", "B", "S", "N/A"}

    Public ReadOnly bsens As New List(Of String) From {
        "BS EN 60898 MCB Type B",
        "BS EN 60898 MCB Type C",
        "BS EN 60898 MCB Type D",
        "BS EN 61009 RCBO Type B",
        "BS EN 61009 RCBO Type C",
        "BS EN 60947-2 MCCB",
        "BS 88-2 Fuse gG",
        "BS 88-3 Fuse",
        "BS 1361 Fuse",
        "BS 1362 Fuse",
        "BS 3036 Semi-enclosed fuse",
        "BS 3871 MCB Type 1",
        "BS 3871 MCB Type 2",
        "BS 3871 MCB Type 3"}
    ''' <summary>
    ''' Indexes 0 to 2 all give "60898 MCB" and differ only in bsen_type (B, C, D).
    ''' </summary>
    Public ReadOnly bsens_value As New List(Of String) From {"60898 MCB", "60898 MCB", "60898 MCB", "61009 RCBO", "61009 RCBO", "60947-2", "88-2", "88-3", "1361", "1362", "3036", "3871 MCB", "3871 MCB", "3871 MCB"}
    ''' <summary>
    ''' For example, index 6, "BS 88-2 Fuse gG", gives value "88-2", type "gG" and kA "50".
    ''' </summary>
    Public ReadOnly bsen_type As New List(Of String) From {"B", "C", "D", "B", "C", "N/A", "gG", "gG", "II", "N/A", "S1A", "1", "2", "3"}
    ''' <summary>
    ''' All four lists hold fourteen entries, so a new device needs an entry in each of them at the
    ''' same index.
    ''' </summary>
    Public ReadOnly bsen_kA As New List(Of String) From {"6", "6", "6", "6", "6", "25", "50", "16", "33", "6", "1", "3", "3", "3"}

    ''' <summary>
    ''' Has no companion list, so no index pairing applies to it.
    ''' </summary>
    Public ReadOnly bsens_withSwitch As New List(Of String) From {
        "BS EN 60947-3 Switch-disconnector",
        "BS EN 60669-2-4 Isolating switch",
        "BS EN 61008 RCCB",
        "BS EN 61009 RCBO",
        "BS EN 60898 MCB",
        "BS EN 60947-2 MCCB",
        "BS 88-2 Fuse",
        "BS 88-3 Fuse",
        "BS 1361 Fuse"}

    Public ReadOnly bsens_RCD As New List(Of String) From {
        "BS EN 61008 RCCB Type AC 30 mA",
        "BS EN 61008 RCCB Type A 30 mA",
        "BS EN 61008 RCCB Type AC 100 mA",
        "BS EN 61008 RCCB Type A 100 mA S",
        "BS EN 61009 RCBO Type AC 30 mA",
        "BS EN 61009 RCBO Type A 30 mA",
        "BS EN 62423 RCD Type B 30 mA",
        "BS EN 62423 RCD Type F 30 mA"}
    ''' <summary>
    ''' Eight entries, like bsens_RCD and the two lists below.
    ''' </summary>
    Public ReadOnly bsens_RCD_value As New List(Of String) From {"61008", "61008", "61008", "61008", "61009", "61009", "62423", "62423"}
    ''' <summary>
    ''' For example, index 3 gives type "S" and IDn "100".
    ''' </summary>
    Public ReadOnly bsen_RCD_type As New List(Of String) From {"AC", "A", "AC", "S", "AC", "A", "B", "F"}
    Public ReadOnly bsen_RCD_IDn As New List(Of String) From {"30", "30", "100", "100", "30", "30", "30", "30"}

End Module
