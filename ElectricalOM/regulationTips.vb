' Shows regulation guidance for one topic on tabs, picking which tabs to show from public fields
' the caller sets before the window loads. On load, SetLang picks the title, the designer's tabs
' are cleared, and tabs are added back by a fixed priority: RDF first, then ForRCD, ForAFDD,
' For433_3, For433_2 and For434_2, and the Comply list only when no flag is set. Under AS/NZS
' 3000, when RDF is off and a topic flag is set, the page is built at run time from a text
' constant instead of a designer tab. Elsewhere, some topics have separate tabs for different BS
' 7671 editions.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.GlobalData

Public Class RegulationTips
    ''' <summary>
    ''' Read only when every Boolean flag below is False. Each entry can add at most one tab, in
    ''' array order, and values with no matching branch add nothing. It must be assigned in that
    ''' case, because For Each over an unassigned array throws.
    ''' </summary>
    Public Comply() As load_data.InstallationMethodComplyEnum
    ''' <summary>
    ''' If several flags are True, only the first one in the load order takes effect. The later ones
    ''' are ignored, not combined.
    ''' </summary>
    Public ForRCD As Boolean
    Public ForAFDD As Boolean
    Public For433_3 As Boolean
    Public For433_2 As Boolean
    Public For434_2 As Boolean
    ''' <summary>
    ''' Outranks every other flag under all regulations. Under AS/NZS 3000 it also skips the
    ''' built-in text pages, so the designer RDF tab is shown with its references rewritten.
    ''' </summary>
    Public RDF As Boolean

    ''' <summary>
    ''' Lines are joined with vbCrLf because a multiline TextBox only breaks lines on CR LF.
    ''' AddASNZSPage shows the string exactly as written.
    ''' </summary>
    Private Const ASNZS_RCD As String =
        "AS/NZS 3000 Clause 2.6.3 - Additional protection by RCDs" & vbCrLf &
        vbCrLf &
        "Australia (Clause 2.6.3.2)" & vbCrLf &
        "- Domestic and residential installations (2.6.3.2.2): RCDs with a maximum rated residual current of 30 mA for all final subcircuits, installed at the switchboard at which the final subcircuit originates." & vbCrLf &
        "- Non-domestic and non-residential installations (2.6.3.2.3.3): RCDs with a maximum rated residual current of 30 mA for final subcircuits rated up to 32 A supplying (a) socket-outlets, (b) lighting, (c) direct connected hand-held equipment, or (d) direct connected equipment that represents an increased risk of electric shock. For the other final subcircuits up to 32 A for direct connected equipment, RCD protection should be considered." & vbCrLf &
        "  Exceptions include repairs (2.6.3.2.6), circuits whose disconnection by an RCD could cause a greater danger (e.g. traffic signals), and circuits for specific equipment not likely to present a significant risk of electric shock." & vbCrLf &
        vbCrLf &
        "New Zealand (Clause 2.6.3.3)" & vbCrLf &
        "- Residential installations (2.6.3.3.1): RCDs with a maximum rated residual current of 30 mA for final subcircuits supplying socket-outlets, lighting points (including fan, light and heater units, smoke alarms and fans) or directly connected hand-held equipment, whatever their rating." & vbCrLf &
        "- Non-residential installations (2.6.3.3.2): 30 mA for socket-outlets up to 30 A in education and childcare facilities; 10 mA for socket-outlets where young children are taught or cared for; 30 mA for socket-outlets up to 30 A and directly connected hand-held equipment outdoors, in locations with easy or unsupervised public access, amusement arcades and damp situations (Clauses 6.6, 6.7); 30 mA for children's rides and vending machines. EOM requires these where the circuit type is set to require an RCD." & vbCrLf &
        vbCrLf &
        "Final subcircuits supplied at ELV (Clause 7.5) or from a separated supply (Clause 7.4) need not comply."

    Private Const ASNZS_AFDD As String =
        "AS/NZS 3000 Clause 2.9 - Protection against fire hazard due to arcing faults" & vbCrLf &
        vbCrLf &
        "2.9.1 AFDDs may be used to protect final subcircuits against the effects of arc faults, including fire hazards. Typical applications: (a) premises with sleeping accommodation; (b) locations with risks of fire due to the nature of processed or stored materials; (c) locations with combustible construction materials (e.g. wooden buildings); (d) fire propagating structures." & vbCrLf &
        vbCrLf &
        "2.9.2 AFDDs shall comply with IEC 62606." & vbCrLf &
        "2.9.3 Their load current rating shall be no less than that of the associated circuit protective device." & vbCrLf &
        "2.9.4 They shall be located at the switchboard from which the protected final subcircuit originates." & vbCrLf &
        "2.9.5 Their installation should be considered when altering final subcircuits whose wiring may significantly deteriorate." & vbCrLf &
        vbCrLf &
        "AS/NZS 3000 does not require AFDDs; Appendix O gives further guidance."

    Private Const ASNZS_OverloadOmission As String =
        "AS/NZS 3000 Clause 2.5.3.4 - Omission of overload protective device" & vbCrLf &
        vbCrLf &
        "(a) Where unexpected opening of the circuit could cause a danger greater than overload, overload protection shall be omitted (Clause 2.5.1.4)." & vbCrLf &
        vbCrLf &
        "(b) Overload protection may be omitted, where the conductor is not in a location presenting a fire or explosion risk and no special installation requires otherwise, if the conductor -" & vbCrLf &
        "(i) is on the load side of a change in current-carrying capacity and effectively protected against overload by a device on the supply side of its origin; or" & vbCrLf &
        "(ii) supplies equipment not capable of causing an overload current (e.g. a heating appliance), with no branch circuits or socket-outlets between its origin and the equipment; or" & vbCrLf &
        "(iii) is for telecommunications, control, signalling and the like."

    Private Const ASNZS_OverloadPosition As String =
        "AS/NZS 3000 Clause 2.5.3.3 - Alternative position of overload protective device" & vbCrLf &
        vbCrLf &
        "The overload protective device may be placed at a point other than the origin of the circuit (Clause 2.5.3.2) provided that -" & vbCrLf &
        "(a) the conductor has no branch circuits or socket-outlets between its origin and the overload protective device; or" & vbCrLf &
        "(b) the conductor supplies circuits individually protected against overload, such as within a switchboard or busway, and the sum of the ratings of their protective devices does not exceed its current-carrying capacity."

    Private Const ASNZS_ShortCircuitPosition As String =
        "AS/NZS 3000 Clause 2.5.4.4 - Alternative position of short-circuit protective device" & vbCrLf &
        vbCrLf &
        "The short-circuit protective device may be placed at another point of the circuit (Clause 2.5.4.3) where -" & vbCrLf &
        vbCrLf &
        "Condition 1 (2.5.4.4.2): the part of the conductor between the point of reduction of cross-sectional area or other change and the device (a) does not exceed 3 m, (b) is protected mechanically or otherwise so that the risk of short-circuit is reduced to a minimum (insulated conductors in a metallic wiring enclosure comply), and (c) is installed to reduce to a minimum the risk of fire or other danger; or" & vbCrLf &
        vbCrLf &
        "Condition 2 (2.5.4.4.3): the device on the supply side of the change has an operating characteristic that protects the circuit on the load side against short-circuit in accordance with Clause 2.5.4.2."

    ''' <summary>
    ''' The checks run in order, so AS/NZS 3000 wins over the IEC family, and CYP only counts when
    ''' neither of those matches. The BS 7671 titles are set only when lang is "_en". In any other
    ''' case the title is left as it was.
    ''' </summary>
    Public Sub SetLang()
        If IsASNZS3000() Then
            Me.Text = "Regulations information AS/NZS 3000:2018"
        ElseIf IsIECFamily() Then
            Me.Text = "Regulations information IEC 60364"
        ElseIf CoreRegulation = EnumCoreRegulation.CYP_IEC_60364 Then
            Me.Text = "Information"
        ElseIf Electrical2OMeditionFunctions.lang = "_en" Then
            ' _18th maps to the A3:2024 title and _18th2026 to A4:2026. Any other Regulation value
            ' falls back to the 2008 + A3:2015 title.
            If Regulation = EnumRegulation._18th Then
                Me.Text = "Regulations information BS 7671:2018 + A3:2024"
            ElseIf Regulation = EnumRegulation._18th2026 Then
                Me.Text = "Regulations information BS 7671:2018 + A4:2026"
            Else
                Me.Text = "Regulations information BS 7671:2008 + A3:2015"
            End If
        End If
    End Sub

    Private Sub RegulationTips_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SetLang()
        ' Removes every tab placed in the designer, so only the tabs chosen below are visible. The
        ' TabPage fields still hold their pages, so they can be added back.
        Me.TabControl1.TabPages.Clear()
        If IsASNZS3000() AndAlso Not Me.RDF Then
            ' With no topic flag set under AS/NZS 3000, control falls through to the general path
            ' below. The Comply entries then still pick designer tabs.
            If Me.ForRCD OrElse Me.ForAFDD OrElse Me.For433_3 OrElse Me.For433_2 OrElse Me.For434_2 Then
                If Me.ForRCD Then
                    AddASNZSPage("Clause 2.6.3", ASNZS_RCD)
                ElseIf Me.ForAFDD Then
                    AddASNZSPage("Clause 2.9", ASNZS_AFDD)
                ElseIf Me.For433_3 Then
                    AddASNZSPage("Clause 2.5.3.4", ASNZS_OverloadOmission)
                ElseIf Me.For433_2 Then
                    AddASNZSPage("Clause 2.5.3.3", ASNZS_OverloadPosition)
                Else
                    AddASNZSPage("Clause 2.5.4.4", ASNZS_ShortCircuitPosition)
                End If
                ' Leaving here stops the general path below from also adding a BS 7671 designer
                ' tab for the same flag.
                Exit Sub
            End If
        End If
        If Me.RDF Then
            ' Both the tab caption and the body text go through ASNZS_References.RegRef before the
            ' tab is shown.
            Me.TabPageRDF.Text = ASNZS_References.RegRef(Me.TabPageRDF.Text)
            Me.RichTextBox12.Text = ASNZS_References.RegRef(Me.RichTextBox12.Text)
            Me.TabControl1.TabPages.Add(Me.TabPageRDF)
        ElseIf Me.ForRCD Then
            ' The choice between an 18th-edition page and the older-edition page depends on
            ' IsAny18thEdition, not on one Regulation value.
            If IsAny18thEdition() Then
                Me.TabControl1.TabPages.Add(Me.TabPage411_3_3_18TH)
            Else
                Me.TabControl1.TabPages.Add(Me.TabPage411_3_3)
            End If
        ElseIf Me.ForAFDD Then
            ' All three AFDD pages are added, and they appear in this order.
            Me.TabControl1.TabPages.Add(Me.TabPage_AFDD1)
            Me.TabControl1.TabPages.Add(Me.TabPage_AFDD2)
            Me.TabControl1.TabPages.Add(Me.TabPage_AFDD3)
        ElseIf Me.For433_3 Then
            Me.TabControl1.TabPages.Add(Me.TabPage433)
        ElseIf Me.For433_2 Then
            Me.TabControl1.TabPages.Add(Me.TabPage433_2)
        ElseIf Me.For434_2 Then
            ' Only _18th2026 gets the Amendment 4 page. Every other edition, including _18th, gets
            ' the base 434.2 page.
            If Regulation = EnumRegulation._18th2026 Then
                Me.TabControl1.TabPages.Add(Me.TabPage434_2_AMD4_26)
            Else
                Me.TabControl1.TabPages.Add(Me.TabPage434_2)
            End If
        Else
            ' Tabs appear in the same order as the entries in Comply. For example, {R_522_8_10,
            ' R_522_6_201} shows the 522.8.10 tab first.
            For Each Reg As load_data.InstallationMethodComplyEnum In Me.Comply
                If Reg = load_data.InstallationMethodComplyEnum.R_522_6_201 Then
                    Me.TabControl1.TabPages.Add(Me.TabPage522_6_201)

                ElseIf Reg = load_data.InstallationMethodComplyEnum.R_522_6_202 Then
                    ' With _18th2026, R_522_6_202 shows its Amendment 4 variant instead of the
                    ' base page.
                    If Regulation = EnumRegulation._18th2026 Then
                        Me.TabControl1.TabPages.Add(Me.TabPage522_6_202_AMD4_26)
                    Else
                        Me.TabControl1.TabPages.Add(Me.TabPage522_6_202)
                    End If
                ElseIf Reg = load_data.InstallationMethodComplyEnum.R_522_6_203 Then
                    ' Under _18th2026 this entry adds no tab. If it is the only entry in Comply,
                    ' the tab control stays empty.
                    If Regulation <> EnumRegulation._18th2026 Then
                        Me.TabControl1.TabPages.Add(Me.TabPage522_6_203)
                    End If
                ElseIf Reg = load_data.InstallationMethodComplyEnum.R_522_6_204 Then
                    ' Same edition split as R_522_6_202: _18th2026 uses the Amendment 4 page, and
                    ' every other edition uses the base page.
                    If Regulation = EnumRegulation._18th2026 Then
                        Me.TabControl1.TabPages.Add(Me.TabPage522_6_204_AMD4_26)
                    Else
                        Me.TabControl1.TabPages.Add(Me.TabPage522_6_204)
                    End If
                ElseIf Reg = load_data.InstallationMethodComplyEnum.IEC_60364_522_6 Then
                    ' The two IEC entries and R_522_8_10 each map to one tab, whatever the
                    ' edition.
                    Me.TabControl1.TabPages.Add(Me.TabPageIEC60364_5_52)
                ElseIf Reg = load_data.InstallationMethodComplyEnum.IEC_60364_522_8_10 Then
                    Me.TabControl1.TabPages.Add(Me.TabPageIEC_522_8_10)
                ElseIf Reg = load_data.InstallationMethodComplyEnum.R_522_8_10 Then
                    Me.TabControl1.TabPages.Add(Me.TabPage522_8_10)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Builds an AS/NZS page at run time, because these texts have no designer tab. A read-only
    ''' multiline TextBox fills the page, and the vertical scroll bar lets long clauses scroll.
    ''' </summary>
    Private Sub AddASNZSPage(title As String, text As String)
        Dim tp As New TabPage(title)
        Dim rtb As New TextBox With {
            .Multiline = True,
            .ReadOnly = True,
            .BorderStyle = BorderStyle.None,
            .ScrollBars = ScrollBars.Vertical,
            .Dock = DockStyle.Fill,
            .BackColor = SystemColors.Window,
            .Font = Me.Font,
            .Text = text
        }
        ' Dock Fill respects the parent's Padding, so this leaves a 10-pixel margin around the
        ' text. Setting the page's BackColor to the same Window colour makes that margin blend in
        ' with the text box.
        tp.Padding = New Padding(10)
        tp.BackColor = SystemColors.Window
        tp.Controls.Add(rtb)
        Me.TabControl1.TabPages.Add(tp)
        ' Done after the page is added, so the caret sits at the start with nothing selected. The
        ' text opens at the top and is not shown highlighted.
        rtb.Select(0, 0)
    End Sub

End Class
