' Holds the data for a G1 completion schedule certificate: part 1 to 4 text answers, a dated
' sign-off with an optional signature image, a list of G2 test result pages, and inspection items
' that are built on first read. Clone copies each readable and writable property by reflection. It
' then replaces the copied page list with clones of each page and adds cloned support PDFs and
' comments. The constructor must run before InspectionItems is read, because that getter calls
' Count on the list the constructor creates.
Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports UKFormsShares

<Serializable()>
Public Class BS7909_G1
    Inherits CertificateBase

    Public Overrides Function Clone() As CertificateBase
        Dim s As New BS7909_G1
        ' Reflection copies references, so list properties such as G2_Pages are shared with the
        ' source at first; the page list is replaced with clones below.
        Dim props As PropertyInfo() = Me.GetType().GetProperties()
        For Each prop As PropertyInfo In props
            If (prop.CanRead AndAlso prop.CanWrite AndAlso Not prop.Name.Contains("SupplySettings") AndAlso Not prop.Name.Contains("InspectrionItems")) Then
                s.GetType().GetProperty(prop.Name).SetValue(s, prop.GetValue(Me, Nothing), Nothing)
            End If
        Next
        If SupportPDFs IsNot Nothing AndAlso SupportPDFs.Count > 0 Then
            For Each def In SupportPDFs
                s.SupportPDFs.Add(def.Clone)
            Next
        End If
        If Comments IsNot Nothing AndAlso Comments.Count > 0 Then
            For Each def In Comments
                s.Comments.Add(def.Clone)
            Next
        End If
        If G2_Pages IsNot Nothing Then
            s.G2_Pages = New List(Of G2_Test_Results)
            For Each def In G2_Pages
                s.G2_Pages.Add(def.Clone)
            Next
        End If
        ' The copy starts unlocked as a draft and gets a fresh ID from getGUID, so it can be
        ' edited and saved apart from the source.
        s.IsLocked = False
        s.Status = CertificateBase.CertificateStatus.Draft
        s.ID = getGUID(False)
        ' InspectionExcludeAll is a field, not a property, so the reflection loop skips it and it
        ' is copied here; the _InspectionItems field is not copied, so the clone rebuilds its
        ' items on first read.
        s.InspectionExcludeAll = Me.InspectionExcludeAll
        Return s
    End Function

    ''' <summary>
    ''' Nothing to set up here; the constructor already creates the page list and the inspection
    ''' item list.
    ''' </summary>
    Public Overrides Sub Init()

    End Sub

    Public Overrides ReadOnly Property CertificateType As String
        Get
            Return " G1 Completion Schedule Certificate"
        End Get
    End Property
    Public InspectionExcludeAll As Boolean


    Public Property G1_Part1_Event As String
    Public Property G1_Part1_Venue_Name As String
    Public Property G1_Part1_Subsection As String
    Public Property G1_Part1_Subsection_If_Yes As String
    Public Property G1_Part1_Supply As String
    Public Property G1_Part1_Max_Demand As String
    Public Property G1_Part1_Distribution_Schematic As String
    Public Property G1_Part2_Generator As String
    Public Property G1_Part2_Installed_Supply As String
    Public Property G1_Part2_Earthing_Supply As String
    Public Property G1_Part2_Protective_Device As String
    Public Property G1_Part2_Rating_23 As String
    Public Property G1_Part2_Rcd_Rcbo_23 As String
    Public Property G1_Part2_Rcd_Time_Delay As String
    Public Property G1_Part2_Rcd_Current_23 As String
    Public Property G1_Part2_Additional_Earthing As String
    Public Property G1_Part2_Add_Earth_If As String
    Public Property G1_Part2_Interconnection As String
    Public Property G1_Part2_Interconnection_If As String
    Public Property G1_Part2_Protective_ISU As String
    Public Property G1_Part2_Rating_26 As String
    Public Property G1_Part2_Rcd_Rcbo_26 As String
    Public Property G1_Part2_Rcd_Time_Delay_26 As String
    Public Property G1_Part2_Rcd_Current_26 As String
    Public Property G1_Part2_Final_Circuit As String
    Public Property G1_Part2_Deviations As String
    Public Property G1_Part3_Visual_Inspection As String
    Public Property G1_Part3_Earth_fault As String
    Public Property G1_Part3_Evidence_Inspection As String
    Public Property G1_Part3_Earth_Impedance As String
    Public Property G1_Part3_Polarity As String
    Public Property G1_Part3_Rcd As String
    Public Property G1_Part4_Company As String
    Public Property G1_Part4_Name As String
    Public Property G1_Part4_Behelf As String
    Public Property G1_Part4_Responsibility As String

    ''' <summary>
    ''' Reads the backing field of G1_Part4_Date. A year before 1800, such as the unset default of
    ''' year 1, gives "N/A"; otherwise it gives the short date in the current culture.
    ''' </summary>
    Public ReadOnly Property G1_Part4_DateReport As String
        Get
            If _G1_Part4_Date.Year >= 1800 Then
                Return _G1_Part4_Date.ToShortDateString
            Else
                Return "N/A"
            End If

        End Get

    End Property
    Public Property G1_Part4_Date As Date
    Public Property BS7909_G1_Sign_Use As Boolean
    Private _BS7909_G1_Sign_File As String
    Public Property BS7909_G1_Sign_File As String
        Get
            Return getRelativeFilePath(_BS7909_G1_Sign_File)
        End Get
        Set(value As String)
            _BS7909_G1_Sign_File = value
        End Set
    End Property
    ''' <summary>
    ''' Returns the signature image as bytes only when BS7909_G1_Sign_Use is set and the resolved
    ''' file exists; a cleared flag, a missing file or any error while loading gives Nothing.
    ''' </summary>
    Public ReadOnly Property _BS7909_G1_Sign As Byte()
        Get
            Try
                If BS7909_G1_Sign_Use AndAlso IO.File.Exists(BS7909_G1_Sign_File) Then
                    ' Using disposes the bitmap after conversion, which releases the file that a
                    ' file-loaded Bitmap keeps open.
                    Using bmp As New Drawing.Bitmap(BS7909_G1_Sign_File)
                        Return Functions.ImageToByte(bmp, Nothing)
                    End Using
                End If
            Catch ex As Exception

            End Try
            Return Nothing
        End Get
    End Property
    Public Sub New()
        ' Both lists start empty rather than Nothing, which InspectionItems needs when it checks
        ' Count.
        G2_Pages = New List(Of G2_Test_Results)
        _InspectionItems = New List(Of InspectedItem)
    End Sub
    Public Property G2_Pages As List(Of G2_Test_Results)

    ''' <summary>
    ''' Never returns Nothing: a missing or empty list is created and given one blank page, so
    ''' merely reading this property can change G2_Pages.
    ''' </summary>
    Public ReadOnly Property G2_Pages_First As G2_Test_Results
        Get
            If G2_Pages Is Nothing Then G2_Pages = New List(Of G2_Test_Results)
            If G2_Pages.Count = 0 Then G2_Pages.Add(New G2_Test_Results)
            Return G2_Pages(0)
        End Get
    End Property

    <Serializable()>
    Public Class G2_Test_Results
        ''' <summary>
        ''' Uses the same reflection copy as the certificate, then swaps Items_Array for a new list
        ''' of cloned rows so copy and source share no rows; if Items_Array is Nothing, the copied
        ''' Nothing is kept.
        ''' </summary>
        Public Function Clone() As G2_Test_Results
            Dim s As New G2_Test_Results
            Dim props As PropertyInfo() = Me.GetType().GetProperties()
            For Each prop As PropertyInfo In props
                If (prop.CanRead AndAlso prop.CanWrite AndAlso Not prop.Name.Contains("SupplySettings") AndAlso Not prop.Name.Contains("InspectrionItems")) Then
                    s.GetType().GetProperty(prop.Name).SetValue(s, prop.GetValue(Me, Nothing), Nothing)
                End If
            Next
            If Me.Items_Array IsNot Nothing Then
                s.Items_Array = New List(Of BS7909_Array)
                For Each def In Me.Items_Array
                    s.Items_Array.Add(def.Clone)
                Next
            End If
            Return s
        End Function
        Sub New()
            Items_Array = New List(Of BS7909_Array)
        End Sub
        Public Property Multifunction As String
        Public Property EFLI As String
        Public Property Insulation_Resistance As String
        Public Property Continuity As String
        Public Property RCD As String
        Public Property Earth_Electrode_Res As String
        Public Property Items_Array As List(Of BS7909_Array)
    End Class
    Public _InspectionItems As List(Of InspectedItem)
    Public ReadOnly Property InspectionItems As List(Of InspectedItem)
        Get
            ' While the list is empty, each read builds the G1 schedule items from the
            ' UKFormsShares definitions and converts them to InspectedItem entries tied to this
            ' certificate; once filled, the same list is returned.
            If Me._InspectionItems.Count = 0 Then
                Dim l As New List(Of UKFormsShares.InsepctionItemBase)
                UKFormsShares.UKFormsShares.InitInspectionItemsScheduleG1(l, True, Me)
                Me._InspectionItems = InspectedItem.CloneFromBaseList(l, Me)
            End If
            Return _InspectionItems
        End Get
    End Property
End Class
