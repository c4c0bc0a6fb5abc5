' Fills a caller-supplied Hashtable with two new sub-tables and populates them for six string
' keys. For each key, a list of two sizes (25 and 35) goes into the first sub-table. Two AddIt
' calls and two AddVdOther calls then pass one number per size, together with both sub-table names
' and the col counter.
Partial Module load_cables_other

	''' <summary>
	''' Hashtable.Add throws if either name is already present, so this can run only once per TABLES
	''' instance, and it always returns 0.
	''' </summary>
	Friend Function load_tablesConscentricLSZHSingleCoreBS7870(ByVal TABLES As Hashtable)

		Dim t2 As String = "BS7870LSZHS_A"
		Dim t3 As String = "BS7870LSZHS_B"

		TABLES.Add(t2, New Hashtable)
		TABLES.Add(t3, New Hashtable)

		Dim col As Integer
		col = 0
		Dim Vs As String = "1/1/1"
		' Hashtable items are Object, so add and item here are late-bound; the two sizes come in
		' the same order as each pair of values passed below.
		TABLES(t2).add(Vs, New ArrayList)
		TABLES(t2).item(Vs).add(25)
		TABLES(t2).item(Vs).add(35)
		' col goes back to 0 before each run of calls, so every run starts from zero.
		col = 0
		AddIt(TABLES, t2, t3, Vs, col, 119.0)
		AddIt(TABLES, t2, t3, Vs, col, 147.0)
		col = 0
		AddVdOther(TABLES, t2, t3, Vs, col, 1.439, 0.000, 2)
		AddVdOther(TABLES, t2, t3, Vs, col, 1.041, 0.000, 2)


		Vs = "1/2/3"
		TABLES(t2).add(Vs, New ArrayList)
		TABLES(t2).item(Vs).add(25)
		TABLES(t2).item(Vs).add(35)
		col = 0
		AddIt(TABLES, t2, t3, Vs, col, 90.0)
		AddIt(TABLES, t2, t3, Vs, col, 112.0)
		col = 0
		' Keys ending in 2/3 pass Math.Sqrt(3), about 1.732, as the last argument, where keys
		' ending in 1/1 pass 2.
		AddVdOther(TABLES, t2, t3, Vs, col, 1.439, 0.000, Math.Sqrt(3))
		AddVdOther(TABLES, t2, t3, Vs, col, 1.041, 0.000, Math.Sqrt(3))


		Vs = "3/1/1"
		TABLES(t2).add(Vs, New ArrayList)
		TABLES(t2).item(Vs).add(25)
		TABLES(t2).item(Vs).add(35)
		col = 0
		AddIt(TABLES, t2, t3, Vs, col, 105.0)
		AddIt(TABLES, t2, t3, Vs, col, 128.0)
		col = 0
		AddVdOther(TABLES, t2, t3, Vs, col, 1.439, 0.000, 2)
		AddVdOther(TABLES, t2, t3, Vs, col, 1.041, 0.000, 2)


		Vs = "3/2/3"
		TABLES(t2).add(Vs, New ArrayList)
		TABLES(t2).item(Vs).add(25)
		TABLES(t2).item(Vs).add(35)
		col = 0
		AddIt(TABLES, t2, t3, Vs, col, 84.0)
		AddIt(TABLES, t2, t3, Vs, col, 103.0)
		col = 0
		AddVdOther(TABLES, t2, t3, Vs, col, 1.439, 0.000, Math.Sqrt(3))
		AddVdOther(TABLES, t2, t3, Vs, col, 1.041, 0.000, Math.Sqrt(3))


		Vs = "13/1/1"
		TABLES(t2).add(Vs, New ArrayList)
		TABLES(t2).item(Vs).add(25)
		TABLES(t2).item(Vs).add(35)
		col = 0
		AddIt(TABLES, t2, t3, Vs, col, 127.0)
		AddIt(TABLES, t2, t3, Vs, col, 158.0)
		col = 0
		AddVdOther(TABLES, t2, t3, Vs, col, 1.439, 0.000, 2)
		AddVdOther(TABLES, t2, t3, Vs, col, 1.041, 0.000, 2)


		Vs = "13/2/3"
		TABLES(t2).add(Vs, New ArrayList)
		TABLES(t2).item(Vs).add(25)
		TABLES(t2).item(Vs).add(35)
		col = 0
		AddIt(TABLES, t2, t3, Vs, col, 97.0)
		AddIt(TABLES, t2, t3, Vs, col, 120.0)
		col = 0
		AddVdOther(TABLES, t2, t3, Vs, col, 1.439, 0.000, Math.Sqrt(3))
		AddVdOther(TABLES, t2, t3, Vs, col, 1.041, 0.000, Math.Sqrt(3))

		Return 0
	End Function


End Module
