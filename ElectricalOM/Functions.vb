' Holds shared helpers and module-wide state: decimal separator detection, a yearly energy
' estimate, the choice of a CPC diagram image for a cable, random hex identifiers, an RCD response
' time, and tools that dump or apply translated control texts. SYSTEM_SEPARATOR and
' REPLACE_SEPARATOR keep their comma-decimal defaults until SetDecimalSeparators overwrites them
' from the running culture, so it has to run before numbers are parsed with them. getCPCTypeImage
' reads _MainForm, which must already be assigned. createLangForm walks a form's control tree and
' hands menus to createLangMenu; both append VB-style assignment lines to a text file named after
' the form, while applyLangForm and applyLangToFormControls push resource strings back onto
' controls by name.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Electrical2OMeditionFunctions
Imports ElectricalOMCommon.Functions
Imports ElectricalOMCommon.Tree
Imports System.IO
Imports System.Text
Imports System.Threading
Imports System.Xml.Linq

Partial Module Functions
    ''' <summary>
    ''' Defaults assume a comma decimal culture; SetDecimalSeparators swaps both values when the
    ''' culture writes decimals with a dot.
    ''' </summary>
    Public SYSTEM_SEPARATOR As String = ","
    Public REPLACE_SEPARATOR As String = "."
    Friend EnableLimit As Boolean = False 'has to be false for release
    Friend EnableFCLimit As Boolean = False 'has to be false for release
    ''' <summary>
    ''' Base values for CircuitsLimitPerDB, one per mode.
    ''' </summary>
    Friend DBLimit As Integer = 4
    Friend FCLimit As Integer = 4

    ''' <summary>
    ''' Picks the limit by the ElectricalCalc mode: with the defaults it gives 4 * 9 = 36 when
    ''' ElectricalCalc is False and 4 when it is True.
    ''' </summary>
    Friend Function CircuitsLimitPerDB() As Integer
        If ElectricalCalc = False Then
            Return DBLimit * 9
        Else
            Return FCLimit
        End If
    End Function

    ''' <summary>
    ''' The decimal separator numbers are read with (SYSTEM_SEPARATOR) and the one replaced by it
    ''' (REPLACE_SEPARATOR) follow the culture the program runs in, decided as the Electrical2OMedition
    ''' import decides them: by how 1.1 is written. The supply editor's typed numbers and the MobileEOM
    ''' import's sizes take them.
    ''' </summary>
    Friend Sub SetDecimalSeparators()
        Dim d As Double = 1.1
        ' Double.ToString formats with the current culture, so the result is "1.1" or "1,1"; any
        ' output without a dot, not only a comma, lands in the Else branch and makes the comma the
        ' system separator.
        If d.ToString.Contains(".") Then
            REPLACE_SEPARATOR = ","
            SYSTEM_SEPARATOR = "."
        Else
            REPLACE_SEPARATOR = "."
            SYSTEM_SEPARATOR = ","
        End If
    End Sub

    ''' <summary>
    ''' Returns yearly kWh rounded to two decimals, or 0 when hDay is zero or negative; the return
    ''' type is undeclared, so callers receive an Object.
    ''' </summary>
    Public Function getkWhYear(ByVal hDay As Double, ByVal watts As Double, ByVal kWhProf As String, ByVal _proData As ProjectData)
        If hDay <= 0 Then
            Return 0
        Else
            ' Falls back to a plain 365-day year whenever the profile name is empty, there is no
            ' project, or the project has no profile of that name; for example 100 W for 8 h/day
            ' gives 100 * 8 * 365 / 1000 = 292.
            If kWhProf Is Nothing OrElse kWhProf = "" OrElse _proData Is Nothing OrElse _proData.ConsumptionProfiles.ContainsKey(kWhProf) = False Then
                Return Math.Round((watts * hDay * 365) / 1000, 2)
            Else
                Dim consProf As ConsumptionProfile = _proData.ConsumptionProfiles(kWhProf)
                ' A known profile scales the same product by its YearDayFactor, so a factor of 0.5
                ' turns the 292 kWh example into 146.
                Return Math.Round(365 * consProf.YearDayFactor * watts * hDay / 1000, 2)
            End If
        End If
    End Function

    Public _MainForm As mainform
    ''' <summary>
    ''' New Char(1) declares an upper bound of 1, so each of these arrays holds two elements, both
    ''' the null character until assigned.
    ''' </summary>
    Dim trimer() As Char = New Char(1) {}
    Dim Spacetrimer() As Char = New Char(1) {}
    Public MinCableSizesXML As XElement = Nothing
    Public elements As Hashtable
    Dim xFactor As Integer = 6
    Dim yFactor As Integer = 6
    Public IsReadOnly As Boolean = False
    Public is64bitOS As Boolean = False
    Public regPathToMyApp As String = "Software\GARVAVIK LTD\ElectricalOM"
    Public NewDes As des2 = Nothing
    Dim im_bmp_dic As New Dictionary(Of String, Bitmap)
    Dim cpc_bmp_dic As New Dictionary(Of String, Bitmap)
    Dim gg_bmp_dic As New Dictionary(Of String, Bitmap)

    ''' <summary>
    ''' Requires _MainForm to be assigned, since its ActiveMain is read on entry and a Nothing form
    ''' throws. The flags are checked in order: vdf_screebed first, then IsVFD, and only when both
    ''' are False does the CPC type pick the image; ph = 1 selects the single-phase picture and any
    ''' other value the three-phase one.
    ''' </summary>
    Friend Function getCPCTypeImage(ByVal type As CPCType, ByVal ph As Integer, ByVal ECC As Boolean, Optional ByVal CableCode As String = Nothing, Optional ByVal IsVFD As Boolean = False, Optional ByVal vdf_screebed As Boolean = False) As Image
        Dim Main As main = _MainForm.ActiveMain
        ' Under either VFD flag only the two screen types get their own pictures; every other type
        ' shares one generic VFD image.
        If vdf_screebed = True Then
            If type = CPCType.Screen_separate_only Then
                Return My.Resources.SUBCAB_VFD_NS
            ElseIf type = CPCType.Screen_integral_and_separate Then
                Return My.Resources.SUBCAB_VFD_S
            Else
                Return My.Resources.SUBCAB_VFD
            End If
        Else
            If IsVFD = True Then
                If type = CPCType.Screen_separate_only Then
                    Return My.Resources._3_3_NS
                ElseIf type = CPCType.Screen_integral_and_separate Then
                    Return My.Resources._3_3_S
                Else
                    Return My.Resources._3PLUSVFD
                End If
            Else

                ' Must stay ahead of the plain ARMOUR branch, or ARMOUR with ECC would never reach
                ' its own image; ARMOUR, ph 3 gives ARMOUR_ECC_3PH with ECC True and armour with
                ' ECC False.
                If ECC = True AndAlso type = CPCType.ARMOUR Then
                    If ph = 1 Then
                        Return My.Resources.ARMOUR_ECC_1PH
                    Else
                        Return My.Resources.ARMOUR_ECC_3PH
                    End If
                ElseIf type = CPCType.Separate Then
                    If ph = 1 Then
                        Return My.Resources.separate_general
                    Else
                        Return My.Resources.separate_single_core_3ph
                    End If
                ElseIf type = CPCType.Multi_Separate Then
                    If ph = 1 Then
                        Return My.Resources.multi_separate_1ph
                    Else
                        Return My.Resources.multi_separate
                    End If
                ElseIf type = CPCType.Multi_Integral_Separate Then
                    If ph = 1 Then
                        Return My.Resources.integral_separate_1ph
                    Else
                        Return My.Resources.integral_separate_3ph
                    End If
                ElseIf type = CPCType.Multi_Integral Then
                    If ph = 1 Then
                        Return My.Resources.multi_integral_1ph
                    Else
                        Return My.Resources.multi_integral
                    End If
                ElseIf type = CPCType.ARMOUR Then
                    If ph = 1 Then
                        Return My.Resources.armour_1ph
                    Else
                        Return My.Resources.armour
                    End If
                ElseIf type = CPCType.Armour_separate_only Then
                    If ph = 1 Then
                        Return My.Resources.armour_separate_only_1ph
                    Else
                        Return My.Resources.armour_separate_only
                    End If
                ElseIf type = CPCType.Armour_integral_only Then
                    If ph = 1 Then
                        Return My.Resources.armour_integral_only_1ph
                    Else
                        Return My.Resources.armour_integral_only
                    End If
                ElseIf type = CPCType.Armour_and_separate Then
                    If ph = 1 Then
                        Return My.Resources.armour_and_separate_1ph
                    Else
                        Return My.Resources.armour_and_separate
                    End If
                ElseIf type = CPCType.SCREEN_INTEGRAL Then
                    If ph = 1 Then
                        Return My.Resources.armour_and_integral_1ph
                    Else
                        Return My.Resources.armour_and_integral
                    End If
                ElseIf type = CPCType.SHEATH Then
                    ' Sheath, single-core armour, twin and concentric types have one image each
                    ' and ignore ph.
                    Return My.Resources.sheath_only2
                ElseIf type = CPCType.Sheath_separate_only Then
                    Return My.Resources.sheath_separate_only
                ElseIf type = CPCType.Sheath_integral_only Then
                    Return My.Resources.sheath_integral_only2
                ElseIf type = CPCType.SHEATH_AND_SEPARATE Then
                    Return My.Resources.sheath_separate
                ElseIf type = CPCType.SHEATH_AND_INTEGRAL Then
                    Return My.Resources.sheath_integral_2
                ElseIf type = CPCType.ARMOUR_SINGLE Then
                    Return My.Resources.armour_single
                ElseIf type = CPCType.ARMOUR_SINGLE_SEPARATE_ONLY Then
                    Return My.Resources.armour_single_separate_only
                ElseIf type = CPCType.ARMOUR_SINGLE_AND_SEPARATE Then
                    Return My.Resources.armour_single_and_separate
                ElseIf type = CPCType.Twin_integral Then
                    Return My.Resources.twin_integral_only
                ElseIf type = CPCType.Twin_separate_only Then
                    Return My.Resources.twin_separate_only
                ElseIf type = CPCType.Twin_integral_and_separate Then
                    Return My.Resources.twin_integral_separate
                ElseIf type = CPCType.Notset Then
                    Return My.Resources.separate_general
                ElseIf type = CPCType.CONDUIT Then
                    Return geCPCImages("CONDUIT")
                ElseIf type = CPCType.CONDUIT_AND_SEPARATE Then
                    Return geCPCImages("CONDUITSEPARATE")
                ElseIf type = CPCType.TRUNKING Then
                    Return geCPCImages("TRUNKING")
                ElseIf type = CPCType.TRUNKING_AND_SEPARATE Then
                    Return geCPCImages("TRUNKINGSEPARATE")
                ElseIf type = CPCType.ET_SEPARATE_PVC Then
                    Return My.Resources.separate_general
                ElseIf type = CPCType.BusbarCase Then
                    If ph = 1 Then
                        Return My.Resources.busbar_1ph
                    Else
                        Return My.Resources.busbar_3ph
                    End If
                ElseIf type = CPCType.BusbarIn Then
                    If ph = 1 Then
                        Return My.Resources.busbarIn_1ph
                    Else
                        Return My.Resources.busbarIn_3ph
                    End If
                ElseIf type = CPCType.BusbarCaseAndIn Then
                    If ph = 1 Then
                        Return My.Resources.busbarCaseAndIn_1ph
                    Else
                        Return My.Resources.busbarCaseAndIn_3ph
                    End If
                ElseIf type = CPCType.Screen_integral Then
                    If ph = 1 Then
                        Return My.Resources.screen_integral_only_1ph
                    Else
                        Return My.Resources.screen_integral_only_3ph
                    End If
                ElseIf type = CPCType.Screen_integral_and_separate Then
                    If ph = 1 Then
                        Return My.Resources.screen_integral_separate_1ph
                    Else
                        Return My.Resources.screen_integral_separate_3ph
                    End If
                ElseIf type = CPCType.Screen_separate_only Then
                    If ph = 1 Then
                        Return My.Resources.screen_separate_only_1ph
                    Else
                        Return My.Resources.screen_separate_only_3ph
                    End If
                ElseIf type = CPCType.ET_Twin_integral Then
                    Return My.Resources.et_twin_integral_only
                ElseIf type = CPCType.ET_Twin_separate_only Then
                    Return My.Resources.et_twin_separate_only
                ElseIf type = CPCType.ET_Twin_integral_and_separate Then
                    Return My.Resources.et_twin_integral_separate
                ElseIf type = CPCType.MultiCore_Split_Concentric Then
                    Return My.Resources.concentric_multi
                ElseIf type = CPCType.SingleCore_Split_Concentric Then
                    Return My.Resources.concentric_single
                ElseIf type = CPCType.Armour_and_integral_and_separate Then
                    If ph = 1 Then
                        Return My.Resources.ARMOUR_ARMOUR_CORE_SEPARATE_1PH
                    Else
                        Return My.Resources.ARMOUR_ARMOUR_CORE_SEPARATE_3PH
                    End If
                Else
                    ' Any type not listed above yields Nothing, so callers must cope with a
                    ' missing image.
                    Return Nothing
                End If
            End If
        End If

    End Function
    Friend Function getGUID(Optional ByVal small As Boolean = False) As String
        Return getUID(small)
    End Function

    ''' <summary>
    ''' Each part is the hash of a new GUID string written in lowercase hex without leading zeros,
    ''' so it is 1 to 8 characters long; small returns one part, otherwise three are joined, giving
    ''' up to 24 uppercase characters.
    ''' </summary>
    Friend Function getUID(Optional ByVal small As Boolean = False) As String
        If small Then
            Return UCase(Guid.NewGuid.ToString.GetHashCode().ToString("x"))
        End If
        Return UCase(Guid.NewGuid.ToString.GetHashCode().ToString("x") +
                    Guid.NewGuid.ToString.GetHashCode().ToString("x") +
                    Guid.NewGuid.ToString.GetHashCode().ToString("x"))
    End Function

    Dim _CPCSeparateRX2 As Dictionary(Of String, Dictionary(Of Double, Double()))
    Dim _CPCSeparateRX2_AWA As Dictionary(Of String, Dictionary(Of Double, Double()))
    Public conduitFactors As Dictionary(Of Double, List(Of Dictionary(Of Integer, Double)))

    ''' <summary>
    ''' The result is in seconds. ef is multiplied by 1000 before it is compared with multiples of
    ''' Ispec: at least 5 times Ispec picks the fastest time, at least 2 times the middle one, below
    ''' that the slowest, with I-prefixed types mapped to faster times than the rest.
    ''' </summary>
    Public Function getRCDTimeObs(ByVal PDDescriptorEARTH1 As String, ByVal PDDescriptorEARTH2 As String, ByVal PDDescriptorEARTH3 As String, ByVal ef As Double) As Double
        If PDDescriptorEARTH1 = "Generic" Then
            Dim rcdType As String = ""
            Dim Ispec As Double = 0
            Dim TResponse As Double = 0.15
            ef *= 1000
            If rcdType.StartsWith("I") Then
                If ef >= 5 * Ispec Then
                    TResponse = 0.04
                ElseIf ef >= 2 * Ispec Then
                    TResponse = 0.15
                Else
                    TResponse = 0.2
                End If
            Else
                If ef >= 5 * Ispec Then
                    TResponse = 0.15
                ElseIf ef >= 2 * Ispec Then
                    TResponse = 0.2
                Else
                    TResponse = 0.5
                End If
            End If
            Return TResponse
        Else
            ' t is held in milliseconds and divided by 1000 on return, so 150 ms comes back as
            ' 0.15.
            Dim t As Double ' msec
            ef *= 1000
            t = 150
            Dim Ispec As Double = 0
            If ef >= 5 * Ispec Then

            End If
            Return t / 1000
        End If
    End Function

    ''' <summary>
    ''' Menu is late-bound. A ToolStripMenuItem contributes a Text and a ToolTipText line per child
    ''' and recurses into sub-menus; anything else is treated as a strip whose Items are read. Each
    ''' line has the form Name.Text = "text" 'text.
    ''' </summary>
    Public Function createLangMenu(ByVal FormName As String, ByVal Menu As Object, Optional ByVal FirstCall As Boolean = False) As Object
        Dim lines As New ArrayList
        If TypeOf Menu Is ToolStripMenuItem Then
            For Each mnu_item In Menu.DropDownItems
                Try
                    lines.Add(mnu_item.Name & ".Text = """ & mnu_item.Text & """ '" & mnu_item.Text)
                    lines.Add(mnu_item.Name & ".ToolTipText = """ & mnu_item.ToolTipText & """ '" & mnu_item.ToolTipText)
                    If mnu_item.HasDropDownItems Then
                        ' The recursive call writes its lines to the file right away, so sub-menu
                        ' entries appear before the lines this level still holds in its list.
                        createLangMenu(FormName, mnu_item)
                    End If

                Catch ex As Exception

                End Try
            Next
        Else

            ' The typed For Each throws InvalidCastException at the first item that is not a
            ' ToolStripMenuItem, ending the loop; lines gathered before it are still written. A
            ' Nothing Menu, such as a tree with no context menu, throws at once and writes
            ' nothing.
            Try
                For Each mnu_item As ToolStripMenuItem In Menu.Items
                    lines.Add(mnu_item.Name & ".Text = """ & mnu_item.Text & """ '" & mnu_item.Text)
                Next
            Catch ex As Exception

            End Try
        End If
        For Each line As String In lines
            ' The path is relative to the current working directory, and lines are appended, so
            ' the file grows across calls until createLangForm deletes it.
            File.AppendAllText(FormName & ".txt", line & vbCrLf)
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Only the outermost call should pass FirstCall True, which removes an old output file;
    ''' recursive calls use the default False so they append to the same file.
    ''' </summary>
    Public Function createLangForm(ByVal FormName As String, ByVal Control As Object, Optional ByVal FirstCall As Boolean = False) As Object
        Dim lines As New ArrayList
        If FirstCall AndAlso System.IO.File.Exists(FormName & ".txt") Then System.IO.File.Delete(FormName & ".txt")


        For Each cont As Control In Control.Controls
            ' LinkLabel derives from Label, so it has to be tested first or link labels would take
            ' the Label branch.
            If TypeOf cont Is LinkLabel Then
                lines.Add(CType(cont, LinkLabel).Name & ".Text = """ & CType(cont, LinkLabel).Text & """ '" & CType(cont, LinkLabel).Text)
            ElseIf TypeOf cont Is Label Then
                lines.Add(CType(cont, Label).Name & ".Text = """ & CType(cont, Label).Text & """ '" & CType(cont, Label).Text)
            ElseIf TypeOf cont Is RadioButton Then
                lines.Add(CType(cont, RadioButton).Name & ".Text = """ & CType(cont, RadioButton).Text & """ '" & CType(cont, RadioButton).Text)
            ElseIf TypeOf cont Is Button Then
                lines.Add(CType(cont, Button).Name & ".Text = """ & CType(cont, Button).Text & """ '" & CType(cont, Button).Text)
            ElseIf TypeOf cont Is GroupBox Then
                lines.Add(CType(cont, GroupBox).Name & ".Text = """ & CType(cont, GroupBox).Text & """ '" & CType(cont, GroupBox).Text)
            ElseIf TypeOf cont Is CheckBox Then
                lines.Add(cont.Name & ".Text = """ & CType(cont, CheckBox).Text & """ '" & CType(cont, CheckBox).Text)
            ElseIf TypeOf cont Is TabPage Then
                lines.Add(cont.Name & ".Text = """ & CType(cont, TabPage).Text & """ '" & CType(cont, TabPage).Text)
            ElseIf TypeOf cont Is MenuStrip Then
                createLangMenu(FormName, CType(cont, Object))
            ElseIf TypeOf cont Is ContextMenuStrip Then
                createLangMenu(FormName, CType(cont, Object))
            ElseIf TypeOf cont Is Tree.TreeView Then
                ' The tree's ContextMenuStrip goes to the non-menu-item path of createLangMenu,
                ' which writes only Text lines and no tooltips.
                createLangMenu(FormName, CType(cont, Tree.TreeView).ContextMenuStrip)
            End If
            Try
                ' Child containers are handled during the loop, so their lines reach the file
                ' before this level's lines written after the loop.
                If cont.Controls.Count > 0 Then createLangForm(FormName, cont)
            Catch ex As Exception

            End Try
        Next
        For Each line As String In lines
            File.AppendAllText(FormName & ".txt", line & vbCrLf)
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Changes the UI culture of the calling thread, which stays changed after return.
    ''' </summary>
    Public Function applyLangForm(ByVal CultureInfo As String, ByVal Form As Form, ByVal FormName As String) As Object
        Dim culture As System.Globalization.CultureInfo = New System.Globalization.CultureInfo(CultureInfo)
        System.Threading.Thread.CurrentThread.CurrentUICulture = culture
        Dim ResourceManagerObj As System.Resources.ResourceManager = New System.Resources.ResourceManager("ELECTRICAL2.Resources", System.Reflection.Assembly.GetExecutingAssembly())
        Dim ResourceSetObj As System.Resources.ResourceSet
        Dim EnumeratorObj As System.Collections.IDictionaryEnumerator
        ' Parent cultures are not tried, so only a resource set for this exact culture is used.
        ResourceSetObj = ResourceManagerObj.GetResourceSet(System.Threading.Thread.CurrentThread.CurrentUICulture, True, False)
        EnumeratorObj = ResourceSetObj.GetEnumerator()
        While EnumeratorObj.MoveNext()
            Dim ObjDictionaryEntry As System.Collections.DictionaryEntry = EnumeratorObj.Current
            Try
                ' The control name is the second underscore-separated piece of the key, so
                ' "Form1_btnOK" targets btnOK and "Form1_btn_OK" targets btn. Only direct children
                ' of the form are found by Controls.Item; a key without an underscore or a missing
                ' control throws and is skipped.
                CType(Form, Control).Controls.Item(ObjDictionaryEntry.Key.ToString().Split("_")(1)).Text = ObjDictionaryEntry.Value
            Catch ex As Exception

            End Try

        End While
        Return 0
    End Function

    ''' <summary>
    ''' Looks up each control under "FormName_ControlName" and replaces its text only when the
    ''' string is non-empty; a missing key returns Nothing, whose Length throws inside the Try, so
    ''' the control keeps its text.
    ''' </summary>
    Public Function applyLangToFormControls(ByVal x As System.Resources.ResourceManager, ByVal Control As Object, ByVal FormName As String) As Object
        For Each cont As Control In Control.Controls
            Try
                Dim rettxt = x.GetString(FormName & "_" & cont.Name)
                If TypeOf cont Is LinkLabel Then
                    If x.GetString(FormName & "_" & CType(cont, LinkLabel).Name).Length > 0 Then CType(cont, LinkLabel).Text = x.GetString(FormName & "_" & CType(cont, LinkLabel).Name)
                ElseIf TypeOf cont Is Label Then
                    If x.GetString(FormName & "_" & CType(cont, Label).Name).Length > 0 Then CType(cont, Label).Text = x.GetString(FormName & "_" & CType(cont, Label).Name)
                ElseIf TypeOf cont Is RadioButton Then
                    If x.GetString(FormName & "_" & CType(cont, RadioButton).Name).Length > 0 Then CType(cont, RadioButton).Text = x.GetString(FormName & "_" & CType(cont, RadioButton).Name)
                ElseIf TypeOf cont Is Button Then
                    If x.GetString(FormName & "_" & CType(cont, Button).Name).Length > 0 Then CType(cont, Button).Text = x.GetString(FormName & "_" & CType(cont, Button).Name)
                ElseIf TypeOf cont Is GroupBox Then
                    If x.GetString(FormName & "_" & CType(cont, GroupBox).Name).Length > 0 Then CType(cont, GroupBox).Text = x.GetString(FormName & "_" & CType(cont, GroupBox).Name)
                ElseIf TypeOf cont Is CheckBox Then
                    If x.GetString(FormName & "_" & CType(cont, CheckBox).Name).Length > 0 Then CType(cont, CheckBox).Text = x.GetString(FormName & "_" & CType(cont, CheckBox).Name)
                ElseIf TypeOf cont Is TabPage Then
                    If x.GetString(FormName & "_" & CType(cont, TabPage).Name).Length > 0 Then CType(cont, TabPage).Text = x.GetString(FormName & "_" & CType(cont, TabPage).Name)
                End If

            Catch ex As Exception

            End Try
            ' The recursion sits outside the Try, so children are still visited when their
            ' parent's lookup failed.
            If cont.Controls.Count > 0 Then applyLangToFormControls(x, cont, FormName)
        Next

        Return 0
    End Function
    ''' <summary>
    ''' Returns the board's own cable type followed by each distinct type among its direct child
    ''' nodes, skipping nodes named RCD... or Spare...; every entry is followed by three spaces, so
    ''' types A and B give "A   B   ".
    ''' </summary>
    Public Function getTypeOFAllCables(ByVal db As db) As String
        Dim list As String = ""
        Dim clist As New ArrayList
        clist.Add(getTypeOFCable(db, True))
        For Each dbel As Tree.TreeNode In db.Nodes
            If dbel.Name.StartsWith("RCD") Then
            Else
                ' The implicit cast throws InvalidCastException for a node that is not an element,
                ' and nothing here catches it.
                Dim el As element = dbel
                If el.Name.StartsWith("Spare") Then
                Else
                    If clist.Contains(getTypeOFCable(el, True)) = False Then clist.Add(getTypeOFCable(el, True))
                End If
            End If
        Next
        For Each ct As String In clist
            list = list & ct & "   "
        Next
        Return list
    End Function
    ''' <summary>
    ''' Fifteen size strings of two numbers joined by x, ascending by the first number and then the
    ''' second.
    ''' </summary>
    Public GI_CSA() As String = {"25x3", "25x6", "25x10", "32x6", "32x10", "40x6", "40x10", "50x6", "50x10", "50x12", "65x10", "75x6", "75x10", "75x12", "100x10"}

End Module
