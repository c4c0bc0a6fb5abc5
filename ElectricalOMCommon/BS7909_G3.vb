' Holds the data for a completion schedule certificate: event and venue details, a list of
' schedule rows, and a part 3 sign-off with a date and an optional signature image. Clone copies
' properties by reflection, rebuilds the row list from clones of each row, and returns an unlocked
' draft with a new ID.
Imports System.Drawing
Imports System.IO
Imports System.Reflection

<Serializable()>
Public Class BS7909_G3
    Inherits CertificateGeneral

    ''' <summary>
    ''' The row list starts empty rather than Nothing, so Clone copies rows unless the list is later
    ''' set to Nothing.
    ''' </summary>
    Public Sub New()
        Schedule_Array = New List(Of BS7909_G3_Array)
    End Sub

    ''' <summary>
    ''' Readable and writable properties are copied by reflection. Schedule rows, support PDFs and
    ''' comments are cloned item by item into the new record's lists.
    ''' </summary>
    Public Overrides Function Clone() As CertificateBase
        Dim s As New BS7909_G3
        Dim props As PropertyInfo() = Me.GetType().GetProperties()
        For Each prop As PropertyInfo In props
            If (prop.CanRead AndAlso prop.CanWrite AndAlso Not prop.Name.Contains("SupplySettings") AndAlso Not prop.Name.Contains("InspectrionItems")) Then
                s.GetType().GetProperty(prop.Name).SetValue(s, prop.GetValue(Me, Nothing), Nothing)
            End If
        Next
        ' Reflection has already copied the list reference, so this replaces it with a new list
        ' and the copy shares no rows with the source.
        If Me.Schedule_Array IsNot Nothing Then
            s.Schedule_Array = New List(Of BS7909_G3_Array)
            For Each def In Me.Schedule_Array
                ' Each row clone receives the new certificate as its argument, not the source.
                s.Schedule_Array.Add(def.Clone(s))
            Next
        End If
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

        ' The copy is reset to an unlocked draft with a fresh ID from getGUID, whatever state the
        ' source was in.
        s.IsLocked = False
        s.Status = CertificateBase.CertificateStatus.Draft
        s.ID = getGUID(False)
        Return s
    End Function

    Public Overrides ReadOnly Property CertificateType As String
        Get
            Return " Completion Schedule Certificate"
        End Get
    End Property
    Public Property G3_Part1_Event As String
    Public Property G3_Part1_Venue As String
    Public Property G3_Part1_Certificates_Att As String
    Public Property G3_Part1_Completion_Date As String
    Public Property G3_Part1_Removal_Date As String

    Public Property Schedule_Array As List(Of BS7909_G3_Array)
    Public Property G3_Part3_Company As String
    Public Property G3_Part3_Signed As String
    Public Property G3_Part3_Name As String
    Public Property G3_Part3_Behalf As String
    ''' <summary>
    ''' A year before 1800, such as the default year-1 date when none is set, shows "N/A"; otherwise
    ''' it shows the short date in the current culture.
    ''' </summary>
    Public ReadOnly Property G3_Part3_DateReport As String
        Get
            If _G3_Part3_Date.Year >= 1800 Then
                Return _G3_Part3_Date.ToShortDateString
            Else
                Return "N/A"
            End If

        End Get

    End Property
    Public Property G3_Part3_Date As Date
    Public Property G3_Part3_Use_Signature As Boolean
    Private _G3_Part3_Use_Signature_File As String
    Public Property G3_Part3_Use_Signature_File As String
        Get
            Return getRelativeFilePath(_G3_Part3_Use_Signature_File)
        End Get
        Set(value As String)
            _G3_Part3_Use_Signature_File = value
        End Set
    End Property
    ''' <summary>
    ''' Gives the signature bytes only if the use flag is set and the resolved file exists; load
    ''' errors are swallowed and give Nothing. The Using block frees the bitmap and its open file.
    ''' </summary>
    Public ReadOnly Property _G3_Part3_Use_Sign As Byte()
        Get
            Try
                If G3_Part3_Use_Signature AndAlso IO.File.Exists(G3_Part3_Use_Signature_File) Then
                    Using bmp As New Drawing.Bitmap(G3_Part3_Use_Signature_File)
                        Return Functions.ImageToByte(bmp, Nothing)
                    End Using
                End If
            Catch ex As Exception

            End Try
            Return Nothing
        End Get
    End Property
    Public Property Other As String
End Class
