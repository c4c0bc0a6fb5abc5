' Queries WMI for disk drives, recording each one's model and interface type in a HardDrive, then
' returns the serial of the first physical medium, or "None" when there is no medium or its serial
' is null.
Imports System.Management

Namespace Security
    Class HardDriveInit
        <STAThread()>
        Public Shared Function Serial() As Object
            Dim Disks As ArrayList = New ArrayList

            'Get list of hard drives in the system
            Dim searcher As ManagementObjectSearcher = New ManagementObjectSearcher("SELECT * FROM Win32_DiskDrive")
            For Each Drives As ManagementObject In searcher.Get()
                Dim NewDrive As HardDrive = New HardDrive
                NewDrive.Model = Drives("Model").ToString
                NewDrive.Type = Drives("InterfaceType").ToString
                Disks.Add(NewDrive)
            Next

            'Get serial numbers of hard drives
            searcher = New ManagementObjectSearcher("SELECT * FROM Win32_PhysicalMedia")
            ' n stays 0, so the first media entry is paired with the first disk drive by position.
            Dim n As Integer = 0
            For Each Drives As ManagementObject In searcher.Get()
                Dim HD As HardDrive = Disks(n)
                If Drives("SerialNumber") Is Nothing Then
                    HD.SerialNo = "None"
                Else
                    HD.SerialNo = Drives("SerialNumber").ToString
                End If
                ' Returning inside the loop means only the first media entry is read.
                Return HD.SerialNo
            Next

            ' Reached only when Win32_PhysicalMedia yields no entries.
            Return "None"
        End Function
    End Class
End Namespace
