Partial Public Class mainform
    Inherits DevExpress.XtraBars.TabForm

    ''' <summary>
    ''' Private, so the direction can only be chosen from code inside mainform; the two members are
    ''' the only values it defines.
    ''' </summary>
    Private Enum CryptoAction As Integer
        ActionEncrypt = 1
        ActionDecrypt = 2
    End Enum

    ''' <summary>
    ''' Backed by Byte, so a dwMajorVersion Integer must be narrowed before it can be compared with
    ''' these; 5 covers three releases, which the minor version tells apart.
    ''' </summary>
    Friend Enum OSMajorVersion As Byte

        VER_OS_NT4 = 4
        VER_OS_2K_XP_2K3 = 5
        VER_OS_VISTA_LONGHORN = 6
    End Enum

    ''' <summary>
    ''' The values match what the native API stores in wProductType, which is why this enum shares
    ''' its Byte width.
    ''' </summary>
    Friend Enum WinPlatform As Byte

        VER_NT_WORKSTATION = 1
        VER_NT_DOMAIN_CONTROLLER = 2
        VER_NT_SERVER = 3
    End Enum

    ''' <summary>
    ''' Bit flags that combine with Or and are tested with And, e.g. &amp;H2 Or &amp;H10 gives
    ''' &amp;H12. The largest, &amp;H4000 (16384), still fits in the Short wSuiteMask field.
    ''' </summary>
    Friend Enum WinSuiteMask As Integer

        VER_SUITE_SMALLBUSINESS = &H1
        VER_SUITE_ENTERPRISE = &H2
        VER_SUITE_BACKOFFICE = &H4
        VER_SUITE_COMMUNICATIONS = &H8
        VER_SUITE_TERMINAL = &H10
        VER_SUITE_SMALLBUSINESS_RESTRICTED = &H20
        VER_SUITE_EMBEDDEDNT = &H40
        VER_SUITE_DATACENTER = &H80
        VER_SUITE_SINGLEUSERTS = &H100
        VER_SUITE_PERSONAL = &H200
        VER_SUITE_BLADE = &H400
        VER_SUITE_STORAGE_SERVER = &H2000
        VER_SUITE_COMPUTE_SERVER = &H4000
    End Enum

    ''' <summary>
    ''' Field order is the marshalled layout; do not reorder. The three pointer-sized fields are
    ''' IntPtr, so the record matches the native one in 32- and 64-bit processes.
    ''' wProcessorArchitecture and wReserved are the two words of the native dwOemId union.
    ''' </summary>
    Friend Structure SYSTEM_INFO

        Friend wProcessorArchitecture As Short
        Friend wReserved As Short
        Friend dwPageSize As Integer
        Friend lpMinimumApplicationAddress As IntPtr
        Friend lpMaximumApplicationAddress As IntPtr
        Friend dwActiveProcessorMask As IntPtr
        Friend dwNumberOrfProcessors As Integer
        Friend dwProcessorType As Integer
        Friend dwAllocationGranularity As Integer
        Friend dwReserved As Integer
    End Structure

    ''' <summary>
    ''' Before the record is passed to the native call, dwOSVersionInfoSize must hold the marshalled
    ''' size, which is how the API tells this record from the larger EX one.
    ''' </summary>
    Friend Structure OSVERSIONINFO

        Friend dwOSVersionInfoSize As Integer
        Friend dwMajorVersion As Integer
        Friend dwMinorVersion As Integer
        Friend dwBuildNumber As Integer
        Friend dwPlatformID As Integer
        ''' <summary>
        ''' Marshalled as a fixed 128-character inline buffer; longer text is cut, and the
        ''' terminating null takes one slot.
        ''' </summary>
        <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=128)> Friend szCSDVersion As String
    End Structure

    Friend Structure OSVERSIONINFOEX

        Friend dwOSVersionInfoSize As Integer
        Friend dwMajorVersion As Integer
        Friend dwMinorVersion As Integer
        Friend dwBuildNumber As Integer
        Friend dwPlatformID As Integer
        <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=128)> Friend szCSDVersion As String
        Friend wServicePackMajor As Short
        Friend wServicePackMinor As Short
        Friend wSuiteMask As Short
        Friend wProductType As Byte
        Friend wReserved As Byte
    End Structure

    ''' <summary>
    ''' Any Sub that takes a single ByVal String matches this signature.
    ''' </summary>
    Friend Delegate Sub OpenInstanceDelicate(ByVal args As String)

End Class
