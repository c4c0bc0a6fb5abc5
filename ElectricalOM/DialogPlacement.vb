Imports System.Runtime.InteropServices

' Centres dialogs over the main form by hooking the OS window-creation
' callback, so placement happens at OS level before the window is shown.
Friend NotInheritable Class DialogPlacement
    ''' <summary>
    ''' A delegate handed to native code must stay referenced while the hook is installed, or the GC
    ''' may collect it; this shared field holds it.
    ''' </summary>
    Private Shared _proc As HookProc
    Private Shared _hook As IntPtr

    ' Hook procedure: when a dialog window is about to be created, centre it
    ' over the resolved owner -> active window -> main form, in that order.
    Private Shared Function CbtProc(ByVal nCode As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr
        ' For HCBT_CREATEWND, wParam is the new window's handle and lParam points to a block whose
        ' first field points to its CREATESTRUCT.
        If nCode = HCBT_CREATEWND Then
            ' Placement is best effort: any failure keeps the default position and creation
            ' continues.
            Try
                Place(wParam, Marshal.ReadIntPtr(lParam))
            Catch
            End Try
        End If
        ' Always chain to the next hook, whether or not the window was placed.
        Return CallNextHookEx(_hook, nCode, wParam, lParam)
    End Function

    Private Shared Sub Place(ByVal hWnd As IntPtr, ByVal lpcs As IntPtr)
        ' This reads a copy, so new coordinates must be written back into native memory.
        Dim cs = Marshal.PtrToStructure(Of CREATESTRUCT)(lpcs)

        ' Only centre top-level default-placed dialogs whose class begins with
        ' "WindowsForms" -- the .NET window-class prefix WinForms Form windows
        ' carry, so popups/menus and child controls are never touched.
        If cs.x <> CW_USEDEFAULT OrElse cs.cx = CW_USEDEFAULT OrElse (cs.style And WS_CHILD) <> 0 Then Exit Sub
        Dim [class] As New Text.StringBuilder(64)
        GetClassName(hWnd, [class], [class].Capacity)
        If Not [class].ToString().StartsWith("WindowsForms", StringComparison.Ordinal) Then Exit Sub

        ' The parent may be a child window, so resolve it to its top-level root.
        Dim owner = Usable(If(cs.hwndParent = IntPtr.Zero, IntPtr.Zero, GetAncestor(cs.hwndParent, GA_ROOT)), hWnd)
        If owner = IntPtr.Zero Then owner = Usable(GetAncestor(GetActiveWindow(), GA_ROOT), hWnd)
        ' No usable active-window owner: fall back to the main form so the
        ' dialog centres over the app, not the screen.
        If owner = IntPtr.Zero AndAlso Functions._MainForm IsNot Nothing AndAlso Functions._MainForm.IsHandleCreated Then owner = Usable(Functions._MainForm.Handle, hWnd)
        If owner = IntPtr.Zero Then Exit Sub

        Dim r As RECT
        If Not GetWindowRect(owner, r) Then Exit Sub
        Dim area = Screen.FromHandle(owner).WorkingArea
        ' Example: owner Left 100, Right 900, dialog cx 400 gives x = 300, centring it at 500.
        Dim x = (r.Left + r.Right - cs.cx) \ 2
        Dim y = (r.Top + r.Bottom - cs.cy) \ 2
        ' Clamp to the owner's monitor working area; when the dialog is wider than the area, Max
        ' wins and it sits at the left edge.
        x = Math.Max(area.Left, Math.Min(x, area.Right - cs.cx))
        y = Math.Max(area.Top, Math.Min(y, area.Bottom - cs.cy))
        ' Offsets come from the managed layout, so CREATESTRUCT's field order must match the
        ' native one.
        Marshal.WriteInt32(lpcs, Marshal.OffsetOf(Of CREATESTRUCT)("x").ToInt32(), x)
        Marshal.WriteInt32(lpcs, Marshal.OffsetOf(Of CREATESTRUCT)("y").ToInt32(), y)
        TracePlacement([class].ToString(), x, y, cs.cx, cs.cy)
    End Sub

    ' Returns hWnd when it is a usable placement anchor (a live, visible,
    ' non-iconic window that isn't the one being created); else Zero. This
    ' rejects hidden windows that would otherwise drag the dialog off the
    ' visible app window.
    Private Shared Function Usable(ByVal hWnd As IntPtr, ByVal created As IntPtr) As IntPtr
        If hWnd = IntPtr.Zero OrElse hWnd = created OrElse Not IsWindowVisible(hWnd) OrElse IsIconic(hWnd) Then
            Return IntPtr.Zero
        End If
        Return hWnd
    End Function

    <Diagnostics.Conditional("DEBUG")>
    Private Shared Sub TracePlacement(ByVal className As String, ByVal x As Integer, ByVal y As Integer, ByVal cx As Integer, ByVal cy As Integer)
    End Sub

    Private Const WH_CBT As Integer = 5
    Private Const HCBT_CREATEWND As Integer = 3
    ''' <summary>
    ''' Integer.MinValue, the bit pattern the native int fields carry.
    ''' </summary>
    Private Const CW_USEDEFAULT As Integer = &H80000000
    Private Const WS_CHILD As Integer = &H40000000
    Private Const GA_ROOT As Integer = 2

    Private Delegate Function HookProc(ByVal nCode As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr

    <StructLayout(LayoutKind.Sequential)>
    Private Structure CREATESTRUCT
        Public lpCreateParams As IntPtr
        Public hInstance As IntPtr
        Public hMenu As IntPtr
        Public hwndParent As IntPtr
        ''' <summary>
        ''' Native order is cy, cx, y, x; do not reorder.
        ''' </summary>
        Public cy As Integer
        Public cx As Integer
        Public y As Integer
        Public x As Integer
        Public style As Integer
        Public lpszName As IntPtr
        Public lpszClass As IntPtr
        Public dwExStyle As Integer
    End Structure

    <StructLayout(LayoutKind.Sequential)>
    Private Structure RECT
        Public Left As Integer
        Public Top As Integer
        Public Right As Integer
        Public Bottom As Integer
    End Structure

    <DllImport("user32.dll", SetLastError:=True)>
    Private Shared Function SetWindowsHookEx(ByVal idHook As Integer, ByVal lpfn As HookProc,
                                      ByVal hMod As IntPtr, ByVal dwThreadId As Integer) As IntPtr
    End Function

    <DllImport("user32.dll")>
    Private Shared Function CallNextHookEx(ByVal hhk As IntPtr, ByVal nCode As Integer,
                                    ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr
    End Function

    <DllImport("kernel32.dll")>
    Private Shared Function GetCurrentThreadId() As Integer
    End Function

    <DllImport("user32.dll")>
    Private Shared Function GetAncestor(ByVal hWnd As IntPtr, ByVal gaFlags As Integer) As IntPtr
    End Function

    <DllImport("user32.dll")>
    Private Shared Function GetActiveWindow() As IntPtr
    End Function

    <DllImport("user32.dll", CharSet:=CharSet.Unicode)>
    Private Shared Function GetClassName(ByVal hWnd As IntPtr, ByVal lpClassName As Text.StringBuilder, ByVal nMaxCount As Integer) As Integer
    End Function

    <DllImport("user32.dll")>
    Private Shared Function GetWindowRect(ByVal hWnd As IntPtr, ByRef lpRect As RECT) As Boolean
    End Function

    <DllImport("user32.dll")>
    Private Shared Function IsIconic(ByVal hWnd As IntPtr) As Boolean
    End Function

    <DllImport("user32.dll")>
    Private Shared Function IsWindowVisible(ByVal hWnd As IntPtr) As Boolean
    End Function
End Class
