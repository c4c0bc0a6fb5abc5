' Builds the on-screen curve set for one protective device inside a curve viewer. CurveInstance
' takes a device, its settings and the element it came from, and works out the DC value, the
' parallel count, the derating, the switch count and the voltage step. It then creates the
' let-through, current-limiting, time-current and earth-fault polylines, plus the hatched bands
' between each pair of max and min curves, and adds them all to the viewer's active document. Next
' it builds diamond grips for the adjustable settings and registers itself in the viewer's
' CurveInstances list. A LegendShape tied to the same instance is added to the document last. The
' Color setter repaints every figure that exists at the time it is called.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports DevExpress.XtraPrinting.Native.Web
Imports DevExpress.XtraRichEdit.Utils
Imports ElectricalOMCommon.Data
Imports CyriRo
Imports MiviTro.Geometry
Imports MiviTro.Professional.ActionCollection
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries

Partial Class [CurveViewer]

    Partial Public Class LegendShape
        Inherits vdShape
        Public _h As Integer = 10
        Public _w As Integer = 35

        Private _CurveInstance As CurveInstance

        ''' <summary>
        ''' All layout positions start as NaN. Any comparison against NaN is False, so code reading
        ''' these fields must test for NaN explicitly rather than rely on ordering checks.
        ''' </summary>
        Private _ChainX As Double = Double.NaN

        Private _ChainTop As Double = Double.NaN
        Private _ChainBottom As Double = Double.NaN
        Private _BoxTop As Double = Double.NaN
        Private _BoxBottom As Double = Double.NaN

        Private _ParentsTop As Double = Double.NaN

        Private _FirstParentBar As Double = Double.NaN

        Private _BarY As Double = Double.NaN

        ''' <summary>
        ''' Created in the constructor, so it is never Nothing once a LegendShape exists.
        ''' </summary>
        Private _HeightEntities As vdEntities

        ''' <summary>
        ''' When doc is omitted, curveInst and its CurveViewer must both be non-null, because the
        ''' active document is read from them. The document is attached before setDocumentDefaults
        ''' runs.
        ''' </summary>
        Public Sub New(curveInst As CurveInstance, Optional doc As vdDocument = Nothing)
            _HeightEntities = New vdEntities
            If doc Is Nothing Then
                Me.SetUnRegisterDocument(curveInst.CurveViewer.ActiveDoc)
            Else
                Me.SetUnRegisterDocument(doc)
            End If
            Me.setDocumentDefaults()
            _CurveInstance = curveInst
        End Sub

    End Class
    Partial Public Class CurveInstance
        Public _index_sld As Integer

        ''' <summary>
        ''' Holds the Init_Index passed to the constructor. It is only used by Index when this
        ''' instance is not found in the viewer's list.
        ''' </summary>
        Private _init_index As Integer
        Private _CircuitKind As FinalCircuits.FinalCircuitType
        Friend CurveViewer As CurveViewer
        Private _LegendShape As LegendShape
        Private _c As Color = Color.Empty
        ''' <summary>
        ''' Both accessors act only when the settings list exists and is non-empty. With no settings
        ''' the getter returns False and the setter does nothing, so the save marker on PDViewer is
        ''' set only when a ZSI value was actually written.
        ''' </summary>
        Public Property ZSI() As Boolean
            Get
                Dim retVal As Boolean
                If DeviceSettings IsNot Nothing AndAlso DeviceSettings.Count > 0 Then
                    retVal = DeviceIn.GetZSI(DeviceSettings)
                Else
                    retVal = False
                End If
                Return retVal
            End Get
            Set(ByVal value As Boolean)
                If DeviceSettings IsNot Nothing AndAlso DeviceSettings.Count > 0 Then
                    DeviceIn.SetZSI(value, DeviceSettings)
                    CurveViewer.PDViewer.isSave = "*"
                End If
            End Set
        End Property
        ''' <summary>
        ''' Returns the live position in CurveViewer.CurveInstances. For example, an instance built
        ''' with the default Init_Index of -1 and later removed from the list reports -1.
        ''' </summary>
        Public ReadOnly Property Index As Integer
            Get
                Dim i = CurveViewer.CurveInstances.IndexOf(Me)
                If i < 0 Then
                    Return _init_index
                Else
                    Return i
                End If
            End Get
        End Property
        Public ReadOnly Property [CircuitKind]() As FinalCircuits.FinalCircuitType
            Get
                Return _CircuitKind
            End Get
        End Property

        Public Property LegendShape As LegendShape
            Get
                Return _LegendShape
            End Get
            Set(value As LegendShape)
                _LegendShape = value
            End Set
        End Property
        ''' <summary>
        ''' The setter recolours each figure that is not Nothing, including the hatch fill of both
        ''' bands, and stores the value in _c last. In the constructor, Color is assigned before any
        ''' figure exists, so only _c changes at that point. Figures created afterwards copy _c
        ''' explicitly.
        ''' </summary>
        Public Property [Color]() As Color
            Get
                Return _c
            End Get
            Set(ByVal value As Color)
                If Me.LetThrough IsNot Nothing Then
                    Me.LetThrough.PenColor.SystemColor = value
                    Me.LetThrough.Update()
                End If
                If Me.CurrnetLimiting IsNot Nothing Then
                    Me.CurrnetLimiting.PenColor.SystemColor = value
                    Me.CurrnetLimiting.Update()
                End If
                If Me.FigureMax IsNot Nothing Then
                    Me.FigureMax.PenColor.SystemColor = value
                    Me.FigureMax.Update()
                End If
                If Me.FigureMin IsNot Nothing Then
                    Me.FigureMin.PenColor.SystemColor = value
                    Me.FigureMin.Update()
                End If
                If Me.FigureWithHatch IsNot Nothing Then
                    Me.FigureWithHatch.PenColor.SystemColor = value
                    Me.FigureWithHatch.HatchProperties.FillColor.SystemColor = value
                    Me.FigureWithHatch.Update()
                End If

                If FigureEarthMax IsNot Nothing Then
                    FigureEarthMax.PenColor.SystemColor = value
                    FigureEarthMax.Update()
                End If
                If FigureEarthMin IsNot Nothing Then
                    FigureEarthMin.PenColor.SystemColor = value
                    FigureEarthMin.Update()
                End If
                If FigureEarthWithHatch IsNot Nothing Then
                    FigureEarthWithHatch.PenColor.SystemColor = value
                    FigureEarthWithHatch.HatchProperties.FillColor.SystemColor = value
                    FigureEarthWithHatch.Update()
                End If

                _c = value
            End Set
        End Property
        ''' <summary>
        ''' The constructor assigns these auto-properties through their backing fields, for example
        ''' _CurrnetLimiting and _FigureMax.
        ''' </summary>
        Public Property CurrnetLimiting() As vdPolyline
        Public Property LetThrough() As vdPolyline
        Public Property _lastPointsCount() As Integer

        Public Property FigureMax() As vdPolyline
        Public Property FigureMin() As vdPolyline
        Public Property FigureWithHatch() As vdPolyline
        Public Property FigureEarthMax() As vdPolyline
        Public Property FigureEarthMin() As vdPolyline
        Public Property FigureEarthWithHatch() As vdPolyline
        Public Property [DeviceIn]() As DeviceIn
        ''' <summary>
        ''' Read-only auto-properties are filled once in the constructor through their underscore
        ''' backing fields.
        ''' </summary>
        Public ReadOnly Property [DeviceSettings]() As List(Of DeviceIn.DeviceSettingContainer)
        Public ReadOnly Property Element() As Object
        Public ReadOnly Property [DeviceInOrigin]() As EnumDeviceInOrigin
        ''' <summary>
        ''' The constructor resets this and replaces it with the element's own step. A result of 1
        ''' means no voltage scaling.
        ''' </summary>
        Public Property VoltageStep() As Double = 1
        Public ReadOnly Property [CurveDC]() As Double
        ''' <summary>
        ''' Set to Parallel multiplied by Derating in the constructor. For example, 2 parallel
        ''' devices derated by 0.9 give 1.8.
        ''' </summary>
        Public ReadOnly Property [CurveParallel]() As Double = 1
        Public ReadOnly Property [CurveParallelSwitches]() As Integer = 1

        ''' <summary>
        ''' This initializer is overwritten in the constructor. The field becomes Nothing there and
        ''' is recreated only when the viewer is not in report mode and settings exist, so callers
        ''' must handle Nothing.
        ''' </summary>
        Public dic_setting As New Dictionary(Of DeviceIn.DeviceSetting, vdRect)
        ''' <summary>
        ''' Follows the same Nothing rule as dic_setting. It holds only the grips that were actually
        ''' inserted into the document.
        ''' </summary>
        Public settingGrips As List(Of vdRect)
        Public _parallelProtection As Integer
        Private _Curve As List(Of CurvePoint)
        Private _CurveEarth As List(Of CurvePoint)
        Private _ltCurvePointsAdded As Integer
        Private _s2Active As Boolean
        Friend ReadOnly OffGrips As New HashSet(Of vdRect)
        Public RCDIn As Double
        Public RCDIDn As Double
        Public RCDSec As Double
        Private _rcd_adjustable As Boolean

        ''' <summary>
        ''' Order matters. The settings are resolved first, then the scaling factors, then the phase
        ''' curves, then the earth curves, then the grips. Only after that is the instance
        ''' registered in the viewer and the legend added.
        ''' </summary>
        Public Sub New(ByVal cv As CurveViewer, ByVal d As DeviceIn, ByVal dorigin As EnumDeviceInOrigin, ByVal element As Object, ByVal Settings As List(Of DeviceIn.DeviceSettingContainer), Optional Init_Index As Integer = -1)
            CurveViewer = cv
            [DeviceIn] = d
            ' A supplied list is stored by reference, so later changes made by the caller are
            ' visible here. Without one, the device's own settings are copied.
            If Settings IsNot Nothing Then
                _DeviceSettings = Settings
            Else
                _DeviceSettings = DeviceIn.CopySettings(d, d.Settings, True)
            End If
            ' Neutral defaults: no DC value, one device, no derating and one switch. These are
            ' used unchanged when element is Nothing.
            Dim dc As Double = 0
            Dim p As Integer = 1
            Dim dr As Double = 1
            Dim ns As Integer = 1
            VoltageStep = 1
            ' For selectivity items, the step comes from the item. Only device items get a colour,
            ' a parallel count and a derating.
            If TypeOf (element) Is SelectivityItem Then
                _Element = element
                Dim si = DirectCast(element, SelectivityItem)
                VoltageStep = si.VoltageStep
                If TypeOf si Is SelectivityItemDevice Then
                    Dim sid = DirectCast(si, SelectivityItemDevice)
                    Me.Color = CurveViewer.getNextColor()
                    p = sid.Parallel
                    dr = sid.Derating
                    ' A zero CT ratio is written back to the item as 1 so that the product below
                    ' is not zeroed. For example, Derating 0.9 with CTRatio 200 gives dr = 180.
                    If sid.CTRatio = 0 Then
                        sid.CTRatio = 1
                    End If
                    dr *= sid.CTRatio
                End If

            ElseIf element IsNot Nothing Then
                Me._Element = element
                ' Element-typed sources supply DC, parallel count, derating, circuit kind and
                ' upstream voltage step.
                If TypeOf element Is element Then
                    Dim e = DirectCast(element, element)
                    dc = e.DC_Ikm
                    Me._CircuitKind = e.TypeElement
                    p = e.ParallelProtection
                    dr = e.ParallelProtectionDerating
                    VoltageStep = e.UpstreamVoltageStepForSelectivity
                    ' A zero or negative step would collapse or flip the scaling, so it falls back
                    ' to 1.
                    If VoltageStep <= 0 Then
                        VoltageStep = 1
                    End If
                    ' This applies only to a board that is the first of two or more active
                    ' devices. A transformer board uses VoltsPhase divided by
                    ' TxVoltsPhaseEffective, for example 230 / 115 = 2. Otherwise a positive
                    ' upstream step replaces the one read above.
                    If TypeOf element Is db AndAlso cv.ActiveDevs IsNot Nothing AndAlso cv.ActiveDevs.Count > 1 AndAlso cv.ActiveDevs(0) Is element Then
                        Dim firstActiveBoard = DirectCast(element, db)
                        If firstActiveBoard.IsTransformer Then
                            VoltageStep = firstActiveBoard.VoltsPhase / firstActiveBoard.TxVoltsPhaseEffective()
                        ElseIf firstActiveBoard.UpstreamVoltageStepForSelectivity > 0 Then
                            VoltageStep = firstActiveBoard.UpstreamVoltageStepForSelectivity
                        End If
                    End If

                    ' With incomer origin, a board's incomer DC, parallel count and derating
                    ' override the outgoing values read above. These are accessed late-bound
                    ' through the Object parameter.
                    If dorigin = EnumDeviceInOrigin.Incomer AndAlso TypeOf (element) Is db Then
                        dc = element.DC_Ikm_Incomer
                        p = element.ParallelProtectionIncomer
                        dr = element.ParallelProtectionDeratingIncomer
                    End If
                    ' Only boards contribute a parallel switch count. Every other source keeps 1.
                    If TypeOf element Is db Then
                        ns = DirectCast(element, db).ParallelSwitchesCountForSelectivity
                    End If
                ElseIf TypeOf (element) Is supply Then
                    Dim s = DirectCast(element, supply)
                    VoltageStep = s.UpstreamVoltageStepForSelectivity
                    If dorigin = EnumDeviceInOrigin.HV Then
                        dc = s.DC_Ikm
                        p = s.HVParallelProtection
                        dr = s.HVParallelProtectionDerating

                        If CurveViewer.SelectedSupply Is Nothing OrElse s.UseEACProtection Then
                            VoltageStep = s.GetHVtoLVVoltageMultipier * VoltageStep
                        ElseIf s.UseCT Then
                            VoltageStep = s.GetCTRation()
                        End If
                    Else
                        dc = s.DC_Ikm
                        p = s.ParallelProtection
                        dr = s.ParallelProtectionDerating
                    End If
                    ' Supplies carry no circuit kind, so the enum's default value is stored.
                    Me._CircuitKind = Nothing
                End If
                ' Every non-null element that is not a SelectivityItem takes the next colour here.
                Me.Color = CurveViewer.getNextColor()
            End If
            ' Catches the cases that are still uncoloured: element Nothing and non-device
            ' selectivity items.
            If Me.Color = Color.Empty Then
                Me.Color = CurveViewer.getNextColor()
            End If
            _DeviceInOrigin = dorigin
            Me._parallelProtection = p
            _CurveDC = dc
            ' The let-through and current-limiting curves below use p alone. The time-current
            ' curves use p * dr, the same product stored here.
            _CurveParallel = p * dr
            _CurveParallelSwitches = ns
            ' RCCB and RCD families get no phase curves at all; only the earth branch below can
            ' draw them.
            If Not (Me.DeviceIn.DeviceFamelyType = DeviceType.EnumDeviceInType.RCCB Or Me.DeviceIn.DeviceFamelyType = DeviceType.EnumDeviceInType.RCD) Then

                ' Both curves are added hidden and stay in the document until something else
                ' changes their visibility.
                _LetThrough = GetPolyline(EnumCurveTypes.Letthrough, dc, p, False, VoltageStep, 1, False)
                If _LetThrough IsNot Nothing Then
                    _LetThrough.visibility = vdFigure.VisibilityEnum.Invisible
                    CurveViewer.ActiveDoc.Model.Entities.Add(_LetThrough)
                End If
                _CurrnetLimiting = GetPolyline(EnumCurveTypes.CurrentLimiting, dc, p, False, VoltageStep, 1, False)
                If _CurrnetLimiting IsNot Nothing Then
                    _CurrnetLimiting.visibility = vdFigure.VisibilityEnum.Invisible
                    CurveViewer.ActiveDoc.Model.Entities.Add(_CurrnetLimiting)
                End If


                ' The False and True arguments select the max and min curves. Arc-flash handling
                ' applies only when arc-flash mode is on and this element is the viewer's selected
                ' circuit.
                _FigureMax = GetPolyline(EnumCurveTypes.TimeAmps, dc, p * dr, False, VoltageStep, ns, Me.CurveViewer.ARC_Flash_Mode AndAlso element Is cv.SelectedCircuit)


                If _FigureMax IsNot Nothing Then
                    ' With settings, the curve is appended to the end of the entity list. Without
                    ' settings, it is placed at the front of the list.
                    If _DeviceSettings IsNot Nothing Then
                        CurveViewer.ActiveDoc.Model.Entities.Add(_FigureMax)
                    Else
                        CurveViewer.ActiveDoc.Model.Entities.InsertAt(0, _FigureMax)
                    End If

                End If
                _FigureMin = GetPolyline(EnumCurveTypes.TimeAmps, dc, p * dr, True, VoltageStep, ns, Me.CurveViewer.ARC_Flash_Mode AndAlso element Is cv.SelectedCircuit)


                ' The min curve is added only when a max curve exists. FigureMin can still hold a
                ' polyline that was never added to the document.
                If _FigureMin IsNot Nothing AndAlso _FigureMax IsNot Nothing Then
                    If _DeviceSettings IsNot Nothing Then
                        CurveViewer.ActiveDoc.Model.Entities.Add(_FigureMin)
                    Else
                        CurveViewer.ActiveDoc.Model.Entities.InsertAt(0, _FigureMin)
                    End If
                    ' The outline runs along the max curve and then back along the reversed min
                    ' curve, closing a band. It is filled solid at transparency 50, and the "min"
                    ' and "max" XProperties link the band to its edges.
                    Dim v As New Vertexes(_FigureMax.VertexList)
                    v.AddRange(_FigureMin.VertexList.GetReverse)
                    _FigureWithHatch = New vdPolyline(CurveViewer.ActiveDoc, v)
                    _FigureWithHatch.HatchProperties = New vdHatchProperties(VdConstFill.VdFillModeSolid)
                    _FigureWithHatch.HatchProperties.Solid2dTransparency = 50
                    _FigureWithHatch.HatchProperties.FillColor.SystemColor = _c
                    _FigureWithHatch.PenColor.SystemColor = _c
                    _FigureWithHatch.Label = "_hatch"
                    _FigureWithHatch.XProperties.Item("min") = _FigureMin
                    _FigureWithHatch.XProperties.Item("max") = _FigureMax
                    If _DeviceSettings IsNot Nothing Then
                        CurveViewer.ActiveDoc.Model.Entities.Add(_FigureWithHatch)
                    Else
                        CurveViewer.ActiveDoc.Model.Entities.InsertAt(0, _FigureWithHatch)
                    End If

                End If
            End If
            ' Only one earth branch runs. Adjustable RCDs draw only when InitRCDAdjustable returns
            ' True. MCCBs with earth fault need a positive IDN. Any other device with a positive
            ' RCD IDn uses the plain earth curves.
            If Me.DeviceIn.RCD_Adjustable Then
                If element IsNot Nothing Then
                    If InitRCDAdjustable() Then Me.DrawRCDAdjustable()
                End If
            ElseIf Me.DeviceIn.MCCBEarthFault AndAlso Me.DeviceIn.MCCBEathFaultIDN(_DeviceSettings) > 0 Then
                If element IsNot Nothing Then
                    Dim rcd As TimeAmparesCurve = Nothing
                    ' The last argument is True only for a supply with HV origin. RCD incomer and
                    ' element or selectivity sources pass False, and any other source leaves rcd
                    ' as Nothing.
                    If dorigin = EnumDeviceInOrigin.RCDIncomer Then
                        rcd = TimeAmparesCurve.getRCDAjustableMCCBByDevice(Me.DeviceIn, VoltageStep, _DeviceSettings, False)
                    ElseIf TypeOf (element) Is supply Then
                        rcd = TimeAmparesCurve.getRCDAjustableMCCBByDevice(Me.DeviceIn, VoltageStep, _DeviceSettings, dorigin = EnumDeviceInOrigin.HV)
                    ElseIf TypeOf element Is element OrElse TypeOf (element) Is SelectivityItem Then
                        rcd = TimeAmparesCurve.getRCDAjustableMCCBByDevice(Me.DeviceIn, VoltageStep, _DeviceSettings, False)
                    End If
                    ' The min curve is taken only when a max curve was found. Without one, neither
                    ' earth figure is set.
                    If rcd IsNot Nothing AndAlso rcd.PolylineMaxCurve IsNot Nothing Then
                        _FigureEarthMax = rcd.PolylineMaxCurve.Clone(CurveViewer.ActiveDoc)
                        If rcd.PolylineMinCurve IsNot Nothing Then
                            _FigureEarthMin = rcd.PolylineMinCurve.Clone(CurveViewer.ActiveDoc)
                        End If
                    End If
                    ' Earth curves are labelled "ec" and are always inserted at the front,
                    ' whatever the settings state.
                    If _FigureEarthMax IsNot Nothing Then
                        _FigureEarthMax.Label = "ec"
                        _FigureEarthMax.PenColor.SystemColor = _c
                        CurveViewer.ActiveDoc.Model.Entities.InsertAt(0, _FigureEarthMax)
                    End If
                    If _FigureEarthMax IsNot Nothing AndAlso _FigureEarthMin IsNot Nothing Then
                        _FigureEarthMin.Label = "ec"
                        _FigureEarthMin.PenColor.SystemColor = _c
                        CurveViewer.ActiveDoc.Model.Entities.InsertAt(0, _FigureEarthMin)
                        Dim v As New Vertexes(_FigureEarthMax.VertexList)
                        v.AddRange(_FigureEarthMin.VertexList.GetReverse)
                        _FigureEarthWithHatch = New vdPolyline(CurveViewer.ActiveDoc, v)
                        _FigureEarthWithHatch.HatchProperties = New vdHatchProperties(VdConstFill.VdFillModeSolid)
                        _FigureEarthWithHatch.HatchProperties.Solid2dTransparency = 50
                        _FigureEarthWithHatch.HatchProperties.FillColor.SystemColor = _c
                        _FigureEarthWithHatch.PenColor.SystemColor = _c
                        _FigureEarthWithHatch.Label = "_hatch"
                        _FigureEarthWithHatch.XProperties.Item("min") = _FigureEarthMin
                        _FigureEarthWithHatch.XProperties.Item("max") = _FigureEarthMax
                        CurveViewer.ActiveDoc.Model.Entities.InsertAt(0, _FigureEarthWithHatch)
                    End If
                End If
            ElseIf Me.DeviceIn.IDn_RCD(Nothing) > 0 Then
                ' Parallel factor 1 is used here regardless of p. A curve is kept only if it has
                ' vertices, and the min curve is fetched only after a usable max curve.
                _FigureEarthMax = GetPolyline(EnumCurveTypes.TimeAmpsEarth, dc, 1, False, VoltageStep, ns, False)
                If _FigureEarthMax IsNot Nothing AndAlso _FigureEarthMax.VertexList.Count > 0 Then
                    CurveViewer.ActiveDoc.Model.Entities.InsertAt(0, _FigureEarthMax)
                    _FigureEarthMin = GetPolyline(EnumCurveTypes.TimeAmpsEarth, dc, 1, True, VoltageStep, ns, False)
                    If _FigureEarthMin IsNot Nothing AndAlso _FigureEarthMin.VertexList.Count > 0 Then
                        CurveViewer.ActiveDoc.Model.Entities.InsertAt(0, _FigureEarthMin)

                        ' Builds the same closed band as above. Unlike the other bands, this one
                        ' gets no "min" or "max" XProperties.
                        Dim v As New Vertexes(_FigureEarthMax.VertexList)
                        v.AddRange(_FigureEarthMin.VertexList.GetReverse)
                        _FigureEarthWithHatch = New vdPolyline(CurveViewer.ActiveDoc, v)
                        _FigureEarthWithHatch.HatchProperties = New vdHatchProperties(VdConstFill.VdFillModeSolid)
                        _FigureEarthWithHatch.HatchProperties.Solid2dTransparency = 50
                        _FigureEarthWithHatch.HatchProperties.FillColor.SystemColor = _c
                        _FigureEarthWithHatch.PenColor.SystemColor = _c
                        _FigureEarthWithHatch.Label = "_hatch"
                        CurveViewer.ActiveDoc.Model.Entities.InsertAt(0, _FigureEarthWithHatch)
                    End If
                End If
            End If
            ' Grips are rebuilt from nothing. In report mode, or with no settings, both fields
            ' stay Nothing.
            settingGrips = Nothing
            dic_setting = Nothing
            If Not cv.FromReport AndAlso DeviceSettings IsNot Nothing Then
                dic_setting = New Dictionary(Of DeviceIn.DeviceSetting, vdRect)
                settingGrips = New List(Of vdRect)
                For Each c In DeviceSettings
                    If c.SettingsEnabled Then
                        ' A grip is made for each enabled setting that offers more than one value,
                        ' and for every enabled setting on a relay. IARMS settings get one only in
                        ' arc-flash mode.
                        If c.Selected.SettingValues.Count > 1 OrElse Me.DeviceIn.DeviceFamelyType = DeviceType.EnumDeviceInType.Relay Then
                            If (c.Selected.SettingType <> DeviceIn.DeviceSetting.SettingTypes.IARMS OrElse Me.CurveViewer.ARC_Flash_Mode) Then
                                ' A unit square at the origin rotated by PI/4 gives a diamond. Its
                                ' XProperties carry the selected setting and this instance.
                                Dim r As New vdRect(Me.CurveViewer.ActiveDoc, New gPoint, 1, 1, Math.PI / 4)
                                r.HatchProperties = New vdHatchProperties(VdConstFill.VdFillModeSolid)
                                r.HatchProperties.FillColor.SystemColor = Color.DarkGray
                                r.Label = "s"
                                r.PenColor.SystemColor = Color.Black
                                Dim xp As New vdXProperty
                                xp.Name = "Setting"
                                xp.PropValue = c.Selected
                                r.XProperties.Add(xp)
                                xp = New vdXProperty
                                xp.Name = "CurveInstance"
                                xp.PropValue = Me
                                r.XProperties.Add(xp)
                                ' Every setting in the container maps to the same grip.
                                ' Dictionary.Add throws if the same setting key occurs twice.
                                For Each s In c.Settings
                                    dic_setting.Add(s, r)
                                Next
                                ' Relay grips and GC or GT grips are kept only in dic_setting.
                                ' They are neither inserted into the document nor listed in
                                ' settingGrips.
                                If Me.DeviceIn.DeviceFamelyType <> DeviceType.EnumDeviceInType.Relay Then
                                    If c.Selected.SettingType <> DeviceIn.DeviceSetting.SettingTypes.GC AndAlso
                                        c.Selected.SettingType <> DeviceIn.DeviceSetting.SettingTypes.GT Then
                                        Me.CurveViewer.ActiveDoc.Model.Entities.InsertAt(0, r)
                                        settingGrips.Add(r)
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next
                SetAxisPointFromDeviceSettings()
            End If
            ' With -1 the instance is appended. Any other value is passed to List.Insert, which
            ' throws unless it lies between 0 and the current count.
            _init_index = Init_Index
            If Init_Index = -1 Then
                cv.CurveInstances.Add(Me)
            Else
                cv.CurveInstances.Insert(Init_Index, Me)
            End If
            ' The legend is built against the viewer's active document at origin (0,0) and
            ' appended after all curve entities and grips.
            _LegendShape = New LegendShape(Me, Nothing)
            _LegendShape.Origin = New gPoint(0, 0)
            _LegendShape.Update()
            Me.CurveViewer.ActiveDoc.Model.Entities.Add(_LegendShape)

        End Sub
    End Class
End Class
