''' <summary>Fault-current marking line drawn on the selectivity chart.</summary>
<Serializable> Public Class SelectivityFaultLine
    Public Fault As Double                ' fault current (x value)
    <System.Runtime.Serialization.OptionalField>
    Public Title As String                ' annotation label shown next to the line (optional)
    <System.Runtime.Serialization.OptionalField>
    Public Footer As String               ' note text (optional)
    <System.Runtime.Serialization.OptionalField>
    Public Colour As Integer              ' colour value for the line
    Public ShowTimes As Boolean = True
    Public ShowMin As Boolean = True
    Public ShowMax As Boolean = True
    Public ShowDiff As Boolean = True

    <System.Runtime.Serialization.OptionalField>
    Public MinInterval As Double         ' 0 = none
    Public LabelDx As Double = 1         ' Title text anchor x offset
    Public LabelY As Double = 95        ' Title text anchor y
    ''' <summary>
    ''' All fields are values or strings, so the member-wise copy shares nothing mutable with the
    ''' source.
    ''' </summary>
    Public Function Clone() As SelectivityFaultLine
        Return CType(Me.MemberwiseClone, SelectivityFaultLine)
    End Function
End Class

''' <summary>Device setting-range label box.</summary>
<Serializable> Public Class SelectivitySettingLabel
    ''' <summary>
    ''' Format is "el:id" or "sup:id", optionally followed by "|" and more text.
    ''' RemoveLabelsOfMissing compares only the id before the first "|".
    ''' </summary>
    Public DeviceKey As String            ' device key, with an "el:" or "sup:" source prefix
    Public Shown As Boolean = True        ' user-togglable
    Public Earth As Boolean               ' label/box set encompasses the EF curve (else phase)
    Public MinCurve As Boolean            ' label/box set encompasses the min curve (else max)
    Public TipMultiple As Double = 2
    <System.Runtime.Serialization.OptionalField>
    Public TipTime As Double
    Public Placed As Boolean              ' box already moved/pinned by the user (else auto-placed)
    Public BoxX As Double                 ' saved X world coordinate of the box
    Public BoxY As Double                 ' saved Y world coordinate of the box
    ''' <summary>
    ''' Saved labels that lack this field read back as 0, which is opaque.
    ''' </summary>
    <System.Runtime.Serialization.OptionalField>
    Public Transparency As Integer        ' box/text transparency percent (0 = opaque)
    Public Function Clone() As SelectivitySettingLabel
        Return CType(Me.MemberwiseClone, SelectivitySettingLabel)
    End Function
End Class

''' <summary>Reference delta-T rectangle between two points.</summary>
<Serializable> Public Class SelectivityDeltaT
    Public Current1 As Double
    Public Time1 As Double
    Public Current2 As Double
    Public Time2 As Double
    ''' <summary>
    ''' Stored as an ARGB integer; Color.FromArgb turns it back into a colour.
    ''' </summary>
    Public Colour As Integer = System.Drawing.Color.Black.ToArgb
    <System.Runtime.Serialization.OptionalField>
    Public Transparency As Integer        ' border/background transparency percent (0 = opaque)
    <System.Runtime.Serialization.OptionalField>
    Public Title As String                ' annotation label (optional)
    Public Function Clone() As SelectivityDeltaT
        Return CType(Me.MemberwiseClone, SelectivityDeltaT)
    End Function
End Class

''' <summary>Generic user-drawn figure.</summary>
<Serializable> Public Class SelectivityFigure
    Public Enum EnumKind As Integer
        Text
        Line
        Arrow
        Polyline
        Rectangle
        Circle
    End Enum
    Public Kind As EnumKind
    ''' <summary>
    ''' A member-wise copy would share this list, so Clone builds a new one.
    ''' </summary>
    Public Points As New List(Of CurvePoint)
    Public Text As String
    Public TextHeight As Double = 1.5
    Public Colour As Integer = System.Drawing.Color.Black.ToArgb
    <System.Runtime.Serialization.OptionalField>
    Public Border As Boolean               ' draw an outline
    <System.Runtime.Serialization.OptionalField>
    Public BorderColour As Integer         ' ARGB border colour
    <System.Runtime.Serialization.OptionalField>
    Public TextFromBorder As Boolean
    <System.Runtime.Serialization.OptionalField>
    Public WhiteBackground As Boolean
    Public Function Clone() As SelectivityFigure
        Dim f As SelectivityFigure = CType(Me.MemberwiseClone, SelectivityFigure)
        ' A Nothing source list gives an empty list in the clone. Only x and y are carried into
        ' each new point.
        f.Points = New List(Of CurvePoint)
        If Points IsNot Nothing Then
            For Each pt In Points
                f.Points.Add(New CurvePoint(pt.x, pt.y))
            Next
        End If
        Return f
    End Function
End Class

''' <summary>Container of per-study selectivity user marks (lines / labels / figures / delta-T).</summary>
<Serializable> Public Class SelectivityMarks
    Public FaultLines As New List(Of SelectivityFaultLine)
    Public Figures As New List(Of SelectivityFigure)
    <System.Runtime.Serialization.OptionalField>
    Public SettingLabels As List(Of SelectivitySettingLabel)
    <System.Runtime.Serialization.OptionalField>
    Public DeltaTs As List(Of SelectivityDeltaT)

    ' Lazy accessors: SettingLabels and DeltaTs may be Nothing in older saved studies
    ' (deserialization bypasses initializers), so they are created on first use.
    Public Function SettingLabelList() As List(Of SelectivitySettingLabel)
        If SettingLabels Is Nothing Then SettingLabels = New List(Of SelectivitySettingLabel)
        Return SettingLabels
    End Function
    Public Function DeltaTList() As List(Of SelectivityDeltaT)
        If DeltaTs Is Nothing Then DeltaTs = New List(Of SelectivityDeltaT)
        Return DeltaTs
    End Function
    ''' <summary>
    ''' Nothing lists count as empty, so a deserialized container with no lists is empty.
    ''' </summary>
    Public ReadOnly Property IsEmpty() As Boolean
        Get
            Return (FaultLines Is Nothing OrElse FaultLines.Count = 0) AndAlso
                   (Figures Is Nothing OrElse Figures.Count = 0) AndAlso
                   (SettingLabels Is Nothing OrElse SettingLabels.Count = 0) AndAlso
                   (DeltaTs Is Nothing OrElse DeltaTs.Count = 0)
        End Get
    End Property
    ''' <summary>
    ''' FaultLines and Figures are never Nothing in the clone. SettingLabels and DeltaTs stay
    ''' Nothing there when they are Nothing here.
    ''' </summary>
    Public Function Clone() As SelectivityMarks
        Dim m As New SelectivityMarks
        If FaultLines IsNot Nothing Then
            For Each fl In FaultLines
                m.FaultLines.Add(fl.Clone)
            Next
        End If
        If Figures IsNot Nothing Then
            For Each fig In Figures
                m.Figures.Add(fig.Clone)
            Next
        End If
        If SettingLabels IsNot Nothing Then
            m.SettingLabels = New List(Of SelectivitySettingLabel)
            For Each lab In SettingLabels
                m.SettingLabels.Add(lab.Clone)
            Next
        End If
        If DeltaTs IsNot Nothing Then
            m.DeltaTs = New List(Of SelectivityDeltaT)
            For Each dT In DeltaTs
                m.DeltaTs.Add(dT.Clone)
            Next
        End If
        Return m
    End Function

    ''' <summary>Returns the marks, or Nothing when they are missing or empty.</summary>
    Public Shared Function Kept(m As SelectivityMarks) As SelectivityMarks
        ' Lets callers store Nothing instead of an empty container.
        If m IsNot Nothing AndAlso Not m.IsEmpty Then Return m
        Return Nothing
    End Function

    ''' <summary>Removes setting labels whose "el:" or "sup:" key names an id that is not
    ''' in present; labels with other keys are kept. Returns how many were removed.</summary>
    Public Function RemoveLabelsOfMissing(present As System.Collections.Generic.HashSet(Of String)) As Integer
        ' Returns 0 and changes nothing when either argument is Nothing.
        If SettingLabels Is Nothing OrElse present Is Nothing Then Return 0
        Return SettingLabels.RemoveAll(Function(l) LabelOfMissing(l.DeviceKey, present))
    End Function

    Private Shared Function LabelOfMissing(key As String,
                                           present As System.Collections.Generic.HashSet(Of String)) As Boolean
        ' A label without a key is kept.
        If key Is Nothing Then Return False
        Dim id As String
        ' The prefix match is ordinal and case-sensitive, so "EL:" or "Sup:" keys count as unknown
        ' and are kept.
        If key.StartsWith("el:", System.StringComparison.Ordinal) Then
            id = key.Substring(3)
        ElseIf key.StartsWith("sup:", System.StringComparison.Ordinal) Then
            id = key.Substring(4)
        Else
            Return False ' not a curve label (unknown key) -> leave alone
        End If
        ' Examples: "el:E12|earth" checks "E12", "sup:S3" checks "S3", and "dev:X" is kept.
        Dim bar As Integer = id.IndexOf("|"c)
        Return Not present.Contains(If(bar >= 0, id.Substring(0, bar), id))
    End Function
End Class
