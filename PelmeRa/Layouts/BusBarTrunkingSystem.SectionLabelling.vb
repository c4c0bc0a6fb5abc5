' Part of a generic busbar trunking layout that handles serialization and copy construction, works
' out which trunk directions the layout's orientation allows, finds anchor points on a section's
' box, fills a database record with default busbar section values, and numbers downstream
' sections. Both Layout and _SendForLayout call _perform_layout, so every layout request runs the
' same routine whatever side or circuit it names. Labelling takes the list from
' _obtain_downstream_sections and numbers its entries from 1 in list order.
Imports System.Runtime.Serialization
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports ElectricalOMCommon
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdPrimaries

Namespace Layouts

    
    Partial Public Class BusBarTrunkingSystem(Of SourceType As {Class, New, FeederOM},
                             ContainerType As {New, BasicContainer(Of CircuitOM)}
                                )
        Inherits SourceToGroup(Of SourceType, ContainerType)
        Implements ISerializable, TrunkingLayout, BusBarTrunkingSystemOM

        ''' <summary>
        ''' Forwards this layout's own orientation as the relative direction, whatever direction is given.
        ''' </summary>
        Public Overrides Sub LayoutDependentReceiver(ByVal _r As Algo.Relative)
            ' The _r argument is ignored, so dependents always receive this system's own
            ' orientation.
            MyBase.LayoutDependentReceiver(Me.Orientation)
        End Sub

        ''' <summary>
        ''' Serializes this layout.
        ''' </summary>
        Public Overrides Sub GetObjectData(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            ' Nothing beyond the base state is written, which matches the deserializing
            ' constructor below, which also only calls the base.
            MyBase.GetObjectData(info, context)
        End Sub

        Public Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub

        ''' <summary>
        ''' Copy constructor that clone_no_children uses with InitializationMethod.Normal.
        ''' </summary>
        Public Sub New(ByVal cp As BusBarTrunkingSystem(Of SourceType, ContainerType), ByVal _initialization_method As PelmeRa.Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub

#Region "Cloning"


        Public Overrides Function clone_no_children() As ExposedLayoutOM
            Return New BusBarTrunkingSystem(Of SourceType, ContainerType)(Me, PelmeRa.Elements.InitializationMethod.Normal)
        End Function

#End Region

#Region "Layout"

        ''' <summary>
        ''' Starts with all four directions and removes the one that runs back against the layout's
        ''' orientation. For example, an Algo.Right orientation removes RightToLeft and leaves
        ''' three. The Select Case compares exact types, so an orientation type not listed here,
        ''' including a subclass, removes nothing and all four remain.
        ''' </summary>
        Public Function _trunks_available_from_orientation() As List(Of TrunkOrientation)

            Dim returnList = New List(Of TrunkOrientation)
            returnList.Add(TrunkOrientation.LeftToRight)
            returnList.Add(TrunkOrientation.RightToLeft)
            returnList.Add(TrunkOrientation.BottomToTop)
            returnList.Add(TrunkOrientation.TopToBottom)

            Select Case Me.Orientation.GetType()
                Case GetType(Algo.Right)
                    returnList.Remove(TrunkOrientation.RightToLeft)
                Case GetType(Algo.Left)
                    returnList.Remove(TrunkOrientation.LeftToRight)
                Case GetType(Algo.Top)
                    returnList.Remove(TrunkOrientation.TopToBottom)
                Case GetType(Algo.Bottom)
                    returnList.Remove(TrunkOrientation.BottomToTop)
            End Select

            Return returnList

        End Function

        Private Function _trunks_available_2() As List(Of TrunkOrientation)

            Return Me._trunks_available()

        End Function


#Region "Layout: with pre-defined layout"

        ''' <summary>
        ''' Only the first atom is examined. An empty Atoms array, or a first atom that is not a
        ''' BusBarTrunkingSectionOM, gives Nothing.
        ''' </summary>
        Protected Function _existing_section() As BusBarTrunkingSectionOM
            If Me.Atoms.Length > 0 Then
                Dim trunk = TryCast(Me.Atoms(0), BusBarTrunkingSectionOM)
                If Not trunk Is Nothing Then Return trunk
            End If
            Return Nothing
        End Function


#End Region

#End Region

#Region "Tentative trunking sections"


#End Region

#Region "Searching for trunks"


        ''' <summary>
        ''' Returns an anchor point given a box and a relative direction.
        ''' </summary>
        ''' <param name="_box">The box to obtain the anchor from.</param>
        ''' <param name="_orientation">The relative direction of interest.</param>
        ''' <returns>A <see cref="gPoint" /> corresponding to the requested anchor or <c>Nothing</c> if the given direction is not one of the four relative options available.</returns>
        Protected Function _anchor_from_section(ByVal _box As Box, ByVal _orientation As TrunkOrientation)

            ' The anchor is the midpoint of the box edge the trunk starts from, with z forced to
            ' 0. For example, a box from (0,0) to (10,4) with LeftToRight gives (0,2,0), and with
            ' TopToBottom gives (5,4,0). No return type is declared, so the result is typed as
            ' Object.
            Select Case _orientation
                Case TrunkOrientation.TopToBottom
                    Return New gPoint(_box.MidPoint.x, _box.Max.y, 0)
                Case TrunkOrientation.BottomToTop
                    Return New gPoint(_box.MidPoint.x, _box.Min.y, 0)
                Case TrunkOrientation.LeftToRight
                    Return New gPoint(_box.Min.x, _box.MidPoint.y, 0)
                Case TrunkOrientation.RightToLeft
                    Return New gPoint(_box.Max.x, _box.MidPoint.y, 0)
                Case Else
                    Return Nothing
            End Select

        End Function

        ''' <summary>
        ''' Neither _side nor _final_circuits affects the result, because layout always runs the
        ''' full routine.
        ''' </summary>
        Public Overrides Sub Layout(ByVal _side As VDFTypes.FeederSide, Optional ByVal _final_circuits As Boolean = True)
            _perform_layout()
        End Sub

#End Region

#Region "Module: Layer management"

        ''' <summary>
        ''' The given circuit is ignored, and the whole system is laid out again.
        ''' </summary>
        Public Overrides Sub _SendForLayout(ByVal where As PelmeRa.Primitives.CircuitOM)
            _perform_layout()
        End Sub

        Public Overrides Sub _handle_rcd(node As element, ByVal index As System.UInt32)

        End Sub

        Protected Overrides Sub _ReorientateDependent(who As PelmeRa.Primitives.CircuitOM, index As UInteger)
        End Sub

#End Region

#Region "Standard regrow"


#End Region

#Region "Labelling"


#End Region

#Region "Module: Addition of trunking sections"

        ''' <summary>
        ''' Overwrites these fields on the given record, replacing anything set on them earlier.
        ''' Cable and install method values are set in code and numeric pairs, for example code
        ''' "999/2/3" with method 999. Length is fixed at 3.
        ''' </summary>
        Protected Sub _apply_default_section_settings(ByVal _db As db)

            _db.BusBarTrunkingSection = True

            _db.isSwitchboard = True ' only for simplicity of connections, even though the treenode supports non-switchboards

            _db._StandardForCable = "BTS"
            _db.cable = 30
            _db.cable_code = "BUSBAR"
            _db.CableActualCode = "BUSBAR" ' true code for database

            _db.install_method_code = "999/2/3"
            _db.install_method = 999

            _db._CableSymbolization = "BTS 25A"
            _db._CableShortDiscription = "Busbar Trunking System"

            _db.IsBusbar = True

            _db.length = 3
            _db.ways_value = 2    ' necessary for now

        End Sub

#End Region

#Region "Module: Labeling of trunking sections"

        ''' <summary>
        ''' The index is used as given, so 3 yields "Section 3".
        ''' </summary>
        Protected Function _section_string(ByVal _index As UInteger) As String
            Return "Section " & _index.ToString()
        End Function

        Public Sub _label_downstream_sections() Implements BusBarTrunkingSystemOM._label_downstream_sections
            Dim updatedSectionList = _obtain_downstream_sections()
            ' List position 0 gets "Section 1", and each later entry gets the next number. A
            ' Nothing entry stops the loop, so sections after it keep whatever label they had.
            For i As Integer = 0 To updatedSectionList.Count - 1
                Dim _downstream_section As BusBarTrunkingSectionOM = updatedSectionList(i)
                If (_downstream_section Is Nothing) Then Exit For
                _downstream_section._apply_section_label(Me._section_string(CUInt(i + 1)))
            Next
        End Sub

        ''' <summary>
        ''' Scans 1-based indices up to the list count and returns the first one for which
        ''' _sections_have_label is false.
        ''' </summary>
        Public Function _iterate_sections_for_label(ByVal _sections As List(Of BusBarTrunkingSectionOM)) As Integer

            Dim upperBound As Integer = _sections.Count

            For i As Integer = 1 To upperBound
                If Not Me._sections_have_label(i, _sections) Then Return i
            Next

            ' Reached when every index passes. It is also what an empty list returns, since the
            ' loop body never runs and the count is 0.
            Return upperBound

        End Function

#End Region

    End Class

End Namespace
