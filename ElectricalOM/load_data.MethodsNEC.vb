' When the edition flag Electrical2OMeditionFunctions.ElectricalCalc is set, fills a
' caller-supplied Hashtable with 28 entries keyed "NEC500_1" through "NEC500_28". Each entry is a
' nested Hashtable of settings for one installation submethod under method 500. The entries come
' in consecutive pairs that share an info_code and a category: the odd submethod is single-phase
' and the even one three-phase. Every entry carries the same nine keys, and a few pairs add 40deg,
' 20deg or Detail. The sub only adds, so the target table must not already hold any of these keys
' when it runs.
#Region "Imports"

Imports System.Security.Cryptography
Imports System.Data.SqlClient
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json
Imports System.Net.Mail
Imports System.Net.Sockets
Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates
Imports System.IO.Compression
Imports System.IO.Pipes
Imports System.ComponentModel
Imports System.Data.Common
Imports DevExpress.XtraPrinting
Imports System.Xml.XPath
Imports ElectricalOMCommon
Imports ElectricalOMCommon.GARVAVIK
Imports ElectricalOM.BaseClass
Imports ElectricalOM.core_functions

#End Region

Partial Public Module load_data

    ''' <summary>
    ''' Fills the table it is given in place, so callers see the new entries in their own table.
    ''' Hashtable.Add throws ArgumentException on an existing key. Calling this twice on the same
    ''' table, or after another source has added a NEC500_n key, therefore fails partway and leaves
    ''' in place the entries added before the clash.
    ''' </summary>
    Private Sub addMethodsNEC(ByRef methods As Hashtable)
        ' With the flag off the sub returns without touching the table, so a later lookup of any
        ' NEC500_n key gets Nothing from the Hashtable indexer instead of a settings table.
        If Electrical2OMeditionFunctions.ElectricalCalc Then
            ' info_code here is the outer lookup key, rebuilt for each entry. It is distinct from
            ' the inner "info_code" value, which holds a group name such as NEC_1 that both
            ' entries of a pair share.
            Dim info_code, cable_code As String
            Dim method, submethod As Integer
            ' A single cable code serves all 28 entries; each block reads this variable rather
            ' than repeating the literal, so changing it here changes every submethod at once.
            cable_code = "NEC-USA-75-S"
            ' method stays 500 for the whole sub, so only submethod varies between blocks and
            ' every outer key shares the NEC500_ prefix.
            method = 500
            submethod = 1
            ' The & operator turns the integers into text, so method 500 and submethod 1 give the
            ' key "NEC500_1". Each block recomputes this after changing submethod; skipping that
            ' step would make the next Add reuse the previous key and throw.
            info_code = "NEC" & method & "_" & submethod
            ' The nested table has to exist before the following lines, which fetch it back
            ' through Item and fill it.
            methods.Add(info_code, New Hashtable)
            ' Item returns Object, so the lowercase add call is resolved at run time by late
            ' binding to Hashtable.Add. This needs Option Strict Off, and a misspelled member name
            ' fails only when the line runs, not at compile time.
            methods.Item(info_code).add(key:="method", value:=method)
            methods.Item(info_code).add(key:="submethod", value:=submethod)
            ' The inner info_code is a group name, not the outer key. Both entries of each pair
            ' get the same value, here NEC_1 for submethods 1 and 2.
            methods.Item(info_code).add(key:="info_code", value:="NEC_1")
            ' phase is 1 in every odd-numbered entry and 3 in every even-numbered one throughout
            ' the sub.
            methods.Item(info_code).add(key:="phase", value:=1)
            methods.Item(info_code).add(key:="cable_code", value:=cable_code)
            ' For a single-phase entry, 1phase_sm equals its own submethod, so here it is 1. The
            ' paired three-phase entries store 1 instead, as the blocks below show.
            methods.Item(info_code).add(key:="1phase_sm", value:=submethod)
            ' reference and reference17 hold the same string in every entry the sub adds.
            methods.Item(info_code).add(key:="reference", value:="NEC")
            methods.Item(info_code).add(key:="reference17", value:="NEC")
            ' category is an integer shared by both entries of a pair; across the sub it takes
            ' only the values 3, 4 and 6.
            methods.Item(info_code).add(key:="category", value:=3)

            ' Only submethod changes between blocks, while method and cable_code keep the values
            ' set above. Each block must therefore rebuild the key from the new number before
            ' adding.
            submethod = 2
            info_code = "NEC" & method & "_" & submethod
            methods.Add(info_code, New Hashtable)
            methods.Item(info_code).add(key:="method", value:=method)
            methods.Item(info_code).add(key:="submethod", value:=submethod)
            methods.Item(info_code).add(key:="info_code", value:="NEC_1")
            ' Three-phase partner of submethod 1, identical to it except for submethod, phase and
            ' 1phase_sm.
            methods.Item(info_code).add(key:="phase", value:=3)
            methods.Item(info_code).add(key:="cable_code", value:=cable_code)
            ' Every three-phase entry stores the literal 1 here whatever its pair. Submethod 4,
            ' for example, stores 1, while its single-phase partner NEC500_3 stores 3.
            methods.Item(info_code).add(key:="1phase_sm", value:=1)
            methods.Item(info_code).add(key:="reference", value:="NEC")
            methods.Item(info_code).add(key:="reference17", value:="NEC")
            methods.Item(info_code).add(key:="category", value:=3)

            ' Submethods 3 through 10 all use category 6. They differ only in info_code, which
            ' runs from NEC_2 to NEC_5, and in the 40deg flag on the last of those pairs.
            submethod = 3
            info_code = "NEC" & method & "_" & submethod
            methods.Add(info_code, New Hashtable)
            methods.Item(info_code).add(key:="method", value:=method)
            methods.Item(info_code).add(key:="submethod", value:=submethod)
            methods.Item(info_code).add(key:="info_code", value:="NEC_2")
            methods.Item(info_code).add(key:="phase", value:=1)
            methods.Item(info_code).add(key:="cable_code", value:=cable_code)
            methods.Item(info_code).add(key:="1phase_sm", value:=submethod)
            methods.Item(info_code).add(key:="reference", value:="NEC")
            methods.Item(info_code).add(key:="reference17", value:="NEC")
            ' Category is 6 from this pair on, where the first pair used 3.
            methods.Item(info_code).add(key:="category", value:=6)

            submethod = 4
            info_code = "NEC" & method & "_" & submethod
            methods.Add(info_code, New Hashtable)
            methods.Item(info_code).add(key:="method", value:=method)
            methods.Item(info_code).add(key:="submethod", value:=submethod)
            methods.Item(info_code).add(key:="info_code", value:="NEC_2")
            methods.Item(info_code).add(key:="phase", value:=3)
            methods.Item(info_code).add(key:="cable_code", value:=cable_code)
            methods.Item(info_code).add(key:="1phase_sm", value:=1)
            methods.Item(info_code).add(key:="reference", value:="NEC")
            methods.Item(info_code).add(key:="reference17", value:="NEC")
            methods.Item(info_code).add(key:="category", value:=6)

            submethod = 5
            info_code = "NEC" & method & "_" & submethod
            methods.Add(info_code, New Hashtable)
            methods.Item(info_code).add(key:="method", value:=method)
            methods.Item(info_code).add(key:="submethod", value:=submethod)
            methods.Item(info_code).add(key:="info_code", value:="NEC_3")
            methods.Item(info_code).add(key:="phase", value:=1)
            methods.Item(info_code).add(key:="cable_code", value:=cable_code)
            methods.Item(info_code).add(key:="1phase_sm", value:=submethod)
            methods.Item(info_code).add(key:="reference", value:="NEC")
            methods.Item(info_code).add(key:="reference17", value:="NEC")
            methods.Item(info_code).add(key:="category", value:=6)

            submethod = 6
            info_code = "NEC" & method & "_" & submethod
            methods.Add(info_code, New Hashtable)
            methods.Item(info_code).add(key:="method", value:=method)
            methods.Item(info_code).add(key:="submethod", value:=submethod)
            methods.Item(info_code).add(key:="info_code", value:="NEC_3")
            methods.Item(info_code).add(key:="phase", value:=3)
            methods.Item(info_code).add(key:="cable_code", value:=cable_code)
            methods.Item(info_code).add(key:="1phase_sm", value:=1)
            methods.Item(info_code).add(key:="reference", value:="NEC")
            methods.Item(info_code).add(key:="reference17", value:="NEC")
            methods.Item(info_code).add(key:="category", value:=6)

            submethod = 7
            info_code = "NEC" & method & "_" & submethod
            methods.Add(info_code, New Hashtable)
            methods.Item(info_code).add(key:="method", value:=method)
            methods.Item(info_code).add(key:="submethod", value:=submethod)
            methods.Item(info_code).add(key:="info_code", value:="NEC_4")
            methods.Item(info_code).add(key:="phase", value:=1)
            methods.Item(info_code).add(key:="cable_code", value:=cable_code)
            methods.Item(info_code).add(key:="1phase_sm", value:=submethod)
            methods.Item(info_code).add(key:="reference", value:="NEC")
            methods.Item(info_code).add(key:="reference17", value:="NEC")
            methods.Item(info_code).add(key:="category", value:=6)

            submethod = 8
            info_code = "NEC" & method & "_" & submethod
            methods.Add(info_code, New Hashtable)
            methods.Item(info_code).add(key:="method", value:=method)
            methods.Item(info_code).add(key:="submethod", value:=submethod)
            methods.Item(info_code).add(key:="info_code", value:="NEC_4")
            methods.Item(info_code).add(key:="phase", value:=3)
            methods.Item(info_code).add(key:="cable_code", value:=cable_code)
            methods.Item(info_code).add(key:="1phase_sm", value:=1)
            methods.Item(info_code).add(key:="reference", value:="NEC")
            methods.Item(info_code).add(key:="reference17", value:="NEC")
            methods.Item(info_code).add(key:="category", value:=6)

            submethod = 9
            info_code = "NEC" & method & "_" & submethod
            methods.Add(info_code, New Hashtable)
            methods.Item(info_code).add(key:="method", value:=method)
            methods.Item(info_code).add(key:="submethod", value:=submethod)
            methods.Item(info_code).add(key:="info_code", value:="NEC_5")
            methods.Item(info_code).add(key:="phase", value:=1)
            methods.Item(info_code).add(key:="cable_code", value:=cable_code)
            methods.Item(info_code).add(key:="1phase_sm", value:=submethod)
            methods.Item(info_code).add(key:="reference", value:="NEC")
            methods.Item(info_code).add(key:="reference17", value:="NEC")
            methods.Item(info_code).add(key:="category", value:=6)
            ' Only submethods 9 and 10 get the 40deg key. Other entries lack it entirely rather
            ' than holding False, so a reader using the Hashtable indexer gets Nothing for them
            ' and has to treat that as not set.
            methods.Item(info_code).add(key:="40deg", value:=True)

            submethod = 10
            info_code = "NEC" & method & "_" & submethod
            methods.Add(info_code, New Hashtable)
            methods.Item(info_code).add(key:="method", value:=method)
            methods.Item(info_code).add(key:="submethod", value:=submethod)
            methods.Item(info_code).add(key:="info_code", value:="NEC_5")
            methods.Item(info_code).add(key:="phase", value:=3)
            methods.Item(info_code).add(key:="cable_code", value:=cable_code)
            methods.Item(info_code).add(key:="1phase_sm", value:=1)
            methods.Item(info_code).add(key:="reference", value:="NEC")
            methods.Item(info_code).add(key:="reference17", value:="NEC")
            methods.Item(info_code).add(key:="category", value:=6)
            ' The three-phase partner repeats the 40deg flag, so the two entries of the NEC_5 pair
            ' match in everything but submethod, phase and 1phase_sm.
            methods.Item(info_code).add(key:="40deg", value:=True)

            submethod = 11
            info_code = "NEC" & method & "_" & submethod
            methods.Add(info_code, New Hashtable)
            methods.Item(info_code).add(key:="method", value:=method)
            methods.Item(info_code).add(key:="submethod", value:=submethod)
            methods.Item(info_code).add(key:="info_code", value:="NEC_6")
            methods.Item(info_code).add(key:="phase", value:=1)
            methods.Item(info_code).add(key:="cable_code", value:=cable_code)
            methods.Item(info_code).add(key:="1phase_sm", value:=submethod)
            methods.Item(info_code).add(key:="reference", value:="NEC")
            methods.Item(info_code).add(key:="reference17", value:="NEC")
            ' Category 4 first appears with the NEC_6 pair and is used again for NEC_9, NEC_11 and
            ' NEC_12.
            methods.Item(info_code).add(key:="category", value:=4)

            submethod = 12
            info_code = "NEC" & method & "_" & submethod
            methods.Add(info_code, New Hashtable)
            methods.Item(info_code).add(key:="method", value:=method)
            methods.Item(info_code).add(key:="submethod", value:=submethod)
            methods.Item(info_code).add(key:="info_code", value:="NEC_6")
            methods.Item(info_code).add(key:="phase", value:=3)
            methods.Item(info_code).add(key:="cable_code", value:=cable_code)
            methods.Item(info_code).add(key:="1phase_sm", value:=1)
            methods.Item(info_code).add(key:="reference", value:="NEC")
            methods.Item(info_code).add(key:="reference17", value:="NEC")
            methods.Item(info_code).add(key:="category", value:=4)

            submethod = 13
            info_code = "NEC" & method & "_" & submethod
            methods.Add(info_code, New Hashtable)
            methods.Item(info_code).add(key:="method", value:=method)
            methods.Item(info_code).add(key:="submethod", value:=submethod)
            methods.Item(info_code).add(key:="info_code", value:="NEC_7")
            methods.Item(info_code).add(key:="phase", value:=1)
            methods.Item(info_code).add(key:="cable_code", value:=cable_code)
            methods.Item(info_code).add(key:="1phase_sm", value:=submethod)
            methods.Item(info_code).add(key:="reference", value:="NEC")
            methods.Item(info_code).add(key:="reference17", value:="NEC")
            ' The NEC_7 pair returns to category 3, the value the NEC_1 pair used; NEC_10 uses it
            ' as well.
            methods.Item(info_code).add(key:="category", value:=3)

            submethod = 14
            info_code = "NEC" & method & "_" & submethod
            methods.Add(info_code, New Hashtable)
            methods.Item(info_code).add(key:="method", value:=method)
            methods.Item(info_code).add(key:="submethod", value:=submethod)
            methods.Item(info_code).add(key:="info_code", value:="NEC_7")
            methods.Item(info_code).add(key:="phase", value:=3)
            methods.Item(info_code).add(key:="cable_code", value:=cable_code)
            methods.Item(info_code).add(key:="1phase_sm", value:=1)
            methods.Item(info_code).add(key:="reference", value:="NEC")
            methods.Item(info_code).add(key:="reference17", value:="NEC")
            methods.Item(info_code).add(key:="category", value:=3)

            submethod = 15
            info_code = "NEC" & method & "_" & submethod
            methods.Add(info_code, New Hashtable)
            methods.Item(info_code).add(key:="method", value:=method)
            methods.Item(info_code).add(key:="submethod", value:=submethod)
            methods.Item(info_code).add(key:="info_code", value:="NEC_8")
            methods.Item(info_code).add(key:="phase", value:=1)
            methods.Item(info_code).add(key:="cable_code", value:=cable_code)
            methods.Item(info_code).add(key:="1phase_sm", value:=submethod)
            methods.Item(info_code).add(key:="reference", value:="NEC")
            methods.Item(info_code).add(key:="reference17", value:="NEC")
            methods.Item(info_code).add(key:="category", value:=6)

            submethod = 16
            info_code = "NEC" & method & "_" & submethod
            methods.Add(info_code, New Hashtable)
            methods.Item(info_code).add(key:="method", value:=method)
            methods.Item(info_code).add(key:="submethod", value:=submethod)
            methods.Item(info_code).add(key:="info_code", value:="NEC_8")
            methods.Item(info_code).add(key:="phase", value:=3)
            methods.Item(info_code).add(key:="cable_code", value:=cable_code)
            methods.Item(info_code).add(key:="1phase_sm", value:=1)
            methods.Item(info_code).add(key:="reference", value:="NEC")
            methods.Item(info_code).add(key:="reference17", value:="NEC")
            methods.Item(info_code).add(key:="category", value:=6)

            submethod = 17
            info_code = "NEC" & method & "_" & submethod
            methods.Add(info_code, New Hashtable)
            methods.Item(info_code).add(key:="method", value:=method)
            methods.Item(info_code).add(key:="submethod", value:=submethod)
            methods.Item(info_code).add(key:="info_code", value:="NEC_9")
            methods.Item(info_code).add(key:="phase", value:=1)
            methods.Item(info_code).add(key:="cable_code", value:=cable_code)
            methods.Item(info_code).add(key:="1phase_sm", value:=submethod)
            methods.Item(info_code).add(key:="reference", value:="NEC")
            methods.Item(info_code).add(key:="reference17", value:="NEC")
            ' The NEC_9 pair uses category 4 and has no extra flag keys.
            methods.Item(info_code).add(key:="category", value:=4)

            submethod = 18
            info_code = "NEC" & method & "_" & submethod
            methods.Add(info_code, New Hashtable)
            methods.Item(info_code).add(key:="method", value:=method)
            methods.Item(info_code).add(key:="submethod", value:=submethod)
            methods.Item(info_code).add(key:="info_code", value:="NEC_9")
            methods.Item(info_code).add(key:="phase", value:=3)
            methods.Item(info_code).add(key:="cable_code", value:=cable_code)
            methods.Item(info_code).add(key:="1phase_sm", value:=1)
            methods.Item(info_code).add(key:="reference", value:="NEC")
            methods.Item(info_code).add(key:="reference17", value:="NEC")
            methods.Item(info_code).add(key:="category", value:=4)

            submethod = 19
            info_code = "NEC" & method & "_" & submethod
            methods.Add(info_code, New Hashtable)
            methods.Item(info_code).add(key:="method", value:=method)
            methods.Item(info_code).add(key:="submethod", value:=submethod)
            methods.Item(info_code).add(key:="info_code", value:="NEC_10")
            methods.Item(info_code).add(key:="phase", value:=1)
            methods.Item(info_code).add(key:="cable_code", value:=cable_code)
            methods.Item(info_code).add(key:="1phase_sm", value:=submethod)
            methods.Item(info_code).add(key:="reference", value:="NEC")
            methods.Item(info_code).add(key:="reference17", value:="NEC")
            methods.Item(info_code).add(key:="category", value:=3)

            submethod = 20
            info_code = "NEC" & method & "_" & submethod
            methods.Add(info_code, New Hashtable)
            methods.Item(info_code).add(key:="method", value:=method)
            methods.Item(info_code).add(key:="submethod", value:=submethod)
            methods.Item(info_code).add(key:="info_code", value:="NEC_10")
            methods.Item(info_code).add(key:="phase", value:=3)
            methods.Item(info_code).add(key:="cable_code", value:=cable_code)
            methods.Item(info_code).add(key:="1phase_sm", value:=1)
            methods.Item(info_code).add(key:="reference", value:="NEC")
            methods.Item(info_code).add(key:="reference17", value:="NEC")
            methods.Item(info_code).add(key:="category", value:=3)

            ' Submethods 21 through 24 are the only entries with the 20deg and Detail keys, so
            ' each of them holds eleven keys instead of the nine common to the other entries.
            submethod = 21
            info_code = "NEC" & method & "_" & submethod
            methods.Add(info_code, New Hashtable)
            methods.Item(info_code).add(key:="method", value:=method)
            methods.Item(info_code).add(key:="submethod", value:=submethod)
            methods.Item(info_code).add(key:="info_code", value:="NEC_11")
            methods.Item(info_code).add(key:="phase", value:=1)
            methods.Item(info_code).add(key:="cable_code", value:=cable_code)
            methods.Item(info_code).add(key:="1phase_sm", value:=submethod)
            methods.Item(info_code).add(key:="reference", value:="NEC")
            methods.Item(info_code).add(key:="reference17", value:="NEC")
            methods.Item(info_code).add(key:="category", value:=4)
            ' 20deg is set only on these four entries and never together with 40deg, so no entry
            ' carries both flags.
            methods.Item(info_code).add(key:="20deg", value:=True)
            ' Detail is a plain string taken as it stands. The NEC_11 pair shares B2_6_D1 and the
            ' NEC_12 pair B2_8_D5, and entries without the key return Nothing for it.
            methods.Item(info_code).add(key:="Detail", value:="B2_6_D1")

            submethod = 22
            info_code = "NEC" & method & "_" & submethod
            methods.Add(info_code, New Hashtable)
            methods.Item(info_code).add(key:="method", value:=method)
            methods.Item(info_code).add(key:="submethod", value:=submethod)
            methods.Item(info_code).add(key:="info_code", value:="NEC_11")
            methods.Item(info_code).add(key:="phase", value:=3)
            methods.Item(info_code).add(key:="cable_code", value:=cable_code)
            methods.Item(info_code).add(key:="1phase_sm", value:=1)
            methods.Item(info_code).add(key:="reference", value:="NEC")
            methods.Item(info_code).add(key:="reference17", value:="NEC")
            methods.Item(info_code).add(key:="category", value:=4)
            methods.Item(info_code).add(key:="20deg", value:=True)
            ' The three-phase partner repeats both 20deg and Detail, so a lookup of either entry
            ' in the NEC_11 pair gives the same extra values.
            methods.Item(info_code).add(key:="Detail", value:="B2_6_D1")

            submethod = 23
            info_code = "NEC" & method & "_" & submethod
            methods.Add(info_code, New Hashtable)
            methods.Item(info_code).add(key:="method", value:=method)
            methods.Item(info_code).add(key:="submethod", value:=submethod)
            methods.Item(info_code).add(key:="info_code", value:="NEC_12")
            methods.Item(info_code).add(key:="phase", value:=1)
            methods.Item(info_code).add(key:="cable_code", value:=cable_code)
            methods.Item(info_code).add(key:="1phase_sm", value:=submethod)
            methods.Item(info_code).add(key:="reference", value:="NEC")
            methods.Item(info_code).add(key:="reference17", value:="NEC")
            methods.Item(info_code).add(key:="category", value:=4)
            methods.Item(info_code).add(key:="20deg", value:=True)
            ' Same layout as the NEC_11 pair but with a different Detail string; category and
            ' 20deg match.
            methods.Item(info_code).add(key:="Detail", value:="B2_8_D5")

            submethod = 24
            info_code = "NEC" & method & "_" & submethod
            methods.Add(info_code, New Hashtable)
            methods.Item(info_code).add(key:="method", value:=method)
            methods.Item(info_code).add(key:="submethod", value:=submethod)
            methods.Item(info_code).add(key:="info_code", value:="NEC_12")
            methods.Item(info_code).add(key:="phase", value:=3)
            methods.Item(info_code).add(key:="cable_code", value:=cable_code)
            methods.Item(info_code).add(key:="1phase_sm", value:=1)
            methods.Item(info_code).add(key:="reference", value:="NEC")
            methods.Item(info_code).add(key:="reference17", value:="NEC")
            methods.Item(info_code).add(key:="category", value:=4)
            methods.Item(info_code).add(key:="20deg", value:=True)
            methods.Item(info_code).add(key:="Detail", value:="B2_8_D5")

            submethod = 25
            info_code = "NEC" & method & "_" & submethod
            methods.Add(info_code, New Hashtable)
            methods.Item(info_code).add(key:="method", value:=method)
            methods.Item(info_code).add(key:="submethod", value:=submethod)
            ' The last two pairs use info_code values with a T suffix, NEC_2T and NEC_4T. These
            ' strings are distinct from NEC_2 and NEC_4, so code matching on info_code treats them
            ' as separate groups even though they share category 6 with those pairs.
            methods.Item(info_code).add(key:="info_code", value:="NEC_2T")
            methods.Item(info_code).add(key:="phase", value:=1)
            methods.Item(info_code).add(key:="cable_code", value:=cable_code)
            methods.Item(info_code).add(key:="1phase_sm", value:=submethod)
            methods.Item(info_code).add(key:="reference", value:="NEC")
            methods.Item(info_code).add(key:="reference17", value:="NEC")
            methods.Item(info_code).add(key:="category", value:=6)

            submethod = 26
            info_code = "NEC" & method & "_" & submethod
            methods.Add(info_code, New Hashtable)
            methods.Item(info_code).add(key:="method", value:=method)
            methods.Item(info_code).add(key:="submethod", value:=submethod)
            methods.Item(info_code).add(key:="info_code", value:="NEC_2T")
            methods.Item(info_code).add(key:="phase", value:=3)
            methods.Item(info_code).add(key:="cable_code", value:=cable_code)
            methods.Item(info_code).add(key:="1phase_sm", value:=1)
            methods.Item(info_code).add(key:="reference", value:="NEC")
            methods.Item(info_code).add(key:="reference17", value:="NEC")
            methods.Item(info_code).add(key:="category", value:=6)

            submethod = 27
            info_code = "NEC" & method & "_" & submethod
            methods.Add(info_code, New Hashtable)
            methods.Item(info_code).add(key:="method", value:=method)
            methods.Item(info_code).add(key:="submethod", value:=submethod)
            ' Submethods 27 and 28 form the final pair, and NEC500_28 is the highest key this sub
            ' adds.
            methods.Item(info_code).add(key:="info_code", value:="NEC_4T")
            methods.Item(info_code).add(key:="phase", value:=1)
            methods.Item(info_code).add(key:="cable_code", value:=cable_code)
            methods.Item(info_code).add(key:="1phase_sm", value:=submethod)
            methods.Item(info_code).add(key:="reference", value:="NEC")
            methods.Item(info_code).add(key:="reference17", value:="NEC")
            methods.Item(info_code).add(key:="category", value:=6)

            submethod = 28
            info_code = "NEC" & method & "_" & submethod
            methods.Add(info_code, New Hashtable)
            methods.Item(info_code).add(key:="method", value:=method)
            methods.Item(info_code).add(key:="submethod", value:=submethod)
            methods.Item(info_code).add(key:="info_code", value:="NEC_4T")
            methods.Item(info_code).add(key:="phase", value:=3)
            methods.Item(info_code).add(key:="cable_code", value:=cable_code)
            methods.Item(info_code).add(key:="1phase_sm", value:=1)
            methods.Item(info_code).add(key:="reference", value:="NEC")
            methods.Item(info_code).add(key:="reference17", value:="NEC")
            ' After this block the table holds 28 more entries than before. A new submethod needs
            ' a fresh number and every common key, and it must come as a single-phase and
            ' three-phase pair to keep the pattern the other entries follow.
            methods.Item(info_code).add(key:="category", value:=6)

        End If
    End Sub


End Module
