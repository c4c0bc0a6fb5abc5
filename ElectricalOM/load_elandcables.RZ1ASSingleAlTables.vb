' Fills a shared Hashtable with two lookup tables stored under the names "RZ1(AS)/S/Al_A" and
' "RZ1(AS)/S/Al_B". For four keys ("1/1/1", "1/2/3", "24/1/1", "24/2/3"), the function stores a
' list of 14 sizes directly in table A. It then makes two batches of 14 calls for that key: one to
' AddIt and one to AddVdOther. Each batch passes both table names and the key, and each value at
' position n lines up with the n-th size in the list. The counter rn is set back to 0 before each
' batch.
Imports ElectricalOMCommon.LogFile
Imports ElectricalOMCommon.functions
Imports ElectricalOMCommon.functionsSql

Partial Module load_elandcables

	''' <summary>
	''' TABLES must not already contain either table name, because Hashtable.Add throws an
	''' ArgumentException on a duplicate key. Calling this function twice on the same TABLES
	''' therefore fails at the first Add. The parameter is untyped, so TABLES(name) comes back as
	''' Object, and the .add/.item calls below are late-bound.
	''' </summary>
	Public Function load_tablesElandRZ1_AS_S_Al(ByVal TABLES As Hashtable)

		' These strings are the keys under which the two tables are stored in TABLES. Hashtable
		' keys are case-sensitive by default, so lookups elsewhere must match this exact spelling.
		Dim table_nameA As String = "RZ1(AS)/S/Al_A"
		Dim table_nameB As String = "RZ1(AS)/S/Al_B"

		' Table B is created empty here and this function never writes to it directly; only AddIt
		' and AddVdOther receive its name.
		TABLES.Add(table_nameA, New Hashtable)
		TABLES.Add(table_nameB, New Hashtable)
		' rn is passed to every AddIt and AddVdOther call, so it is the only state the calls in
		' one batch share.
		Dim rn As Integer = 0

		Dim key As String

		' The key "1/1/1" is the first of four blocks, and all four follow the same order: create
		' the size list, then run the AddIt batch, then run the AddVdOther batch.
		key = "1/1/1"
		' The list is added to table A before any helper call, because .item(key) returns Nothing
		' for a missing key and the late-bound .add on it would then fail.
		TABLES(table_nameA).add(key, New ArrayList)
		' The 14 sizes run in ascending order from 16 to 630, and every key gets the same list.
		' Each later batch must therefore hold exactly 14 values in this same order.
		TABLES(table_nameA).item(key).add(16)
		TABLES(table_nameA).item(key).add(25)
		TABLES(table_nameA).item(key).add(35)
		TABLES(table_nameA).item(key).add(50)
		TABLES(table_nameA).item(key).add(70)
		TABLES(table_nameA).item(key).add(95)
		TABLES(table_nameA).item(key).add(120)
		TABLES(table_nameA).item(key).add(150)
		TABLES(table_nameA).item(key).add(185)
		TABLES(table_nameA).item(key).add(240)
		TABLES(table_nameA).item(key).add(300)
		TABLES(table_nameA).item(key).add(400)
		TABLES(table_nameA).item(key).add(500)
		TABLES(table_nameA).item(key).add(630)

		' rn is reset to 0 so that this batch starts from the same counter value as every other
		' batch. For example, 79 is paired with size 16 and 899 with size 630.
		rn = 0
		AddIt(TABLES, table_nameA, table_nameB, key, rn, 79)
		AddIt(TABLES, table_nameA, table_nameB, key, rn, 103)
		AddIt(TABLES, table_nameA, table_nameB, key, rn, 129)
		AddIt(TABLES, table_nameA, table_nameB, key, rn, 159)
		AddIt(TABLES, table_nameA, table_nameB, key, rn, 206)
		AddIt(TABLES, table_nameA, table_nameB, key, rn, 253)
		AddIt(TABLES, table_nameA, table_nameB, key, rn, 296)
		AddIt(TABLES, table_nameA, table_nameB, key, rn, 343)
		AddIt(TABLES, table_nameA, table_nameB, key, rn, 395)
		AddIt(TABLES, table_nameA, table_nameB, key, rn, 471)
		AddIt(TABLES, table_nameA, table_nameB, key, rn, 547)
		AddIt(TABLES, table_nameA, table_nameB, key, rn, 663)
		AddIt(TABLES, table_nameA, table_nameB, key, rn, 770)
		AddIt(TABLES, table_nameA, table_nameB, key, rn, 899)

		' rn is reset again between the AddIt and AddVdOther batches; skipping this would carry
		' over whatever value the AddIt batch left in it.
		rn = 0
		' The values fall from 2.45 at size 16 to 0.06 at size 630. The "1/1/1" and "24/1/1" keys
		' pass no optional arguments, so both use the helper's defaults.
		AddVdOther(TABLES, table_nameA, table_nameB, key, rn, 2.45)
		AddVdOther(TABLES, table_nameA, table_nameB, key, rn, 1.54)
		AddVdOther(TABLES, table_nameA, table_nameB, key, rn, 1.11)
		AddVdOther(TABLES, table_nameA, table_nameB, key, rn, 0.82)
		AddVdOther(TABLES, table_nameA, table_nameB, key, rn, 0.57)
		AddVdOther(TABLES, table_nameA, table_nameB, key, rn, 0.41)
		AddVdOther(TABLES, table_nameA, table_nameB, key, rn, 0.32)
		AddVdOther(TABLES, table_nameA, table_nameB, key, rn, 0.26)
		AddVdOther(TABLES, table_nameA, table_nameB, key, rn, 0.21)
		AddVdOther(TABLES, table_nameA, table_nameB, key, rn, 0.16)
		AddVdOther(TABLES, table_nameA, table_nameB, key, rn, 0.13)
		AddVdOther(TABLES, table_nameA, table_nameB, key, rn, 0.1)
		AddVdOther(TABLES, table_nameA, table_nameB, key, rn, 0.08)
		AddVdOther(TABLES, table_nameA, table_nameB, key, rn, 0.06)

		' This block repeats the "1/1/1" sizes and AddIt values; it differs only in the extra
		' argument passed in its AddVdOther batch.
		key = "1/2/3"
		TABLES(table_nameA).add(key, New ArrayList)
		TABLES(table_nameA).item(key).add(16)
		TABLES(table_nameA).item(key).add(25)
		TABLES(table_nameA).item(key).add(35)
		TABLES(table_nameA).item(key).add(50)
		TABLES(table_nameA).item(key).add(70)
		TABLES(table_nameA).item(key).add(95)
		TABLES(table_nameA).item(key).add(120)
		TABLES(table_nameA).item(key).add(150)
		TABLES(table_nameA).item(key).add(185)
		TABLES(table_nameA).item(key).add(240)
		TABLES(table_nameA).item(key).add(300)
		TABLES(table_nameA).item(key).add(400)
		TABLES(table_nameA).item(key).add(500)
		TABLES(table_nameA).item(key).add(630)

		' These AddIt values are the same as the ones for "1/1/1" (79 to 899); only the key under
		' which they are stored changes.
		rn = 0
		AddIt(TABLES, table_nameA, table_nameB, key, rn, 79)
		AddIt(TABLES, table_nameA, table_nameB, key, rn, 103)
		AddIt(TABLES, table_nameA, table_nameB, key, rn, 129)
		AddIt(TABLES, table_nameA, table_nameB, key, rn, 159)
		AddIt(TABLES, table_nameA, table_nameB, key, rn, 206)
		AddIt(TABLES, table_nameA, table_nameB, key, rn, 253)
		AddIt(TABLES, table_nameA, table_nameB, key, rn, 296)
		AddIt(TABLES, table_nameA, table_nameB, key, rn, 343)
		AddIt(TABLES, table_nameA, table_nameB, key, rn, 395)
		AddIt(TABLES, table_nameA, table_nameB, key, rn, 471)
		AddIt(TABLES, table_nameA, table_nameB, key, rn, 547)
		AddIt(TABLES, table_nameA, table_nameB, key, rn, 663)
		AddIt(TABLES, table_nameA, table_nameB, key, rn, 770)
		AddIt(TABLES, table_nameA, table_nameB, key, rn, 899)

		rn = 0
		' The empty argument leaves the optional parameter before it at its default, and
		' Math.Sqrt(3) (about 1.732) fills the one after. This pair appears only for the "/2/3"
		' keys; the "/1/1" keys omit both.
		AddVdOther(TABLES, table_nameA, table_nameB, key, rn, 2.45, , Math.Sqrt(3))
		AddVdOther(TABLES, table_nameA, table_nameB, key, rn, 1.54, , Math.Sqrt(3))
		AddVdOther(TABLES, table_nameA, table_nameB, key, rn, 1.11, , Math.Sqrt(3))
		AddVdOther(TABLES, table_nameA, table_nameB, key, rn, 0.82, , Math.Sqrt(3))
		AddVdOther(TABLES, table_nameA, table_nameB, key, rn, 0.57, , Math.Sqrt(3))
		AddVdOther(TABLES, table_nameA, table_nameB, key, rn, 0.41, , Math.Sqrt(3))
		AddVdOther(TABLES, table_nameA, table_nameB, key, rn, 0.32, , Math.Sqrt(3))
		AddVdOther(TABLES, table_nameA, table_nameB, key, rn, 0.26, , Math.Sqrt(3))
		AddVdOther(TABLES, table_nameA, table_nameB, key, rn, 0.21, , Math.Sqrt(3))
		AddVdOther(TABLES, table_nameA, table_nameB, key, rn, 0.16, , Math.Sqrt(3))
		AddVdOther(TABLES, table_nameA, table_nameB, key, rn, 0.13, , Math.Sqrt(3))
		AddVdOther(TABLES, table_nameA, table_nameB, key, rn, 0.1, , Math.Sqrt(3))
		AddVdOther(TABLES, table_nameA, table_nameB, key, rn, 0.08, , Math.Sqrt(3))
		AddVdOther(TABLES, table_nameA, table_nameB, key, rn, 0.06, , Math.Sqrt(3))

		'----------------------------------------------------------------------
		key = "24/1/1"
		' The sizes are the same as in the "1/..." blocks, while the AddIt values below are
		' smaller.
		TABLES(table_nameA).add(key, New ArrayList)
		TABLES(table_nameA).item(key).add(16)
		TABLES(table_nameA).item(key).add(25)
		TABLES(table_nameA).item(key).add(35)
		TABLES(table_nameA).item(key).add(50)
		TABLES(table_nameA).item(key).add(70)
		TABLES(table_nameA).item(key).add(95)
		TABLES(table_nameA).item(key).add(120)
		TABLES(table_nameA).item(key).add(150)
		TABLES(table_nameA).item(key).add(185)
		TABLES(table_nameA).item(key).add(240)
		TABLES(table_nameA).item(key).add(300)
		TABLES(table_nameA).item(key).add(400)
		TABLES(table_nameA).item(key).add(500)
		TABLES(table_nameA).item(key).add(630)

		' Compared with "1/1/1", the values here are lower at every size: 71 against 79 at size
		' 16, and 517 against 899 at size 630.
		rn = 0
		AddIt(TABLES, table_nameA, table_nameB, key, rn, 71)
		AddIt(TABLES, table_nameA, table_nameB, key, rn, 90)
		AddIt(TABLES, table_nameA, table_nameB, key, rn, 108)
		AddIt(TABLES, table_nameA, table_nameB, key, rn, 128)
		AddIt(TABLES, table_nameA, table_nameB, key, rn, 158)
		AddIt(TABLES, table_nameA, table_nameB, key, rn, 186)
		AddIt(TABLES, table_nameA, table_nameB, key, rn, 211)
		AddIt(TABLES, table_nameA, table_nameB, key, rn, 238)
		AddIt(TABLES, table_nameA, table_nameB, key, rn, 267)
		AddIt(TABLES, table_nameA, table_nameB, key, rn, 307)
		AddIt(TABLES, table_nameA, table_nameB, key, rn, 346)
		AddIt(TABLES, table_nameA, table_nameB, key, rn, 405)
		AddIt(TABLES, table_nameA, table_nameB, key, rn, 456)
		AddIt(TABLES, table_nameA, table_nameB, key, rn, 517)

		' This AddVdOther batch repeats the "1/1/1" values and also passes no optional arguments.
		rn = 0
		AddVdOther(TABLES, table_nameA, table_nameB, key, rn, 2.45)
		AddVdOther(TABLES, table_nameA, table_nameB, key, rn, 1.54)
		AddVdOther(TABLES, table_nameA, table_nameB, key, rn, 1.11)
		AddVdOther(TABLES, table_nameA, table_nameB, key, rn, 0.82)
		AddVdOther(TABLES, table_nameA, table_nameB, key, rn, 0.57)
		AddVdOther(TABLES, table_nameA, table_nameB, key, rn, 0.41)
		AddVdOther(TABLES, table_nameA, table_nameB, key, rn, 0.32)
		AddVdOther(TABLES, table_nameA, table_nameB, key, rn, 0.26)
		AddVdOther(TABLES, table_nameA, table_nameB, key, rn, 0.21)
		AddVdOther(TABLES, table_nameA, table_nameB, key, rn, 0.16)
		AddVdOther(TABLES, table_nameA, table_nameB, key, rn, 0.13)
		AddVdOther(TABLES, table_nameA, table_nameB, key, rn, 0.1)
		AddVdOther(TABLES, table_nameA, table_nameB, key, rn, 0.08)
		AddVdOther(TABLES, table_nameA, table_nameB, key, rn, 0.06)

		'----------------------------------------------------------------------
		key = "24/2/3"
		' This last key mirrors "1/2/3" in form: the same sizes, its own AddIt values, and the
		' Math.Sqrt(3) argument in its AddVdOther batch.
		TABLES(table_nameA).add(key, New ArrayList)
		TABLES(table_nameA).item(key).add(16)
		TABLES(table_nameA).item(key).add(25)
		TABLES(table_nameA).item(key).add(35)
		TABLES(table_nameA).item(key).add(50)
		TABLES(table_nameA).item(key).add(70)
		TABLES(table_nameA).item(key).add(95)
		TABLES(table_nameA).item(key).add(120)
		TABLES(table_nameA).item(key).add(150)
		TABLES(table_nameA).item(key).add(185)
		TABLES(table_nameA).item(key).add(240)
		TABLES(table_nameA).item(key).add(300)
		TABLES(table_nameA).item(key).add(400)
		TABLES(table_nameA).item(key).add(500)
		TABLES(table_nameA).item(key).add(630)

		rn = 0
		' These values are the lowest of the four keys at every size, for example 59 at size 16
		' and 426 at size 630.
		AddIt(TABLES, table_nameA, table_nameB, key, rn, 59)
		AddIt(TABLES, table_nameA, table_nameB, key, rn, 75)
		AddIt(TABLES, table_nameA, table_nameB, key, rn, 90)
		AddIt(TABLES, table_nameA, table_nameB, key, rn, 106)
		AddIt(TABLES, table_nameA, table_nameB, key, rn, 130)
		AddIt(TABLES, table_nameA, table_nameB, key, rn, 154)
		AddIt(TABLES, table_nameA, table_nameB, key, rn, 174)
		AddIt(TABLES, table_nameA, table_nameB, key, rn, 197)
		AddIt(TABLES, table_nameA, table_nameB, key, rn, 220)
		AddIt(TABLES, table_nameA, table_nameB, key, rn, 253)
		AddIt(TABLES, table_nameA, table_nameB, key, rn, 286)
		AddIt(TABLES, table_nameA, table_nameB, key, rn, 333)
		AddIt(TABLES, table_nameA, table_nameB, key, rn, 376)
		AddIt(TABLES, table_nameA, table_nameB, key, rn, 426)

		rn = 0
		' This batch matches the "1/2/3" batch value for value, including the skipped optional
		' argument and the trailing Math.Sqrt(3).
		AddVdOther(TABLES, table_nameA, table_nameB, key, rn, 2.45, , Math.Sqrt(3))
		AddVdOther(TABLES, table_nameA, table_nameB, key, rn, 1.54, , Math.Sqrt(3))
		AddVdOther(TABLES, table_nameA, table_nameB, key, rn, 1.11, , Math.Sqrt(3))
		AddVdOther(TABLES, table_nameA, table_nameB, key, rn, 0.82, , Math.Sqrt(3))
		AddVdOther(TABLES, table_nameA, table_nameB, key, rn, 0.57, , Math.Sqrt(3))
		AddVdOther(TABLES, table_nameA, table_nameB, key, rn, 0.41, , Math.Sqrt(3))
		AddVdOther(TABLES, table_nameA, table_nameB, key, rn, 0.32, , Math.Sqrt(3))
		AddVdOther(TABLES, table_nameA, table_nameB, key, rn, 0.26, , Math.Sqrt(3))
		AddVdOther(TABLES, table_nameA, table_nameB, key, rn, 0.21, , Math.Sqrt(3))
		AddVdOther(TABLES, table_nameA, table_nameB, key, rn, 0.16, , Math.Sqrt(3))
		AddVdOther(TABLES, table_nameA, table_nameB, key, rn, 0.13, , Math.Sqrt(3))
		AddVdOther(TABLES, table_nameA, table_nameB, key, rn, 0.1, , Math.Sqrt(3))
		AddVdOther(TABLES, table_nameA, table_nameB, key, rn, 0.08, , Math.Sqrt(3))
		AddVdOther(TABLES, table_nameA, table_nameB, key, rn, 0.06, , Math.Sqrt(3))

		' The function has no declared return type, so the constant 0 is returned as Object. No
		' path in the function returns any other value; failures surface only as exceptions from
		' Add or from the helpers.
		Return 0
	End Function

End Module
