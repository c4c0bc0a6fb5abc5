' Describes the rows, per-file quantities and results of a BOQ count over a folder of .eom project
' files, and keeps the export settings in an XML file in the application data directory.
' BoqExportSettings.Load reads the folder, flags, output path, saved row order and excluded paths,
' and Save writes the same attributes back, so the two must stay in step. ProjectFiles lists the
' .eom files under Folder, and SelectedFiles drops the excluded ones. Row identity is the
' tab-joined Section/Description/PartNo key from MakeKey, which BoqSavedOrderEntry shares so that
' saved order entries match counted items.
Imports System.Collections.Generic

Friend Class BoqExportItem
    Public Section As String
    Public Description As String
    Public PartNo As String
    Public SectionIndex As Integer   ' kolejność sekcji w projekcie
    Public SortGroup As Integer      ' Symbol/AccObj/Gauge — grupowanie automatyczne
    Public SortSize As Double        ' lp. kolumna sortowania (rozm. 1 / przekrój)
    Public SortSize2 As Double       ' lp. kolumna sortowania (rozm. 2)

    ''' <summary>
    ''' Recomputed on every read from the current fields, so changing Section, Description or PartNo
    ''' after the item is stored in a dictionary leaves it under its old key.
    ''' </summary>
    Public ReadOnly Property Key As String
        Get
            Return MakeKey(Section, Description, PartNo)
        End Get
    End Property

    ''' <summary>
    ''' Joins the parts with tabs, e.g. "Cables", "NYY 3x2.5" and an empty part number give
    ''' "Cables&lt;TAB&gt;NYY 3x2.5&lt;TAB&gt;"; dictionaries built without a comparer match these
    ''' keys ordinally and case-sensitively.
    ''' </summary>
    Public Shared Function MakeKey(section As String, description As String, partNo As String) As String
        Return section & ChrW(9) & description & ChrW(9) & partNo
    End Function
End Class

Friend Class BoqQty
    Public Qty As Double
    Public Total As Double
End Class

Friend Class BoqFileResult
    Public Path As String
    Public Name As String
    Public Title As String = ""    ' BOQInfo.Title — nazwa projektu
    Public Counted As Boolean
    Public Notes As New List(Of String)
    ''' <summary>
    ''' Outer key is an item key from MakeKey, inner key a type name.
    ''' </summary>
    Public Quantities As New Dictionary(Of String, Dictionary(Of String, BoqQty))

    ''' <summary>
    ''' Prefers the trimmed project title and falls back to Name when the title is empty or
    ''' whitespace.
    ''' </summary>
    Public ReadOnly Property DisplayName As String
        Get
            If Not String.IsNullOrWhiteSpace(Title) Then Return Title.Trim()
            Return Name
        End Get
    End Property

    ''' <summary>
    ''' Returns Nothing when either the item key or the type is absent, so callers must check for
    ''' Nothing rather than assume zero.
    ''' </summary>
    Public Function GetQty(key As String, type As String) As BoqQty
        Dim types As Dictionary(Of String, BoqQty) = Nothing
        If Not Quantities.TryGetValue(key, types) Then Return Nothing
        Dim q As BoqQty = Nothing
        If types.TryGetValue(type, q) Then Return q
        Return Nothing
    End Function

    ''' <summary>
    ''' Sums Qty and Total over all types of one item; gives Nothing when the key is absent and a
    ''' zeroed BoqQty when the key has no types.
    ''' </summary>
    Public Function GetAllTypes(key As String) As BoqQty
        Dim types As Dictionary(Of String, BoqQty) = Nothing
        If Not Quantities.TryGetValue(key, types) Then Return Nothing
        Dim out As New BoqQty
        For Each q In types.Values
            out.Qty += q.Qty
            out.Total += q.Total
        Next
        Return out
    End Function
End Class

Friend Class BoqCountResult
    Public ByType As Boolean
    Public Signature As String
    Public Files As New List(Of BoqFileResult)
    Public Items As New Dictionary(Of String, BoqExportItem)
    Public Types As New List(Of String)    ' unia typów w kolejności pojawienia się
End Class

Friend Class BoqOrderedItem
    Public Item As BoqExportItem
    Public Category As String
End Class

Friend Class BoqSavedOrderEntry
    Public Section As String
    Public Description As String
    Public PartNo As String
    Public Category As String

    Public ReadOnly Property Key As String
        Get
            Return BoqExportItem.MakeKey(Section, Description, PartNo)
        End Get
    End Property
End Class

Friend Class BoqExportSettings
    Public Folder As String = ""
    Public IncludeSubfolders As Boolean
    Public ByType As Boolean
    Public OutputFile As String = ""
    Public Order As New List(Of BoqSavedOrderEntry)
    ''' <summary>
    ''' Holds full paths as ProjectFiles returns them, compared without regard to case.
    ''' </summary>
    Public Excluded As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)

    Private Shared ReadOnly Property FilePath As String
        Get
            Return ElectricalOMCommon.Functions.DataDirectory() & "boq_folder_export.xml"
        End Get
    End Property

    ''' <summary>
    ''' A missing file gives defaults; any exception, including a malformed file, is swallowed and
    ''' returns whatever was read before it. Absent attributes read as empty strings through
    ''' CStr(...) &amp; "", and the flags are true only for the exact value "1".
    ''' </summary>
    Public Shared Function Load() As BoqExportSettings
        Dim s As New BoqExportSettings
        Try
            If Not System.IO.File.Exists(FilePath) Then Return s
            Dim root = System.Xml.Linq.XDocument.Load(FilePath).Root
            s.Folder = CStr(root.Attribute("folder")) & ""
            s.IncludeSubfolders = CStr(root.Attribute("subfolders")) = "1"
            s.ByType = CStr(root.Attribute("byType")) = "1"
            s.OutputFile = CStr(root.Attribute("output")) & ""
            Dim order = root.Element("Order")
            If order IsNot Nothing Then s.Order.AddRange(_read_items(order))
            Dim excluded = root.Element("Excluded")
            If excluded IsNot Nothing Then
                For Each f In excluded.Elements("File")
                    Dim p = CStr(f.Attribute("path"))
                    If Not String.IsNullOrEmpty(p) Then s.Excluded.Add(p)
                Next
            End If
        Catch ex As Exception
        End Try
        Return s
    End Function

    ''' <summary>
    ''' Writes the attribute names Load reads, with flags as "1"/"0" and nulls as empty strings; any
    ''' failure is swallowed, so callers get no signal that nothing was written.
    ''' </summary>
    Public Sub [Save]()
        Try
            Dim root As New System.Xml.Linq.XElement("BoqFolderExport",
                New System.Xml.Linq.XAttribute("folder", If(Folder, "")),
                New System.Xml.Linq.XAttribute("subfolders", If(IncludeSubfolders, "1", "0")),
                New System.Xml.Linq.XAttribute("byType", If(ByType, "1", "0")),
                New System.Xml.Linq.XAttribute("output", If(OutputFile, "")),
                New System.Xml.Linq.XElement("Order", _write_items(Order)),
                New System.Xml.Linq.XElement("Excluded",
                    From f In Excluded Select New System.Xml.Linq.XElement("File", New System.Xml.Linq.XAttribute("path", f))))
            root.Save(FilePath)
        Catch ex As Exception
        End Try
    End Sub

    ' --- Zapis/odczyt samej kolejności wierszy (drzewo produkcji) ---

    Private Shared Function _write_items(order As List(Of BoqSavedOrderEntry)) As IEnumerable(Of System.Xml.Linq.XElement)
        ' Null fields are written as empty strings, so after a round trip through _read_items they
        ' come back as "" rather than Nothing.
        Return From e In order
               Select New System.Xml.Linq.XElement("Item",
                    New System.Xml.Linq.XAttribute("section", If(e.Section, "")),
                    New System.Xml.Linq.XAttribute("description", If(e.Description, "")),
                    New System.Xml.Linq.XAttribute("partno", If(e.PartNo, "")),
                    New System.Xml.Linq.XAttribute("category", If(e.Category, "")))
    End Function

    Private Shared Function _read_items(parent As System.Xml.Linq.XElement) As List(Of BoqSavedOrderEntry)
        Return (From e In parent.Elements("Item")
                Select New BoqSavedOrderEntry With {
                    .Section = CStr(e.Attribute("section")) & "",
                    .Description = CStr(e.Attribute("description")) & "",
                    .PartNo = CStr(e.Attribute("partno")) & "",
                    .Category = CStr(e.Attribute("category")) & ""}).ToList()
    End Function

    ''' <summary>
    ''' Writes a standalone order file with a BoqOrder root; unlike Save, write errors reach the
    ''' caller.
    ''' </summary>
    Public Shared Sub ExportOrder(order As List(Of BoqSavedOrderEntry), path As String)
        Dim root As New System.Xml.Linq.XElement("BoqOrder",
            New System.Xml.Linq.XAttribute("version", "1"),
            _write_items(order))
        root.Save(path)
    End Sub

    ''' <summary>
    ''' Accepts a standalone BoqOrder file, a full settings file (whose Order child is used) or a
    ''' bare Order root. It returns Nothing for any other root and when no Item entries are found,
    ''' so an empty list never comes back; load errors propagate.
    ''' </summary>
    Public Shared Function ImportOrder(path As String) As List(Of BoqSavedOrderEntry)
        Dim root = System.Xml.Linq.XDocument.Load(path).Root
        If root Is Nothing Then Return Nothing
        If root.Name.LocalName = "BoqFolderExport" Then
            root = root.Element("Order")
        End If
        If root Is Nothing OrElse (root.Name.LocalName <> "BoqOrder" AndAlso root.Name.LocalName <> "Order") Then
            Return Nothing
        End If
        Dim entries = _read_items(root)
        Return If(entries.Count = 0, Nothing, entries)
    End Function

    Public Function ProjectFiles() As List(Of String)
        Dim out As New List(Of String)
        Try
            If String.IsNullOrWhiteSpace(Folder) OrElse Not System.IO.Directory.Exists(Folder) Then Return out
            For Each f In System.IO.Directory.EnumerateFiles(Folder, "*.eom",
                                                             If(IncludeSubfolders, System.IO.SearchOption.AllDirectories,
                                                                System.IO.SearchOption.TopDirectoryOnly))
                ' The search pattern alone can also match longer extensions that begin with .eom,
                ' so the exact extension is checked again; full paths keep the entries comparable
                ' with Excluded.
                If String.Equals(System.IO.Path.GetExtension(f), ".eom", StringComparison.OrdinalIgnoreCase) Then
                    out.Add(System.IO.Path.GetFullPath(f))
                End If
            Next
        Catch ex As Exception
        End Try
        ' Runs even after an enumeration error, so files found before the failure are still
        ' returned, in natural order of their full paths.
        out.Sort(AddressOf BoqOrder.NaturalCompare)
        Return out
    End Function

    Public Function SelectedFiles() As List(Of String)
        Return (From f In ProjectFiles() Where Not Excluded.Contains(f)).ToList()
    End Function
End Class
