' Edits panel-layout options in a Windows Forms dialog and moves them between its check boxes,
' radio buttons and one numeric box and the XML attributes of a named element under the root of
' the file at Me.path. getOptions reads a matching element into a Hashtable of flags without
' touching the controls. LoadOptions copies the same attributes into the controls, and
' UpdateOption or SaveOptions write the control states back onto a node. All four, plus
' ResetToDefaults, repeat one fixed attribute-to-control mapping, so renaming an attribute or
' control means changing it everywhere. Four attributes (DrawLastSpaces, IncomersNN_Hide,
' IncomersN_Left, Earth_End) get defaults when absent; the rest are required.
Option Strict Off
Option Explicit On

Imports System.Xml
Imports PelmeRa.Groups
Partial Public Class PanelTemplate
    Inherits System.Windows.Forms.Form

    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents RadioButton7 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton8 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton9 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton10 As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Holds Earth_Modules, the only option stored as a number rather than as a checked state.
    ''' </summary>
    Friend WithEvents NumericUpDown5 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Panel46 As System.Windows.Forms.Panel
    Friend WithEvents Panel36 As System.Windows.Forms.Panel
    Friend WithEvents Panel47 As System.Windows.Forms.Panel
    Friend WithEvents Panel37 As System.Windows.Forms.Panel
    Friend WithEvents Panel48 As System.Windows.Forms.Panel
    Friend WithEvents Panel49 As System.Windows.Forms.Panel
    Friend WithEvents Panel38 As System.Windows.Forms.Panel
    Friend WithEvents Panel50 As System.Windows.Forms.Panel
    Friend WithEvents Panel39 As System.Windows.Forms.Panel
    Friend WithEvents Panel40 As System.Windows.Forms.Panel
    Friend WithEvents Panel17 As System.Windows.Forms.Panel
    Friend WithEvents Panel19 As System.Windows.Forms.Panel
    Friend WithEvents Panel21 As System.Windows.Forms.Panel
    Friend WithEvents Panel25 As System.Windows.Forms.Panel
    Friend WithEvents Panel31 As System.Windows.Forms.Panel
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton11 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton12 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton13 As System.Windows.Forms.RadioButton

    ''' <summary>
    ''' Read only by _current_configuration, which passes it as the first argument to
    ''' PanelsInformation.
    ''' </summary>
    Protected _most_recent_selection As String

    ''' <summary>
    ''' Ensures both panel folders exist, root first and then details; Directory.CreateDirectory
    ''' also creates missing parent folders and does nothing for an existing folder, so repeated
    ''' calls change nothing.
    ''' </summary>
    Protected Sub _create_panel_directories()
        If Not IO.Directory.Exists(panel_root_directory) Then
            IO.Directory.CreateDirectory(panel_root_directory)
        End If
        If Not IO.Directory.Exists(panel_details_directory) Then
            IO.Directory.CreateDirectory(panel_details_directory)
        End If

    End Sub


    ''' <summary>
    ''' Builds a new PanelsInformation from the last selection and the form's NODE on each call;
    ''' getOptionsFromPanelsInformation accepts such an object to look the options up again.
    ''' </summary>
    Public Function _current_configuration() As PanelsInformation

        Dim _result As PanelsInformation
        _result = New PanelsInformation(Me._most_recent_selection, Me.NODE)
        Return _result
    End Function




    ''' <summary>
    ''' Closing with DialogResult OK lets a caller of ShowDialog tell an accepted dialog from one
    ''' dismissed any other way.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Setting DialogResult to Cancel before closing gives a ShowDialog caller the same result as
    ''' the window's close box.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Close the form by setting the DialogResult to Cancel.
        ' Use this technique for all Cancel buttons.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    ''' <summary>
    ''' Puts the option controls into the layout used when the file has no usable values;
    ''' LoadOptions calls this when a required attribute fails to read. CheckBox7 True, CheckBox8
    ''' False, RadioButton12 True and RadioButton13 False match the defaults getOptions supplies for
    ''' missing DrawLastSpaces, IncomersNN_Hide, IncomersN_Left and Earth_End. NumericUpDown5 is not
    ''' touched, so it keeps whatever value it had.
    ''' </summary>
    Private Sub ResetToDefaults()
        Me.CheckBox2.Checked = False

        Me.RadioButton2.Checked = True
        Me.RadioButton1.Checked = False

        Me.RadioButton3.Checked = True
        Me.RadioButton4.Checked = False
        '--------------------------------
        Me.CheckBox1.Checked = True

        Me.RadioButton8.Checked = False
        Me.RadioButton7.Checked = True
        Me.RadioButton13.Checked = False
        Me.CheckBox3.Checked = False

        Me.RadioButton6.Checked = True
        Me.RadioButton5.Checked = False
        Me.RadioButton10.Checked = False
        Me.RadioButton9.Checked = True

        Me.CheckBox4.Checked = False
        Me.CheckBox5.Checked = False
        Me.CheckBox6.Checked = True
        Me.CheckBox7.Checked = True
        Me.CheckBox8.Checked = False
        Me.RadioButton12.Checked = True


    End Sub

#Region "options"


    ''' <summary>
    ''' Returns the options of the first root child whose element name equals NODE and whose name
    ''' attribute equals name ignoring case, so name "Main" matches name="MAIN". Values are Booleans
    ''' except Earth_Modules, an Integer. A missing file or no match yields an empty Hashtable; any
    ''' other failure, such as a missing required attribute, shows a message and returns the keys
    ''' added before it.
    ''' </summary>
    Public Function getOptions(ByVal name As String, ByVal NODE As String) As System.Collections.Hashtable
        Dim hs As New Hashtable
        Dim xmlNode As XmlNode
        xmlNode = Nothing
        Try
            If IO.File.Exists(Me.path) Then

                ' XMLDoc is shared by the whole form; loading here replaces everything it held,
                ' including changes made by UpdateOption or fallback attributes from an earlier
                ' call that were not saved.
                XMLDoc.Load(Me.path)
                For Each childNode As XmlNode In XMLDoc.DocumentElement.ChildNodes
                    If childNode.Name = NODE Then
                        ' A matching element with no name attribute makes Attributes("name")
                        ' Nothing, so this line throws and the outer handler ends the lookup with
                        ' an empty result.
                        If childNode.Attributes("name").Value.ToUpper = name.ToUpper Then
                            xmlNode = childNode
                            Exit For
                        End If
                    End If
                Next
            End If

            If Not xmlNode Is Nothing Then
                '------------------------------------------------------------------------------------
                hs.Add("Incomer_NewRail", CBool(xmlNode.Attributes.GetNamedItem("Incomer_NewRail").Value))
                hs.Add("Incomer_Down", CBool(xmlNode.Attributes.GetNamedItem("Incomer_Down").Value))
                hs.Add("Incomer_Up", CBool(xmlNode.Attributes.GetNamedItem("Incomer_Up").Value))
                hs.Add("Incomer_Left", CBool(xmlNode.Attributes.GetNamedItem("Incomer_Left").Value))
                hs.Add("Incomer_Right", CBool(xmlNode.Attributes.GetNamedItem("Incomer_Right").Value))
                '---------------------------------------------
                hs.Add("Earth_NewRail", CBool(xmlNode.Attributes.GetNamedItem("Earth_NewRail").Value))
                hs.Add("Earth_Down", CBool(xmlNode.Attributes.GetNamedItem("Earth_Down").Value))
                hs.Add("Earth_Up", CBool(xmlNode.Attributes.GetNamedItem("Earth_Up").Value))
                hs.Add("Earth_NextInOtherRail", CBool(xmlNode.Attributes.GetNamedItem("Earth_NextInOtherRail").Value))
                hs.Add("Earth_AfterIncomer", CBool(xmlNode.Attributes.GetNamedItem("Earth_AfterIncomer").Value))

                '-----------------------------------
                hs.Add("Phase_Continue", CBool(xmlNode.Attributes.GetNamedItem("Phase_Continue").Value))
                hs.Add("Phase_NextInOtherRail", CBool(xmlNode.Attributes.GetNamedItem("Phase_NextInOtherRail").Value))
                hs.Add("Phase_AfterPhaseEnd", CBool(xmlNode.Attributes.GetNamedItem("Phase_AfterPhaseEnd").Value))
                '---------------

                hs.Add("Elements_PerRow", CBool(xmlNode.Attributes.GetNamedItem("Elements_PerRow").Value))
                hs.Add("Elements_PerColumn", CBool(xmlNode.Attributes.GetNamedItem("Elements_PerColumn").Value))

                '----------
                hs.Add("CoverSpares", CBool(xmlNode.Attributes.GetNamedItem("CoverSpares").Value))
                ' CInt rounds fractional text to the nearest integer with halves going to even, so
                ' "2.5" gives 2.
                hs.Add("Earth_Modules", CInt(xmlNode.Attributes.GetNamedItem("Earth_Modules").Value))

                ' The last four attributes are optional: when GetNamedItem finds nothing, reading
                ' Value throws, and the handler stores the default and appends an attribute
                ' holding it to the node in XMLDoc. Nothing here saves XMLDoc and the next call
                ' reloads the file over it, so the added attribute lasts only if the document is
                ' saved before then.
                Try
                    hs.Add("DrawLastSpaces", CBool(xmlNode.Attributes.GetNamedItem("DrawLastSpaces").Value))
                Catch ex As Exception
                    hs.Add("DrawLastSpaces", True)
                    Dim x As XmlAttribute = XMLDoc.CreateAttribute("DrawLastSpaces")
                    x.Value = "True"
                    xmlNode.Attributes.Append(x)
                End Try
                Try
                    hs.Add("IncomersNN_Hide", CBool(xmlNode.Attributes.GetNamedItem("IncomersNN_Hide").Value))
                Catch ex As Exception
                    hs.Add("IncomersNN_Hide", False)
                    Dim x As XmlAttribute = XMLDoc.CreateAttribute("IncomersNN_Hide")
                    x.Value = "False"
                    xmlNode.Attributes.Append(x)
                End Try
                Try
                    hs.Add("IncomersN_Left", CBool(xmlNode.Attributes.GetNamedItem("IncomersN_Left").Value))
                Catch ex As Exception
                    hs.Add("IncomersN_Left", False)
                    Dim x As XmlAttribute = XMLDoc.CreateAttribute("IncomersN_Left")
                    x.Value = "False"
                    xmlNode.Attributes.Append(x)
                End Try
                '--------------------------
                Try
                    hs.Add("Earth_End", CBool(xmlNode.Attributes.GetNamedItem("Earth_End").Value))
                Catch ex As Exception
                    hs.Add("Earth_End", False)
                    Dim x As XmlAttribute = XMLDoc.CreateAttribute("Earth_End")
                    x.Value = "False"
                    xmlNode.Attributes.Append(x)
                End Try
            End If


        Catch ex As Exception
            ' Keys added before the failure stay in hs, so the caller can receive a partial set;
            ' looking up a missing key in a Hashtable returns Nothing.
            MessageBox.Show("Error[p] : " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return hs

    End Function
    ''' <summary>
    ''' Looks options up by the two names carried in a PanelsInformation, the kind of object
    ''' _current_configuration builds.
    ''' </summary>
    Public Function getOptionsFromPanelsInformation(ByVal _panels_information As PanelsInformation) As System.Collections.Hashtable
        Return Me.getOptions(_panels_information.__configuration_name, _panels_information.__other_name)
    End Function
    ''' <summary>
    ''' Copies the node's attributes into the controls in three independent blocks, so a failure in
    ''' one block does not stop the others. In the first block, one missing or unreadable required
    ''' attribute calls ResetToDefaults, which overwrites every control, including those this block
    ''' had already set; the next two blocks then set their controls again.
    ''' </summary>
    Private Sub LoadOptions(ByVal xmlNode As XmlNode)

        Try

            Me.CheckBox2.Checked = CBool(xmlNode.Attributes.GetNamedItem("Incomer_NewRail").Value)

            Me.RadioButton2.Checked = CBool(xmlNode.Attributes.GetNamedItem("Incomer_Down").Value)
            Me.RadioButton1.Checked = CBool(xmlNode.Attributes.GetNamedItem("Incomer_Up").Value)

            Me.RadioButton3.Checked = CBool(xmlNode.Attributes.GetNamedItem("Incomer_Left").Value)
            Me.RadioButton4.Checked = CBool(xmlNode.Attributes.GetNamedItem("Incomer_Right").Value)
            '--------------------------------
            Me.CheckBox1.Checked = CBool(xmlNode.Attributes.GetNamedItem("Earth_NewRail").Value)

            Me.RadioButton8.Checked = CBool(xmlNode.Attributes.GetNamedItem("Earth_Down").Value)
            Me.RadioButton7.Checked = CBool(xmlNode.Attributes.GetNamedItem("Earth_Up").Value)
            Me.CheckBox3.Checked = CBool(xmlNode.Attributes.GetNamedItem("Earth_AfterIncomer").Value)
            Me.CheckBox5.Checked = CBool(xmlNode.Attributes.GetNamedItem("Earth_NextInOtherRail").Value)

            Me.RadioButton6.Checked = CBool(xmlNode.Attributes.GetNamedItem("Phase_Continue").Value)
            Me.CheckBox6.Checked = CBool(xmlNode.Attributes.GetNamedItem("Phase_NextInOtherRail").Value)
            Me.RadioButton5.Checked = CBool(xmlNode.Attributes.GetNamedItem("Phase_AfterPhaseEnd").Value)


            Me.RadioButton10.Checked = CBool(xmlNode.Attributes.GetNamedItem("Elements_PerRow").Value)
            Me.RadioButton9.Checked = CBool(xmlNode.Attributes.GetNamedItem("Elements_PerColumn").Value)

            Me.CheckBox4.Checked = CBool(xmlNode.Attributes.GetNamedItem("CoverSpares").Value)
            Me.NumericUpDown5.Value = CInt(xmlNode.Attributes.GetNamedItem("Earth_Modules").Value)
            ' DrawLastSpaces is the only optional value in this block; its own handler keeps its
            ' absence from triggering the full reset.
            Try
                Me.CheckBox7.Checked = CBool(xmlNode.Attributes.GetNamedItem("DrawLastSpaces").Value)
            Catch ex As Exception
                Me.CheckBox7.Checked = True
            End Try
        Catch ex As Exception
            Me.ResetToDefaults()
        End Try
        '-----------------
        Try

            ' Both incomer options fall back together: if IncomersNN_Hide reads but IncomersN_Left
            ' is missing, CheckBox8 is still forced back to False and RadioButton12 is checked.
            Me.CheckBox8.Checked = CBool(xmlNode.Attributes.GetNamedItem("IncomersNN_Hide").Value)
            Me.RadioButton11.Checked = CBool(xmlNode.Attributes.GetNamedItem("IncomersN_Left").Value)

        Catch ex As Exception
            Me.CheckBox8.Checked = False
            Me.RadioButton12.Checked = True
        End Try
        '-----------------
        Try
            ' For dbkind 1 to 4, Earth_End is cleared whatever the file holds; for any other value
            ' it is read from the node, falling back to False when absent.
            If (dbkind = 1 Or dbkind = 2 Or dbkind = 3 Or dbkind = 4) Then
                Me.RadioButton13.Checked = False
            Else
                Me.RadioButton13.Checked = CBool(xmlNode.Attributes.GetNamedItem("Earth_End").Value)
            End If

        Catch ex As Exception
            Me.RadioButton13.Checked = False
        End Try

    End Sub
    ''' <summary>
    ''' Overwrites attribute values on an existing node from the controls and does not save XMLDoc.
    ''' Required attributes must already exist: otherwise GetNamedItem returns Nothing, the
    ''' assignment throws, the outer handler shows Error[p1], and every later attribute stays
    ''' unchanged. The four optional attributes are created when missing using the form's XMLDoc, so
    ''' xmlNode must belong to that document or Append throws.
    ''' </summary>
    Private Sub UpdateOption(ByVal xmlNode As XmlNode)

        Try

            xmlNode.Attributes.GetNamedItem("Incomer_NewRail").Value = Me.CheckBox2.Checked.ToString

            xmlNode.Attributes.GetNamedItem("Incomer_Down").Value = Me.RadioButton2.Checked.ToString
            xmlNode.Attributes.GetNamedItem("Incomer_Up").Value = Me.RadioButton1.Checked.ToString

            xmlNode.Attributes.GetNamedItem("Incomer_Left").Value = Me.RadioButton3.Checked.ToString
            xmlNode.Attributes.GetNamedItem("Incomer_Right").Value = Me.RadioButton4.Checked.ToString
            '--------------------------------
            xmlNode.Attributes.GetNamedItem("Earth_NewRail").Value = Me.CheckBox1.Checked.ToString

            xmlNode.Attributes.GetNamedItem("Earth_Down").Value = Me.RadioButton8.Checked.ToString
            xmlNode.Attributes.GetNamedItem("Earth_Up").Value = Me.RadioButton7.Checked.ToString
            xmlNode.Attributes.GetNamedItem("Earth_AfterIncomer").Value = Me.CheckBox3.Checked.ToString
            xmlNode.Attributes.GetNamedItem("Earth_NextInOtherRail").Value = Me.CheckBox5.Checked.ToString

            xmlNode.Attributes.GetNamedItem("Phase_Continue").Value = Me.RadioButton6.Checked.ToString
            xmlNode.Attributes.GetNamedItem("Phase_NextInOtherRail").Value = Me.CheckBox6.Checked.ToString
            xmlNode.Attributes.GetNamedItem("Phase_AfterPhaseEnd").Value = Me.RadioButton5.Checked.ToString


            xmlNode.Attributes.GetNamedItem("Elements_PerRow").Value = Me.RadioButton10.Checked.ToString
            xmlNode.Attributes.GetNamedItem("Elements_PerColumn").Value = Me.RadioButton9.Checked.ToString

            xmlNode.Attributes.GetNamedItem("CoverSpares").Value = Me.CheckBox4.Checked.ToString
            ' With Option Strict Off the Decimal is turned into text implicitly; an integer value
            ' such as 3 becomes text that CInt in getOptions and LoadOptions reads back as 3.
            xmlNode.Attributes.GetNamedItem("Earth_Modules").Value = Me.NumericUpDown5.Value
            Try
                xmlNode.Attributes.GetNamedItem("DrawLastSpaces").Value = Me.CheckBox7.Checked.ToString
            Catch ex As Exception
                Dim x As XmlAttribute = XMLDoc.CreateAttribute("DrawLastSpaces")
                x.Value = Me.CheckBox7.Checked.ToString
                xmlNode.Attributes.Append(x)
            End Try
            Try
                ' A Boolean is assigned without ToString; Option Strict Off converts it to "True"
                ' or "False", the same text the other lines write, so CBool reads it back.
                xmlNode.Attributes.GetNamedItem("IncomersN_Left").Value = Me.RadioButton11.Checked

            Catch ex As Exception
                Dim x As XmlAttribute = XMLDoc.CreateAttribute("IncomersN_Left")
                x.Value = Me.RadioButton11.Checked
                xmlNode.Attributes.Append(x)
            End Try
            Try
                xmlNode.Attributes.GetNamedItem("IncomersNN_Hide").Value = Me.CheckBox8.Checked.ToString

            Catch ex As Exception
                Dim x As XmlAttribute = XMLDoc.CreateAttribute("IncomersNN_Hide")
                x.Value = Me.CheckBox8.Checked.ToString
                xmlNode.Attributes.Append(x)
            End Try
            Try
                ' As with IncomersN_Left, the Boolean is converted implicitly to "True" or
                ' "False".
                xmlNode.Attributes.GetNamedItem("Earth_End").Value = Me.RadioButton13.Checked
            Catch ex As Exception
                Dim x As XmlAttribute = XMLDoc.CreateAttribute("Earth_End")
                x.Value = Me.RadioButton13.Checked
                xmlNode.Attributes.Append(x)
            End Try
        Catch ex As Exception
            MessageBox.Show("Error[p1]", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Writes every option as a newly created attribute. XmlAttributeCollection.Append replaces an
    ''' existing attribute of the same name, so this works on a fresh node and on one that already
    ''' holds the attributes. The XMLDoc parameter hides the form's field and must be the document
    ''' that owns xmlNode, or Append rejects the attribute. There is no handler here, so any
    ''' exception reaches the caller.
    ''' </summary>
    Private Sub SaveOptions(ByVal xmlNode As XmlNode, XMLDoc As XmlDocument)

        Dim x As XmlAttribute = XMLDoc.CreateAttribute("Incomer_NewRail")
        x.Value = Me.CheckBox2.Checked.ToString
        xmlNode.Attributes.Append(x)

        x = XMLDoc.CreateAttribute("Incomer_Down")
        x.Value = Me.RadioButton2.Checked.ToString
        xmlNode.Attributes.Append(x)

        x = XMLDoc.CreateAttribute("Incomer_Up")
        x.Value = Me.RadioButton1.Checked.ToString
        xmlNode.Attributes.Append(x)


        x = XMLDoc.CreateAttribute("Incomer_Left")
        x.Value = Me.RadioButton3.Checked.ToString
        xmlNode.Attributes.Append(x)

        x = XMLDoc.CreateAttribute("Incomer_Right")
        x.Value = Me.RadioButton4.Checked.ToString
        xmlNode.Attributes.Append(x)

        '--------------------------------------------------------------------------------
        x = XMLDoc.CreateAttribute("Earth_NewRail")
        x.Value = Me.CheckBox1.Checked.ToString
        xmlNode.Attributes.Append(x)

        x = XMLDoc.CreateAttribute("Earth_Down")
        x.Value = Me.RadioButton8.Checked.ToString
        xmlNode.Attributes.Append(x)
        x = XMLDoc.CreateAttribute("Earth_Up")
        x.Value = Me.RadioButton7.Checked.ToString
        xmlNode.Attributes.Append(x)

        x = XMLDoc.CreateAttribute("Earth_AfterIncomer")
        x.Value = Me.CheckBox3.Checked.ToString
        xmlNode.Attributes.Append(x)

        x = XMLDoc.CreateAttribute("Earth_NextInOtherRail")
        x.Value = Me.CheckBox5.Checked.ToString
        xmlNode.Attributes.Append(x)

        '----------------------------------------------------------------------------
        x = XMLDoc.CreateAttribute("Phase_Continue")
        x.Value = Me.RadioButton6.Checked.ToString
        xmlNode.Attributes.Append(x)


        x = XMLDoc.CreateAttribute("Phase_NextInOtherRail")
        x.Value = Me.CheckBox6.Checked.ToString
        xmlNode.Attributes.Append(x)


        x = XMLDoc.CreateAttribute("Phase_AfterPhaseEnd")
        x.Value = Me.RadioButton5.Checked.ToString
        xmlNode.Attributes.Append(x)


        x = XMLDoc.CreateAttribute("Elements_PerRow")
        x.Value = Me.RadioButton10.Checked.ToString
        xmlNode.Attributes.Append(x)


        x = XMLDoc.CreateAttribute("Elements_PerColumn")
        x.Value = Me.RadioButton9.Checked.ToString
        xmlNode.Attributes.Append(x)

        x = XMLDoc.CreateAttribute("CoverSpares")
        x.Value = Me.CheckBox4.Checked.ToString
        xmlNode.Attributes.Append(x)

        ' Earth_Modules is the only value that is not a Boolean; Option Strict Off converts the
        ' Decimal to text implicitly.
        x = XMLDoc.CreateAttribute("Earth_Modules")
        x.Value = Me.NumericUpDown5.Value
        xmlNode.Attributes.Append(x)
        x = XMLDoc.CreateAttribute("DrawLastSpaces")
        x.Value = Me.CheckBox7.Checked.ToString

        xmlNode.Attributes.Append(x)
        '----------------------------------------

        x = XMLDoc.CreateAttribute("IncomersN_Left")
        ' All four optional attributes are written here, so a node saved by this method needs none
        ' of the fallbacks in getOptions or LoadOptions.
        x.Value = Me.RadioButton11.Checked.ToString
        xmlNode.Attributes.Append(x)
        x = XMLDoc.CreateAttribute("IncomersNN_Hide")
        x.Value = Me.CheckBox8.Checked.ToString
        xmlNode.Attributes.Append(x)
        x = XMLDoc.CreateAttribute("Earth_End")
        x.Value = Me.RadioButton13.Checked.ToString
        xmlNode.Attributes.Append(x)



    End Sub
#End Region

End Class
