' Passes selection and result messages between this program and Revit through XML files in the
' project's Revit link folder, and turns circuit-way identifiers into sortable way and phase
' values. Rvt_SetSelection writes eom_rvt_msg.xml tagged t="e_r" with an element key.
' Rvt_GetSelection reads that same file, acts only when it is tagged t="r_e", selects the matching
' tree node and deletes the file. Rvt_SetElementResult writes eom_rvt_res.xml, then calls
' Rvt_SetSelection silently and brings a process named Revit to the front. OrderX parses an ID
' into WayNumber and Phase, CompareOrderX orders those pairs, and every OrderX shares the
' module-level __RevitPhaseLabel3PHStyle.
Imports System.Runtime.InteropServices
Imports System.Drawing.Drawing2D

Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports PelmeRa.Primitives

Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraPrintingLinks

Imports System.Xml.Serialization
Imports System.Xml
Imports System.IO
Imports GARVAVIKConnectionCore


Imports Newtonsoft.Json

Imports ElectricalOMCommon.library
Imports ElectricalOMCommon.UI.library
Imports UKForms

Imports PelmeRa

Imports System.Threading.Thread

Imports PelmeRa.library
Imports PelmeRa.GEN_MOD_DES

Imports PelmeRa.ZGEN_MODULES

Imports System.Xml.Linq
Imports PelmeRa.BoundaryConditions


Imports System.Security.Cryptography

Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Geometry
Imports MiviTro.Serialize
Imports MiviTro.Professional.vdFigures

Imports CustomVDFObjects.SchematicsFigures
Imports Newtonsoft.Json.Linq
Imports System.Collections.Concurrent


Partial Public Module Revit


    ''' <summary>
    ''' Does nothing when the project has no Revit link path; an explicit rvt_id takes precedence
    ''' over the tree selection, and silent suppresses every message box, including errors.
    ''' </summary>
    Public Sub Rvt_SetSelection(ByVal _main As main, Optional ByVal silent As Boolean = False, Optional ByVal rvt_id As String = Nothing)
        Try
            If Not _main.ProjectData.Revit_LinkPath Is Nothing AndAlso _main.ProjectData.Revit_LinkPath.Length > 0 Then
                Dim can_set As Boolean = False
                ' Writing is allowed when a key is passed in, or when the selected tree node is an
                ' element whose Rvt_Key is non-empty.
                If Not rvt_id Is Nothing OrElse (TypeOf _main.TreeView1.SelectedNode Is element AndAlso Not CType(_main.TreeView1.SelectedNode, element).Rvt_Key Is Nothing AndAlso CType(_main.TreeView1.SelectedNode, element).Rvt_Key.Length > 0) Then
                    can_set = True
                End If
                If can_set Then
                    ' This is the same file Rvt_GetSelection reads, so saving here overwrites any
                    ' message not yet read, including one coming from Revit.
                    Dim path As String = _main.ProjectData.Revit_LinkPath & IO.Path.DirectorySeparatorChar & "eom_rvt_msg.xml"
                    Dim xdoc As New XDocument

                    Dim id_str As String = rvt_id
                    ' Only reached without rvt_id, and can_set has already guaranteed the selected
                    ' node is an element with a key, so the cast cannot fail here.
                    If id_str Is Nothing AndAlso Not _main.TreeView1.SelectedNode Is Nothing Then id_str = CType(_main.TreeView1.SelectedNode, element).Rvt_Key

                    If Not id_str Is Nothing Then
                        ' The document is a single root "id" element; t="e_r" marks the direction,
                        ' and because Rvt_GetSelection only consumes "r_e" it leaves a file
                        ' written here untouched.
                        xdoc.Add(New XElement("id", New XAttribute("id", id_str), New XAttribute("t", "e_r")))
                        xdoc.Save(path)

                        If Not silent Then MessageBox.Show("Selection set", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Else
                    If Not silent Then MessageBox.Show("Please select a Revit assigned element", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Catch ex As Exception
            ' Every exception, including file I/O failures on the link folder, ends here; with
            ' silent set it is swallowed without any feedback.
            If Not silent Then MessageBox.Show("Error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Silent by default, so it can be called repeatedly to pick up a selection made in Revit
    ''' without prompting the user when none is pending.
    ''' </summary>
    Public Sub Rvt_GetSelection(ByVal _main As main, Optional ByVal silent As Boolean = True)
        Try
            If Not _main.ProjectData.Revit_LinkPath Is Nothing AndAlso _main.ProjectData.Revit_LinkPath.Length > 0 Then
                Dim path As String = _main.ProjectData.Revit_LinkPath & IO.Path.DirectorySeparatorChar & "eom_rvt_msg.xml"


                If Not File.Exists(path) Then
                    If Not silent Then MessageBox.Show("Error. Revit selection not found! Please set the selection from Revit", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If

                Dim xdoc_rvt As XDocument = XDocument.Load(path)
                Dim id_str As String = xdoc_rvt.Root.Attribute("id").Value
                ' Only messages tagged "r_e" are acted on; a file still holding this program's own
                ' "e_r" message is left in place and no message is shown.
                If xdoc_rvt.Root.Attribute("t").Value = "r_e" Then
                    If Not _main.getRVT_KeyNode(id_str) Is Nothing Then
                        Dim node As element = CType(_main.getRVT_KeyNode(id_str), element)
                        ' The flag is raised only for the duration of the node assignment, so
                        ' anything reading it during the resulting selection change can tell the
                        ' change was driven from Revit.
                        RVT_UnderRevitAutoSelect = True
                        _main.TreeView1.SelectedNode = node
                        RVT_UnderRevitAutoSelect = False
                        ' The message file is deleted only after a matching node was selected, so
                        ' a key with no matching node leaves the file to be read again on a later
                        ' call.
                        File.Delete(path)
                    Else
                        If Not silent Then MessageBox.Show("Select from Revit not found", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End If
            End If
        Catch ex As Exception
            If Not silent Then MessageBox.Show("Error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Returns immediately when Revit integration is disabled globally, before the link path is
    ''' even checked.
    ''' </summary>
    Public Sub Rvt_SetElementResult(ByVal _main As main, ByVal el As element, Optional ByVal silent As Boolean = True)
        If Not GlobalData.RevitEnabled Then Exit Sub
        Try
            If Not _main.ProjectData.Revit_LinkPath Is Nothing AndAlso _main.ProjectData.Revit_LinkPath.Length > 0 Then
                Dim path As String = _main.ProjectData.Revit_LinkPath & IO.Path.DirectorySeparatorChar & "eom_rvt_res.xml"

                Dim xdoc As New XDocument

                ' The result document is an "EOMS" root with exactly one child, the element's data
                ' built by getXelementRevit.
                xdoc.Add(New XElement("EOMS"))
                xdoc.Root.Add(getXelementRevit(_main, el))

                xdoc.Save(path)

                ' Called silently without a key, so it uses the current tree selection; if no
                ' Revit-keyed element is selected, no selection message is written and no error
                ' appears.
                Rvt_SetSelection(_main, True)

                'Put Revit into foreground
                Dim processes() As Process = Process.GetProcesses


                ' Activates the first running process whose name is exactly "Revit", by process
                ' id; if none is running, the loop ends without any effect.
                For Each proc As Process In processes
                    If proc.ProcessName = "Revit" Then
                        AppActivate(proc.Id)
                        Exit For
                    End If
                Next

            End If
        Catch ex As Exception
            If Not silent Then MessageBox.Show("Error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Plain data holder pairing a left and right side, each with a key and FI string, plus the
    ''' left db node and the Closed and LeftFeeds flags.
    ''' </summary>
    Private Class RVT_Coupling
        Public LeftKey As String
        Public RightKey As String
        Public LeftFI As String
        Public RightFI As String
        Public LeftNode As db
        Public Closed As Boolean
        Public LeftFeeds As Boolean
    End Class

    ''' <summary>
    ''' Wraps an XElement with its identifier parsed into a way number and a phase, so that
    ''' CompareOrderX can sort entries by way and then by phase.
    ''' </summary>
    Public Class OrderX
        Public X As XElement
        Public ID As String
        ''' <summary>
        ''' Set to fail_waynum whenever the number cannot be parsed; stays 0 when no branch of the
        ''' constructor matches the ID.
        ''' </summary>
        Public WayNumber As Integer
        ''' <summary>
        ''' Ends up as "L1", "L2", "L3", "L1L2L3", the SP value, or Nothing when no branch matches
        ''' the normalised ID.
        ''' </summary>
        Public Phase As String

        Public Sub New(ByVal _x As XElement, ByVal fail_waynum As Integer, ByVal _ID As String, Optional ByVal SP As String = Nothing)
            X = _x
            Dim abc_style As Boolean = False
            ' The shared phase-label style is captured once, from the first element that has a
            ' non-empty ph_label and poles equal to "3"; every later OrderX reuses it.
            If __RevitPhaseLabel3PHStyle Is Nothing AndAlso Not _x.Attribute("ph_label") Is Nothing AndAlso _x.Attribute("ph_label").Value <> "" AndAlso Not _x.Attribute("poles") Is Nothing AndAlso _x.Attribute("poles").Value = "3" Then
                __RevitPhaseLabel3PHStyle = _x.Attribute("ph_label").Value
            End If
            ' abc_style only changes the single-letter "B" case, mapping it to L2 instead of L3.
            If Not __RevitPhaseLabel3PHStyle Is Nothing AndAlso __RevitPhaseLabel3PHStyle = "ABC" Then
                abc_style = True
            End If

            ID = _ID
            ' Numeric phase prefixes are turned into L-form before stripping, so "1L/2L/3L-5"
            ' becomes "L1/L2/L3-5", then "L1L2L35" below, and the L1L2L3 branch yields way 5.
            If ID.StartsWith("1L/") OrElse _ID.StartsWith("2L/") OrElse _ID.StartsWith("3L/") Then
                If _ID.StartsWith("1L") AndAlso _ID.Contains("2L") AndAlso _ID.Contains("3L") Then
                    ID = _ID.Replace("1L", "L1").Replace("2L", "L2").Replace("3L", "L3")
                ElseIf _ID.StartsWith("1L/") Then
                    ' A single prefix is rewritten alone: "1L/7" becomes "L1/7", then "L17", which
                    ' the L1 branch parses as way 7 on phase L1.
                    ID = _ID.Replace("1L", "L1")
                ElseIf _ID.StartsWith("2L/") Then
                    ID = _ID.Replace("2L", "L2")
                ElseIf _ID.StartsWith("3L/") Then
                    ID = _ID.Replace("3L", "L3")
                End If
            ElseIf ID.StartsWith("1L\") OrElse _ID.StartsWith("2L\") OrElse _ID.StartsWith("3L\") Then
                If _ID.StartsWith("1L") AndAlso _ID.Contains("2L") AndAlso _ID.Contains("3L") Then
                    ID = _ID.Replace("1L", "L1").Replace("2L", "L2").Replace("3L", "L3")
                ElseIf _ID.StartsWith("1L\") Then
                    ID = _ID.Replace("1L", "L1")
                ElseIf _ID.StartsWith("2L\") Then
                    ID = _ID.Replace("2L", "L2")
                ElseIf _ID.StartsWith("3L\") Then
                    ID = _ID.Replace("3L", "L3")
                End If
            ElseIf ID.StartsWith("1L-") OrElse _ID.StartsWith("2L-") OrElse _ID.StartsWith("3L-") Then
                If _ID.StartsWith("1L") AndAlso _ID.Contains("2L") AndAlso _ID.Contains("3L") Then
                    ID = _ID.Replace("1L", "L1").Replace("2L", "L2").Replace("3L", "L3")
                ElseIf _ID.StartsWith("1L-") Then
                    ID = _ID.Replace("1L", "L1")
                ElseIf _ID.StartsWith("2L-") Then
                    ID = _ID.Replace("2L", "L2")
                ElseIf _ID.StartsWith("3L-") Then
                    ID = _ID.Replace("3L", "L3")
                End If
            End If

            ' The EL prefixes must be removed before plain hyphens are, because the hyphen is what
            ' identifies them; for example "EL1-L1-4" becomes "L1-4" and then "L14".
            ID = ID.Replace("EL1-", "")
            ID = ID.Replace("EL2-", "")
            ID = ID.Replace("EL3-", "")
            ID = ID.Replace("-", "")
            ID = ID.Replace("\", "")
            ID = ID.Replace("/", "")
            ID = ID.Replace(" ", "")
            ID = ID.Replace("(", "")
            ID = ID.Replace(")", "")
            ID = ID.Replace(":", "")

            ' Explicit three-phase prefixes are tried first; the remainder after removing the
            ' prefix must convert with CInt, otherwise fail_waynum is used.
            If ID.StartsWith("L1L2L3") Then
                Try
                    WayNumber = CInt(ID.Replace("L1L2L3", ""))
                Catch ex As Exception
                    WayNumber = fail_waynum
                End Try
                Phase = "L1L2L3"
            ElseIf ID.StartsWith("RYB") Then
                Try
                    WayNumber = CInt(ID.Replace("RYB", ""))
                Catch ex As Exception
                    WayNumber = fail_waynum
                End Try
                Phase = "L1L2L3"
            ElseIf ID.StartsWith("RWB") Then
                Try
                    WayNumber = CInt(ID.Replace("RWB", ""))
                Catch ex As Exception
                    WayNumber = fail_waynum
                End Try
                Phase = "L1L2L3"
            ElseIf ID.StartsWith("ABC") Then
                Try
                    WayNumber = CInt(ID.Replace("ABC", ""))
                Catch ex As Exception
                    WayNumber = fail_waynum
                End Try
                Phase = "L1L2L3"
            ElseIf ID.Contains("L1") AndAlso ID.Contains("L2") AndAlso ID.Contains("L3") Then
                Try
                    Dim parts() As String = ID.Replace("L1", "!").Replace("L2", "!").Replace("L3", "!").Split({"!"}, StringSplitOptions.None)
                    Dim found As Boolean = False
                    For Each part As String In parts
                        If part.Length > 0 AndAlso IsNumeric(part) Then
                            WayNumber = CInt(part)
                            found = True
                            Exit For
                        End If
                    Next
                    ' With no numeric piece, the last piece is converted; a non-numeric or empty
                    ' last piece throws and falls back to fail_waynum.
                    If Not found Then
                        WayNumber = CInt(parts(parts.Length - 1))
                    End If
                Catch ex As Exception
                    WayNumber = fail_waynum
                End Try
                Phase = "L1L2L3"
            ElseIf ID.Contains("R") AndAlso ID.Contains("Y") AndAlso ID.Contains("B") Then
                Try
                    Dim parts() As String = ID.Replace("R", "!").Replace("Y", "!").Replace("B", "!").Split({"!"}, StringSplitOptions.None)
                    Dim found As Boolean = False
                    For Each part As String In parts
                        If part.Length > 0 AndAlso IsNumeric(part) Then
                            WayNumber = CInt(part)
                            found = True
                            Exit For
                        End If
                    Next
                    If Not found Then
                        WayNumber = CInt(parts(parts.Length - 1))
                    End If
                Catch ex As Exception
                    WayNumber = fail_waynum
                End Try
                Phase = "L1L2L3"
            ElseIf ID.Contains("R") AndAlso ID.Contains("W") AndAlso ID.Contains("B") Then
                Try
                    Dim parts() As String = ID.Replace("R", "!").Replace("W", "!").Replace("B", "!").Split({"!"}, StringSplitOptions.None)
                    Dim found As Boolean = False
                    For Each part As String In parts
                        If part.Length > 0 AndAlso IsNumeric(part) Then
                            WayNumber = CInt(part)
                            found = True
                            Exit For
                        End If
                    Next
                    If Not found Then
                        WayNumber = CInt(parts(parts.Length - 1))
                    End If
                Catch ex As Exception
                    WayNumber = fail_waynum
                End Try
                Phase = "L1L2L3"
            ElseIf ID.Contains("A") AndAlso ID.Contains("B") AndAlso ID.Contains("C") Then
                Try
                    Dim parts() As String = ID.Replace("A", "!").Replace("B", "!").Replace("C", "!").Split({"!"}, StringSplitOptions.None)
                    Dim found As Boolean = False
                    For Each part As String In parts
                        If part.Length > 0 AndAlso IsNumeric(part) Then
                            WayNumber = CInt(part)
                            found = True
                            Exit For
                        End If
                    Next
                    If Not found Then
                        WayNumber = CInt(parts(parts.Length - 1))
                    End If
                Catch ex As Exception
                    WayNumber = fail_waynum
                End Try
                Phase = "L1L2L3"
            ElseIf ID.Contains("L1") Then
                Try
                    If Not Integer.TryParse(ID.Replace("L1", ""), WayNumber) Then
                        WayNumber = fail_waynum
                    End If
                Catch ex As Exception
                    WayNumber = fail_waynum
                End Try
                Phase = "L1"
            ElseIf ID.Contains("L2") Then
                Try
                    If Not Integer.TryParse(ID.Replace("L2", ""), WayNumber) Then
                        WayNumber = fail_waynum
                    End If
                Catch ex As Exception
                    WayNumber = fail_waynum
                End Try
                Phase = "L2"
            ElseIf ID.Contains("L3") Then
                Try
                    If Not Integer.TryParse(ID.Replace("L3", ""), WayNumber) Then
                        WayNumber = fail_waynum
                    End If
                Catch ex As Exception
                    WayNumber = fail_waynum
                End Try
                Phase = "L3"
            ElseIf ID.Contains("R") Then
                Try
                    WayNumber = CInt(ID.Replace("R", ""))
                Catch ex As Exception
                    WayNumber = fail_waynum
                End Try
                Phase = "L1"
            ElseIf ID.Contains("A") Then
                Try
                    WayNumber = CInt(ID.Replace("A", ""))
                Catch ex As Exception
                    WayNumber = fail_waynum
                End Try
                Phase = "L1"
            ElseIf ID.Contains("Y") Then
                Try
                    WayNumber = CInt(ID.Replace("Y", ""))
                Catch ex As Exception
                    WayNumber = fail_waynum
                End Try
                Phase = "L2"
            ElseIf ID.Contains("W") Then
                Try
                    WayNumber = CInt(ID.Replace("W", ""))
                Catch ex As Exception
                    WayNumber = fail_waynum
                End Try
                Phase = "L2"
            ElseIf ID.Contains("B") AndAlso Not abc_style Then
                Try
                    WayNumber = CInt(ID.Replace("B", ""))
                Catch ex As Exception
                    WayNumber = fail_waynum
                End Try
                Phase = "L3"
            ElseIf ID.Contains("B") AndAlso abc_style Then
                Try
                    WayNumber = CInt(ID.Replace("B", ""))
                Catch ex As Exception
                    WayNumber = fail_waynum
                End Try
                Phase = "L2"
            ElseIf ID.Contains("C") Then
                Try
                    WayNumber = CInt(ID.Replace("C", ""))
                Catch ex As Exception
                    WayNumber = fail_waynum
                End Try
                Phase = "L3"
            ElseIf ID.Length > 0 AndAlso IsNumeric(ID) Then
                Try
                    Phase = "L1"
                    Dim slot_num As Integer = CInt(ID)
                    If Not SP Is Nothing Then
                        WayNumber = slot_num
                        Phase = SP
                    Else
                        ' Without SP the phase comes from the element's colour: black means L2,
                        ' gray means L3, and any other colour keeps the L1 set above.
                        Dim set_color As Color = rvt_setColor(_x)
                        WayNumber = CInt(Math.Ceiling(slot_num / 3))
                        If set_color = Color.Black Then
                            Phase = "L2"
                        ElseIf set_color = Color.Gray Then
                            Phase = "L3"
                        End If
                    End If
                Catch ex As Exception
                    WayNumber = fail_waynum
                End Try
            ElseIf ID.Length > 0 AndAlso ID.Contains(",") Then
                Try
                    Dim parts() As String = ID.Split({","}, StringSplitOptions.None)
                    If IsNumeric(parts(0)) Then
                        WayNumber = CInt(parts(0))
                    Else
                        WayNumber = fail_waynum
                    End If
                Catch ex As Exception
                    WayNumber = fail_waynum
                End Try
                Phase = "L1L2L3"
            End If
        End Sub

        ''' <summary>
        ''' Sorts by ascending WayNumber, then L1 before L2 before L3, with every other phase
        ''' (L1L2L3, SP values, Nothing) placed after these and treated as equal to one another.
        ''' </summary>
        Public Class CompareOrderX
            Inherits Comparer(Of OrderX)

            Public Overrides Function Compare(ByVal first As OrderX, ByVal second As OrderX) As Integer
                Dim result As Integer
                If first.WayNumber = second.WayNumber Then
                    ' Equal phase strings compare as 0; the checks below then decide the order by
                    ' whichever side is L1, then L2, then L3, so an L3 entry sorts before an
                    ' L1L2L3 entry on the same way.
                    If first.Phase = second.Phase Then
                        result = 0
                    ElseIf first.Phase = "L1" Then
                        result = -1
                    ElseIf second.Phase = "L1" Then
                        result = 1
                    ElseIf first.Phase = "L2" Then
                        result = -1
                    ElseIf second.Phase = "L2" Then
                        result = 1
                    ElseIf first.Phase = "L3" Then
                        result = -1
                    ElseIf second.Phase = "L3" Then
                        result = 1
                    Else
                        result = 0
                    End If
                ElseIf first.WayNumber < second.WayNumber Then
                    result = -1
                ElseIf first.WayNumber > second.WayNumber Then
                    result = 1
                Else
                    result = 0
                End If
                Return result
            End Function
        End Class
    End Class

End Module
