Imports System.Management
Imports System.Security.Cryptography
Imports System.Text

Namespace Security
    ''' <summary>
    ''' The fingerprint of this machine that licences are bound to: a hash of the first disk's serial
    ''' number, the processor and the machine name, as eight 4-character groups.
    ''' </summary>
    Public NotInheritable Class FingerPrint

        Private Shared _value As String
        Private Shared _value2 As String

        ''' <summary>The older fingerprint: disk serial number and machine name.</summary>
        Public Shared Function Value() As String
            If _value Is Nothing Then _value = Format(Hash(DiskSerial() & "|" & Environment.MachineName))
            Return _value
        End Function

        ''' <summary>The fingerprint: disk serial number, processor and machine name.</summary>
        Public Shared Function Value2() As String
            If _value2 Is Nothing Then _value2 = Format(Hash(DiskSerial() & "|" & ProcessorId() & "|" & Environment.MachineName))
            Return _value2
        End Function

        Private Shared Function DiskSerial() As String
            Try
                Return CStr(HardDriveInit.Serial()).Trim()
            Catch ex As Exception
                Return "None"
            End Try
        End Function

        Private Shared Function ProcessorId() As String
            Try
                Using searcher As New ManagementObjectSearcher("SELECT ProcessorId FROM Win32_Processor")
                    For Each cpu As ManagementObject In searcher.Get()
                        If cpu("ProcessorId") IsNot Nothing Then Return cpu("ProcessorId").ToString().Trim()
                    Next
                End Using
            Catch ex As Exception
            End Try
            Return Environment.ProcessorCount.ToString() & "|" & If(Environment.Is64BitOperatingSystem, "64", "32")
        End Function

        Private Shared Function Hash(text As String) As Byte()
            Using sha As SHA256 = SHA256.Create()
                Return sha.ComputeHash(Encoding.UTF8.GetBytes(text))
            End Using
        End Function

        ''' <summary>The first 16 bytes as eight groups of 4 hexadecimal digits (39 characters).</summary>
        Private Shared Function Format(bytes As Byte()) As String
            Dim hex As New StringBuilder
            For i As Integer = 0 To 15
                hex.Append(bytes(i).ToString("X2"))
                If i Mod 2 = 1 AndAlso i < 15 Then hex.Append("-")
            Next
            Return hex.ToString()
        End Function
    End Class
End Namespace
