' Thickens SplitContainer splitters just before a window moves to a lower DPI, so scaling does not
' shrink them below a visible width. A window-procedure hook spots WM_DPICHANGED, and Prepare
' compares the new DPI with the form's current one. Widen then walks the control tree and raises
' any splitter that would scale under 0.75 pixels.
Imports System.Runtime.InteropServices
Imports System.Windows.Forms

Friend NotInheritable Class SplitterDpiGuard
	Private Const WH_CALLWNDPROC As Integer = 4
	Private Const WM_DPICHANGED As Integer = &H2E0

	Private Const MinScaledWidth As Double = 0.75

	Private Delegate Function HookProc(nCode As Integer, wParam As IntPtr, lParam As IntPtr) As IntPtr

	<StructLayout(LayoutKind.Sequential)>
	Private Structure CWPSTRUCT
		Public lParam As IntPtr
		Public wParam As IntPtr
		Public message As Integer
		Public hwnd As IntPtr
	End Structure

	<DllImport("user32.dll", SetLastError:=True)>
	Private Shared Function SetWindowsHookEx(idHook As Integer, lpfn As HookProc, hMod As IntPtr, dwThreadId As Integer) As IntPtr
	End Function

	<DllImport("user32.dll")>
	Private Shared Function CallNextHookEx(hhk As IntPtr, nCode As Integer, wParam As IntPtr, lParam As IntPtr) As IntPtr
	End Function

	<DllImport("kernel32.dll")>
	Private Shared Function GetCurrentThreadId() As Integer
	End Function

	Private Shared _proc As HookProc

	Private Shared _hook As IntPtr

	Private Shared Function CallWndProc(nCode As Integer, wParam As IntPtr, lParam As IntPtr) As IntPtr
		' Only the message field is read first, so the full structure is marshalled just for DPI
		' changes; a negative nCode passes straight on.
		If nCode >= 0 AndAlso Marshal.ReadInt32(lParam, Marshal.OffsetOf(Of CWPSTRUCT)("message").ToInt32()) = WM_DPICHANGED Then
			Try
				Dim s = Marshal.PtrToStructure(Of CWPSTRUCT)(lParam)
				' The low word of wParam carries the new DPI.
				Prepare(s.hwnd, CInt(s.wParam.ToInt64() And &HFFFF))
			Catch ex As Exception
			End Try
		End If
		' Reached even when Prepare throws, so the hook chain is never broken.
		Return CallNextHookEx(_hook, nCode, wParam, lParam)
	End Function

	Private Shared Sub Prepare(hWnd As IntPtr, newDpi As Integer)
		Dim f = TryCast(Control.FromHandle(hWnd), Form)
		If f Is Nothing OrElse newDpi <= 0 Then Return
		Dim oldDpi = f.DeviceDpi
		' An equal or higher DPI cannot thin a splitter, so nothing is done.
		If newDpi >= oldDpi Then Return
		Dim factor = CDbl(newDpi) / CDbl(oldDpi)
		Widen(f, factor)
	End Sub

	Private Shared Sub Widen(parent As Control, factor As Double)
		For Each c As Control In parent.Controls
			Dim sc = TryCast(c, SplitContainer)
			If sc IsNot Nothing AndAlso (sc.SplitterWidth * factor) < MinScaledWidth Then
				' Example: 144 to 96 DPI gives factor 0.667; a 1-pixel splitter scales to 0.667,
				' below 0.75, so it becomes Ceiling(1.125) = 2.
				Dim width As Integer = CInt(Math.Ceiling(MinScaledWidth / factor))
				TraceWiden(sc, width, factor)
				sc.SplitterWidth = width
			End If
			If c.HasChildren Then Widen(c, factor)
		Next
	End Sub

	''' <summary>
	''' Calls are dropped outside DEBUG builds; it runs before the assignment, so "was" shows the
	''' old width.
	''' </summary>
	<System.Diagnostics.Conditional("DEBUG")>
	Private Shared Sub TraceWiden(split As SplitContainer, width As Integer, factor As Double)
		Debug.WriteLine($"{split.GetType().Name} Name=[{split.Name}] Parent=[{split.Parent.Name}]" & $" was {split.SplitterWidth} now {width} after factor {factor}")
	End Sub
End Class
