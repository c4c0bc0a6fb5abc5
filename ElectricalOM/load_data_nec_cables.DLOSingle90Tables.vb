' Builds two named tables inside the caller's Hashtable and fills the first with four product
' entries. Each entry gets a 28-item size list from USA_Functions.AWGtomm2 and then three 28-value
' series passed to helpers in load_data_tables17. Every product follows the same order: create the
' ArrayList of sizes, reset row to 0, pass the AddIt values, reset row, pass the AddIt_Terminal
' values with "75", reset row, then pass the AddVdOther pairs with a final multiplier. Keys
' starting "1/" and "3/" carry different AddIt and AddIt_Terminal numbers, while keys ending
' "/1/1" and "/2/3" pass 2 or Math.Sqrt(3) as the last AddVdOther argument. Every
' load_data_tables17 call receives both table names, the current product key and the shared row
' variable, and AddDCtoTables runs once at the end.
Imports ElectricalOMCommon

Partial Public Module load_data_nec_cables
    ''' <summary>
    ''' Changes the caller's TABLES in place and returns nothing. TABLES must not already hold
    ''' "NEC-USA-DLO-90-S_A" or "NEC-USA-DLO-90-S_B", because Hashtable.Add throws ArgumentException
    ''' on a duplicate key, so a second run against the same Hashtable fails at the first Add. A
    ''' Nothing TABLES fails there as well, with a NullReferenceException.
    ''' </summary>
    Public Sub load_tablesNEC_DLO_90_SINGLE_USA(ByVal TABLES As Hashtable)

        ' Key of the table this sub fills directly. Every product entry below is added under
        ' TABLES(NAME) and nowhere else.
        Dim NAME As String = "NEC-USA-DLO-90-S_A"

        ' Key of the second table. This sub never writes into it directly; it only hands the name
        ' to each load_data_tables17 helper call, and appends "_DC" to it for the final
        ' AddDCtoTables call.
        Dim NAMEDC As String = "NEC-USA-DLO-90-S_B"
        ' Both inner Hashtables are registered before any product is built, so both keys already
        ' exist when any helper below is called with them. TABLES is a plain Hashtable, so
        ' TABLES(NAME) is typed Object, and the .add and .item calls on it are late-bound. They
        ' compile only with Option Strict Off and are resolved at run time.
        TABLES.Add(NAME, New Hashtable)
        TABLES.Add(NAMEDC, New Hashtable)
        ' Shared position counter passed to every helper call. It is set back to 0 before each
        ' series, so each series starts at position 0 and not wherever an earlier call may have
        ' left it.
        Dim row As Integer = 0
        ' Key of the first product. The four keys used here, "1/1/1", "1/2/3", "3/1/1" and
        ' "3/2/3", must stay distinct, because each one goes through Hashtable.Add on TABLES(NAME)
        ' and a repeat would throw.
        Dim product As String = "1/1/1"
        ' The size list is created before any helper is called with this product key, so
        ' TABLES(NAME)(product) already exists by then. Its 28 entries and the 28 values of each
        ' of the three series below share one order, so entry n of every series sits at the same
        ' position as size n.
        TABLES(NAME).add(product, New ArrayList)
        ' Each gauge goes through USA_Functions.AWGtomm2 before it is stored, so the list holds
        ' that function's return values and not the gauge labels. Gauges 14 to 1 are passed as
        ' integers. In AWG a smaller number is a larger conductor, so these first nine entries
        ' already run from smallest to largest.
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(14))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(12))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(10))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(8))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(6))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(4))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(3))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(2))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(1))
        ' The aught sizes are passed as strings. Unquoted, 1/0 would be read as a division by zero
        ' rather than a size, and 2/0 to 4/0 would also divide by zero. The quotes are what let
        ' AWGtomm2 receive four distinct sizes here.
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2("1/0"))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2("2/0"))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2("3/0"))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2("4/0"))
        ' From here the sizes are plain integers again, continuing the ascending order after 4/0.
        ' Values such as 262, 313, 444, 535, 646, 777, 929 and 1111 fall between the usual steps.
        ' They are ordinary entries, and each needs a matching value at the same position in every
        ' series below.
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(250))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(262))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(313))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(350))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(444))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(500))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(535))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(646))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(750))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(777))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(800))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(900))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(929))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(1000))
        ' Last of the 28 sizes, at position 27. Adding or removing a size here means adding or
        ' removing the value at the same position in the AddIt, AddIt_Terminal and AddVdOther
        ' series below, and in the other three product blocks if they are meant to stay alike.
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(1111))

        ' row is already 0 from its declaration. The reset keeps this block in the same shape as
        ' the later ones, where row has been passed to earlier calls.
        row = 0
        ' First of 28 AddIt values for this product, rising from 35 to 1167 in step with the
        ' sizes. By position, 35 goes with AWGtomm2(14), 68 at position 2 goes with AWGtomm2(10),
        ' and 1167 goes with AWGtomm2(1111).
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 35) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 52) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 68) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 90) 'A

        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 120) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 157) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 182) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 210) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 244) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 281) 'A

        ' The blank lines inside this series do not line up with size groups. The group starting
        ' here ends with 485 at position 13, which pairs with AWGtomm2(250), not with an aught
        ' size.
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 325) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 376) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 436) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 485) 'A

        ' Position 14, where 496 pairs with AWGtomm2(262). The remaining fourteen values cover the
        ' sizes from 262 to 1111.
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 496) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 562) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 600) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 701) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 749) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 770) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 867) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 954) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 966) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 990) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 1058) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 1078) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 1119) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 1167) 'A
        ' Reset before the second series so that it also starts at position 0.
        row = 0
        ' Second series: 28 values from 30 to 1028, each with the text "75" as its last argument.
        ' At every position the value is below the AddIt value for the same size, for example 30
        ' against 35 at AWGtomm2(14) and 1028 against 1167 at AWGtomm2(1111). Keep that relation
        ' when editing either list.
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 30, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 46, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 60, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 80, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 106, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 140, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 161, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 186, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 216, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 250, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 288, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 334, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 387, "75") 'A
        ' Position 13, paired with AWGtomm2(250). Its AddIt counterpart at the same position is
        ' 485.
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 430, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 439, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 498, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 532, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 621, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 663, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 681, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 766, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 843, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 853, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 874, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 933, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 950, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 986, "75") 'A
        ' Last value, at position 27. Counting from the reset gives 28 calls, matching the size
        ' list.
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 1028, "75") 'A


        ' Reset before the third series. Without it the AddVdOther pairs would not start level
        ' with the first size.
        row = 0
        ' Each call passes two Doubles and a final multiplier of 2. The first Double falls at
        ' every step, from 10.69419 at AWGtomm2(14) to 0.04718025 at AWGtomm2(1111). The second
        ' stays between about 0.158 and 0.101 but does not fall at every step; it rises from about
        ' 0.1367 at position 2 to 0.1425 at position 3.
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 10.69419, 0.15833333333333333, 2) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 6.919770000000001, 0.1475, 2) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 4.088955, 0.1366666666666667, 2) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 2.684032, 0.14250000000000002, 2) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 1.6880045000000004, 0.13916666666666666, 2) 'Resistivity
        ' Worked position 5, the AWGtomm2(4) size: AddIt 157, AddIt_Terminal 140, and here the
        ' pair 1.069419 and about 0.1308 with multiplier 2.
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 1.0694190000000001, 0.13083333333333333, 2) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.8597290000000001, 0.12833333333333333, 2) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.650039, 0.12333333333333332, 2) 'Resistivity
        ' The second Double rises again at this position, from about 0.1233 at position 7 to about
        ' 0.1258 at AWGtomm2(1). Keep this value in order with its neighbours when editing.
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.5137405, 0.12583333333333332, 2) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.4088955000000001, 0.11999999999999998, 2) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.34598850000000003, 0.11749999999999998, 2) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.26525785, 0.115, 2) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.21283535000000003, 0.1125, 2) 'Resistivity

        ' This call is position 13, the AWGtomm2(250) size. The blank line before it separates
        ' positions 0 to 12 (14 to 4/0) from the fifteen larger sizes.
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.17928495000000003, 0.1125, 2) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.17299425000000002, 0.1125, 2) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.14573455000000002, 0.1125, 2) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.13105625, 0.10916666666666668, 2) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.10484500000000002, 0.10916666666666668, 2) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.09331205000000001, 0.10666666666666667, 2) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.08806980000000002, 0.10666666666666667, 2) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.07443995, 0.10666666666666667, 2) 'Resistivity
        ' From here to position 25 the second Double stays at about 0.1042 while the first keeps
        ' falling, from 0.0650039 to 0.05556785.
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.0650039, 0.10416666666666667, 2) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.06395545000000001, 0.10416666666666667, 2) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.061858550000000005, 0.10416666666666667, 2) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.05661630000000001, 0.10416666666666667, 2) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.05556785, 0.10416666666666667, 2) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.051374050000000004, 0.10083333333333333, 2) 'Resistivity
        ' Last pair, at position 27, paired with AWGtomm2(1111). The two groups of AddVdOther
        ' calls, 13 and 15, add up to the 28 sizes.
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.04718025, 0.10083333333333333, 2) 'Resistivity


        ' Second product. Its size list and its AddIt and AddIt_Terminal values repeat the "1/1/1"
        ' block exactly. Only the AddVdOther multiplier changes, to Math.Sqrt(3).
        product = "1/2/3"
        ' product must hold a new key before this Add, because a key already in TABLES(NAME) makes
        ' it throw. Reassigning product also changes which entry every following helper call is
        ' given.
        TABLES(NAME).add(product, New ArrayList)
        ' The same 28 sizes, in the same order as in "1/1/1". Each product gets its own ArrayList
        ' from New, so editing this block leaves the other lists as they are.
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(14))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(12))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(10))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(8))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(6))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(4))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(3))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(2))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(1))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2("1/0"))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2("2/0"))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2("3/0"))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2("4/0"))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(250))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(262))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(313))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(350))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(444))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(500))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(535))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(646))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(750))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(777))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(800))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(900))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(929))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(1000))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(1111))


        ' Reset so the AddIt series for this product starts at position 0 again.
        row = 0
        ' The same 28 AddIt values as "1/1/1", from 35 to 1167. The numbers are written out again
        ' rather than shared, so a change meant for both products has to be made in both blocks.
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 35) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 52) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 68) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 90) 'A

        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 120) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 157) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 182) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 210) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 244) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 281) 'A

        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 325) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 376) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 436) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 485) 'A

        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 496) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 562) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 600) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 701) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 749) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 770) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 867) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 954) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 966) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 990) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 1058) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 1078) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 1119) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 1167) 'A
        ' Reset before the AddIt_Terminal series of this product.
        row = 0
        ' The same 30 to 1028 values and "75" as in "1/1/1", each still below the AddIt value at
        ' the same position.
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 30, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 46, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 60, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 80, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 106, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 140, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 161, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 186, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 216, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 250, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 288, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 334, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 387, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 430, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 439, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 498, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 532, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 621, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 663, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 681, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 766, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 843, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 853, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 874, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 933, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 950, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 986, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 1028, "75") 'A


        ' Reset before the AddVdOther series of this product.
        row = 0
        ' The same Double pairs as in "1/1/1", but the last argument is Math.Sqrt(3), about 1.732,
        ' computed at run time on each call. The multipliers 2 and √3 are the usual voltage-drop
        ' factors for a two-conductor loop and for a balanced three-phase line.
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 10.69419, 0.15833333333333333, Math.Sqrt(3)) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 6.919770000000001, 0.1475, Math.Sqrt(3)) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 4.088955, 0.1366666666666667, Math.Sqrt(3)) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 2.684032, 0.14250000000000002, Math.Sqrt(3)) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 1.6880045000000004, 0.13916666666666666, Math.Sqrt(3)) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 1.0694190000000001, 0.13083333333333333, Math.Sqrt(3)) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.8597290000000001, 0.12833333333333333, Math.Sqrt(3)) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.650039, 0.12333333333333332, Math.Sqrt(3)) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.5137405, 0.12583333333333332, Math.Sqrt(3)) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.4088955000000001, 0.11999999999999998, Math.Sqrt(3)) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.34598850000000003, 0.11749999999999998, Math.Sqrt(3)) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.26525785, 0.115, Math.Sqrt(3)) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.21283535000000003, 0.1125, Math.Sqrt(3)) 'Resistivity

        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.17928495000000003, 0.1125, Math.Sqrt(3)) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.17299425000000002, 0.1125, Math.Sqrt(3)) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.14573455000000002, 0.1125, Math.Sqrt(3)) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.13105625, 0.10916666666666668, Math.Sqrt(3)) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.10484500000000002, 0.10916666666666668, Math.Sqrt(3)) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.09331205000000001, 0.10666666666666667, Math.Sqrt(3)) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.08806980000000002, 0.10666666666666667, Math.Sqrt(3)) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.07443995, 0.10666666666666667, Math.Sqrt(3)) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.0650039, 0.10416666666666667, Math.Sqrt(3)) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.06395545000000001, 0.10416666666666667, Math.Sqrt(3)) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.061858550000000005, 0.10416666666666667, Math.Sqrt(3)) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.05661630000000001, 0.10416666666666667, Math.Sqrt(3)) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.05556785, 0.10416666666666667, Math.Sqrt(3)) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.051374050000000004, 0.10083333333333333, Math.Sqrt(3)) 'Resistivity
        ' Last pair for "1/2/3", at position 27, again 0.04718025 and about 0.1008, as in the
        ' first product.
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.04718025, 0.10083333333333333, Math.Sqrt(3)) 'Resistivity

        ' Third product. Its sizes and AddVdOther pairs, including the multiplier 2, repeat the
        ' first block, but AddIt and AddIt_Terminal use a lower set of numbers.
        product = "3/1/1"
        ' A fresh ArrayList under the new key. The earlier product lists stay reachable through
        ' their own keys in TABLES(NAME).
        TABLES(NAME).add(product, New ArrayList)
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(14))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(12))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(10))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(8))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(6))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(4))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(3))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(2))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(1))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2("1/0"))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2("2/0"))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2("3/0"))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2("4/0"))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(250))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(262))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(313))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(350))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(444))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(500))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(535))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(646))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(750))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(777))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(800))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(900))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(929))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(1000))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(1111))

        ' Reset so the lower AddIt series also starts level with AWGtomm2(14).
        row = 0
        ' 28 values from 21 to 728, each below the "1/" value at the same position, for example 21
        ' against 35 at AWGtomm2(14) and 728 against 1167 at AWGtomm2(1111). The ratio between the
        ' two sets is not fixed (21/35 is 0.6, 728/1167 is about 0.62), so one set cannot be
        ' rebuilt from the other by a single factor.
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 21) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 32) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 42) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 57) 'A

        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 76) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 99) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 115) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 131) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 151) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 173) 'A

        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 198) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 227) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 261) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 301) 'A

        ' Position 14, paired with AWGtomm2(262). The blank line before it comes after 301 at
        ' position 13, the AWGtomm2(250) size.
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 309) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 342) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 366) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 419) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 448) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 463) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 530) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 581) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 585) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 606) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 637) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 641) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 686) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 728) 'A
        ' Reset before this product's AddIt_Terminal series.
        row = 0
        ' 28 values from 18 to 641 with "75", each below the AddIt value at the same position. For
        ' example, at position 9 (AWGtomm2("1/0")) the AddIt value is 173 and this series has 153.
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 18, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 28, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 37, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 51, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 67, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 87, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 101, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 116, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 134, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 153, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 176, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 201, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 232, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 267, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 274, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 303, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 325, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 371, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 396, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 409, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 469, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 513, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 517, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 530, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 562, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 565, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 605, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 641, "75") 'A

        ' Reset before the third series of "3/1/1".
        row = 0
        ' The same pairs and multiplier 2 as in "1/1/1", so "3/1/1" differs from "1/1/1" only in
        ' its first two series.
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 10.69419, 0.15833333333333333, 2) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 6.919770000000001, 0.1475, 2) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 4.088955, 0.1366666666666667, 2) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 2.684032, 0.14250000000000002, 2) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 1.6880045000000004, 0.13916666666666666, 2) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 1.0694190000000001, 0.13083333333333333, 2) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.8597290000000001, 0.12833333333333333, 2) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.650039, 0.12333333333333332, 2) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.5137405, 0.12583333333333332, 2) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.4088955000000001, 0.11999999999999998, 2) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.34598850000000003, 0.11749999999999998, 2) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.26525785, 0.115, 2) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.21283535000000003, 0.1125, 2) 'Resistivity

        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.17928495000000003, 0.1125, 2) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.17299425000000002, 0.1125, 2) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.14573455000000002, 0.1125, 2) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.13105625, 0.10916666666666668, 2) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.10484500000000002, 0.10916666666666668, 2) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.09331205000000001, 0.10666666666666667, 2) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.08806980000000002, 0.10666666666666667, 2) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.07443995, 0.10666666666666667, 2) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.0650039, 0.10416666666666667, 2) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.06395545000000001, 0.10416666666666667, 2) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.061858550000000005, 0.10416666666666667, 2) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.05661630000000001, 0.10416666666666667, 2) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.05556785, 0.10416666666666667, 2) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.051374050000000004, 0.10083333333333333, 2) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.04718025, 0.10083333333333333, 2) 'Resistivity

        ' Fourth product. It uses the AddIt and AddIt_Terminal numbers of "3/1/1" with the
        ' Math.Sqrt(3) multiplier of "1/2/3", which covers all four combinations.
        product = "3/2/3"
        ' TABLES(NAME).item(product) is looked up again on each of the following adds. Each lookup
        ' returns the ArrayList created here, so all 28 sizes land in that one list.
        TABLES(NAME).add(product, New ArrayList)
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(14))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(12))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(10))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(8))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(6))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(4))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(3))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(2))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(1))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2("1/0"))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2("2/0"))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2("3/0"))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2("4/0"))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(250))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(262))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(313))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(350))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(444))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(500))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(535))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(646))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(750))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(777))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(800))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(900))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(929))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(1000))
        TABLES(NAME).item(product).add(USA_Functions.AWGtomm2(1111))


        ' Reset so the "3/2/3" AddIt values line up with the sizes just added.
        row = 0
        ' The same 21 to 728 values as in "3/1/1". Position 3, 57, goes with AWGtomm2(8).
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 21) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 32) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 42) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 57) 'A

        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 76) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 99) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 115) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 131) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 151) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 173) 'A

        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 198) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 227) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 261) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 301) 'A

        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 309) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 342) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 366) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 419) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 448) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 463) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 530) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 581) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 585) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 606) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 637) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 641) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 686) 'A
        load_data_tables17.AddIt(TABLES, NAME, NAMEDC, product, row, 728) 'A
        ' Reset before the AddIt_Terminal series of the last product.
        row = 0
        ' The same 18 to 641 values and "75" as in "3/1/1". Position 27, 641, sits below the 728
        ' AddIt value for AWGtomm2(1111).
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 18, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 28, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 37, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 51, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 67, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 87, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 101, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 116, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 134, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 153, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 176, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 201, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 232, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 267, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 274, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 303, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 325, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 371, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 396, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 409, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 469, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 513, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 517, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 530, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 562, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 565, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 605, "75") 'A
        load_data_tables17.AddIt_Terminal(TABLES, NAME, NAMEDC, product, row, 641, "75") 'A

        ' Last reset in the sub, before the final AddVdOther series.
        row = 0
        ' The same Double pairs as in every other product, with Math.Sqrt(3) as in "1/2/3". All
        ' four products pass identical first and second Doubles at every position.
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 10.69419, 0.15833333333333333, Math.Sqrt(3)) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 6.919770000000001, 0.1475, Math.Sqrt(3)) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 4.088955, 0.1366666666666667, Math.Sqrt(3)) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 2.684032, 0.14250000000000002, Math.Sqrt(3)) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 1.6880045000000004, 0.13916666666666666, Math.Sqrt(3)) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 1.0694190000000001, 0.13083333333333333, Math.Sqrt(3)) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.8597290000000001, 0.12833333333333333, Math.Sqrt(3)) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.650039, 0.12333333333333332, Math.Sqrt(3)) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.5137405, 0.12583333333333332, Math.Sqrt(3)) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.4088955000000001, 0.11999999999999998, Math.Sqrt(3)) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.34598850000000003, 0.11749999999999998, Math.Sqrt(3)) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.26525785, 0.115, Math.Sqrt(3)) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.21283535000000003, 0.1125, Math.Sqrt(3)) 'Resistivity

        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.17928495000000003, 0.1125, Math.Sqrt(3)) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.17299425000000002, 0.1125, Math.Sqrt(3)) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.14573455000000002, 0.1125, Math.Sqrt(3)) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.13105625, 0.10916666666666668, Math.Sqrt(3)) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.10484500000000002, 0.10916666666666668, Math.Sqrt(3)) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.09331205000000001, 0.10666666666666667, Math.Sqrt(3)) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.08806980000000002, 0.10666666666666667, Math.Sqrt(3)) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.07443995, 0.10666666666666667, Math.Sqrt(3)) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.0650039, 0.10416666666666667, Math.Sqrt(3)) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.06395545000000001, 0.10416666666666667, Math.Sqrt(3)) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.061858550000000005, 0.10416666666666667, Math.Sqrt(3)) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.05661630000000001, 0.10416666666666667, Math.Sqrt(3)) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.05556785, 0.10416666666666667, Math.Sqrt(3)) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.051374050000000004, 0.10083333333333333, Math.Sqrt(3)) 'Resistivity
        load_data_tables17.AddVdOther(TABLES, NAME, NAMEDC, product, row, 0.04718025, 0.10083333333333333, Math.Sqrt(3)) 'Resistivity

        ' Called once, after all four products are filled, so every product entry and every helper
        ' call above is already in place when it runs. It receives "NEC-USA-DLO-90-S_B_DC", built
        ' by appending "_DC" to NAMEDC, together with two literal True flags.
        AddDCtoTables(TABLES, NAMEDC & "_DC", True, True)

    End Sub
End Module
