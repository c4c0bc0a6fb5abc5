' Publishes manufacturer device definitions from a source XML file into a folder of
' binary-serialized files plus an XML index. jv streams manufacturers from the source and compares
' each one with the index saved by the previous run. For each changed manufacturer it serializes
' the header and queues PublishDevices on a thread pool. PublishDevices fans out again, once per
' visible device type, to PublishTypes, which writes the type and family files and returns a
' summary element that is appended to the manufacturer's index element. A SemaphoreSlim passed
' through the work item arguments caps how many manufacturers are in flight, and the index is
' saved only after every work item finishes without error.
Imports System.IO
Imports System.Runtime.Serialization
Imports System.Threading
Imports System.Xml

Public Module PublishDevs
 ''' <summary>
 ''' Publish a manufacture including its devices
 ''' </summary>
 Private Function PublishDevices(args As Object) As Object
  Dim sem As SemaphoreSlim = CType(args(4), SemaphoreSlim)
  Try
   Return PublishDevices(CType(args(0), XElement), CType(args(1), Manufacture), CType(args(2), XElement), CStr(args(3)))
  Finally
   sem.Release()
  End Try
 End Function

 ''' <summary>
 ''' Visible types are counted first so that the result array and the group size match the number of
 ''' work items queued below.
 ''' </summary>
 Private Function PublishDevices(xm As XElement, m As Manufacture, im As XElement, dir As String) As Object
  Functions.SetCulture(True)
  Dim counter As Integer
  For Each x As XElement In xm.Elements
   If New DeviceTypeXBinder(x).Hidden Then Continue For
   counter += 1
  Next
  Using smartThreadPool As New Amib.Threading.SmartThreadPool
   Dim res(counter - 1) As Amib.Threading.IWaitableResult
   Dim group As Amib.Threading.IWorkItemsGroup = smartThreadPool.CreateWorkItemsGroup(counter)
   Dim k As Integer
   For Each x As XElement In xm.Elements
    If New DeviceTypeXBinder(x).Hidden Then Continue For
    Dim wi As New Amib.Threading.WorkItemCallback(AddressOf PublishTypes)
    res(k) = group.QueueWorkItem(wi, {x, m, dir})
    k += 1
   Next
   ' Results are read only after the group is idle, and in queue order, so the type elements
   ' appear in the same order as in the source XML.
   group.WaitForIdle()
   For i As Integer = 0 To counter - 1
    Dim mx As XElement = CType(res(i).GetWorkItemResult(), Amib.Threading.IWorkItemResult).Result
    im.Add(mx)
   Next
  End Using

  Return True
 End Function


 ''' <summary>
 ''' Serialize the basic device devs 
 ''' </summary>
 Public Function PublishTypes(args As Object) As XElement
  ' Builds a DeviceType and writes it to T\<Id>. Then, for each visible family, it writes F\<Id>
  ' and adds an "F" child, holding one "D" child per visible device, to the returned "T" element.
  Functions.SetCulture(True)
  Dim xtyp As XElement = CType(args(0), XElement)
  Dim m As Manufacture = CType(args(1), Manufacture)
  Dim dir As String = CStr(args(2))
  Dim t As New DeviceType(xtyp, m)
  Dim xm As New XElement("T", New XAttribute("I", t.Id), New XAttribute("T", CInt(t.Type)), New XAttribute("N", t.Name))
  Dim T_dir As String = dir + "T" & IO.Path.DirectorySeparatorChar
  If Not IO.Directory.Exists(T_dir) Then IO.Directory.CreateDirectory(T_dir)
  Dim formatter As IFormatter = New Runtime.Serialization.Formatters.Binary.BinaryFormatter
  Dim s As Stream = New FileStream(T_dir + t.Id, FileMode.Create, FileAccess.Write, FileShare.None)
  formatter.Serialize(s, t)
  s.Close()
  'serialize the families
  For Each x1 As XElement In xtyp.Elements
   Dim f_xbinder As New DeviceFamelyXBinder(x1)
   If f_xbinder.Hidden Then Continue For
   Dim fx As New DeviceFamely(x1, t)
   ' The family file is written only after its discriminations and devices are filled in.
   fx._DeviceIns = New Dictionary(Of String, DeviceIn)
   Dim xf As New XElement("F", New XAttribute("I", fx.Id), New XAttribute("N", fx.Name), New XAttribute("T", fx.MCBCurveType), New XAttribute("C", fx.Compliance))
   ' The R attribute is added only for the RCBO, RCD and RCCB types.
   If (t.Type = DeviceType.EnumDeviceInType.RCBO OrElse t.Type = DeviceType.EnumDeviceInType.RCD OrElse t.Type = DeviceType.EnumDeviceInType.RCCB) Then
    xf.Add(New XAttribute("R", fx.RCD_IDn))
   End If
   xm.Add(xf)
   Dim F_dir As String = dir + "F" & IO.Path.DirectorySeparatorChar
   'deserialize the discrimination settings
   If x1.Element("Discriminations") IsNot Nothing AndAlso x1.Element("Discriminations").HasElements Then
    Dim dic As New Dictionary(Of String, DTD)
    fx.DTDs = dic
    For Each d In x1.Element("Discriminations").Elements
     Dim uid As String = If(d.Attribute("UpId") Is Nothing, Nothing, d.Attribute("UpId").Value)
     Dim d_values As New Dictionary(Of String, Double)
     Dim did As String = d.Attribute("DownId").Value
     ' When DiscriminationValuesInKA is "True", each numeric D_ value is multiplied by 1000, so
     ' D_63="2.5" becomes 2500. The value 999 is kept as is, and non-numeric D_ attributes are
     ' ignored.
     Dim disricmination_values_times As Double = If(d.Attribute("DiscriminationValuesInKA") IsNot Nothing AndAlso d.Attribute("DiscriminationValuesInKA").Value = "True", 1000, 1)
     Dim total As Boolean = If(d.Attribute("Total") IsNot Nothing AndAlso d.Attribute("Total").Value = "True", True, False)
     For Each atttt As XAttribute In d.Attributes
      If atttt.Name.LocalName.StartsWith("D_") Then
       If atttt.Value IsNot Nothing AndAlso IsNumeric(atttt.Value) Then
        Dim v As Double = CDbl(atttt.Value)
        If v = 999 Then
         d_values.Add(atttt.Name.LocalName, v)
        Else
         d_values.Add(atttt.Name.LocalName, v * disricmination_values_times)
        End If
       End If
      End If
     Next
     ' An entry is kept only if it has a numeric D_ value or is marked Total. Its key is
     ' "<familyId>_<UpId>_<DownId>", or "<familyId>_<DownId>" when UpId is missing or empty; for
     ' example, family F1 with down D2 gives "F1_D2".
     If d_values.Count > 0 OrElse total = True Then
      Dim it As String = fx.Id + "_"
      If uid IsNot Nothing AndAlso uid.Length > 0 Then
       it += uid + "_" + did
      Else
       it += did
      End If
      Dim dtd_item As DTD
      ' A repeated key reuses the existing DTD. Total is overwritten, and the values are replaced
      ' only when the later entry is not Total.
      If Not dic.ContainsKey(it) Then
       dtd_item = New DTD
       dic.Add(it, dtd_item)
      Else
       dtd_item = dic(it)
      End If
      dtd_item.Total = total
      If dtd_item.Total = False Then dtd_item.dic_values = d_values
     End If

    Next

   End If

   'serialize the ins
   For Each xin As XElement In x1.Element("Devices").Elements
    Dim in_xbinder As New DeviceInXBinder(xin)
    If in_xbinder.Hidden Then Continue For
    Dim ix As New DeviceIn(xin, fx)
    ' -1 means no value was found and is written as such into KA_415 and KA_240.
    Dim ka_415 As Double = -1
    Dim ka_240 As Double = -1
    Dim ka_dc As Double = -1
    Dim kA_MV As String = ""
    ' Points above 1000 V go into KA_MV as "volts:kA" pairs joined by ";" in invariant culture.
    ' Exactly 415 V or 240 V always set their value, overwriting any fallback. Otherwise, the
    ' first point above 415 V fills KA_415 and the first point below 240 V fills KA_240; points
    ' between 240 and 415 V are ignored. For example, 440 V/8, 230 V/6, 415 V/10 gives KA_415=10
    ' and KA_240=6.
    For Each bc In ix.BreakingCapacityPoints
     If bc.Volts > 1000 Then
      kA_MV += If(kA_MV = "", "", ";") + bc.Volts.ToString(Globalization.CultureInfo.InvariantCulture) + ":" + bc.Icu.ToString(Globalization.CultureInfo.InvariantCulture)
     ElseIf bc.Volts = 415 Then
      ka_415 = bc.Icu
     ElseIf bc.Volts = 240 Then
      ka_240 = bc.Icu
     ElseIf bc.Volts >= 415 AndAlso ka_415 = -1 Then
      ka_415 = bc.Icu
     ElseIf bc.Volts < 240 AndAlso ka_240 = -1 Then
      ka_240 = bc.Icu
     End If
    Next
    ' Only the last DC point is kept, and KA_DC is written only when it is positive.
    For Each bc In ix.BreakingCapacityPointsDC
     ka_dc = bc.Icu
    Next
    Dim xi As New XElement("D", New XAttribute("R", ix.Rating), New XAttribute("KA_415", ka_415), New XAttribute("KA_240", ka_240), New XAttribute("S", ix.HasSettings), New XAttribute("I", ix.Id))
    If ix.MotorR > 0 Then xi.Add(New XAttribute("gM", ix.MotorR))
    If ka_dc > 0 Then xi.Add(New XAttribute("KA_DC", ka_dc))
    If kA_MV <> "" Then xi.Add(New XAttribute("KA_MV", kA_MV))
    xf.Add(xi)
    fx._DeviceIns.Add(ix.Id, ix)
   Next
   s = New FileStream(F_dir + fx.Id, FileMode.Create, FileAccess.Write, FileShare.None)
   formatter.Serialize(s, fx)
   s.Close()
  Next
  Return xm
 End Function

 ''' <summary>
 ''' Publish the devices file; returns true on success or when no manufacturer changed,
 ''' false when publishing fails
 ''' </summary>
 ''' <param name="args">array with hide, input file name</param>
 Public Function jv(args As Object) As Boolean
  ' Any exception, including a failed worker rethrown below, returns False and leaves the index
  ' file untouched, so the same manufacturers are detected as changed on the next run.
  Try

   Functions.SetCulture(True)
   ' The first argument is the path of the source XML that ReadManufactures opens; the second is
   ' the index file name inside the protective devices folder.
   Dim hide As String = CStr(args(0))
   Dim fileName As String = CStr(args(1))
   Dim dir As String = Directories.Dir.ProtectiveDevices.ToString
   Dim xz As New XDocument
   xz.Add(New XElement("Ms"))
   Dim DD_dir As String = dir
   If Not IO.Directory.Exists(DD_dir) Then IO.Directory.CreateDirectory(DD_dir)
   Dim formatter As IFormatter = New Runtime.Serialization.Formatters.Binary.BinaryFormatter
   'set the changing manufactures
   'find how many manufacures change
   Dim mans_changed As Integer = 0
   Dim mans_changed_list As New List(Of String)
   'get the 'xm' - xml manufactures from the xml file
   Dim previous_xm As XElement = Nothing
   If IO.File.Exists(IO.Path.Combine(DD_dir, fileName)) Then
    previous_xm = XDocument.Load(IO.Path.Combine(DD_dir, fileName)).Root
   End If
   Dim dic_names As New Dictionary(Of String, XElement)
   ' This pass reads only manufacturer headers (read_whole is Nothing), which is enough to compare
   ' name, version, DC and HV.
   For Each x In ReadManufactures(hide, Nothing)
    Dim mx_xbinder As New ManufactureXBinder(x)
    If mx_xbinder.Hidden Then Continue For
    If previous_xm IsNot Nothing Then
     'find the xm in the previous_xm
     Dim found As Boolean = False
     For Each y In previous_xm.Elements
      If mx_xbinder.Name = y.Attribute("N").Value Then
       found = True
       Dim v As Integer = 0
       ' A saved V that is missing or not numeric counts as 0, so the manufacturer is republished
       ' whenever its version is positive.
       If y.Attribute("V") IsNot Nothing AndAlso y.Attribute("V").Value.Length > 0 AndAlso IsNumeric(y.Attribute("V").Value) Then v = CInt(y.Attribute("V").Value)
       Dim dc_hv_diff As Boolean = False
       If y.Attribute("DC") IsNot Nothing AndAlso y.Attribute("DC").Value <> mx_xbinder.DC Then dc_hv_diff = True
       If y.Attribute("HV") IsNot Nothing AndAlso y.Attribute("HV").Value <> mx_xbinder.HV Then dc_hv_diff = True
       ' A manufacturer is republished when the saved version is lower or a saved DC or HV
       ' attribute differs. Otherwise its previous index element is kept in dic_names for reuse.
       If dc_hv_diff Or v < mx_xbinder.Version Then
        mans_changed += 1
        mans_changed_list.Add(mx_xbinder.Name)
       Else
        dic_names.Add(y.Attribute("N").Value, y)
       End If
      End If
     Next
     If Not found Then
      mans_changed += 1
      mans_changed_list.Add(mx_xbinder.Name)
     End If
    Else
     mans_changed += 1
     mans_changed_list.Add(mx_xbinder.Name)
    End If
   Next
   ' When nothing changed, no files are written and the existing index stays as it is.
   If mans_changed = 0 Then Return True
   IO.Directory.CreateDirectory(DD_dir + "T")
   IO.Directory.CreateDirectory(DD_dir + "F")
   IO.Directory.CreateDirectory(DD_dir + "D")

   Dim mans As New List(Of XElement)
   ' At least two manufacturers run concurrently even on one processor; the semaphore and the
   ' group share this limit.
   Dim num_threads As Integer = Math.Max(2, Environment.ProcessorCount)
   Using smartThreadPool As New Amib.Threading.SmartThreadPool
    Using semaphore As New SemaphoreSlim(num_threads)
     Dim res(mans_changed - 1) As Amib.Threading.IWaitableResult
     Dim group As Amib.Threading.IWorkItemsGroup = smartThreadPool.CreateWorkItemsGroup(num_threads)
     Dim k As Integer
     ' The full subtree is read only for changed manufacturers. The others come back as bare
     ' headers and are replaced by their saved index element, which keeps the source order in the
     ' index.
     For Each x In ReadManufactures(hide, Function(mb As ManufactureXBinder) Not mb.Hidden AndAlso mans_changed_list.Contains(mb.Name))
      Dim mx_xbinder As New ManufactureXBinder(x)
      If mx_xbinder.Hidden Then Continue For
      If mans_changed_list.Contains(mx_xbinder.Name) Then
       ' This blocks the loop while num_threads manufacturers are still being published;
       ' PublishDevices releases a slot when it finishes.
       semaphore.Wait()
       ' Header-only construction skips building the type tree and registering with ProjectData,
       ' so only the header goes into M\<Name>.
       Dim m As New Manufacture(x, True)
       Dim xm As XElement = New XElement("M", New XAttribute("N", m.Name), New XAttribute("V", m.Version), New XAttribute("DC", m.DC), New XAttribute("HV", m.HV))
       mans.Add(xm)
       'serialize the manufactures
       Dim M_dir As String = dir + "M" & IO.Path.DirectorySeparatorChar
       If Not IO.Directory.Exists(M_dir) Then IO.Directory.CreateDirectory(M_dir)
       Dim s As Stream = New FileStream(M_dir + m.Name, FileMode.Create, FileAccess.Write, FileShare.None)
       formatter.Serialize(s, m)
       s.Close()
       Dim wi As New Amib.Threading.WorkItemCallback(AddressOf PublishDevices)
       ' The worker appends its "T" elements to xm, which is already in mans, so the index holds
       ' them once the group is idle.
       res(k) = group.QueueWorkItem(wi, {x, m, xm, dir, semaphore})
       k += 1
      Else
       mans.Add(dic_names(mx_xbinder.Name))
      End If
     Next
     group.WaitForIdle()
     For i As Integer = 0 To k - 1
      ' Failures are checked in queue order, and the first one is rethrown with the worker's
      ' exception as the inner exception.
      Dim thread_exception = CType(res(i).GetWorkItemResult(), Amib.Threading.IWorkItemResult).Exception
      If thread_exception IsNot Nothing Then
       Throw New Exception("Publishing a manufacturer failed", TryCast(thread_exception, Exception))
      End If
     Next
    End Using
   End Using


   'reset the lists
   GlobalData.DeviceManufactures.Clear()
   GlobalData.DeviceFamelies.Clear()
   GlobalData.DeviceTypes.Clear()
   GlobalData.DeviceIns.Clear()

   For Each xm In mans
    xz.Root.Add(xm)
   Next
   ' This runs only after every worker has succeeded; unchanged manufacturers keep their previous
   ' elements.
   xz.Save(IO.Path.Combine(DD_dir, fileName))

   Return True
  Catch ex As Exception
   Return False
  End Try
 End Function

 ''' <summary>
 ''' Stream manufacturers instead of loading the whole document in memory.
 ''' </summary>
 Private Iterator Function ReadManufactures(f As String, read_whole As Func(Of ManufactureXBinder, Boolean)) As IEnumerable(Of XElement)
  ' Yields one element per child of the root. When read_whole returns True for the header,
  ' XElement.ReadFrom loads the whole subtree and leaves the reader after it. Otherwise Skip moves
  ' past the element, and only an attributes-only element with no children is yielded.
  Dim xx As XElement
  Dim settings As New XmlReaderSettings()
  settings.IgnoreWhitespace = True
  ' DTDs in the source are parsed, with entity expansion capped at ten million characters.
  settings.DtdProcessing = DtdProcessing.Parse
  settings.MaxCharactersFromEntities = 10 * 1000 * 1000
  Using xr As XmlReader = XmlReader.Create(f, settings)
   xr.MoveToContent()
   ' An empty root yields nothing. The loop stops at the root's end element or at end of file, and
   ' non-element nodes are stepped over.
   If Not xr.IsEmptyElement Then
    xr.Read()
    Do While Not xr.EOF AndAlso xr.NodeType <> Xml.XmlNodeType.EndElement
     If xr.NodeType = XmlNodeType.Element Then
      Dim initial_xx As XElement = New XElement(XName.Get(xr.LocalName, xr.NamespaceURI))
      If xr.MoveToFirstAttribute() Then
       ' Loop through the attributes
       Do
        ' Copy each attribute onto the element header
        initial_xx.Add(New XAttribute(XName.Get(xr.LocalName, xr.NamespaceURI), xr.Value))
       Loop While xr.MoveToNextAttribute()

       ' Move back to the "Parent" Element
       xr.MoveToElement()
      End If

      If read_whole IsNot Nothing AndAlso read_whole(New ManufactureXBinder(initial_xx)) Then
       xx = XElement.ReadFrom(xr)
       Yield xx
      Else
       xr.Skip()
       Yield initial_xx
      End If
     Else
      xr.Read()
     End If
    Loop
   End If
  End Using
 End Function

End Module

''' <summary>
''' Name, version, DC and HV are serialized; the type list is NonSerialized and is filled only by
''' the full constructor.
''' </summary>
<Serializable()> _
Public Class Manufacture

 ''' <summary>
 ''' name of the Manufacturer
 ''' </summary>
 ''' <remarks></remarks>
 Private _Name As String

 Public ReadOnly Property Name As String
  Get
   Return _Name
  End Get
 End Property

 ''' <summary>
 ''' Marks the version of the manufacturer definition file
 ''' </summary>

 Private _Version As Integer
 Public ReadOnly Property Version As Integer
  Get
   Return _Version
  End Get
 End Property

 Private _UserDefined As Boolean
 ''' <summary>
 ''' Always returns False, whatever value was read into _UserDefined.
 ''' </summary>
 Public ReadOnly Property UserDefined As Boolean
  Get
   Return False
  End Get
 End Property

 Private _DC As Boolean
 Public ReadOnly Property DC As Boolean
  Get
   Return _DC
  End Get
 End Property

 Private _HV As Boolean
 Public ReadOnly Property HV As Boolean
  Get
   Return _HV
  End Get
 End Property

 ''' <summary>
 ''' Lis of devices types
 ''' </summary>
 <NonSerialized()> _
 Private _DeviceTypeList As New List(Of DeviceType)

 Public ReadOnly Property DeviceTypesList As List(Of DeviceType)
  Get
   Return _DeviceTypeList
  End Get
 End Property

 ''' <summary>
 ''' Creates a manufacturer using data from the xml containing the definitions
 ''' </summary>
 ''' <param name="x"></param>
 Public Sub New(x As XElement)
  Me.New(x, False)
 End Sub

 ''' <summary>
 ''' With header_only, the constructor stops after copying the header attributes. Otherwise it
 ''' creates the shared GlobalData if absent, then walks types, families and devices, adding each to
 ''' its parent's list and registering it with ProjectData. Unlike PublishTypes, it includes hidden
 ''' entries, and every family element must have a Devices child.
 ''' </summary>
 Friend Sub New(x As XElement, header_only As Boolean)
  Dim x_bind As New ManufactureXBinder(x)
  _Name = x_bind.Name
  _Version = x_bind.Version
  _UserDefined = x_bind.UserDefined
  _DC = x_bind.DC
  _HV = x_bind.HV
  If header_only Then
   Exit Sub
  End If
  'create the GlobalData as unique repository for OM devices
  If Functions._GlobalData Is Nothing Then Functions._GlobalData = New GlobalData(Nothing)
  ProjectData.AddDeviceManufactures(Me)
  For Each xtyp As XElement In x.Elements
   Dim dt As New DeviceType(xtyp, Me)
   Me.DeviceTypesList.Add(dt)
   ProjectData.AddDeviceTypes(dt)
   'create the devices families
   For Each x1 As XElement In xtyp.Elements
    Dim fx As New DeviceFamely(x1, dt)
    dt.DeviceFamelyList.Add(fx)
    ProjectData.AddDeviceFamely(fx)
    'create the DeviceIns
    For Each xin As XElement In x1.Element("Devices").Elements
     Dim ix As New DeviceIn(xin, fx)
     ProjectData.AddDeviceIn(ix)
     fx.DeviceInList.Add(ix)
    Next
   Next
  Next
 End Sub

End Class
