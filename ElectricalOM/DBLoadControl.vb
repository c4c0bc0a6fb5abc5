' Lays out a read-only load panel for one board. A description box sits at the top. Below it, a
' scrolling top-down flow panel holds a yearly-energy box and five group boxes, each built by Fill
' as a table of line name, kVA, amperes and bar. Fill creates each group's three line-name labels
' and appends them to _lineLabels in creation order, and SetLabels and SetColorScheme both rely on
' that order through i Mod 3. Values are written into the public boxes and bars from outside, and
' SmoothProgressBar clamps each bar value to its range.
Imports ElectricalOMCommon

''' <summary>
''' A progress bar whose value is kept within its range (a board may be loaded above 100 %).
''' </summary>
Public Class SmoothProgressBar
    Inherits ProgressBar

    ''' <summary>
    ''' This property shadows Value rather than overriding it, so the clamp applies only when the
    ''' value is set through a SmoothProgressBar reference. A set through a ProgressBar reference
    ''' reaches the base setter, which throws ArgumentOutOfRangeException for values outside
    ''' Minimum..Maximum.
    ''' </summary>
    Public Shadows Property Value As Integer
        Get
            Return MyBase.Value
        End Get
        Set(v As Integer)
            ' With Minimum 0 and Maximum 100, a value of 130 is stored as 100 and -5 as 0.
            MyBase.Value = Math.Max(Minimum, Math.Min(Maximum, v))
        End Set
    End Property
End Class

''' <summary>
''' The loads tab of a project window for the selected board: its description and yearly energy,
''' and per line (L1, L2, L3) the connected, diversified, diversified + spare, renewable and BESS
''' loads in kVA and amperes with a bar of each line's share. The project window fills the
''' boxes (main.ShowDbLoads); this control lays them out, names the lines and colours the bars.
''' </summary>
Public Class DBLoadControl
    Inherits UserControl

    Public TextBox As New TextBox With {.ReadOnly = True, .Dock = DockStyle.Top}
    Public TextBoxkWhYear As New TextBox With {.ReadOnly = True}

    ' Connected load: kVA L1..L3 and total, A L1..L3 and N, bars.
    Public GroupBox5 As New GroupBox With {.Text = "Συνδεδεμένο φορτίο"}
    ''' <summary>
    ''' Fill receives TextBox2, TextBox3 and TextBox4 as the kVA of L1 to L3, and TextBox1 as the
    ''' total on the fourth row.
    ''' </summary>
    Public TextBox2 As New TextBox, TextBox3 As New TextBox, TextBox4 As New TextBox, TextBox1 As New TextBox
    ''' <summary>
    ''' These are the per-line amperes, and TextBoxConnectedN is the neutral current, placed in the
    ''' amperes column of the total row.
    ''' </summary>
    Public TextBox53 As New TextBox, TextBox50 As New TextBox, TextBox49 As New TextBox, TextBoxConnectedN As New TextBox
    Public SmoothProgressBar1 As New SmoothProgressBar, SmoothProgressBar2 As New SmoothProgressBar, SmoothProgressBar3 As New SmoothProgressBar
    Public Label16 As New Label With {.Text = "Σύνολο"}

    ' Diversified load.
    Public GroupBox6 As New GroupBox With {.Text = "Φορτίο με ετεροχρονισμό"}
    ''' <summary>
    ''' The numbering does not follow the line order: TextBox40, 38 and 37 are the kVA of L1 to L3,
    ''' and TextBox39 is the total.
    ''' </summary>
    Public TextBox40 As New TextBox, TextBox38 As New TextBox, TextBox37 As New TextBox, TextBox39 As New TextBox
    Public TextBox56 As New TextBox, TextBox58 As New TextBox, TextBox57 As New TextBox, TextBoxDivN As New TextBox
    Public SmoothProgressBar4 As New SmoothProgressBar, SmoothProgressBar5 As New SmoothProgressBar, SmoothProgressBar6 As New SmoothProgressBar
    Public Label22 As New Label With {.Text = "Σύνολο"}

    ' Diversified + spare load.
    Public GroupBoxSp As New GroupBox With {.Text = "Φορτίο με ετεροχρονισμό + εφεδρεία"}
    Public TextBoxKVAspL1 As New TextBox, TextBoxKVAspL2 As New TextBox, TextBoxKVAspL3 As New TextBox, TextBoxKVAspTotal As New TextBox
    Public TextBoxAspL1 As New TextBox, TextBoxAspL2 As New TextBox, TextBoxAspL3 As New TextBox, TextBoxDivSpN As New TextBox
    Public SmoothProgressBarSpL1 As New SmoothProgressBar, SmoothProgressBarSpL2 As New SmoothProgressBar, SmoothProgressBarSpL3 As New SmoothProgressBar
    Public LabelSpTotal As New Label With {.Text = "Σύνολο"}

    ' Renewable sources.
    Public GroupBoxRenewable As New GroupBox With {.Text = "Φορτίο ανανεώσιμων πηγών"}
    ''' <summary>
    ''' The renewable and BESS groups get no amperes or neutral boxes; Fill receives Nothing for
    ''' both, so those cells stay empty.
    ''' </summary>
    Public TextBoxKVARenewL1 As New TextBox, TextBoxKVARenewL2 As New TextBox, TextBoxKVARenewL3 As New TextBox, TextBoxKVARenewTotal As New TextBox
    Public SmoothProgressBarRenew_L1 As New SmoothProgressBar, SmoothProgressBarRenew_L2 As New SmoothProgressBar, SmoothProgressBarRenew_L3 As New SmoothProgressBar
    Public LabelRenewTotal As New Label With {.Text = "Σύνολο"}

    ' Battery storage (discharge).
    Public GroupBoxBESS As New GroupBox With {.Text = "Φορτίο BESS (εκφόρτιση)"}
    Public TextBoxKVABESSL1 As New TextBox, TextBoxKVABESSL2 As New TextBox, TextBoxKVABESSL3 As New TextBox, TextBoxKVABESSTotal As New TextBox
    Public SmoothProgressBarBESS_L1 As New SmoothProgressBar, SmoothProgressBarBESS_L2 As New SmoothProgressBar, SmoothProgressBarBESS_L3 As New SmoothProgressBar
    Public LabelBESSTotal As New Label With {.Text = "Σύνολο"}

    ''' <summary>
    ''' This list is filled only by Fill, three labels per group. After the constructor it holds
    ''' fifteen labels, one per line row of each group.
    ''' </summary>
    Private ReadOnly _lineLabels As New List(Of Label)

    Public Sub New()
        ' A top-down flow with WrapContents False keeps every group in one column, and AutoScroll
        ' adds a scrollbar when the groups overflow.
        Dim flow As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown, .WrapContents = False, .AutoScroll = True}
        flow.Controls.Add(TextBoxkWhYear)
        ' Fill returns the box it was given, so each group can be built and added in one call.
        flow.Controls.Add(Fill(GroupBox5, {TextBox2, TextBox3, TextBox4}, {TextBox53, TextBox50, TextBox49},
                               {SmoothProgressBar1, SmoothProgressBar2, SmoothProgressBar3}, Label16, TextBox1, TextBoxConnectedN))
        flow.Controls.Add(Fill(GroupBox6, {TextBox40, TextBox38, TextBox37}, {TextBox56, TextBox58, TextBox57},
                               {SmoothProgressBar4, SmoothProgressBar5, SmoothProgressBar6}, Label22, TextBox39, TextBoxDivN))
        flow.Controls.Add(Fill(GroupBoxSp, {TextBoxKVAspL1, TextBoxKVAspL2, TextBoxKVAspL3}, {TextBoxAspL1, TextBoxAspL2, TextBoxAspL3},
                               {SmoothProgressBarSpL1, SmoothProgressBarSpL2, SmoothProgressBarSpL3}, LabelSpTotal, TextBoxKVAspTotal, TextBoxDivSpN))
        flow.Controls.Add(Fill(GroupBoxRenewable, {TextBoxKVARenewL1, TextBoxKVARenewL2, TextBoxKVARenewL3}, Nothing,
                               {SmoothProgressBarRenew_L1, SmoothProgressBarRenew_L2, SmoothProgressBarRenew_L3}, LabelRenewTotal, TextBoxKVARenewTotal, Nothing))
        flow.Controls.Add(Fill(GroupBoxBESS, {TextBoxKVABESSL1, TextBoxKVABESSL2, TextBoxKVABESSL3}, Nothing,
                               {SmoothProgressBarBESS_L1, SmoothProgressBarBESS_L2, SmoothProgressBarBESS_L3}, LabelBESSTotal, TextBoxKVABESSTotal, Nothing))
        ' WinForms docks controls from the end of the collection first. The Top-docked TextBox,
        ' added after this Fill-docked panel, therefore takes the top strip, and the panel fills
        ' the rest; swapping these two adds would let the panel cover it.
        Me.Controls.Add(flow)
        Me.Controls.Add(TextBox)
        ' Lines read L1 to L3 until a caller passes True for a DC board.
        SetLabels(False)
    End Sub

    ''' <summary>One group: a row per line (name, kVA, A, bar) and a row for the total and neutral.</summary>
    Private Function Fill(box As GroupBox, kva() As TextBox, amps() As TextBox, bars() As SmoothProgressBar, totalLabel As Label, total As TextBox, neutral As TextBox) As GroupBox
        ' Column 0 holds the line name, 1 the kVA, 2 the amperes or neutral, and 3 the bar. Rows 0
        ' to 2 are the lines and row 3 the total.
        Dim t As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 4, .AutoSize = True}
        For i As Integer = 0 To 2
            Dim l As New Label With {.AutoSize = True}
            _lineLabels.Add(l)
            t.Controls.Add(l, 0, i)
            t.Controls.Add(kva(i), 1, i)
            If amps IsNot Nothing Then t.Controls.Add(amps(i), 2, i)
            t.Controls.Add(bars(i), 3, i)
        Next
        t.Controls.Add(totalLabel, 0, 3)
        t.Controls.Add(total, 1, 3)
        If neutral IsNot Nothing Then t.Controls.Add(neutral, 2, 3)
        ' Every text box in the table, totals and neutral included, becomes read-only and 70
        ' pixels wide. The colon puts both statements under the If, so labels and bars keep their
        ' widths.
        For Each c As Control In t.Controls
            If TypeOf c Is TextBox Then CType(c, TextBox).ReadOnly = True : c.Width = 70
        Next
        box.AutoSize = True
        box.Controls.Add(t)
        Return box
    End Function

    ''' <summary>Names the lines L1, L2, L3, or for a DC board "+" and "-" on the first two.</summary>
    Public Sub SetLabels(DC As Boolean)
        ' For a DC board the first row of each group reads "+/-" and the other two rows are left
        ' blank.
        Dim names() As String = If(DC, {"+/-", "", ""}, {"L1", "L2", "L3"})
        For i As Integer = 0 To _lineLabels.Count - 1
            ' Label index 4 is the second row of the second group; 4 Mod 3 = 1 gives "L2".
            _lineLabels(i).Text = names(i Mod 3)
        Next
    End Sub

    ''' <summary>Colours each line's bar and name in the project's phase colours.</summary>
    Public Sub SetColorScheme(scheme As Electrical2OMeditionFunctions.EnumColorScheme, owner As main)
        Dim colors() As Color
        If scheme = Electrical2OMeditionFunctions.EnumColorScheme.RedYellowBlue Then
            colors = {Color.Red, Color.Goldenrod, Color.Blue}
        Else
            ' Any scheme other than RedYellowBlue uses Sienna, Black and Gray, the same three
            ' colours getCablePhasePrefix maps to L1, L2 and L3.
            colors = {Color.Sienna, Color.Black, Color.Gray}
        End If
        For i As Integer = 0 To _lineLabels.Count - 1
            _lineLabels(i).ForeColor = colors(i Mod 3)
        Next
        ' The bars are listed here by name rather than collected by Fill, so a new group's bars
        ' must also be added to this list to get colours.
        For Each bars() As SmoothProgressBar In {
                New SmoothProgressBar() {SmoothProgressBar1, SmoothProgressBar2, SmoothProgressBar3},
                New SmoothProgressBar() {SmoothProgressBar4, SmoothProgressBar5, SmoothProgressBar6},
                New SmoothProgressBar() {SmoothProgressBarSpL1, SmoothProgressBarSpL2, SmoothProgressBarSpL3},
                New SmoothProgressBar() {SmoothProgressBarRenew_L1, SmoothProgressBarRenew_L2, SmoothProgressBarRenew_L3},
                New SmoothProgressBar() {SmoothProgressBarBESS_L1, SmoothProgressBarBESS_L2, SmoothProgressBarBESS_L3}}
            For i As Integer = 0 To 2
                bars(i).ForeColor = colors(i)
            Next
        Next
    End Sub
End Class
