' Declares the Win32 SetFocus import for the partial EOMRevitBrowser class.
Imports System.Windows.Controls
Imports EOMRevitBrowserWFC
Imports System.Windows.Markup
Imports System.Xaml
Imports System.Windows
Imports Autodesk.Revit.UI
Imports System.Windows.Forms.Integration
Imports Autodesk.Revit.DB
Imports System.Windows.Interop
Imports System.Runtime.InteropServices

Partial Public Class EOMRevitBrowser
    Inherits UserControl
    ''' <summary>
    ''' Returns the previously focused window handle; SetPropergy ignores it.
    ''' </summary>
    <DllImport("user32.dll")> Private Shared Function SetFocus(ByVal hWnd As IntPtr) As IntPtr
    End Function

End Class
