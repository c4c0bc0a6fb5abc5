''' <summary>
''' Holds serializable data classes: certificate field values and party, project and customer
''' details, label sizes with their use flags, cable ID numbering options, and a manufacturer check.
''' The classes share no state and need no call order. LabelSize.Clone copies its values by
''' reflection, and DefaultPDManufacture.checkWarning tests a manufacturer against the AC or DC main
''' value and its list of other manufacturers.
''' </summary>
<Serializable()> Public Class EACCertificatesData
    ''' <summary>
    ''' Each dictionary keeps its own values by string key, so one key can hold different entries in
    ''' the plain, 17 and 17_EICR sets.
    ''' </summary>
    Public TextBoxes As New Dictionary(Of String, String)
    Public Checkboxes As New Dictionary(Of String, Boolean)
    Public TextBoxes17 As New Dictionary(Of String, String)
    Public Checkboxes17 As New Dictionary(Of String, Boolean)

    Public TextBoxes17_EICR As New Dictionary(Of String, String)
    Public Checkboxes17_EICR As New Dictionary(Of String, Boolean)
    Public RadioButtons17_EICR As New Dictionary(Of String, Boolean)

    Public ConsultandFullname As String
    Public ConsultandHMY As String
    Public ConsultandETEK As String
    Public ConsultandEmail As String
    Public ConsultandID As String
    Public ConsultandAddress As String
    Public ConsultandTK As String
    Public ConsultandTEL As String
    Public ConsultandOrganisation As String
    Public ConsultandLimit As String

    Public CondructorFullname As String
    Public CondructorHMY As String
    Public CondructorAddress As String
    Public CondructorTK As String
    Public CondructorTEL As String
    Public CondructorOrganisation As String
    Public CondructorEmail As String
    Public CondructorID As String
    Public CondructorPVID As String
    Public CondructorLimit As String

    Public ProjectType As Integer = 0 'Folder Depending on Project Location (0= Ammocostus - Paralimni, 1= LimassolPafos, 2= Nicosia)
    Public ProjectAddress As String
    Public ProjectTK As String
    Public ProjectTeretory As String = "Λευκωσίας - Κερύνειας - Μόρφου"
    Public ProjectID As String

    Public CustomerFullaname As String
    Public CustomerAddress As String
    Public CustomerTK As String
    Public CustomerTEL As String

    Public ClientTown As String
    Public Temaxio As String 'Όχι 
    Public FSxedio As String 'Όχι
    Public OtherCableType As String 'Όχι
End Class
<Serializable()> Public Class LabelSize
    Public Property Symbols As Double
    Public Property SymbolsUse As Boolean
    Public Property FCs As Double
    Public Property FCUse As Boolean
    Public Property DBs As Double
    Public Property DBsUse As Boolean
    Public Property Sources As Double
    Public Property SourcesUse As Boolean
    Public Property Cables As Double
    Public Property CablesUse As Boolean
    ''' <summary>
    ''' Builds a copy by reflection: each public property that can be both read and written is read
    ''' from this instance and set on the new one. All current properties are Double or Boolean, so
    ''' each value is copied outright.
    ''' </summary>
    Public Function Clone() As LabelSize
        Dim copy As New LabelSize()
        For Each prop As System.Reflection.PropertyInfo In Me.GetType().GetProperties()
            If prop.CanRead AndAlso prop.CanWrite Then
                ' The property is looked up by name on the copy's type, which is LabelSize, so it
                ' resolves to the same property that was just read.
                copy.GetType().GetProperty(prop.Name).SetValue(copy, prop.GetValue(Me, Nothing), Nothing)
            End If
        Next

        Return copy
    End Function
End Class
''' <summary>
''' Holds two option groups with the same shape, one prefixed DB and one FC.
''' </summary>
<Serializable()> Public Class CableIDAutoNo
    Public Property UseSame As Boolean
    Public Property UseDB As Boolean
    Public Property DBPref As String
    Public Property DBNum As Integer
    Public Property DBIncFeeder As Boolean
    Public Property DBIncWayNo As Boolean
    Public Property DBIncCircuitPref As Boolean
    Public Property DBIncCableIDPref As Boolean

    Public Property UseFC As Boolean
    Public Property FCPref As String
    Public Property FCNum As Integer
    Public Property FCIncFeeder As Boolean
    Public Property FCIncWayNo As Boolean
    Public Property FCIncCircuitPref As Boolean
    Public Property FCIncCableIDPref As Boolean
End Class
<Serializable()> Public Class DefaultPDManufacture
    Public Property Warning As Boolean
    Public Property OtherManufacturersAC As List(Of String)
    Public Property OtherManufacturersDC As List(Of String)

    Public Property MainAC As String
    Public Property MainDC As String
    ''' <summary>
    ''' Returns True only when the main manufacturer for the chosen current type is set, differs
    ''' from manuf and is absent from the matching other list.
    ''' </summary>
    Public Function checkWarning(manuf As String, dc As Boolean) As Boolean
        Dim thisManufacturer As String = manuf
        Dim warningg As Boolean = False

        If dc Then
            ' AndAlso stops early, so a Nothing main value or an exact match returns False without
            ' checking the list. Example: MainAC "A", OtherManufacturersAC {"B"}, dc False: manuf
            ' "C" gives True, manuf "B" gives False.
            warningg = MainDC IsNot Nothing AndAlso MainDC <> manuf AndAlso Not OtherManufacturersDC.Contains(thisManufacturer)
        Else
            warningg = MainAC IsNot Nothing AndAlso MainAC <> manuf AndAlso Not OtherManufacturersAC.Contains(thisManufacturer)

        End If

        Return warningg
    End Function
End Class
