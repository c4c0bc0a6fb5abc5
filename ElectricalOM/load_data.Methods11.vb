' Fills the entries for method 11 in methods, a Hashtable whose values are themselves Hashtables
' of named values under keys such as "K11_5". The first part writes nine values into each of K11_1
' to K11_19, which the caller must already have placed in methods. The second part runs only when
' ElectricalCalc is True and creates K11_25 to K11_42 itself. Entries come in groups: one
' single-phase entry followed by one or two three-phase entries, linked through "1phase_sm". From
' K11_31 on, each entry also carries two tables that name other entries of this method as
' "method/submethod/phase" strings; they hold only strings, not the entries themselves.
Imports System.ComponentModel
Imports System.Web
Imports DevExpress.Utils.DialogRunners
Imports DevExpress.XtraPrinting.Drawing
Imports ElectricalOMCommon.Electrical2OMeditionFunctions
Imports MathNet.Numerics
Imports Newtonsoft.Json
Imports UKForms


Partial Public Module load_data

	''' <summary>
	''' Fills the method 11 entries of methods. Entries K11_1 to K11_19 must already exist as
	''' Hashtables before this runs. If one is missing, Item returns Nothing and the late-bound add
	''' on it throws. Every add here is Hashtable.Add, which throws ArgumentException for a key
	''' already present, so running this twice over the same table fails at the first entry.
	''' </summary>
	Private Sub addMethods11(ByRef methods As Hashtable)

		' K11_1 to K11_3 form a group: one single-phase entry followed by three-phase entries. All
		' three store "1" as "1phase_sm", the submethod of the single-phase entry. K11_2 and K11_3
		' differ only in "info_code".
		methods.Item("K11_1").add("method", 11)
		' "submethod" is an Integer equal to the number after the underscore in the entry's key,
		' here 1 for "K11_1". This holds for every entry filled in this method, so a table value
		' such as "11/1/1" names exactly one key, "K11_1".
		methods.Item("K11_1").add("submethod", 1)
		' "info_code" is a String shared by entries with different cable codes. In K11_1 to
		' K11_30, the single-phase entry and the first three-phase entry of a group both store
		' "11_1", so info_code alone cannot tell them apart; "phase" does.
		methods.Item("K11_1").add("info_code", "11_1")
		' "phase" is 1 or 3 in every entry. The last part of each table value, "/1" or "/3",
		' matches the "phase" of the entry it names.
		methods.Item("K11_1").add("phase", 1)
		' Every entry of a group stores the same cable code. The single-phase tables further down
		' use this code as a key and lead back here: "PVC70/S/Cu" maps to "11/1/1", this entry.
		methods.Item("K11_1").add("cable_code", "PVC70/S/Cu")
		' K11_1 is the single-phase member of its group, so "1phase_sm" names this entry itself.
		' Each single-phase entry in this method points at itself in the same way, for example
		' K11_4 stores "4" and K11_25 stores "25", while each three-phase entry points back at its
		' group's single-phase entry.
		methods.Item("K11_1").add("1phase_sm", "1")
		' "reference" is the Integer 11 in every entry filled here. Later blocks write it either
		' as method or as the literal 11, and both give the same stored value.
		methods.Item("K11_1").add("reference", 11)
		methods.Item("K11_1").add("reference17", "F")
		methods.Item("K11_1").add("category", 6)

		' Each line looks K11_2 up in methods again. Item returns Object, so .add is bound at run
		' time, and because VB resolves member names without regard to case, the lowercase add
		' reaches Hashtable.Add. Compared with K11_1, only "submethod" and "phase" differ;
		' "1phase_sm" stays "1".
		methods.Item("K11_2").add("method", 11)
		methods.Item("K11_2").add("submethod", 2)
		methods.Item("K11_2").add("info_code", "11_1")
		methods.Item("K11_2").add("phase", 3)
		methods.Item("K11_2").add("cable_code", "PVC70/S/Cu")
		methods.Item("K11_2").add("1phase_sm", "1")
		methods.Item("K11_2").add("reference", 11)
		methods.Item("K11_2").add("reference17", "F")
		methods.Item("K11_2").add("category", 6)

		' K11_3 is the third member of the first group. It repeats K11_2 apart from "submethod"
		' and "info_code", so the two three-phase entries can be told apart only by those two
		' values.
		methods.Item("K11_3").add("method", 11)
		methods.Item("K11_3").add("submethod", 3)
		methods.Item("K11_3").add("info_code", "11_2")
		methods.Item("K11_3").add("phase", 3)
		methods.Item("K11_3").add("cable_code", "PVC70/S/Cu")
		methods.Item("K11_3").add("1phase_sm", "1")
		methods.Item("K11_3").add("reference", 11)
		methods.Item("K11_3").add("reference17", "F")
		methods.Item("K11_3").add("category", 6)

		' K11_4 to K11_9 form three pairs. Each pair is a single-phase entry followed by a
		' three-phase entry with the same cable code and "1phase_sm": XLPE90/M/Cu, SWAPVC70/M/Cu
		' and PVC70/M/Cu. None of these pairs has a third member with info_code "11_2", so no
		' value in the /S/-only tables further down names them.
		methods.Item("K11_4").add("method", 11)
		methods.Item("K11_4").add("submethod", 4)
		methods.Item("K11_4").add("info_code", "11_1")
		methods.Item("K11_4").add("phase", 1)
		methods.Item("K11_4").add("cable_code", "XLPE90/M/Cu")
		methods.Item("K11_4").add("1phase_sm", "4")
		methods.Item("K11_4").add("reference", 11)
		methods.Item("K11_4").add("reference17", "E")
		methods.Item("K11_4").add("category", 6)

		methods.Item("K11_5").add("method", 11)
		methods.Item("K11_5").add("submethod", 5)
		methods.Item("K11_5").add("info_code", "11_1")
		methods.Item("K11_5").add("phase", 3)
		methods.Item("K11_5").add("cable_code", "XLPE90/M/Cu")
		methods.Item("K11_5").add("1phase_sm", "4")
		methods.Item("K11_5").add("reference", 11)
		methods.Item("K11_5").add("reference17", "E")
		methods.Item("K11_5").add("category", 6)

		methods.Item("K11_6").add("method", 11)
		methods.Item("K11_6").add("submethod", 6)
		methods.Item("K11_6").add("info_code", "11_1")
		methods.Item("K11_6").add("phase", 1)
		methods.Item("K11_6").add("cable_code", "SWAPVC70/M/Cu")
		methods.Item("K11_6").add("1phase_sm", "6")
		methods.Item("K11_6").add("reference", 11)
		methods.Item("K11_6").add("reference17", "E")
		methods.Item("K11_6").add("category", 6)

		methods.Item("K11_7").add("method", 11)
		methods.Item("K11_7").add("submethod", 7)
		methods.Item("K11_7").add("info_code", "11_1")
		methods.Item("K11_7").add("phase", 3)
		methods.Item("K11_7").add("cable_code", "SWAPVC70/M/Cu")
		methods.Item("K11_7").add("1phase_sm", "6")
		methods.Item("K11_7").add("reference", 11)
		methods.Item("K11_7").add("reference17", "E")
		methods.Item("K11_7").add("category", 6)

		methods.Item("K11_8").add("method", 11)
		methods.Item("K11_8").add("submethod", 8)
		methods.Item("K11_8").add("info_code", "11_1")
		methods.Item("K11_8").add("phase", 1)
		methods.Item("K11_8").add("cable_code", "PVC70/M/Cu")
		methods.Item("K11_8").add("1phase_sm", "8")
		methods.Item("K11_8").add("reference", 11)
		methods.Item("K11_8").add("reference17", "E")
		methods.Item("K11_8").add("category", 6)

		methods.Item("K11_9").add("method", 11)
		methods.Item("K11_9").add("submethod", 9)
		methods.Item("K11_9").add("info_code", "11_1")
		methods.Item("K11_9").add("phase", 3)
		methods.Item("K11_9").add("cable_code", "PVC70/M/Cu")
		methods.Item("K11_9").add("1phase_sm", "8")
		methods.Item("K11_9").add("reference", 11)
		methods.Item("K11_9").add("reference17", "E")
		methods.Item("K11_9").add("category", 6)

		' K11_10 stands alone: it is single-phase, and the next entry, K11_11, starts a different
		' cable code, so no three-phase entry follows it. In line with this, "TWINPVC70/M/Cu" maps
		' to "11/10/1" in the single-phase tables that list it, and it appears in none of the
		' three-phase tables.
		methods.Item("K11_10").add("method", 11)
		methods.Item("K11_10").add("submethod", 10)
		methods.Item("K11_10").add("info_code", "11_1")
		methods.Item("K11_10").add("phase", 1)
		methods.Item("K11_10").add("cable_code", "TWINPVC70/M/Cu")
		methods.Item("K11_10").add("1phase_sm", "10")
		methods.Item("K11_10").add("reference", 11)
		methods.Item("K11_10").add("reference17", "E")
		methods.Item("K11_10").add("category", 6)

		' K11_11 to K11_13 repeat the K11_1 to K11_3 layout for "XLPE90NA/S/Cu": single-phase,
		' then three-phase with "11_1", then three-phase with "11_2". The tables map this code,
		' and its /Al variant, to "11/11/1", "11/12/3" and "11/13/3" in turn.
		methods.Item("K11_11").add("method", 11)
		methods.Item("K11_11").add("submethod", 11)
		methods.Item("K11_11").add("info_code", "11_1")
		methods.Item("K11_11").add("phase", 1)
		methods.Item("K11_11").add("cable_code", "XLPE90NA/S/Cu")
		methods.Item("K11_11").add("1phase_sm", "11")
		methods.Item("K11_11").add("reference", 11)
		methods.Item("K11_11").add("reference17", "F")
		methods.Item("K11_11").add("category", 6)

		methods.Item("K11_12").add("method", 11)
		methods.Item("K11_12").add("submethod", 12)
		methods.Item("K11_12").add("info_code", "11_1")
		methods.Item("K11_12").add("phase", 3)
		methods.Item("K11_12").add("cable_code", "XLPE90NA/S/Cu")
		methods.Item("K11_12").add("1phase_sm", "11")
		methods.Item("K11_12").add("reference", 11)
		methods.Item("K11_12").add("reference17", "F")
		methods.Item("K11_12").add("category", 6)

		methods.Item("K11_13").add("method", 11)
		methods.Item("K11_13").add("submethod", 13)
		methods.Item("K11_13").add("info_code", "11_2")
		methods.Item("K11_13").add("phase", 3)
		methods.Item("K11_13").add("cable_code", "XLPE90NA/S/Cu")
		methods.Item("K11_13").add("1phase_sm", "11")
		methods.Item("K11_13").add("reference", 11)
		methods.Item("K11_13").add("reference17", "F")
		methods.Item("K11_13").add("category", 6)

		' K11_14 and K11_15 pair up for "XLPE90NA/M/Cu". The single-phase tables that list TWIN
		' codes also map "TWINXLPE90/M/Cu" to "11/14/1". K11_14 therefore serves two cable codes
		' there, although it stores only "XLPE90NA/M/Cu".
		methods.Item("K11_14").add("method", 11)
		methods.Item("K11_14").add("submethod", 14)
		methods.Item("K11_14").add("info_code", "11_1")
		methods.Item("K11_14").add("phase", 1)
		methods.Item("K11_14").add("cable_code", "XLPE90NA/M/Cu")
		methods.Item("K11_14").add("1phase_sm", "14")
		methods.Item("K11_14").add("reference", 11)
		methods.Item("K11_14").add("reference17", "E")
		methods.Item("K11_14").add("category", 6)

		methods.Item("K11_15").add("method", 11)
		methods.Item("K11_15").add("submethod", 15)
		methods.Item("K11_15").add("info_code", "11_1")
		methods.Item("K11_15").add("phase", 3)
		methods.Item("K11_15").add("cable_code", "XLPE90NA/M/Cu")
		methods.Item("K11_15").add("1phase_sm", "14")
		methods.Item("K11_15").add("reference", 11)
		methods.Item("K11_15").add("reference17", "E")
		methods.Item("K11_15").add("category", 6)

		' K11_16 to K11_19 store aluminium codes of their own. Unlike the Al codes that reuse a
		' copper entry, "XLPE90/M/Al" maps to "11/16/1" and "11/17/3", and "SWAPVC70/M/Al" maps to
		' "11/18/1" and "11/19/3", pointing at these entries rather than at K11_4 to K11_7.
		methods.Item("K11_16").add("method", 11)
		methods.Item("K11_16").add("submethod", 16)
		methods.Item("K11_16").add("info_code", "11_1")
		methods.Item("K11_16").add("phase", 1)
		methods.Item("K11_16").add("cable_code", "XLPE90/M/Al")
		methods.Item("K11_16").add("1phase_sm", "16")
		methods.Item("K11_16").add("reference", 11)
		methods.Item("K11_16").add("reference17", "E")
		methods.Item("K11_16").add("category", 6)

		methods.Item("K11_17").add("method", 11)
		methods.Item("K11_17").add("submethod", 17)
		methods.Item("K11_17").add("info_code", "11_1")
		methods.Item("K11_17").add("phase", 3)
		methods.Item("K11_17").add("cable_code", "XLPE90/M/Al")
		methods.Item("K11_17").add("1phase_sm", "16")
		methods.Item("K11_17").add("reference", 11)
		methods.Item("K11_17").add("reference17", "E")
		methods.Item("K11_17").add("category", 6)

		methods.Item("K11_18").add("method", 11)
		methods.Item("K11_18").add("submethod", 18)
		methods.Item("K11_18").add("info_code", "11_1")
		methods.Item("K11_18").add("phase", 1)
		methods.Item("K11_18").add("cable_code", "SWAPVC70/M/Al")
		methods.Item("K11_18").add("1phase_sm", "18")
		methods.Item("K11_18").add("reference", 11)
		methods.Item("K11_18").add("reference17", "E")
		methods.Item("K11_18").add("category", 6)

		' Up to this block no key is added to methods: every write goes into an inner table that
		' already exists. When ElectricalCalc is False, the outer key set is therefore the same
		' after this method as before it.
		methods.Item("K11_19").add("method", 11)
		methods.Item("K11_19").add("submethod", 19)
		methods.Item("K11_19").add("info_code", "11_1")
		methods.Item("K11_19").add("phase", 3)
		methods.Item("K11_19").add("cable_code", "SWAPVC70/M/Al")
		methods.Item("K11_19").add("1phase_sm", "18")
		methods.Item("K11_19").add("reference", 11)
		methods.Item("K11_19").add("reference17", "E")
		methods.Item("K11_19").add("category", 6)


		' The entries from K11_25 on exist only when ElectricalCalc is True. When it is False,
		' lookups of those keys on methods return Nothing, as do the table values that name them.
		If ElectricalCalc Then
			' These locals exist only inside the If block. Each add stores the value a local holds
			' at that moment: an Integer is boxed as a copy and a String cannot change.
			' Reassigning method, submethod or cable_code for the next block therefore leaves
			' earlier entries untouched. The Hashtable objects attached further down behave
			' differently, since those are shared by reference.
			Dim method As Integer
			Dim submethod As Integer
			Dim cable_code As String = ""
			Dim key As String = ""
			' numphases gets its first value only at K11_31. K11_25 to K11_30 do not read it and
			' write their "1phase_sm" as the literals "25" and "28" instead.
			Dim numphases As Integer
			' refkey is never reassigned, so every key built below starts with "K", like the
			' literal keys K11_1 to K11_19 above. Both halves can then be looked up with the same
			' key shape.
			Dim refkey As String = "K"
			' method is set to 11 again before every block although no block changes it. Each
			' block thus reads on its own, and a block moved elsewhere still stores 11.
			method = 11
			submethod = 25
			cable_code = "AWAPVC70/S/Cu"
			' The key is built from its parts: "K" & 11 & "_" & 25 gives "K11_25". The stored
			' "submethod" comes from the same variable, so the two cannot drift apart.
			key = refkey & method & "_" & submethod
			' Unlike the entries above, these entries are created here, so none of their keys may
			' already be in methods. methods.Add throws ArgumentException on a duplicate key.
			methods.Add(key, New Hashtable())
			' The lookup returns the Hashtable that methods.Add just stored under key, so all nine
			' adds land in that one new entry. A lookup made before the Add would return Nothing,
			' and the late-bound add on it would throw.
			methods.Item(key).add("method", method)
			methods.Item(key).add("submethod", submethod)
			methods.Item(key).add("info_code", "11_1")
			methods.Item(key).add("phase", 1)
			methods.Item(key).add("cable_code", cable_code)
			' Unlike "submethod", this value is a literal and does not follow the variable.
			' Changing submethod above to another number would leave "1phase_sm" at "25" while the
			' key and "submethod" move.
			methods.Item(key).add("1phase_sm", "25")
			' Stored from method, so it is the Integer 11, the same as the literal 11 written in
			' K11_1 to K11_19.
			methods.Item(key).add("reference", method)
			methods.Item(key).add("reference17", "F")
			methods.Item(key).add("category", 6)

			method = 11
			submethod = 26
			cable_code = "AWAPVC70/S/Cu"
			' key has to be rebuilt after submethod changes. Without this line, key would still be
			' "K11_25" and the next methods.Add would throw ArgumentException on the duplicate
			' key.
			key = refkey & method & "_" & submethod
			methods.Add(key, New Hashtable())
			' The order of adds within an entry has no effect, since a Hashtable keeps no
			' insertion order. This entry adding "phase" first behaves the same as the others.
			methods.Item(key).add("phase", 3)
			' The first three-phase entry of this group takes "11_1" and the next one, K11_27,
			' takes "11_2", the same split as K11_2 and K11_3.
			methods.Item(key).add("info_code", "11_1")
			methods.Item(key).add("method", method)
			methods.Item(key).add("submethod", submethod)
			methods.Item(key).add("cable_code", cable_code)
			methods.Item(key).add("1phase_sm", "25")
			methods.Item(key).add("reference", method)
			methods.Item(key).add("reference17", "F")
			methods.Item(key).add("category", 6)

			method = 11
			submethod = 27
			' cable_code is set again to the value it already holds, which keeps this block
			' correct even if the block before it is moved or changed.
			cable_code = "AWAPVC70/S/Cu"
			key = refkey & method & "_" & submethod
			methods.Add(key, New Hashtable())
			methods.Item(key).add("phase", 3)
			' "11_2" marks K11_27 as the third member of the group. The /S/-only tables map both
			' "AWAPVC70/S/Cu" and "AWAPVC70/S/Al" to "11/27/3", this entry.
			methods.Item(key).add("info_code", "11_2")
			methods.Item(key).add("method", method)
			methods.Item(key).add("submethod", submethod)
			methods.Item(key).add("cable_code", cable_code)
			methods.Item(key).add("1phase_sm", "25")
			methods.Item(key).add("reference", method)
			methods.Item(key).add("reference17", "F")
			methods.Item(key).add("category", 6)

			method = 11
			submethod = 28
			' A new cable code starts the second ElectricalCalc group, K11_28 to K11_30. The
			' single-phase tables map this code and its /Al variant to "11/28/1".
			cable_code = "AWAXLPE90/S/Cu"
			key = refkey & method & "_" & submethod
			methods.Add(key, New Hashtable())
			methods.Item(key).add("method", method)
			methods.Item(key).add("submethod", submethod)
			methods.Item(key).add("info_code", "11_1")
			methods.Item(key).add("phase", 1)
			methods.Item(key).add("cable_code", cable_code)
			' K11_28 is the single-phase member, so "1phase_sm" is its own submethod, "28". The
			' next two entries write the same literal rather than their own numbers.
			methods.Item(key).add("1phase_sm", "28")
			methods.Item(key).add("reference", method)
			methods.Item(key).add("reference17", "F")
			methods.Item(key).add("category", 6)

			' cable_code is not reassigned here, so K11_29 and K11_30 take "AWAXLPE90/S/Cu" from
			' K11_28. Reordering these blocks, or inserting one between them, changes the cable
			' code these entries store.
			method = 11
			' Only submethod changes for this block, and the key built from it becomes "K11_29".
			submethod = 29
			key = refkey & method & "_" & submethod
			methods.Add(key, New Hashtable())
			methods.Item(key).add("phase", 3)
			methods.Item(key).add("info_code", "11_1")
			methods.Item(key).add("method", method)
			methods.Item(key).add("submethod", submethod)
			methods.Item(key).add("cable_code", cable_code)
			' Points back at K11_28, whose "phase" is 1, although this entry itself is
			' three-phase.
			methods.Item(key).add("1phase_sm", "28")
			methods.Item(key).add("reference", method)
			methods.Item(key).add("reference17", "F")
			methods.Item(key).add("category", 6)

			method = 11
			submethod = 30
			key = refkey & method & "_" & submethod
			methods.Add(key, New Hashtable())
			methods.Item(key).add("phase", 3)
			' "11_2" makes K11_30 the entry that the /S/-only tables name for both AWAXLPE90
			' codes, as "11/30/3".
			methods.Item(key).add("info_code", "11_2")
			methods.Item(key).add("method", method)
			methods.Item(key).add("submethod", submethod)
			methods.Item(key).add("cable_code", cable_code)
			methods.Item(key).add("1phase_sm", "28")
			methods.Item(key).add("reference", method)
			methods.Item(key).add("reference17", "F")
			methods.Item(key).add("category", 6)


			' From K11_31 on, each entry also carries table_values_codes, mapping a cable code to
			' the entry holding its ratings as "method/submethod/phase". For example, "11/26/3"
			' names K11_26, whose "phase" is 3. Every value here names an entry filled in this
			' method with that same phase, so a new mapping should keep all three parts in step
			' with the entry it names.
			Dim table_values_codes As Hashtable
			' Both tables are declared without a value and hold Nothing until their New Hashtable
			' lines run. An Add on either before that would throw NullReferenceException.
			Dim table_values_codes_1ph As Hashtable
			' K11_31 to K11_33 store "PVC70/S/Cu" as their own cable code. Their
			' table_values_codes still map every listed cable code separately.
			cable_code = "PVC70/S/Cu"
			method = 11
			submethod = 31
			' numphases holds the submethod number of the group's single-phase entry and is
			' written as "1phase_sm". K11_32 and K11_33 keep this value, so all three entries
			' store "31". K11_1 to K11_19 follow the same rule; for example, K11_5 stores "4",
			' pointing at the single-phase K11_4.
			numphases = 31
			key = refkey & method & "_" & submethod
			methods.Add(key, New Hashtable())
			methods.Item(key).add("method", method)
			methods.Item(key).add("submethod", submethod)
			' K11_31 and K11_32 share "11_4", and K11_33 gets "11_5". Each later group splits the
			' same way, two entries then one: "11_6"/"11_7", "11_8"/"11_9", "11_10"/"11_11".
			methods.Item(key).add("info_code", "11_4")
			' Phase 1 here, and every value in this entry's own table ends in "/1", so that table
			' points only at single-phase entries.
			methods.Item(key).add("phase", 1)
			methods.Item(key).add("cable_code", cable_code)
			' "1phase_sm" is stored as a String while "submethod" is an Integer. The Integer 31
			' and the String "31" are different Hashtable keys, so matching one against the other
			' needs a conversion.
			methods.Item(key).add("1phase_sm", numphases.ToString)
			' Written as the literal 11 rather than method. Both are 11, so the stored value
			' matches the blocks above.
			methods.Item(key).add("reference", 11)
			methods.Item(key).add("reference17", "F")
			' "m_reference17" appears only on entries from K11_31 on, always "E" beside a
			' "reference17" of "F". In K11_1 to K11_19, "F" goes with /S/ cable codes and "E" with
			' /M/ ones. The tables of these entries hold codes of both kinds.
			methods.Item(key).add("m_reference17", "E")
			methods.Item(key).add("category", 6)


			' A cable code may appear only once per table, because Hashtable.Add throws
			' ArgumentException on a repeat. Aluminium codes map to the same entry as their copper
			' counterpart; for example, "AWAPVC70/S/Al" and "AWAPVC70/S/Cu" both give "11/25/1",
			' although K11_25 stores the copper code.
			table_values_codes = New Hashtable
			' Four codes share this target: "PVC70/S/Cu", "6381Y/S/Cu", "6181Y/S/Cu" and
			' "PVC70/S/Al" all give "11/1/1". The target entry K11_1 stores "PVC70/S/Cu" as its
			' own "cable_code", whichever of the four was looked up.
			table_values_codes.Add("PVC70/S/Cu", "11/1/1")
			table_values_codes.Add("6381Y/S/Cu", "11/1/1")
			table_values_codes.Add("6181Y/S/Cu", "11/1/1")
			table_values_codes.Add("PVC70/S/Al", "11/1/1")
			' XLPE90NA codes have entries of their own and map to K11_11 rather than to K11_1.
			table_values_codes.Add("XLPE90NA/S/Cu", "11/11/1")
			table_values_codes.Add("XLPE90NA/S/Al", "11/11/1")
			' For these /M/ codes the target stores the very code looked up: "XLPE90/M/Cu" gives
			' K11_4 and "SWAPVC70/M/Cu" gives K11_6, and each of those entries has that
			' "cable_code".
			table_values_codes.Add("XLPE90/M/Cu", "11/4/1")
			table_values_codes.Add("SWAPVC70/M/Cu", "11/6/1")
			table_values_codes.Add("XLPE90/M/Al", "11/16/1")
			table_values_codes.Add("SWAPVC70/M/Al", "11/18/1")
			' "11/25/1" names K11_25, which exists only when ElectricalCalc is True. This table is
			' built inside the same branch, so every entry it names from K11_25 on was created
			' earlier in this method.
			table_values_codes.Add("AWAPVC70/S/Cu", "11/25/1")

			table_values_codes.Add("AWAPVC70/S/Al", "11/25/1")

			table_values_codes.Add("AWAXLPE90/S/Cu", "11/28/1")
			table_values_codes.Add("AWAXLPE90/S/Al", "11/28/1")

			' Keys are matched exactly and case-sensitively by the default Hashtable comparer.
			' "pvc70/m/cu", or a code with extra spaces, finds no value, and Item returns Nothing.
			table_values_codes.Add("PVC70/M/Cu", "11/8/1")
			table_values_codes.Add("PVC70/M/Al", "11/8/1")
			table_values_codes.Add("XLPE90NA/M/Cu", "11/14/1")
			table_values_codes.Add("XLPE90NA/M/Al", "11/14/1")

			' The mineral codes have no entries of their own. /S/ mineral codes give "11/1/1", the
			' PVC70/S/Cu entry, and /M/ ones give "11/8/1", the PVC70/M/Cu entry, so the S or M
			' part of a code decides which of the two it reaches.
			table_values_codes.Add("MineralLightCoveredExp/S/Cu", "11/1/1")
			table_values_codes.Add("MineralLightBareExp/S/Cu", "11/1/1")
			table_values_codes.Add("MineralLightCoveredExp/M/Cu", "11/8/1")
			table_values_codes.Add("MineralLightBareExp/M/Cu", "11/8/1")

			table_values_codes.Add("MineralHeavyCoveredExp/S/Cu", "11/1/1")
			table_values_codes.Add("MineralHeavyBareExp/S/Cu", "11/1/1")

			table_values_codes.Add("MineralLightBareNotExp/S/Cu", "11/1/1")
			table_values_codes.Add("MineralHeavyBareNotExp/S/Cu", "11/1/1")
			table_values_codes.Add("MineralHeavyCoveredExp/M/Cu", "11/8/1")
			table_values_codes.Add("MineralHeavyBareExp/M/Cu", "11/8/1")
			table_values_codes.Add("MineralLightBareNotExp/M/Cu", "11/8/1")
			table_values_codes.Add("MineralHeavyBareNotExp/M/Cu", "11/8/1")
			' Grouped with PVC70/M/Cu and the /M/ mineral codes: it also gives "11/8/1".
			table_values_codes.Add("PirelliLSXScreened/M/Cu", "11/8/1")

			' The two TWIN codes lead to different entries. "TWINPVC70/M/Cu" gives K11_10, which
			' stores that code; "TWINXLPE90/M/Cu" gives K11_14, which stores "XLPE90NA/M/Cu".
			table_values_codes.Add("TWINPVC70/M/Cu", "11/10/1")
			table_values_codes.Add("TWINXLPE90/M/Cu", "11/14/1")

			' This table is created only once, and the same instance is attached to every entry
			' from K11_31 to K11_42. A change made through one entry's "table_values_codes_1ph"
			' therefore shows in all twelve. Every value in it ends in "/1", so it points at a
			' single-phase entry even when attached to a three-phase entry.
			table_values_codes_1ph = New Hashtable
			' Keys and values match the K11_31 table one for one, so on a single-phase entry both
			' tables give the same answer. On a three-phase entry they differ: on K11_32,
			' "PVC70/S/Cu" gives "11/2/3" through table_values_codes but "11/1/1" through this
			' table.
			table_values_codes_1ph.Add("PVC70/S/Cu", "11/1/1")
			table_values_codes_1ph.Add("6381Y/S/Cu", "11/1/1")
			table_values_codes_1ph.Add("6181Y/S/Cu", "11/1/1")
			table_values_codes_1ph.Add("PVC70/S/Al", "11/1/1")
			table_values_codes_1ph.Add("XLPE90NA/S/Cu", "11/11/1")
			table_values_codes_1ph.Add("XLPE90NA/S/Al", "11/11/1")

			table_values_codes_1ph.Add("XLPE90/M/Cu", "11/4/1")
			table_values_codes_1ph.Add("SWAPVC70/M/Cu", "11/6/1")
			table_values_codes_1ph.Add("XLPE90/M/Al", "11/16/1")
			table_values_codes_1ph.Add("SWAPVC70/M/Al", "11/18/1")
			table_values_codes_1ph.Add("AWAPVC70/S/Cu", "11/25/1")

			table_values_codes_1ph.Add("AWAPVC70/S/Al", "11/25/1")

			table_values_codes_1ph.Add("AWAXLPE90/S/Cu", "11/28/1")
			table_values_codes_1ph.Add("AWAXLPE90/S/Al", "11/28/1")

			table_values_codes_1ph.Add("PVC70/M/Cu", "11/8/1")
			table_values_codes_1ph.Add("PVC70/M/Al", "11/8/1")
			table_values_codes_1ph.Add("XLPE90NA/M/Cu", "11/14/1")
			table_values_codes_1ph.Add("XLPE90NA/M/Al", "11/14/1")

			table_values_codes_1ph.Add("MineralLightCoveredExp/S/Cu", "11/1/1")
			table_values_codes_1ph.Add("MineralLightBareExp/S/Cu", "11/1/1")
			table_values_codes_1ph.Add("MineralLightCoveredExp/M/Cu", "11/8/1")
			table_values_codes_1ph.Add("MineralLightBareExp/M/Cu", "11/8/1")

			table_values_codes_1ph.Add("MineralHeavyCoveredExp/S/Cu", "11/1/1")
			table_values_codes_1ph.Add("MineralHeavyBareExp/S/Cu", "11/1/1")

			table_values_codes_1ph.Add("MineralLightBareNotExp/S/Cu", "11/1/1")
			table_values_codes_1ph.Add("MineralHeavyBareNotExp/S/Cu", "11/1/1")
			table_values_codes_1ph.Add("MineralHeavyCoveredExp/M/Cu", "11/8/1")
			table_values_codes_1ph.Add("MineralHeavyBareExp/M/Cu", "11/8/1")
			table_values_codes_1ph.Add("MineralLightBareNotExp/M/Cu", "11/8/1")
			table_values_codes_1ph.Add("MineralHeavyBareNotExp/M/Cu", "11/8/1")
			table_values_codes_1ph.Add("PirelliLSXScreened/M/Cu", "11/8/1")
			table_values_codes_1ph.Add("TWINPVC70/M/Cu", "11/10/1")
			table_values_codes_1ph.Add("TWINXLPE90/M/Cu", "11/14/1")

			' Both tables are stored by reference. table_values_codes is reassigned to a New
			' Hashtable before the next entry, so each entry keeps its own mapping. Without that
			' reassignment, the next Add calls would hit keys already present and throw, and the
			' earlier entry would see any later additions.
			methods.Item(key).add("table_values_codes", table_values_codes)
			methods.Item(key).add("table_values_codes_1ph", table_values_codes_1ph)

			method = 11
			' K11_32's scalar values repeat K11_31's except "submethod" and "phase". "cable_code"
			' and "1phase_sm" come from cable_code and numphases, which are left unchanged.
			submethod = 32
			key = refkey & method & "_" & submethod
			methods.Add(key, New Hashtable())
			methods.Item(key).add("method", method)
			methods.Item(key).add("submethod", submethod)
			methods.Item(key).add("info_code", "11_4")
			methods.Item(key).add("phase", 3)
			methods.Item(key).add("cable_code", cable_code)
			' numphases was last set for K11_31, so this writes "31" again, pointing at the
			' group's single-phase entry.
			methods.Item(key).add("1phase_sm", numphases.ToString)
			methods.Item(key).add("reference", 11)
			methods.Item(key).add("reference17", "F")
			methods.Item(key).add("m_reference17", "E")
			methods.Item(key).add("category", 6)


			' This is the three-phase counterpart of the K11_31 table. Each code points at the
			' matching three-phase entry: PVC70/S/Cu gives "11/2/3" here where the K11_31 table
			' gives "11/1/1". The TWIN codes are absent, so looking them up through this table
			' returns Nothing.
			table_values_codes = New Hashtable
			table_values_codes.Add("PVC70/S/Cu", "11/2/3")
			table_values_codes.Add("6381Y/S/Cu", "11/2/3")
			table_values_codes.Add("6181Y/S/Cu", "11/2/3")
			table_values_codes.Add("PVC70/S/Al", "11/2/3")
			' In the three-phase tables each target is the single-phase target's submethod plus
			' one, with phase 3: 1 to 2, 4 to 5, 6 to 7, 8 to 9, 11 to 12, 14 to 15, 16 to 17, 18
			' to 19, 25 to 26 and 28 to 29. This line gives "11/12/3" where the single-phase table
			' gives "11/11/1".
			table_values_codes.Add("XLPE90NA/S/Cu", "11/12/3")
			table_values_codes.Add("XLPE90NA/S/Al", "11/12/3")
			table_values_codes.Add("XLPE90/M/Cu", "11/5/3")
			table_values_codes.Add("SWAPVC70/M/Cu", "11/7/3")
			table_values_codes.Add("XLPE90/M/Al", "11/17/3")
			table_values_codes.Add("SWAPVC70/M/Al", "11/19/3")
			table_values_codes.Add("AWAPVC70/S/Cu", "11/26/3")

			table_values_codes.Add("AWAPVC70/S/Al", "11/26/3")

			table_values_codes.Add("AWAXLPE90/S/Cu", "11/29/3")
			table_values_codes.Add("AWAXLPE90/S/Al", "11/29/3")

			table_values_codes.Add("PVC70/M/Cu", "11/9/3")
			table_values_codes.Add("PVC70/M/Al", "11/9/3")
			table_values_codes.Add("XLPE90NA/M/Cu", "11/15/3")
			table_values_codes.Add("XLPE90NA/M/Al", "11/15/3")

			table_values_codes.Add("MineralLightCoveredExp/S/Cu", "11/2/3")
			table_values_codes.Add("MineralLightBareExp/S/Cu", "11/2/3")
			table_values_codes.Add("MineralLightCoveredExp/M/Cu", "11/9/3")
			table_values_codes.Add("MineralLightBareExp/M/Cu", "11/9/3")

			table_values_codes.Add("MineralHeavyCoveredExp/S/Cu", "11/2/3")
			table_values_codes.Add("MineralHeavyBareExp/S/Cu", "11/2/3")

			table_values_codes.Add("MineralLightBareNotExp/S/Cu", "11/2/3")
			table_values_codes.Add("MineralHeavyBareNotExp/S/Cu", "11/2/3")
			table_values_codes.Add("MineralHeavyCoveredExp/M/Cu", "11/9/3")
			table_values_codes.Add("MineralHeavyBareExp/M/Cu", "11/9/3")
			table_values_codes.Add("MineralLightBareNotExp/M/Cu", "11/9/3")
			table_values_codes.Add("MineralHeavyBareNotExp/M/Cu", "11/9/3")
			table_values_codes.Add("PirelliLSXScreened/M/Cu", "11/9/3")

			methods.Item(key).add("table_values_codes", table_values_codes)
			methods.Item(key).add("table_values_codes_1ph", table_values_codes_1ph)

			method = 11
			submethod = 33
			key = refkey & method & "_" & submethod
			methods.Add(key, New Hashtable())
			methods.Item(key).add("method", method)
			methods.Item(key).add("submethod", submethod)
			methods.Item(key).add("info_code", "11_5")
			methods.Item(key).add("phase", 3)
			methods.Item(key).add("cable_code", cable_code)
			' Still "31", the same numphases as the two entries before.
			methods.Item(key).add("1phase_sm", numphases.ToString)
			methods.Item(key).add("reference", 11)
			methods.Item(key).add("reference17", "F")
			methods.Item(key).add("m_reference17", "E")
			methods.Item(key).add("category", 6)


			' Only /S/ cable codes appear in the tables for K11_33, K11_36, K11_39 and K11_42.
			' Their values point at K11_3, K11_13, K11_27 and K11_30, the only entries with
			' info_code "11_2", and all four have /S/ cable codes. A lookup of an /M/ code on
			' these entries returns Nothing.
			table_values_codes = New Hashtable
			' Each target here is the third member of its group, two above the single-phase
			' submethod: 1 to 3, 11 to 13, 25 to 27 and 28 to 30.
			table_values_codes.Add("PVC70/S/Cu", "11/3/3")
			table_values_codes.Add("6381Y/S/Cu", "11/3/3")
			table_values_codes.Add("6181Y/S/Cu", "11/3/3")
			table_values_codes.Add("PVC70/S/Al", "11/3/3")
			table_values_codes.Add("XLPE90NA/S/Cu", "11/13/3")
			table_values_codes.Add("XLPE90NA/S/Al", "11/13/3")

			table_values_codes.Add("AWAPVC70/S/Cu", "11/27/3")

			table_values_codes.Add("AWAPVC70/S/Al", "11/27/3")

			table_values_codes.Add("AWAXLPE90/S/Cu", "11/30/3")
			table_values_codes.Add("AWAXLPE90/S/Al", "11/30/3")

			table_values_codes.Add("MineralLightCoveredExp/S/Cu", "11/3/3")
			table_values_codes.Add("MineralLightBareExp/S/Cu", "11/3/3")

			table_values_codes.Add("MineralHeavyCoveredExp/S/Cu", "11/3/3")
			table_values_codes.Add("MineralHeavyBareExp/S/Cu", "11/3/3")

			table_values_codes.Add("MineralLightBareNotExp/S/Cu", "11/3/3")
			table_values_codes.Add("MineralHeavyBareNotExp/S/Cu", "11/3/3")

			methods.Item(key).add("table_values_codes", table_values_codes)
			' K11_33 also receives the shared single-phase table, which, unlike its own table,
			' still holds /M/ and TWIN codes. An /M/ code looked up on this entry therefore finds
			' a value only through "table_values_codes_1ph".
			methods.Item(key).add("table_values_codes_1ph", table_values_codes_1ph)
			' This starts the next group with the same layout as K11_31 to K11_33. cable_code and
			' numphases are set here and carried into K11_35 and K11_36, which therefore store
			' "34" as "1phase_sm".
			cable_code = "PVC70/S/Cu"
			method = 11
			' submethod and numphases are set to the same number so that the new group's
			' single-phase entry, K11_34, points "1phase_sm" at itself.
			submethod = 34
			numphases = 34
			key = refkey & method & "_" & submethod
			methods.Add(key, New Hashtable())
			methods.Item(key).add("method", method)
			methods.Item(key).add("submethod", submethod)
			' K11_34 and K11_35 share "11_6", which sets this group apart from K11_31 to K11_33,
			' whose scalar values are otherwise the same.
			methods.Item(key).add("info_code", "11_6")
			methods.Item(key).add("phase", 1)
			methods.Item(key).add("cable_code", cable_code)
			methods.Item(key).add("1phase_sm", numphases.ToString)
			methods.Item(key).add("reference", 11)
			methods.Item(key).add("reference17", "F")
			methods.Item(key).add("m_reference17", "E")
			methods.Item(key).add("category", 6)


			' This has the same content as the K11_31 table but is built as its own Hashtable, so
			' changing one does not affect the other.
			table_values_codes = New Hashtable
			table_values_codes.Add("PVC70/S/Cu", "11/1/1")
			table_values_codes.Add("6381Y/S/Cu", "11/1/1")
			table_values_codes.Add("6181Y/S/Cu", "11/1/1")
			table_values_codes.Add("PVC70/S/Al", "11/1/1")
			table_values_codes.Add("XLPE90NA/S/Cu", "11/11/1")
			table_values_codes.Add("XLPE90NA/S/Al", "11/11/1")

			table_values_codes.Add("XLPE90/M/Cu", "11/4/1")
			table_values_codes.Add("SWAPVC70/M/Cu", "11/6/1")
			table_values_codes.Add("XLPE90/M/Al", "11/16/1")
			table_values_codes.Add("SWAPVC70/M/Al", "11/18/1")
			table_values_codes.Add("AWAPVC70/S/Cu", "11/25/1")

			table_values_codes.Add("AWAPVC70/S/Al", "11/25/1")

			table_values_codes.Add("AWAXLPE90/S/Cu", "11/28/1")
			table_values_codes.Add("AWAXLPE90/S/Al", "11/28/1")

			table_values_codes.Add("PVC70/M/Cu", "11/8/1")
			table_values_codes.Add("PVC70/M/Al", "11/8/1")
			table_values_codes.Add("XLPE90NA/M/Cu", "11/14/1")
			table_values_codes.Add("XLPE90NA/M/Al", "11/14/1")

			table_values_codes.Add("MineralLightCoveredExp/S/Cu", "11/1/1")
			table_values_codes.Add("MineralLightBareExp/S/Cu", "11/1/1")
			table_values_codes.Add("MineralLightCoveredExp/M/Cu", "11/8/1")
			table_values_codes.Add("MineralLightBareExp/M/Cu", "11/8/1")

			table_values_codes.Add("MineralHeavyCoveredExp/S/Cu", "11/1/1")
			table_values_codes.Add("MineralHeavyBareExp/S/Cu", "11/1/1")

			table_values_codes.Add("MineralLightBareNotExp/S/Cu", "11/1/1")
			table_values_codes.Add("MineralHeavyBareNotExp/S/Cu", "11/1/1")
			table_values_codes.Add("MineralHeavyCoveredExp/M/Cu", "11/8/1")
			table_values_codes.Add("MineralHeavyBareExp/M/Cu", "11/8/1")
			table_values_codes.Add("MineralLightBareNotExp/M/Cu", "11/8/1")
			table_values_codes.Add("MineralHeavyBareNotExp/M/Cu", "11/8/1")
			table_values_codes.Add("PirelliLSXScreened/M/Cu", "11/8/1")

			table_values_codes.Add("TWINPVC70/M/Cu", "11/10/1")
			table_values_codes.Add("TWINXLPE90/M/Cu", "11/14/1")

			methods.Item(key).add("table_values_codes", table_values_codes)
			' K11_34 gets the same table_values_codes_1ph instance that K11_31 to K11_33 hold.
			' Reassigning table_values_codes above does not affect that reference.
			methods.Item(key).add("table_values_codes_1ph", table_values_codes_1ph)

			method = 11
			submethod = 35
			key = refkey & method & "_" & submethod
			methods.Add(key, New Hashtable())
			methods.Item(key).add("method", method)
			methods.Item(key).add("submethod", submethod)
			methods.Item(key).add("info_code", "11_6")
			methods.Item(key).add("phase", 3)
			methods.Item(key).add("cable_code", cable_code)
			methods.Item(key).add("1phase_sm", numphases.ToString)
			methods.Item(key).add("reference", 11)
			methods.Item(key).add("reference17", "F")
			methods.Item(key).add("m_reference17", "E")
			methods.Item(key).add("category", 6)


			' Matches the K11_32 table value for value, but as a separate Hashtable instance.
			table_values_codes = New Hashtable
			table_values_codes.Add("PVC70/S/Cu", "11/2/3")
			table_values_codes.Add("6381Y/S/Cu", "11/2/3")
			table_values_codes.Add("6181Y/S/Cu", "11/2/3")
			table_values_codes.Add("PVC70/S/Al", "11/2/3")
			table_values_codes.Add("XLPE90NA/S/Cu", "11/12/3")
			table_values_codes.Add("XLPE90NA/S/Al", "11/12/3")

			table_values_codes.Add("XLPE90/M/Cu", "11/5/3")
			table_values_codes.Add("SWAPVC70/M/Cu", "11/7/3")
			table_values_codes.Add("XLPE90/M/Al", "11/17/3")
			table_values_codes.Add("SWAPVC70/M/Al", "11/19/3")
			table_values_codes.Add("AWAPVC70/S/Cu", "11/26/3")

			table_values_codes.Add("AWAPVC70/S/Al", "11/26/3")

			table_values_codes.Add("AWAXLPE90/S/Cu", "11/29/3")
			table_values_codes.Add("AWAXLPE90/S/Al", "11/29/3")

			table_values_codes.Add("PVC70/M/Cu", "11/9/3")
			table_values_codes.Add("PVC70/M/Al", "11/9/3")
			table_values_codes.Add("XLPE90NA/M/Cu", "11/15/3")
			table_values_codes.Add("XLPE90NA/M/Al", "11/15/3")

			table_values_codes.Add("MineralLightCoveredExp/S/Cu", "11/2/3")
			table_values_codes.Add("MineralLightBareExp/S/Cu", "11/2/3")
			table_values_codes.Add("MineralLightCoveredExp/M/Cu", "11/9/3")
			table_values_codes.Add("MineralLightBareExp/M/Cu", "11/9/3")

			table_values_codes.Add("MineralHeavyCoveredExp/S/Cu", "11/2/3")
			table_values_codes.Add("MineralHeavyBareExp/S/Cu", "11/2/3")

			table_values_codes.Add("MineralLightBareNotExp/S/Cu", "11/2/3")
			table_values_codes.Add("MineralHeavyBareNotExp/S/Cu", "11/2/3")
			table_values_codes.Add("MineralHeavyCoveredExp/M/Cu", "11/9/3")
			table_values_codes.Add("MineralHeavyBareExp/M/Cu", "11/9/3")
			table_values_codes.Add("MineralLightBareNotExp/M/Cu", "11/9/3")
			table_values_codes.Add("MineralHeavyBareNotExp/M/Cu", "11/9/3")
			table_values_codes.Add("PirelliLSXScreened/M/Cu", "11/9/3")

			methods.Item(key).add("table_values_codes", table_values_codes)
			methods.Item(key).add("table_values_codes_1ph", table_values_codes_1ph)

			method = 11
			submethod = 36
			key = refkey & method & "_" & submethod
			methods.Add(key, New Hashtable())
			methods.Item(key).add("method", method)
			methods.Item(key).add("submethod", submethod)
			' "11_7" sets K11_36 apart from K11_33, whose other scalar values it repeats.
			methods.Item(key).add("info_code", "11_7")
			methods.Item(key).add("phase", 3)
			methods.Item(key).add("cable_code", cable_code)
			methods.Item(key).add("1phase_sm", numphases.ToString)
			methods.Item(key).add("reference", 11)
			methods.Item(key).add("reference17", "F")
			methods.Item(key).add("m_reference17", "E")
			methods.Item(key).add("category", 6)


			' Matches the K11_33 table: /S/ codes only, each naming a third group member.
			table_values_codes = New Hashtable
			table_values_codes.Add("PVC70/S/Cu", "11/3/3")
			table_values_codes.Add("6381Y/S/Cu", "11/3/3")
			table_values_codes.Add("6181Y/S/Cu", "11/3/3")
			table_values_codes.Add("PVC70/S/Al", "11/3/3")
			table_values_codes.Add("XLPE90NA/S/Cu", "11/13/3")
			table_values_codes.Add("XLPE90NA/S/Al", "11/13/3")

			table_values_codes.Add("AWAPVC70/S/Cu", "11/27/3")

			table_values_codes.Add("AWAPVC70/S/Al", "11/27/3")

			table_values_codes.Add("AWAXLPE90/S/Cu", "11/30/3")
			table_values_codes.Add("AWAXLPE90/S/Al", "11/30/3")

			table_values_codes.Add("MineralLightCoveredExp/S/Cu", "11/3/3")
			table_values_codes.Add("MineralLightBareExp/S/Cu", "11/3/3")

			table_values_codes.Add("MineralHeavyCoveredExp/S/Cu", "11/3/3")
			table_values_codes.Add("MineralHeavyBareExp/S/Cu", "11/3/3")

			table_values_codes.Add("MineralLightBareNotExp/S/Cu", "11/3/3")
			table_values_codes.Add("MineralHeavyBareNotExp/S/Cu", "11/3/3")

			methods.Item(key).add("table_values_codes", table_values_codes)
			methods.Item(key).add("table_values_codes_1ph", table_values_codes_1ph)
			' Set to the same "PVC70/S/Cu" again, so K11_37 to K11_42 store the same cable code as
			' K11_31 to K11_36. numphases moves to 37 for the new group.
			cable_code = "PVC70/S/Cu"
			method = 11
			submethod = 37
			numphases = 37
			key = refkey & method & "_" & submethod
			methods.Add(key, New Hashtable())
			methods.Item(key).add("method", method)
			methods.Item(key).add("submethod", submethod)
			' K11_37 and K11_38 share "11_8".
			methods.Item(key).add("info_code", "11_8")
			methods.Item(key).add("phase", 1)
			methods.Item(key).add("cable_code", cable_code)
			methods.Item(key).add("1phase_sm", numphases.ToString)
			methods.Item(key).add("reference", 11)
			methods.Item(key).add("reference17", "F")
			methods.Item(key).add("m_reference17", "E")
			' From K11_37 to K11_42, "category" is 1 instead of 6. Otherwise these groups repeat
			' the layout of K11_31 to K11_36, with info codes "11_8" to "11_11".
			methods.Item(key).add("category", 1)

			' Unlike the K11_31 and K11_34 tables, this one has no TWIN codes, while the shared
			' table_values_codes_1ph still maps them. A TWIN code therefore finds an entry through
			' "table_values_codes_1ph" but not through this table.
			table_values_codes = New Hashtable
			table_values_codes.Add("PVC70/S/Cu", "11/1/1")
			table_values_codes.Add("6381Y/S/Cu", "11/1/1")
			table_values_codes.Add("6181Y/S/Cu", "11/1/1")
			table_values_codes.Add("PVC70/S/Al", "11/1/1")
			table_values_codes.Add("XLPE90NA/S/Cu", "11/11/1")
			table_values_codes.Add("XLPE90NA/S/Al", "11/11/1")

			table_values_codes.Add("XLPE90/M/Cu", "11/4/1")
			table_values_codes.Add("SWAPVC70/M/Cu", "11/6/1")
			table_values_codes.Add("XLPE90/M/Al", "11/16/1")
			table_values_codes.Add("SWAPVC70/M/Al", "11/18/1")
			table_values_codes.Add("AWAPVC70/S/Cu", "11/25/1")

			table_values_codes.Add("AWAPVC70/S/Al", "11/25/1")

			table_values_codes.Add("AWAXLPE90/S/Cu", "11/28/1")
			table_values_codes.Add("AWAXLPE90/S/Al", "11/28/1")

			table_values_codes.Add("PVC70/M/Cu", "11/8/1")
			table_values_codes.Add("PVC70/M/Al", "11/8/1")
			table_values_codes.Add("XLPE90NA/M/Cu", "11/14/1")
			table_values_codes.Add("XLPE90NA/M/Al", "11/14/1")

			table_values_codes.Add("MineralLightCoveredExp/S/Cu", "11/1/1")
			table_values_codes.Add("MineralLightBareExp/S/Cu", "11/1/1")
			table_values_codes.Add("MineralLightCoveredExp/M/Cu", "11/8/1")
			table_values_codes.Add("MineralLightBareExp/M/Cu", "11/8/1")

			table_values_codes.Add("MineralHeavyCoveredExp/S/Cu", "11/1/1")
			table_values_codes.Add("MineralHeavyBareExp/S/Cu", "11/1/1")

			table_values_codes.Add("MineralLightBareNotExp/S/Cu", "11/1/1")
			table_values_codes.Add("MineralHeavyBareNotExp/S/Cu", "11/1/1")
			table_values_codes.Add("MineralHeavyCoveredExp/M/Cu", "11/8/1")
			table_values_codes.Add("MineralHeavyBareExp/M/Cu", "11/8/1")
			table_values_codes.Add("MineralLightBareNotExp/M/Cu", "11/8/1")
			table_values_codes.Add("MineralHeavyBareNotExp/M/Cu", "11/8/1")
			table_values_codes.Add("PirelliLSXScreened/M/Cu", "11/8/1")

			methods.Item(key).add("table_values_codes", table_values_codes)
			methods.Item(key).add("table_values_codes_1ph", table_values_codes_1ph)

			method = 11
			submethod = 38
			key = refkey & method & "_" & submethod
			methods.Add(key, New Hashtable())
			methods.Item(key).add("method", method)
			methods.Item(key).add("submethod", submethod)
			methods.Item(key).add("info_code", "11_8")
			methods.Item(key).add("phase", 3)
			methods.Item(key).add("cable_code", cable_code)
			methods.Item(key).add("1phase_sm", numphases.ToString)
			methods.Item(key).add("reference", 11)
			methods.Item(key).add("reference17", "F")
			methods.Item(key).add("m_reference17", "E")
			methods.Item(key).add("category", 1)


			' Matches the K11_32 and K11_35 tables value for value.
			table_values_codes = New Hashtable
			table_values_codes.Add("PVC70/S/Cu", "11/2/3")
			table_values_codes.Add("6381Y/S/Cu", "11/2/3")
			table_values_codes.Add("6181Y/S/Cu", "11/2/3")
			table_values_codes.Add("PVC70/S/Al", "11/2/3")
			table_values_codes.Add("XLPE90NA/S/Cu", "11/12/3")
			table_values_codes.Add("XLPE90NA/S/Al", "11/12/3")

			table_values_codes.Add("XLPE90/M/Cu", "11/5/3")
			table_values_codes.Add("SWAPVC70/M/Cu", "11/7/3")
			table_values_codes.Add("XLPE90/M/Al", "11/17/3")
			table_values_codes.Add("SWAPVC70/M/Al", "11/19/3")
			table_values_codes.Add("AWAPVC70/S/Cu", "11/26/3")

			table_values_codes.Add("AWAPVC70/S/Al", "11/26/3")

			table_values_codes.Add("AWAXLPE90/S/Cu", "11/29/3")
			table_values_codes.Add("AWAXLPE90/S/Al", "11/29/3")

			table_values_codes.Add("PVC70/M/Cu", "11/9/3")
			table_values_codes.Add("PVC70/M/Al", "11/9/3")
			table_values_codes.Add("XLPE90NA/M/Cu", "11/15/3")
			table_values_codes.Add("XLPE90NA/M/Al", "11/15/3")

			table_values_codes.Add("MineralLightCoveredExp/S/Cu", "11/2/3")
			table_values_codes.Add("MineralLightBareExp/S/Cu", "11/2/3")
			table_values_codes.Add("MineralLightCoveredExp/M/Cu", "11/9/3")
			table_values_codes.Add("MineralLightBareExp/M/Cu", "11/9/3")

			table_values_codes.Add("MineralHeavyCoveredExp/S/Cu", "11/2/3")
			table_values_codes.Add("MineralHeavyBareExp/S/Cu", "11/2/3")

			table_values_codes.Add("MineralLightBareNotExp/S/Cu", "11/2/3")
			table_values_codes.Add("MineralHeavyBareNotExp/S/Cu", "11/2/3")
			table_values_codes.Add("MineralHeavyCoveredExp/M/Cu", "11/9/3")
			table_values_codes.Add("MineralHeavyBareExp/M/Cu", "11/9/3")
			table_values_codes.Add("MineralLightBareNotExp/M/Cu", "11/9/3")
			table_values_codes.Add("MineralHeavyBareNotExp/M/Cu", "11/9/3")
			table_values_codes.Add("PirelliLSXScreened/M/Cu", "11/9/3")

			methods.Item(key).add("table_values_codes", table_values_codes)
			methods.Item(key).add("table_values_codes_1ph", table_values_codes_1ph)

			method = 11
			submethod = 39
			key = refkey & method & "_" & submethod
			methods.Add(key, New Hashtable())
			methods.Item(key).add("method", method)
			methods.Item(key).add("submethod", submethod)
			' "11_9" is the third-member code of this group.
			methods.Item(key).add("info_code", "11_9")
			methods.Item(key).add("phase", 3)
			methods.Item(key).add("cable_code", cable_code)
			methods.Item(key).add("1phase_sm", numphases.ToString)
			methods.Item(key).add("reference", 11)
			methods.Item(key).add("reference17", "F")
			methods.Item(key).add("m_reference17", "E")
			methods.Item(key).add("category", 1)


			' Matches the earlier /S/-only tables, naming K11_3, K11_13, K11_27 and K11_30.
			table_values_codes = New Hashtable
			table_values_codes.Add("PVC70/S/Cu", "11/3/3")
			table_values_codes.Add("6381Y/S/Cu", "11/3/3")
			table_values_codes.Add("6181Y/S/Cu", "11/3/3")
			table_values_codes.Add("PVC70/S/Al", "11/3/3")
			table_values_codes.Add("XLPE90NA/S/Cu", "11/13/3")
			table_values_codes.Add("XLPE90NA/S/Al", "11/13/3")

			table_values_codes.Add("AWAPVC70/S/Cu", "11/27/3")

			table_values_codes.Add("AWAPVC70/S/Al", "11/27/3")

			table_values_codes.Add("AWAXLPE90/S/Cu", "11/30/3")
			table_values_codes.Add("AWAXLPE90/S/Al", "11/30/3")

			table_values_codes.Add("MineralLightCoveredExp/S/Cu", "11/3/3")
			table_values_codes.Add("MineralLightBareExp/S/Cu", "11/3/3")

			table_values_codes.Add("MineralHeavyCoveredExp/S/Cu", "11/3/3")
			table_values_codes.Add("MineralHeavyBareExp/S/Cu", "11/3/3")

			table_values_codes.Add("MineralLightBareNotExp/S/Cu", "11/3/3")
			table_values_codes.Add("MineralHeavyBareNotExp/S/Cu", "11/3/3")

			methods.Item(key).add("table_values_codes", table_values_codes)
			methods.Item(key).add("table_values_codes_1ph", table_values_codes_1ph)
			' The last group begins, with cable_code "PVC70/S/Cu" again and numphases 40, so
			' K11_40 to K11_42 store "40" as "1phase_sm".
			cable_code = "PVC70/S/Cu"
			method = 11
			submethod = 40
			numphases = 40
			key = refkey & method & "_" & submethod
			methods.Add(key, New Hashtable())
			methods.Item(key).add("method", method)
			methods.Item(key).add("submethod", submethod)
			methods.Item(key).add("info_code", "11_10")
			methods.Item(key).add("phase", 1)
			methods.Item(key).add("cable_code", cable_code)
			methods.Item(key).add("1phase_sm", numphases.ToString)
			methods.Item(key).add("reference", 11)
			methods.Item(key).add("reference17", "F")
			methods.Item(key).add("m_reference17", "E")
			methods.Item(key).add("category", 1)


			' Matches the K11_37 table, also without TWIN codes.
			table_values_codes = New Hashtable
			table_values_codes.Add("PVC70/S/Cu", "11/1/1")
			table_values_codes.Add("6381Y/S/Cu", "11/1/1")
			table_values_codes.Add("6181Y/S/Cu", "11/1/1")
			table_values_codes.Add("PVC70/S/Al", "11/1/1")
			table_values_codes.Add("XLPE90NA/S/Cu", "11/11/1")
			table_values_codes.Add("XLPE90NA/S/Al", "11/11/1")

			table_values_codes.Add("XLPE90/M/Cu", "11/4/1")
			table_values_codes.Add("SWAPVC70/M/Cu", "11/6/1")
			table_values_codes.Add("XLPE90/M/Al", "11/16/1")
			table_values_codes.Add("SWAPVC70/M/Al", "11/18/1")
			table_values_codes.Add("AWAPVC70/S/Cu", "11/25/1")

			table_values_codes.Add("AWAPVC70/S/Al", "11/25/1")

			table_values_codes.Add("AWAXLPE90/S/Cu", "11/28/1")
			table_values_codes.Add("AWAXLPE90/S/Al", "11/28/1")

			table_values_codes.Add("PVC70/M/Cu", "11/8/1")
			table_values_codes.Add("PVC70/M/Al", "11/8/1")
			table_values_codes.Add("XLPE90NA/M/Cu", "11/14/1")
			table_values_codes.Add("XLPE90NA/M/Al", "11/14/1")

			table_values_codes.Add("MineralLightCoveredExp/S/Cu", "11/1/1")
			table_values_codes.Add("MineralLightBareExp/S/Cu", "11/1/1")
			table_values_codes.Add("MineralLightCoveredExp/M/Cu", "11/8/1")
			table_values_codes.Add("MineralLightBareExp/M/Cu", "11/8/1")

			table_values_codes.Add("MineralHeavyCoveredExp/S/Cu", "11/1/1")
			table_values_codes.Add("MineralHeavyBareExp/S/Cu", "11/1/1")

			table_values_codes.Add("MineralLightBareNotExp/S/Cu", "11/1/1")
			table_values_codes.Add("MineralHeavyBareNotExp/S/Cu", "11/1/1")
			table_values_codes.Add("MineralHeavyCoveredExp/M/Cu", "11/8/1")
			table_values_codes.Add("MineralHeavyBareExp/M/Cu", "11/8/1")
			table_values_codes.Add("MineralLightBareNotExp/M/Cu", "11/8/1")
			table_values_codes.Add("MineralHeavyBareNotExp/M/Cu", "11/8/1")
			table_values_codes.Add("PirelliLSXScreened/M/Cu", "11/8/1")

			methods.Item(key).add("table_values_codes", table_values_codes)
			methods.Item(key).add("table_values_codes_1ph", table_values_codes_1ph)

			method = 11
			submethod = 41
			key = refkey & method & "_" & submethod
			methods.Add(key, New Hashtable())
			methods.Item(key).add("method", method)
			methods.Item(key).add("submethod", submethod)
			methods.Item(key).add("info_code", "11_10")
			methods.Item(key).add("phase", 3)
			methods.Item(key).add("cable_code", cable_code)
			methods.Item(key).add("1phase_sm", numphases.ToString)
			methods.Item(key).add("reference", 11)
			methods.Item(key).add("reference17", "F")
			methods.Item(key).add("m_reference17", "E")
			methods.Item(key).add("category", 1)


			' Matches the K11_38 table value for value.
			table_values_codes = New Hashtable
			table_values_codes.Add("PVC70/S/Cu", "11/2/3")
			table_values_codes.Add("6381Y/S/Cu", "11/2/3")
			table_values_codes.Add("6181Y/S/Cu", "11/2/3")
			table_values_codes.Add("PVC70/S/Al", "11/2/3")
			table_values_codes.Add("XLPE90NA/S/Cu", "11/12/3")
			table_values_codes.Add("XLPE90NA/S/Al", "11/12/3")

			table_values_codes.Add("XLPE90/M/Cu", "11/5/3")
			table_values_codes.Add("SWAPVC70/M/Cu", "11/7/3")
			table_values_codes.Add("XLPE90/M/Al", "11/17/3")
			table_values_codes.Add("SWAPVC70/M/Al", "11/19/3")
			table_values_codes.Add("AWAPVC70/S/Cu", "11/26/3")

			table_values_codes.Add("AWAPVC70/S/Al", "11/26/3")

			table_values_codes.Add("AWAXLPE90/S/Cu", "11/29/3")
			table_values_codes.Add("AWAXLPE90/S/Al", "11/29/3")

			table_values_codes.Add("PVC70/M/Cu", "11/9/3")
			table_values_codes.Add("PVC70/M/Al", "11/9/3")
			table_values_codes.Add("XLPE90NA/M/Cu", "11/15/3")
			table_values_codes.Add("XLPE90NA/M/Al", "11/15/3")

			table_values_codes.Add("MineralLightCoveredExp/S/Cu", "11/2/3")
			table_values_codes.Add("MineralLightBareExp/S/Cu", "11/2/3")
			table_values_codes.Add("MineralLightCoveredExp/M/Cu", "11/9/3")
			table_values_codes.Add("MineralLightBareExp/M/Cu", "11/9/3")

			table_values_codes.Add("MineralHeavyCoveredExp/S/Cu", "11/2/3")
			table_values_codes.Add("MineralHeavyBareExp/S/Cu", "11/2/3")

			table_values_codes.Add("MineralLightBareNotExp/S/Cu", "11/2/3")
			table_values_codes.Add("MineralHeavyBareNotExp/S/Cu", "11/2/3")
			table_values_codes.Add("MineralHeavyCoveredExp/M/Cu", "11/9/3")
			table_values_codes.Add("MineralHeavyBareExp/M/Cu", "11/9/3")
			table_values_codes.Add("MineralLightBareNotExp/M/Cu", "11/9/3")
			table_values_codes.Add("MineralHeavyBareNotExp/M/Cu", "11/9/3")
			table_values_codes.Add("PirelliLSXScreened/M/Cu", "11/9/3")

			methods.Item(key).add("table_values_codes", table_values_codes)
			methods.Item(key).add("table_values_codes_1ph", table_values_codes_1ph)

			method = 11
			submethod = 42
			key = refkey & method & "_" & submethod
			methods.Add(key, New Hashtable())
			methods.Item(key).add("method", method)
			methods.Item(key).add("submethod", submethod)
			' "11_11" is the highest info code written in this method.
			methods.Item(key).add("info_code", "11_11")
			methods.Item(key).add("phase", 3)
			methods.Item(key).add("cable_code", cable_code)
			methods.Item(key).add("1phase_sm", numphases.ToString)
			methods.Item(key).add("reference", 11)
			methods.Item(key).add("reference17", "F")
			methods.Item(key).add("m_reference17", "E")
			methods.Item(key).add("category", 1)


			' The last of the /S/-only tables, with the same values as the K11_33, K11_36 and
			' K11_39 tables.
			table_values_codes = New Hashtable
			table_values_codes.Add("PVC70/S/Cu", "11/3/3")
			table_values_codes.Add("6381Y/S/Cu", "11/3/3")
			table_values_codes.Add("6181Y/S/Cu", "11/3/3")
			table_values_codes.Add("PVC70/S/Al", "11/3/3")
			table_values_codes.Add("XLPE90NA/S/Cu", "11/13/3")
			table_values_codes.Add("XLPE90NA/S/Al", "11/13/3")

			table_values_codes.Add("AWAPVC70/S/Cu", "11/27/3")

			table_values_codes.Add("AWAPVC70/S/Al", "11/27/3")

			table_values_codes.Add("AWAXLPE90/S/Cu", "11/30/3")
			table_values_codes.Add("AWAXLPE90/S/Al", "11/30/3")

			table_values_codes.Add("MineralLightCoveredExp/S/Cu", "11/3/3")
			table_values_codes.Add("MineralLightBareExp/S/Cu", "11/3/3")

			table_values_codes.Add("MineralHeavyCoveredExp/S/Cu", "11/3/3")
			table_values_codes.Add("MineralHeavyBareExp/S/Cu", "11/3/3")

			table_values_codes.Add("MineralLightBareNotExp/S/Cu", "11/3/3")
			table_values_codes.Add("MineralHeavyBareNotExp/S/Cu", "11/3/3")

			methods.Item(key).add("table_values_codes", table_values_codes)
			' This is the last write of the method. If any Add above throws, the entries and keys
			' already written stay in methods, because nothing is rolled back, so a failure leaves
			' methods partly filled.
			methods.Item(key).add("table_values_codes_1ph", table_values_codes_1ph)

		End If


	End Sub


End Module
